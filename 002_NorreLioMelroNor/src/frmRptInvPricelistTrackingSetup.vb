' Sets up a dialog for a price-tracking report: the user picks a date range and one or more
' inventory rows, then confirms. On load, the date pickers are limited to the earliest and latest
' dteUpdatedDate in tblInvPriceTracking, or to the current-year bounds if that lookup fails.
' Choosing Items, Service or All, or toggling inactive items, reloads the list from tblInv through
' RefreshFormItems. GoodToGo then enables OK only while a row is selected. Every query opens the
' shared mSystemVariables.cn connection and closes it again in a Finally block.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptInvPricelistTrackingSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Setting optItems here fires optItems_CheckedChanged, which loads the list and opens
            ' and closes the connection before the date query below runs.
            If Not Me.optItems.Checked And Not Me.optService.Checked Then Me.optItems.Checked = True
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlCommand("SELECT MIN(dteUpdatedDate), MAX(dteUpdatedDate) FROM tblInvPriceTracking", mSystemVariables.cn)
            Try
                Using rst As SqlDataReader = cmd.ExecuteReader
                    If rst.HasRows Then
                        rst.Read()
                        ' MIN/MAX returns one row even when the table is empty, so HasRows is
                        ' true. NULL values then make CDate throw, and control goes to the inner
                        ' Catch. MinDate is set before Value so the new Value falls inside the
                        ' range.
                        dtpStart.MinDate = CDate(rst(0))
                        dtpStart.Value = CDate(rst(0))
                        dtpFinish.MaxDate = CDate(rst(1))
                        dtpFinish.Value = CDate(rst(1))
                    Else
                        dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
                        dtpStart.Value = mSysVariables.dteCurrentYearBegan
                        dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
                        dtpFinish.Value = mSysVariables.dteCurrentYearEnds
                    End If
                    rst.Close()
                End Using
            Catch
                ' This fallback covers an empty table or a bad date value, and uses the
                ' current-year bounds instead.
                dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
                dtpStart.Value = mSysVariables.dteCurrentYearBegan
                dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
                dtpFinish.Value = mSysVariables.dteCurrentYearEnds
            End Try
        Catch ex As Exception
            ' Reached when the connection itself fails to open. The same year bounds are applied.
            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteCurrentYearEnds
        Finally
            Try
                ' The shared connection is closed whatever happened, and any error while closing
                ' is ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only a partial selection is counted; when every row is selected the total stays 0. For
        ' example, 3000 rows all selected passes, while 2100 of 3000 selected shows the message
        ' and keeps the dialog open.
        Dim lngTotal As Long = 0
        If Me.lvwItems.Items.Count <> Me.lvwItems.SelectedItems.Count Then
            lngTotal = lngTotal + Me.lvwItems.SelectedItems.Count
        End If
        If lngTotal >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' The caller reads this DialogResult to decide whether to run the report.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Rebuilds the list for the current option and inactive checkbox. Any error is shown through
    ''' ErrorDialog instead of being thrown.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' BeginUpdate is paired with EndUpdate in the Finally block, so the list redraws even
            ' after an error.
            Me.lvwItems.BeginUpdate()
            Me.lvwItems.Items.Clear()
            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn
            Dim strSQL As String = ""
            ' Items are intType 1 and Service is intType 4. All keeps every type except 5.
            ' Inactive rows are left out unless chkInactiveItems is checked, and
            ' PL_InvSortDescription chooses sorting by description instead of part number.
            If Me.optItems.Checked Then 'Items Only
                If Not Me.chkInactiveItems.Checked Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                Else : strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"
                End If
                If Not mSystemVariables.PL_InvSortDescription Then
                    strSQL = strSQL & " ORDER BY strPartNumber"
                Else : strSQL = strSQL & " ORDER BY strDesc"
                End If
            ElseIf Me.optService.Checked Then
                If Not Me.chkInactiveItems.Checked Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0)"
                Else : strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4)"
                End If
                If Not mSystemVariables.PL_InvSortDescription Then
                    strSQL = strSQL & " ORDER BY strPartNumber"
                Else : strSQL = strSQL & " ORDER BY strDesc"
                End If
            ElseIf Me.optAll.Checked Then 'All
                If Not Me.chkInactiveItems.Checked Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5)"
                Else : strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5)"
                End If
                If Not mSystemVariables.PL_InvSortDescription Then
                    strSQL = strSQL & " ORDER BY strPartNumber"
                Else : strSQL = strSQL & " ORDER BY strDesc"
                End If
            End If
            cmd.CommandText = strSQL
            Using rst As SqlDataReader = cmd.ExecuteReader
                While rst.Read
                    ' Column one holds the part number and the subitem holds the description.
                    ' ToString turns a NULL description into an empty string, while CStr on a NULL
                    ' part number would throw.
                    Me.lvwItems.Items.Add(CStr(rst(0))).SubItems.Add(rst(1).ToString())
                End While
                rst.Close()
            End Using
            ' Clearing the list removed every selection, so the OK button state is recalculated.
            Call GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Me.lvwItems.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Works as a toggle: if every row is already selected it clears them all, otherwise it selects
    ''' them all.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If Me.lvwItems.Items.Count <> 0 Then
            If Me.lvwItems.SelectedItems.Count = Me.lvwItems.Items.Count Then
                For Each itm As ListViewItem In Me.lvwItems.Items
                    itm.Selected = False
                Next
            Else
                For Each itm As ListViewItem In Me.lvwItems.Items
                    itm.Selected = True
                Next
                Me.lvwItems.Focus()
            End If
            Call GoodToGo()
        End If
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled exactly when at least one row is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If Me.lvwItems.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
        Else : Me.OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires on the button being unchecked. The guard means a switch between
    ''' options reloads the list once, not twice.
    ''' </summary>
    Private Sub optItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If Me.optItems.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If Me.optService.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If Me.optAll.Checked Then
            RefreshFormItems()
        End If
    End Sub

End Class
