' Setup dialog for a salesperson sales report: the user picks a date range, one or more
' salespeople and a set of items or accounts, then confirms. Load seeds the dates and default
' options, and the item list is filled through the option handlers. RefreshForm fills the names
' list and RefreshFormItems fills the items list, each opening the shared connection if needed and
' closing it again in its Finally block. GoodToGo enables OK only while both lists have a
' selection, and OK checks the dates and the selection count before returning DialogResult.OK.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptPersonsSalesSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are applied only while neither report-style option is checked, so choices
        ' already made on the form are not overwritten.
        If Me.optSummary.Checked = False And Me.optDetail.Checked = False Then
            Me.dtpStart.Value = mSysVariables.dteSessionDate
            Me.dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
            Me.dtpFinish.Value = mSysVariables.dteSessionDate
            Me.dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds
            Me.optSummary.Checked = True
            ' When this changes the option's value, optAssets_CheckedChanged runs and loads
            ' lvwItems with inventory asset accounts; RefreshForm then fills the salesperson list.
            Me.optAssets.Checked = True
            RefreshForm()
        End If
    End Sub

    Private Sub RefreshForm()
        Try
            ' The connection is shared, so it is opened only when not already open; the Finally
            ' block below closes it again.
            If mSystemVariables.cn.State = ConnectionState.Open Then
            Else
                mSystemVariables.cn.Open()
            End If

            Dim cmd As SqlClient.SqlCommand

            cmd = New SqlClient.SqlCommand()

            cmd.Connection = mSystemVariables.cn

            ' BeginUpdate is paired with EndUpdate in Finally, so the list redraws even if the
            ' query fails.
            Me.lvwNames.BeginUpdate()
            Me.lvwNames.Items.Clear()

            ' With chkInactive checked, inactive salespeople are listed too; otherwise rows with
            ' bitInactive set are left out.
            If Me.chkInactive.Checked = True Then
                cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons ORDER BY strSalesName"
            Else
                cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 ORDER BY strSalesName"
            End If

            Using drTmp As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While drTmp.Read = True
                    ' Only the first column is shown; CStr raises on a NULL name, which jumps to
                    ' the Catch and leaves the list partly filled.
                    Me.lvwNames.Items.Add(CStr(drTmp.Item(0)))
                Loop

                drTmp.Close()
            End Using

            ' Clearing the list dropped every selection, so OK is rechecked and stays disabled
            ' until a name is picked again.
            GoodToGo()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Me.lvwNames.EndUpdate()
            ' Errors while closing are swallowed so they cannot hide the error already shown or
            ' escape the refresh.
            Try
                If mSystemVariables.cn.State = ConnectionState.Closed Then
                Else
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub RefreshFormItems()
        Try
            If mSystemVariables.cn.State = ConnectionState.Open Then
            Else
                mSystemVariables.cn.Open()
            End If

            Dim cmd As SqlClient.SqlCommand
            Dim strSQL As String = ""

            Me.lvwItems.BeginUpdate()
            Me.lvwItems.Items.Clear()

            cmd = New SqlClient.SqlCommand()
            cmd.Connection = mSystemVariables.cn

            ' The first checked option in this chain picks the source table; the radio buttons are
            ' expected to keep exactly one of them checked.
            If Me.optAcctSets.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) ORDER BY strAcctSet"
                Else
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets ORDER BY strAcctSet"
                End If
            ElseIf Me.optAll.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    ' This lists every inventory row except intType 5, while optItem keeps only
                    ' intType 1 and optService only intType 4.
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5)"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5)"
                End If
                ' Inventory queries sort by description or part number according to this setting;
                ' account sets and asset accounts always sort by their own code.
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL = strSQL + " ORDER BY strPartNumber"
                Else
                    strSQL = strSQL + " ORDER BY strDesc"
                End If
            ElseIf Me.optAssets.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If
            ElseIf Me.optItem.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"
                End If
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL = strSQL + " ORDER BY strPartNumber"
                Else
                    strSQL = strSQL + " ORDER BY strDesc"
                End If
            ElseIf Me.optService.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0)"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4)"
                End If
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL = strSQL + " ORDER BY strPartNumber"
                Else
                    strSQL = strSQL + " ORDER BY strDesc"
                End If
            End If

            cmd.CommandText = strSQL

            Using drTmp As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While drTmp.Read = True
                    ' Column 0 becomes the item text and column 1 the description subitem;
                    ' ToString turns a NULL description into an empty string, and intType is read
                    ' but not shown.
                    Me.lvwItems.Items.Add(CStr(drTmp.Item(0))).SubItems.Add(drTmp.Item(1).ToString())
                Loop

                drTmp.Close()
            End Using

            GoodToGo()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Me.lvwItems.EndUpdate()
            Try
                If mSystemVariables.cn.State = ConnectionState.Closed Then
                Else
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Me.dtpStart.Value > Me.dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' A list whose items are all selected adds nothing, since it stands for "all"; only
        ' partial selections count toward the limit.
        Dim lngMax As Long = 0

        If Me.lvwNames.Items.Count <> Me.lvwNames.SelectedItems.Count Then
            lngMax += Me.lvwNames.SelectedItems.Count
        End If

        If Me.lvwItems.Items.Count <> Me.lvwItems.SelectedItems.Count Then
            lngMax += Me.lvwItems.SelectedItems.Count
        End If

        ' Example: 1500 of 1600 names and 700 of 3000 items selected gives 2200, which is
        ' rejected; selecting all 3000 items instead leaves 1500 and passes.
        If lngMax >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbNewLine & vbNewLine & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The caller reads the chosen dates and selections from the form after seeing
        ' DialogResult.OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' It has no Handles clause, so it runs only if attached with AddHandler; it reloads the
    ''' salesperson list.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        ' Acts as a toggle: if every name is selected, all are deselected; otherwise all are
        ' selected. An empty list does nothing.
        If Me.lvwNames.Items.Count <> 0 Then
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
                For Each itmX As ListViewItem In Me.lvwNames.Items
                    itmX.Selected = False
                Next
            Else
                For Each itmX As ListViewItem In Me.lvwNames.Items
                    itmX.Selected = True
                Next
                Me.lvwNames.Focus()
            End If
            ' Each Selected change also raises SelectedIndexChanged, but this final call makes
            ' sure the OK state matches the finished selection.
            GoodToGo()
        End If
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        ' Same toggle as cmdSelectAll_Click, applied to the items list.
        If Me.lvwItems.Items.Count <> 0 Then
            If Me.lvwItems.SelectedItems.Count = Me.lvwItems.Items.Count Then
                For Each itmX As ListViewItem In Me.lvwItems.Items
                    itmX.Selected = False
                Next
            Else
                For Each itmX As ListViewItem In Me.lvwItems.Items
                    itmX.Selected = True
                Next
                Me.lvwItems.Focus()
            End If
            GoodToGo()
        End If
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only when at least one salesperson and at least one item are selected.
    ''' </summary>
    Private Sub GoodToGo()
        If Me.lvwNames.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If

        If Me.lvwItems.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            Exit Sub
        End If

        Me.OK_Button.Enabled = True
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads the items list from whichever source option is checked, now including or excluding
    ''' inactive rows.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Switching radio buttons raises CheckedChanged on both the old and the new choice; testing
    ''' Checked makes only the newly chosen one reload the list.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If Me.optAssets.Checked = True Then RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Loads account sets when this option becomes checked.
    ''' </summary>
    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If Me.optAcctSets.Checked = True Then RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Loads inventory rows of intType 1 when this option becomes checked.
    ''' </summary>
    Private Sub optItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If Me.optItem.Checked = True Then RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Loads inventory rows of intType 4 when this option becomes checked.
    ''' </summary>
    Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If Me.optService.Checked = True Then RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Loads all inventory rows except intType 5 when this option becomes checked.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If Me.optAll.Checked = True Then RefreshFormItems()
    End Sub
End Class
