''' <summary>
''' Lets the user pick customers from tblCustomers and price-list targets (account sets, inventory
''' rows, inventory asset accounts, categories or services) and closes with DialogResult.OK or
''' Cancel. RefreshForm fills lvwNames and RefreshFormItems fills lvwItems; the option buttons and
''' check boxes choose the query. Both refreshes open the shared connection cn, fill their ListView,
''' then call GoodToGo and close cn. GoodToGo enables OK only while both lists have a selection, and
''' OK_Button_Click also enforces a selection-size limit before returning.
''' </summary>
Public Class frmRptCustPricelistSetup

    ''' <summary>
    ''' Runs on Load. If neither customer option is set, it defaults to optSelected and optAssets;
    ''' their CheckedChanged handlers then query and fill both lists.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If optSelected.Checked = False And optSearch.Checked = False Then
            optSelected.Checked = True
            optAssets.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds lvwNames from tblCustomers, either listing every customer or filtering by txtSearch
    ''' in search mode; chkInactive decides whether inactive customers are included.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cm As New SqlClient.SqlCommand
            cm.Connection = cn

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked = True Then
                ' A search term needs at least three characters. For example, "ab" exits here
                ' after the list was already cleared, so the list stays empty and OK stays
                ' disabled; the Finally block still runs.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked = True Then
                        cm.CommandText = "SELECT strCustName FROM tblCustomers WHERE strCustName LIKE @SQSearchBy ORDER BY strCustName"
                        ' The term is passed as a parameter and wrapped in %, so "abc" becomes
                        ' "%abc%" and matches names containing abc anywhere.
                        cm.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        cm.CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 AND strCustName LIKE @SQSearchBy ORDER BY strCustName"
                        cm.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    End If
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked = True Then
                    cm.CommandText = "SELECT strCustName FROM tblCustomers ORDER BY strCustName"
                Else
                    cm.CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 ORDER BY strCustName"
                End If
            End If

            ' Only the first column is read; each name becomes one ListView item.
            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader()
                Do While dr.Read
                    lvwNames.Items.Add(CStr(dr.Item(0)))
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Finally also runs after the early Exit Sub, so EndUpdate always pairs with
            ' BeginUpdate, OK is re-evaluated and cn is closed. Errors while closing are swallowed
            ' so they cannot replace the error already shown.
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds lvwItems from the table matching the checked item option. Column 0 is the item text
    ''' and column 1 the description subitem.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            Dim cm As New SqlClient.SqlCommand
            cm.Connection = cn
            Dim sqSQLString As String = ""


            ' Account sets, assets and categories honour chkInactiveItems. The three tblInv
            ' queries always exclude inactive rows, so their handlers hide that check box.
            If optAcctSets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    sqSQLString = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) ORDER BY strAcctSet"
                Else
                    sqSQLString = "SELECT strAcctSet, strDesc FROM tblAccountSets ORDER BY strAcctSet"
                End If
            ElseIf optAllItems.Checked = True Then
                ' intType 5 rows are left out of the all-items list; item and service lists take
                ' only intType 1 and intType 4 respectively.
                sqSQLString = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5)"
                ' When PL_InvSortDescription is False, tblInv rows sort by part number, otherwise
                ' by description.
                If PL_InvSortDescription = False Then
                    sqSQLString &= " ORDER BY strPartNumber"
                Else
                    sqSQLString &= " ORDER BY strDesc"
                End If
            ElseIf optAssets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    sqSQLString = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    sqSQLString = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If
            ElseIf optCategory.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    sqSQLString = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) ORDER BY strCategory"
                Else
                    sqSQLString = "SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory"
                End If
            ElseIf optItem.Checked = True Then
                sqSQLString = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                If PL_InvSortDescription = False Then
                    sqSQLString &= " ORDER BY strPartNumber"
                Else
                    sqSQLString &= " ORDER BY strDesc"
                End If
            ElseIf optService.Checked = True Then
                sqSQLString = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0)"
                If PL_InvSortDescription = False Then
                    sqSQLString &= " ORDER BY strPartNumber"
                Else
                    sqSQLString &= " ORDER BY strDesc"
                End If
            End If

            cm.CommandText = sqSQLString

            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                Do While dr.Read
                    ' ToString turns a null description into an empty subitem.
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
    ''' A list whose items are all selected adds nothing to the count. For example, all 3000 names
    ''' plus 50 of 200 items counts 50 and passes, while 2000 of 3000 names plus 100 items counts
    ''' 2100 and is refused. That is why the message suggests Select All.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim sgrandSelected As Long = 0
        If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then
            sgrandSelected += lvwNames.SelectedItems.Count
        End If
        If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then
            sgrandSelected += lvwItems.SelectedItems.Count
        End If
        If sgrandSelected >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbNewLine & vbNewLine & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Toggles between selecting every item and clearing every item. An empty list does nothing,
    ''' and focus moves to the list only when items become selected.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then
            Exit Sub
        Else
            If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
                For Each item As ListViewItem In lvwItems.Items
                    item.Selected = False
                Next
            Else
                For Each item As ListViewItem In lvwItems.Items
                    item.Selected = True
                Next
                lvwItems.Focus()
            End If
            GoodToGo()
        End If
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub
    ''' <summary>
    ''' OK is enabled only when at least one customer and at least one item are selected. Both
    ''' refreshes call this after clearing their list, so a reload can disable OK.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        OK_Button.Enabled = True
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' Only search mode accepts typing. Unchecking optSearch refreshes nothing here; the
        ' refresh comes from optSelected's own handler once it becomes checked.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then RefreshForm()
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        ' CheckedChanged also fires when a button loses its check, so only the button becoming
        ' checked triggers a query.
        If optSelected.Checked = True Then RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Any toggle reloads the customer list in the current mode, which also clears the current
        ' customer selection.
        RefreshForm()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        ' This reloads even while the check box is hidden, although the tblInv queries ignore it.
        RefreshFormItems()
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then RefreshFormItems()
    End Sub
    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then RefreshFormItems()
    End Sub
    Private Sub optItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        ' Items, services and all-items queries always skip inactive rows, so the check box is
        ' hidden while any of these is chosen.
        chkInactiveItems.Visible = Not optItem.Checked
        If optItem.Checked = True Then RefreshFormItems()
    End Sub
    Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        chkInactiveItems.Visible = Not optService.Checked
        If optService.Checked = True Then RefreshFormItems()
    End Sub
    ''' <summary>
    ''' Same pattern as the item and service handlers: the check box is hidden and the list is
    ''' reloaded only when this option becomes checked.
    ''' </summary>
    Private Sub optAllItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAllItems.CheckedChanged
        chkInactiveItems.Visible = Not optAllItems.Checked
        If optAllItems.Checked = True Then RefreshFormItems()
    End Sub
End Class
