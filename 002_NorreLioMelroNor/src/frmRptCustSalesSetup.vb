' Collects a date range, a set of customers and a set of account sets, asset accounts or inventory
' items for a customer sales report, and closes with DialogResult.OK only after checking them.
' RefreshForm fills lvwNames with customer names and RefreshFormItems fills lvwItems from one of
' several tables. Both use the shared connection cn, which each one opens and closes again. Option
' buttons and check boxes trigger these refreshes when they change. GoodToGo recomputes whether OK
' is enabled after every refresh or selection change.
Imports System.Data.SqlClient

Public Class frmRptCustSalesSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are set only while neither report style is chosen, so a form shown again keeps
        ' the user's earlier choices. Checking optSelected and then optAcctSets fires their
        ' CheckedChanged handlers, which load both lists.
        If optSummary.Checked = False And optDetail.Checked = False Then
            dtpStart.Value = Obberen.Common.Settings.mSysVariables.dteSessionDate
            dtpStart.MaxDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = Obberen.Common.Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds
            optSummary.Checked = True
            optSelected.Checked = True
            optAcctSets.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the customer list from the current filter options and always finishes by
    ''' re-evaluating OK and closing cn.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New System.Data.SqlClient.SqlCommand
            cmd.Connection = cn
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            ' Search mode needs at least three characters. With fewer, Exit Sub still runs the
            ' Finally block, so the list is left cleared and OK is re-evaluated. The text is
            ' wrapped in % as a parameter, so "smi" matches any name containing it.
            If optSearch.Checked = True Then
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked = True Then
                        cmd.CommandText = "SELECT strCustName FROM tblCustomers WHERE strCustName LIKE @SQSearchBy ORDER BY strCustName"
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        cmd.CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 AND strCustName LIKE @SQSearchBy ORDER BY strCustName"
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    End If
                Else
                    Exit Sub
                End If
            Else
                ' This branch also serves optAll, so "all customers" means active ones unless
                ' chkInactive was already ticked before it was disabled.
                If chkInactive.Checked = True Then
                    cmd.CommandText = "SELECT strCustName FROM tblCustomers ORDER BY strCustName"
                Else
                    cmd.CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 ORDER BY strCustName"
                End If
            End If
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    lvwNames.Items.Add(CStr(dr.Item(0)))
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' EndUpdate pairs with BeginUpdate even after an error. The inner Try keeps a failed
            ' Close from escaping the Finally.
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Loads the second list from the table that matches the checked option. The first column
    ''' becomes the item text and the second column becomes a sub-item.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            Dim cmd As New System.Data.SqlClient.SqlCommand
            Dim strSQL As String = ""
            cmd.Connection = cn
            If optAcctSets.Checked = True Then
                ' chkInactiveItems affects only account sets and asset accounts. The three
                ' inventory queries always exclude inactive parts.
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) ORDER BY strAcctSet"
                Else
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets ORDER BY strAcctSet"
                End If
            ElseIf optAllItems.Checked = True Then 'All
                ' The "all items" choice takes every active inventory row except those with
                ' intType 5. The item and service choices filter on intType 1 and 4 instead.
                strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5)"
                ' PL_InvSortDescription chooses between part-number order and description order
                ' for all three inventory queries.
                If PL_InvSortDescription = False Then
                    strSQL = strSQL & " ORDER BY strPartNumber"
                Else
                    strSQL = strSQL & " ORDER BY strDesc"
                End If
            ElseIf optAssets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If

            ElseIf optItem.Checked = True Then
                strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                If PL_InvSortDescription = False Then
                    strSQL = strSQL & " ORDER BY strPartNumber"
                Else
                    strSQL = strSQL & " ORDER BY strDesc"
                End If
            ElseIf optService.Checked = True Then
                strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0)"
                If PL_InvSortDescription = False Then
                    strSQL = strSQL & " ORDER BY strPartNumber"
                Else
                    strSQL = strSQL & " ORDER BY strDesc"
                End If
            End If
            cmd.CommandText = strSQL
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    lvwItems.Items.Add(CStr(dr.Item(0))).SubItems.Add(dr.Item(1).ToString())
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwItems.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Validates the dates and the selection size before accepting. Invalid input leaves the form
    ''' open.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        ' With optAll, every name is selected, so the names count equals the selected count and
        ' adds nothing to prodId below.
        If optAll.Checked = True Then
            Dim member As ListViewItem
            For Each member In lvwNames.Items
                member.Selected = True
            Next
        End If
        ' prodId counts only selections from lists that are not fully selected. For example, 1500
        ' of 2000 names plus all 700 items gives 1500 and passes. With 600 of 800 items instead,
        ' it gives 2100, which is rejected.
        Dim prodId As Long = 0
        If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then prodId += lvwNames.SelectedItems.Count
        If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then prodId += lvwItems.SelectedItems.Count
        If prodId >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Refreshes on each keystroke. Below three characters the list just empties.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Toggles the selection: a fully selected list is cleared, and anything less becomes fully
    ''' selected. An empty list is left alone.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            Dim member As ListViewItem
            For Each member In lvwNames.Items
                member.Selected = False
            Next
        Else
            Dim member As ListViewItem
            For Each member In lvwNames.Items
                member.Selected = True
            Next
            ' Focus goes to the list only after selecting.
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Same toggle as cmdSelectAll_Click, applied to the item list.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            Dim member As ListViewItem
            For Each member In lvwItems.Items
                member.Selected = False
            Next
        Else
            Dim member As ListViewItem
            For Each member In lvwItems.Items
                member.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Fires for each item changed, including inside the select-all loops, so OK tracks every
    ''' change.
    ''' </summary>
    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub
    ''' <summary>
    ''' OK needs customers (selected names or optAll) and at least one selected item. With optAll on
    ''' and no items selected, OK stays disabled.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
        Else
            If lvwItems.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the newly checked option refreshes. Leaving search mode relies on the handler of optAll
    ''' or optSelected to reload the full list.
    ''' </summary>
    Private Sub optSearch_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Disabling the list and its controls keeps the user from undoing the full selection that
    ''' OK_Button_Click applies. The refresh reloads the unfiltered list in case a search had
    ''' narrowed it.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            chkInactive.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
            chkInactive.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        ' Reloads the unfiltered name list, replacing any search results.
        If optSelected.Checked = True Then RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads names with or without inactive customers. Under optAll the box is disabled, so its
    ''' state stays as it was.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads whichever item source is current, since only account sets and assets honour this
    ''' box.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Each item option reloads only when it becomes checked. The handler of the option being
    ''' unchecked does nothing, so each switch refreshes once.
    ''' </summary>
    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If optService.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAllItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllItems.CheckedChanged
        If optAllItems.Checked = True Then
            RefreshFormItems()
        End If
    End Sub
End Class
