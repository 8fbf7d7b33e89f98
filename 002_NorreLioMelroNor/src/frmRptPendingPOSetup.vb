' Lets the user pick vendor names and a detail or summary option for a report, then returns OK or
' Cancel to the caller. On load, summary is chosen if neither option is set, and the list is
' filled with distinct names from uncleared type-1 order documents through the shared connection
' cn. OK is enabled only while at least one name is selected.
Imports System.Data.SqlClient

Public Class frmRptPendingPOSetup

    Private Sub frmRptPendingPOSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The list is loaded only on this path, so if an option is already checked before load,
        ' the list stays empty.
        If Not (optDetail.Checked = True Or optSummary.Checked = True) Then
            optSummary.Checked = True
            RefreshForm()
        End If
    End Sub

    Private Sub RefreshForm()
        Dim cm As New SqlClient.SqlCommand
        Try
            ' The connection opens only when needed and is closed in Finally, so cn ends up closed
            ' whether the query succeeds or fails.
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()
            With cm
                .Connection = cn
                .CommandText = "SELECT DISTINCT strVendName FROM tblOrderDocP WHERE (intDocType = 1) AND (bitCleared = 0) ORDER BY strVendName"
                Using dr As SqlClient.SqlDataReader = .ExecuteReader
                    Do While dr.Read
                        lvwNames.Items.Add(dr.Item(0))
                    Loop
                    dr.Close()
                End Using
            End With
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' EndUpdate runs here so the list view redraws again even after an error.
            lvwNames.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        ' This toggles the selection: if every item is selected, all are cleared; otherwise all
        ' are selected. A zero count converts to False and skips everything.
        If lvwNames.Items.Count Then
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
                For Each LI As ListViewItem In lvwNames.Items
                    LI.Selected = False
                Next
            Else
                For Each LI As ListViewItem In lvwNames.Items
                    LI.Selected = True
                Next
                lvwNames.Focus()
            End If
            GoodToGo()
        End If
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

End Class
