' Collects a start and finish date, a summary or detail choice and a selection of rows from one of
' several lists, then closes with OK or Cancel. Each option button and the inactive checkbox call
' RefreshFormItems, which reopens the shared mSystemVariables.cn connection, refills lvwItems from
' a query chosen by the checked option, and closes the connection again. GoodToGo keeps OK enabled
' only while at least one row is selected, and OK_Button_Click checks the dates and the selection
' size before closing.
Option Strict On
Option Explicit On

Imports NorreLio.Obberen.Common
Public Class frmRptInvSalesSetup

    ''' <summary>
    ''' Defaults are set only when neither summary nor detail is checked, so a form shown again
    ''' keeps its earlier choices. When checking optAssets changes its state, its CheckedChanged
    ''' handler fills the list.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If optSummary.Checked = False And optDetail.Checked = False Then
            dtpStart.Value = Settings.mSysVariables.dteSessionDate
            dtpStart.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            optSummary.Checked = True
            optAssets.Checked = True
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal dates pass, so a one-day range is allowed.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The count stays 0 when every row is selected, so selecting all never hits the limit.
        ' With 3000 rows all selected the count is 0 and OK proceeds; with 2100 of them selected
        ' it is 2100 and OK is refused.
        Dim lngHoldSavv As Long = 0
        If Not lvwItems.Items.Count = lvwItems.SelectedItems.Count Then lngHoldSavv += lvwItems.SelectedItems.Count

        If lngHoldSavv >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." + vbNewLine + vbNewLine + "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' The query depends on which option is checked and whether inactive rows are wanted. If no
    ''' option is checked, StrSql stays empty, executing it throws, and the Catch reports the error
    ''' with the list left empty.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            ' The connection is shared, so it is opened only when not already open, and the
            ' Finally closes it.
            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Pairs with EndUpdate in the Finally, so drawing resumes even after an error.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            Dim StrSql As String
            Dim cm As New System.Data.SqlClient.SqlCommand
            cm.Connection = mSystemVariables.cn

            StrSql = ""
            If optAcctSets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    StrSql = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) ORDER BY strAcctSet"
                Else
                    StrSql = "SELECT strAcctSet, strDesc FROM tblAccountSets ORDER BY strAcctSet"
                End If
            ElseIf optAssets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    StrSql = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    StrSql = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If
            ElseIf optCategory.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    StrSql = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) ORDER BY strCategory"
                Else
                    StrSql = "SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory"
                End If
            ElseIf optItems.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    ' The three inventory options differ only in the intType filter: 1 here, 4 for
                    ' service, and anything but 5 for all.
                    StrSql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                Else
                    StrSql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"
                End If
                ' PL_InvSortDescription switches the inventory lists from part-number order to
                ' description order; the other lists always sort by their key.
                If Not mSystemVariables.PL_InvSortDescription Then
                    StrSql = StrSql + " ORDER BY strPartNumber"
                Else
                    StrSql = StrSql + " ORDER BY strDesc"
                End If
            ElseIf optService.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    StrSql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0)"
                Else
                    StrSql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4)"
                End If
                If Not mSystemVariables.PL_InvSortDescription Then
                    StrSql = StrSql + " ORDER BY strPartNumber"
                Else
                    StrSql = StrSql + " ORDER BY strDesc"
                End If
            ElseIf optAll.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    StrSql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5)"
                Else
                    StrSql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5)"
                End If
                If Not mSystemVariables.PL_InvSortDescription Then
                    StrSql = StrSql + " ORDER BY strPartNumber"
                Else
                    StrSql = StrSql + " ORDER BY strDesc"
                End If
            End If

            cm.CommandText = StrSql

            With cm
                Using dr As SqlClient.SqlDataReader = .ExecuteReader
                    Dim lst As ListViewItem
                    While (dr.Read())
                        ' Only the first two columns are shown. A null key fails CStr, and the
                        ' Catch then reports it, leaving the rows already added in the list. A
                        ' null description shows as blank.
                        lst = lvwItems.Items.Add(CStr(dr(0)))
                        lst.SubItems.Add(dr(1).ToString())
                    End While
                    dr.Close()
                End Using
            End With

            ' The refill drops any earlier selection, so OK is disabled again until a row is
            ' picked.
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            lvwItems.EndUpdate()
            Try
                ' Errors on close are swallowed so they cannot replace the error already reported
                ' or break a successful load.
                If Not mSystemVariables.cn.State = ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Acts as a toggle: when every row is already selected it clears them all, otherwise it
    ''' selects them all. An empty list does nothing.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each Item As ListViewItem In lvwItems.Items
                Item.Selected = False
            Next
        Else
            For Each Item As ListViewItem In lvwItems.Items
                Item.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Keeps OK's enabled state in step with each selection change made by the user or by code.
    ''' </summary>
    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        If Me.lvwItems.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        ' CheckedChanged also fires on the button being unchecked, so the test limits each switch
        ' of option to one reload.
        If optAssets.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Handles optItems, the part-number list filtered to intType 1.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If optService.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then RefreshFormItems()
    End Sub
End Class
