' Sets up an inventory report by letting the user pick a location, a kind of item to list (account
' sets, inventory asset accounts, categories or type-1 inventory items), the items themselves and
' an as-at date. Load fills the location combo from the database and then checks the asset option,
' whose change handler calls RefreshFormItems to fill the list. Every handler that changes the
' selection, the location or the list calls GoodToGo, which decides whether OK is enabled. Each
' database step opens the shared connection cn and closes it again in a Finally block.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptInvSynLocSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The setup runs only while no location is selected. Locations are loaded before the
        ' options are set, so GoodToGo already sees the chosen location when the first item list
        ' is loaded.
        If cboLocation.SelectedIndex < 0 Then
            Try
                'open the connection
                If cn.State <> ConnectionState.Open Then cn.Open()

                'Inventory Location Combo
                Dim sSQL As String = "SELECT strLocName FROM tblInvLoc ORDER BY strLocName"
                'create cmd
                Dim cmd As New SqlClient.SqlCommand(sSQL, cn)
                Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    Do While rdr.Read
                        cboLocation.Items.Add(CStr(rdr(0)))
                    Loop
                    rdr.Close()
                End Using
                'default
                cboLocation.SelectedIndex = cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    ' Errors while closing are swallowed so they cannot replace the error already
                    ' shown.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try

            End Try

            ' These lines are outside the Try, so they still run after a load error. Checking
            ' optAssets reloads the list only if this changes its state.
            optAssets.Checked = True
            optCurrent.Checked = True
            ' MinDate is set before Value. If the session date is earlier than dteLYStarted,
            ' setting Value throws, and nothing here catches it.
            dtpAsAt.MinDate = mSysVariables.dteLYStarted
            dtpAsAt.Value = mSysVariables.dteSessionDate

        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'check max number of items selected
        Dim nCounter As Long = 0
        ' The counter only counts selections when some items are left unselected, so Select All
        ' always passes. For example, 2500 of 3000 rows selected gives 2500 and the message, while
        ' all 3000 rows selected gives 0.
        If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then nCounter += lvwItems.SelectedItems.Count
        If nCounter >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & _
                            "Recommend that the Select All be used.", Application.ProductName, _
                            MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub
    Private Sub RefreshFormItems()
        Try
            'open the connection
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Painting is suspended during the reload, and EndUpdate in the Finally block resumes
            ' it even after an error.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            Dim cmd As New SqlClient.SqlCommand()
            cmd.Connection = cn
            Dim sSQL As String = ""
            ' Each option picks its own query, and the checkbox decides whether inactive rows are
            ' included. If no option is checked, the command text stays empty and ExecuteReader
            ' throws into the error dialog.
            If optAcctSets.Checked Then
                If chkInactiveItems.Checked = False Then
                    sSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnService = 0) ORDER BY strAcctSet"
                Else
                    sSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnService = 0) ORDER BY strAcctSet"
                End If
            ElseIf optAssets.Checked Then
                If chkInactiveItems.Checked = False Then
                    sSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    sSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If
            ElseIf optCategory.Checked Then
                If chkInactiveItems.Checked = False Then
                    sSQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) ORDER BY strCategory"
                Else
                    sSQL = "SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory"
                End If
            ElseIf optItems.Checked Then
                If chkInactiveItems.Checked = False Then
                    sSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                Else
                    sSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"
                End If
                ' Only the items query follows the user's sort setting: by part number or by
                ' description.
                If PL_InvSortDescription = False Then
                    sSQL &= " ORDER BY strPartNumber"
                Else
                    sSQL &= " ORDER BY strDesc"
                End If
            End If

            cmd.CommandText = sSQL

            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                Do While rdr.Read
                    ' CStr on a null key throws. The error dialog shows and the list keeps the
                    ' rows read so far. A null description shows as blank.
                    lvwItems.Items.Add(CStr(rdr(0))).SubItems.Add(rdr(1).ToString())
                Loop
                rdr.Close()
            End Using
            ' The list was cleared above and has no selection yet, so this call disables OK.
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwItems.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
    End Sub
    Private Sub cmdSelectAllItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        ' The button works as a toggle. With 5 of 5 rows selected it clears them all, and with any
        ' fewer it selects all 5.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            'de-select all
            For Each oItem As ListViewItem In lvwItems.Items
                oItem.Selected = False
            Next
        Else
            'select all
            For Each oItem As ListViewItem In lvwItems.Items
                oItem.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' OK needs at least one selected row and a selected location.
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        If cboLocation.SelectedIndex < 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        OK_Button.Enabled = True
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        ' CheckedChanged fires both for the option that loses its check and for the one that gains
        ' it. This test makes only the newly checked option reload, so each switch runs one query.
        If optAssets.Checked Then RefreshFormItems()
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAsAt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsAt.CheckedChanged
        ' Both date-option handlers use the same expression, so whichever fires, the picker is
        ' enabled only in as-at mode.
        dtpAsAt.Enabled = optAsAt.Checked
    End Sub

    Private Sub optCurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrent.CheckedChanged
        dtpAsAt.Enabled = optAsAt.Checked
    End Sub

    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        GoodToGo()
    End Sub
End Class
