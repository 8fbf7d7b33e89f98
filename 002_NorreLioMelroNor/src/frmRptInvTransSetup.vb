' Sets up an inventory transaction report: the user picks a date range, a summary or detail mode,
' a grouping, and rows from a list. Checking a grouping option or toggling inactive rows rebuilds
' the list from the database through RefreshFormItems. RefreshFormItems then calls GoodToGo, which
' is also called on every selection change, so OK is enabled only while at least one row is
' selected. OK checks the dates and the selection size before closing with DialogResult.OK, and
' Cancel closes with DialogResult.Cancel.
Imports NorreLio.Obberen.Common.Common
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common
Imports System.Data.SqlClient

Public Class frmRptInvTransSetup
    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Defaults are applied only while neither report mode is checked, so choices already on
        ' the form are kept. Checking optAssets here raises its CheckedChanged handler, which
        ' fills the list for the first time.
        If optSummary.Checked = False And optDetail.Checked = False Then
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = mSysVariables.dteSessionDate
            dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            optSummary.Checked = True
            optAssets.Checked = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Me.dtpStart.Value > Me.dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Dim I As Long = 0
        If Me.lvwItems.Items.Count <> Me.lvwItems.SelectedItems.Count Then
            I = I + Me.lvwItems.SelectedItems.Count
        End If
        If I >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Opens the shared connection cn if needed and picks one query from the checked grouping
    ''' option and the inactive checkbox. It lists each row's key and description, then closes cn in
    ''' Finally whether or not the query succeeded. Any failure is shown through the error dialog
    ''' and leaves the list empty or partly filled.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' BeginUpdate is paired with EndUpdate in Finally, so the list redraws again even when
            ' the query fails.
            lvwItems.BeginUpdate()
            ' Clearing also drops the selection, so the GoodToGo call after the fill leaves OK
            ' disabled until the user picks rows.
            lvwItems.Items.Clear()

            Dim tcmd As New System.Data.SqlClient.SqlCommand
            Dim sSQL As String = ""

            tcmd.Connection = cn
            If optAcctSets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    sSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) ORDER BY strAcctSet"
                Else
                    sSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets ORDER BY strAcctSet"
                End If
            ElseIf optAssets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    sSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    sSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If
            ElseIf optCategory.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    sSQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) ORDER BY strCategory"
                Else
                    sSQL = "SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory"
                End If
            ElseIf optItem.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    ' Items are tblInv rows of type 1, services are rows of type 4, and the All
                    ' option takes every type except 5.
                    sSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                Else
                    sSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"
                End If

                ' The item, service and all-inventory lists share this sort setting: part number
                ' by default, description when it is set.
                If Not mSystemVariables.PL_InvSortDescription Then
                    sSQL &= " ORDER BY strPartNumber"
                Else
                    sSQL &= " ORDER BY strDesc"
                End If
            ElseIf optService.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    sSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0)"
                Else
                    sSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4)"
                End If

                If Not mSystemVariables.PL_InvSortDescription Then
                    sSQL &= " ORDER BY strPartNumber"
                Else
                    sSQL &= " ORDER BY strDesc"
                End If
            ElseIf optAll.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    sSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5)"
                Else
                    sSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5)"
                End If

                If Not mSystemVariables.PL_InvSortDescription Then
                    sSQL &= " ORDER BY strPartNumber"
                Else
                    sSQL &= " ORDER BY strDesc"
                End If
            End If


            tcmd.CommandText = sSQL

            ' Column 0 is shown as the row text and column 1 as its subitem. CStr turns the
            ' numeric GL number into text, and the intType column that is read here is not
            ' displayed.
            Using readInvLookup As SqlDataReader = tcmd.ExecuteReader
                Do While readInvLookup.Read
                    Me.lvwItems.Items.Add(CStr(readInvLookup(0))).SubItems.Add(readInvLookup(1).ToString())
                Loop

                readInvLookup.Close()
            End Using

            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            lvwItems.EndUpdate()

            ' Errors while closing are swallowed so they cannot replace the error dialog already
            ' shown from the Catch block.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch ' just ignore any errors
            End Try
        End Try
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        ' The button toggles: when every row is already selected it clears the selection,
        ' otherwise it selects all rows.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each itm As ListViewItem In Me.lvwItems.Items
                itm.Selected = False
            Next
        Else
            For Each itm As ListViewItem In Me.lvwItems.Items
                itm.Selected = True
            Next
            Me.lvwItems.Focus()
        End If
        ' Called here as well as from the selection-change handler, so OK ends up matching the
        ' final selection.
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Unchecking one radio button and checking another raises CheckedChanged on both, so each
    ''' handler refreshes only for the button that became checked. This keeps the list to one query
    ''' per switch.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to optItem and refreshes the list with type 1
    ''' inventory rows.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optService_CheckedChanged(sender As Object, e As EventArgs) Handles optService.CheckedChanged
        If optService.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If Me.optAll.Checked = True Then RefreshFormItems()
    End Sub
End Class
