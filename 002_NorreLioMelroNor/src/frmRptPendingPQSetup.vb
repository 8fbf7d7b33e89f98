' Lets the user pick vendor names from uncleared documents of type 2, reading the distinct names
' into a list view through the shared connection cn. Loading defaults the report option to summary
' and fills the list. Every change of selection re-checks whether OK may be enabled.
Imports System.Data.SqlClient

Public Class frmRptPendingPQSetup

    Private Sub frmRptPendingPQSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list is filled only when neither option was preset, after summary becomes the
        ' default.
        If Me.optDetail.Checked = False And Me.optSummary.Checked = False Then
            Me.optSummary.Checked = True
            RefreshForm()
        End If
    End Sub

    Private Sub RefreshForm()
        Try
            ' cn is opened only if it is not already open, and the Finally block closes it
            ' whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Repainting is suspended during the reload, and EndUpdate in Finally resumes it even
            ' if the query throws.
            Me.lvwNames.BeginUpdate()
            Me.lvwNames.Items.Clear()
            '---------------Load names
            Dim cmd As New SqlCommand
            cmd.Connection = cn
            cmd.CommandText = "SELECT DISTINCT strVendName FROM tblOrderDocP WHERE (intDocType = 2) AND (bitCleared = 0) ORDER BY strVendName"
            Using rd As SqlDataReader = cmd.ExecuteReader
                While rd.Read
                    Me.lvwNames.Items.Add(CStr(rd.Item(0)))
                End While
                rd.Close()
            End Using
            ' Clearing the items dropped any selection, so this call disables OK until a name is
            ' picked.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Me.lvwNames.EndUpdate()
            Try
                ' Errors on close are swallowed so they cannot replace the error already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If Me.lvwNames.Items.Count = 0 Then Return
        ' Toggles the selection: with 3 of 3 selected all are cleared, while with 2 of 3 all are
        ' selected.
        If Me.lvwNames.SelectedItems.Count = Me.lvwNames.Items.Count Then
            For Each listItem As ListViewItem In Me.lvwNames.Items
                listItem.Selected = False
            Next
        Else
            For Each listItem As ListViewItem In Me.lvwNames.Items
                listItem.Selected = True
            Next
            Me.lvwNames.Focus()
        End If
        GoodToGo()
    End Sub
    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' OK is enabled only while at least one name is selected.
        If Me.lvwNames.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub
End Class
