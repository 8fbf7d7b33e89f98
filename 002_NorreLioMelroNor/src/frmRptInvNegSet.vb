' Collects report settings: a date range, summary or detail, a grouping kind (account sets,
' inventory asset accounts, categories or items) and a choice of that kind's rows from a list
' view. Picking a grouping button or toggling the inactive checkbox reloads the list from the
' database over the shared connection cn, which is opened for the load and closed after it. Every
' selection change runs GoodToGo, so OK is enabled only while at least one row is selected. OK
' then checks the dates and the selection size before closing with DialogResult.OK.
Imports NorreLio.Obberen
Imports System.Data.SqlClient

Public Class frmRptInvNegSet
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults apply only when neither summary nor detail is checked, so choices already on
        ' the form when it loads are kept.
        If optSummary.Checked = False And optDetail.Checked = False Then
            dtpStart.Value = Common.Settings.mSysVariables.dteSessionDate
            dtpStart.MaxDate = Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpFinish.Value = Common.Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = Common.Settings.mSysVariables.dteCurrentYearEnds

            optSummary.Checked = True
            ' Checking this raises optAssets_CheckedChanged, which fills the list for the first
            ' time.
            optAssets.Checked = True
        End If
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Counts selected rows only when not every row is selected. With 3000 rows all selected
        ' the count stays 0 and passes. With 2500 of 3000 selected it is 2500 and is blocked
        ' below.
        Dim intLineItemsSelected As Long = 0
        If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then
            intLineItemsSelected += lvwItems.SelectedItems.Count
        End If

        ' A count of 2100 or more keeps the dialog open.
        If intLineItemsSelected >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & _
                            "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    Private Sub RefreshFormItems()
        Try

            ' The connection is opened only if needed. The Finally block closes it even if it was
            ' already open on entry.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' BeginUpdate holds redraws while rows are added. Finally pairs it with EndUpdate even
            ' when the query fails.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            Dim cmd As New SqlCommand
            cmd.Connection = cn

            Dim strSQL As String = ""
            ' The checked grouping button picks the query. If no button is checked, strSQL stays
            ' empty and ExecuteReader throws, so the error dialog is shown.
            If optAcctSets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) ORDER BY strAcctSet"
                Else
                    strSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets ORDER BY strAcctSet"
                End If
            ElseIf optAssets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    strSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If
            ElseIf optCategory.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) ORDER BY strCategory"
                Else
                    strSQL = "SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory"
                End If
            ElseIf optItem.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                Else
                    strSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"
                End If
                ' Item rows follow the PL_InvSortDescription setting, ordered by description when
                ' it is set and by part number otherwise.
                If PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY strPartNumber"
                Else
                    strSQL &= " ORDER BY strDesc"
                End If
            End If
            cmd.CommandText = strSQL

            Using drd As SqlDataReader = cmd.ExecuteReader
                While drd.Read
                    ' The first column becomes the row text and the second its description. A null
                    ' key throws, which ends the load and shows the error dialog with the rows read
                    ' so far; a null description shows as blank.
                    lvwItems.Items.Add(CStr(drd.Item(0))).SubItems.Add(drd.Item(1).ToString())
                End While
                drd.Close()
            End Using

            ' Clearing the list removed any selection, so this disables OK until the user picks
            ' rows again.
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwItems.EndUpdate()

            ' Errors while closing are swallowed, so they cannot escape the handler or replace the
            ' error already shown.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count <> 0 Then
            ' Works as a toggle: if every row is already selected it clears them all, otherwise it
            ' selects all.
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
            ' Each change to Selected above also raises SelectedIndexChanged. This call settles
            ' the button for the final state.
            GoodToGo()
        End If
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        ' CheckedChanged fires for the button being unchecked as well. Testing Checked makes a
        ' switch of grouping reload the list only once.
        If optAssets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to optItem and loads the inventory item list.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

End Class
