' Sets up an inventory report: the user picks summary or detail, a grouping (account sets,
' inventory GL accounts, categories or inventory items), a current or as-at date, and the entries
' to report from a list. Checking a grouping option or toggling the inactive-items box reloads the
' list from the shared connection through RefreshFormItems. GoodToGo enables OK only while at
' least one entry is selected. OK returns DialogResult.OK unless a partial selection reaches the
' 2100 limit.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptInvSynSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are applied only when neither summary nor detail is checked, so a reopened form
        ' keeps the earlier choices. Checking optAssets here raises its CheckedChanged handler,
        ' which fills the list. Checking optCurrent leaves the date picker disabled.
        If optSummary.Checked = False And optDetail.Checked = False Then
            optSummary.Checked = True
            optAssets.Checked = True
            optCurrent.Checked = True
            ' MinDate is set before Value, so the session date is checked against the last-year
            ' start date.
            dtpAsAt.MinDate = mSysVariables.dteLYStarted
            dtpAsAt.Value = mSysVariables.dteSessionDate
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim mlngItemCount As Long
        mlngItemCount = 0
        ' Only a partial selection is counted; when every entry is selected the count stays 0.
        ' With 3000 entries, selecting all 3000 passes, but selecting 2500 of them is rejected.
        If Me.lvwItems.Items.Count <> Me.lvwItems.SelectedItems.Count Then
            mlngItemCount = mlngItemCount + Me.lvwItems.SelectedItems.Count
        End If
        If mlngItemCount >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & _
                        "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    Private Sub RefreshFormItems()
        Try
            ' The shared connection is opened here if needed, and the Finally block closes it
            ' again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Redrawing is suspended while the list is rebuilt; EndUpdate is in Finally so the
            ' list redraws even if the query fails.
            Me.lvwItems.BeginUpdate()
            Me.lvwItems.Items.Clear()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = mSystemVariables.cn
            Dim mstrSQL As String = ""
            If optAcctSets.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    mstrSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnService = 0) ORDER BY strAcctSet"
                Else
                    mstrSQL = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnService = 0) ORDER BY strAcctSet"
                End If
            ElseIf optAssets.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    mstrSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    mstrSQL = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If
            ElseIf optCategory.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    mstrSQL = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) ORDER BY strCategory"
                Else
                    mstrSQL = "SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory"
                End If
            ElseIf optItems.Checked = True Then
                If Me.chkInactiveItems.Checked = False Then
                    mstrSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                Else
                    mstrSQL = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"
                End If

                If Not mSystemVariables.PL_InvSortDescription Then
                    mstrSQL = mstrSQL & " ORDER BY strPartNumber"
                Else
                    mstrSQL = mstrSQL & " ORDER BY strDesc"
                End If
            End If
            cmd.CommandText = mstrSQL
            Using objReader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                While objReader.Read()
                    ' Column 0 becomes the item text (the code) and column 1 becomes the
                    ' description subitem.
                    lvwItems.Items.Add(CStr(objReader.Item(0))).SubItems.Add(objReader.Item(1).ToString())
                End While
                objReader.Close()
            End Using
            ' Clearing the list drops the selection, so the OK button state is recomputed after
            ' each reload.
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Me.lvwItems.EndUpdate()
            Try
                ' Any error while closing is ignored so that it cannot hide the outcome of the
                ' load.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
                ' Means database is not open
            End Try
        End Try
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If Me.lvwItems.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle: if every entry is already selected it deselects them all, otherwise it
        ' selects them all.
        If Me.lvwItems.SelectedItems.Count = Me.lvwItems.Items.Count Then
            For Each Item As ListViewItem In Me.lvwItems.Items
                Item.Selected = False
            Next
        Else
            For Each Item As ListViewItem In Me.lvwItems.Items
                Item.Selected = True
            Next
            Me.lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    'Rules OK Button
    Private Sub GoodToGo()
        If Me.lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        ' Unchecking the previous option also raises CheckedChanged, so reloading only on the
        ' newly checked option runs the query once per switch.
        If optAssets.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then RefreshFormItems()
    End Sub

    Private Sub optFixed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked Then RefreshFormItems()
    End Sub

    Private Sub optAsAt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsAt.CheckedChanged
        ' Both date-option handlers use the same expression, so the picker follows optAsAt
        ' whichever of the two buttons fires.
        Me.dtpAsAt.Enabled = optAsAt.Checked
    End Sub

    Private Sub optCurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrent.CheckedChanged
        Me.dtpAsAt.Enabled = optAsAt.Checked
    End Sub
End Class
