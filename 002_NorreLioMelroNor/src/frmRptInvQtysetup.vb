' Shows a dialog where the user picks a grouping option and then selects entries from a list that
' is filled from the database, before confirming with OK. Choosing a grouping option or toggling
' the inactive checkbox reloads the list through RefreshFormItems, using the shared connection cn.
' Any change to the selection re-runs GoodToGo, so OK is enabled only while something is selected.
' OK returns DialogResult.OK, and Cancel returns DialogResult.Cancel.
Imports System.Data.SqlClient

Public Class frmRptInvQtySetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Defaults to summary output with the assets list; setting optAssets here raises its
        ' CheckedChanged handler, which loads the list when the value actually changes.
        If Not optSummary.Checked And Not optDetail.Checked Then

            optSummary.Checked = True
            optAssets.Checked = True

        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Dim lngSelected As Long = 0

        ' Only a partial selection is counted, so Select All leaves the count at zero and passes
        ' the limit check whatever the list size. For example, 3000 of 3000 selected is accepted,
        ' while 2100 of 3000 is refused.
        If Not (lvwItems.Items.Count = lvwItems.SelectedItems.Count) Then

            lngSelected = lngSelected + lvwItems.SelectedItems.Count

        End If

        If lngSelected >= 2100 Then

            Dim Resp As DialogResult = MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)

        Else

            ' Closing only here means the warning leaves the dialog open so the user can adjust
            ' the selection.
            Me.DialogResult = DialogResult.OK

            Me.Close()

        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = DialogResult.Cancel

        Me.Close()

    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged

        RefreshFormItems()

    End Sub

    Private Sub RefreshFormItems()

        Try

            ' Opens cn only if needed; the Finally block closes it again, so each refresh holds
            ' the connection just for its query.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate suspends redrawing during the clear and reload, and is always paired
            ' with EndUpdate in Finally.
            lvwItems.BeginUpdate()

            lvwItems.Items.Clear()

            Dim cmd As New SqlCommand With {.Connection = cn}

            Dim strSQl As String = ""

            If optAcctSets.Checked Then

                ' With the checkbox unchecked, each branch adds an inactive-flag filter; checked,
                ' it includes inactive rows too.
                If chkInactiveItems.Checked = False Then

                    strSQl = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnService = 0) ORDER BY strAcctSet"

                Else

                    strSQl = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnService = 0) ORDER BY strAcctSet"

                End If

            ElseIf optAssets.Checked Then

                If chkInactiveItems.Checked = False Then

                    strSQl = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"

                Else

                    strSQl = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"

                End If

            ElseIf optCategory.Checked Then

                If chkInactiveItems.Checked = False Then

                    strSQl = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) ORDER BY strCategory"

                Else

                    strSQl = "SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory"

                End If

            ElseIf optItems.Checked Then

                If chkInactiveItems.Checked = False Then

                    strSQl = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"

                Else

                    strSQl = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"

                End If

                ' Only the items list honours PL_InvSortDescription, sorting by description
                ' instead of part number.
                If PL_InvSortDescription = False Then

                    strSQl = strSQl & " ORDER BY strPartNumber"

                Else

                    strSQl = strSQl & " ORDER BY strDesc"

                End If

            End If

            cmd.CommandText = strSQl

            Using rd As SqlDataReader = cmd.ExecuteReader

                While rd.Read

                    ' The first column becomes the item text and the second its subitem.
                    lvwItems.Items.Add(CStr(rd.Item(0))).SubItems.Add(CStr(rd.Item(1)))

                End While

                rd.Close()

            End Using

            ' Clearing the list drops any selection, so OK must be re-evaluated after a reload.
            GoodToGo()

        Catch ex As Exception

            ErrorDialog.Show(ex, Me)

        Finally

            lvwItems.EndUpdate()

            Try

                ' Close errors are swallowed so they cannot replace an exception already reported
                ' above.
                If cn.State <> ConnectionState.Closed Then cn.Close()

            Catch ex As Exception

            End Try

        End Try

    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click

        If lvwItems.Items.Count = 0 Then Exit Sub

        ' Acts as a toggle: when every item is already selected it clears the selection, otherwise
        ' it selects all items.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then

            For Each lvItem As ListViewItem In lvwItems.Items

                lvItem.Selected = False

            Next

        Else

            For Each lvItem As ListViewItem In lvwItems.Items

                lvItem.Selected = True

            Next

            lvwItems.Focus()

        End If

        GoodToGo()

    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged

        GoodToGo()

    End Sub

    Private Sub GoodToGo()

        ' Called after every reload, toggle and selection change, so OK is never enabled with an
        ' empty selection.
        If lvwItems.SelectedItems.Count = 0 Then

            OK_Button.Enabled = False

        Else

            OK_Button.Enabled = True

        End If

    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged

        ' CheckedChanged fires both for the option being unchecked and for the one being checked,
        ' so this test limits reloading to once per switch.
        If optAssets.Checked Then

            RefreshFormItems()

        End If

    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged

        If optAcctSets.Checked Then

            RefreshFormItems()

        End If

    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged

        If optCategory.Checked Then

            RefreshFormItems()

        End If

    End Sub

    Private Sub optFixed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged

        If optItems.Checked Then

            RefreshFormItems()

        End If

    End Sub

End Class
