' Lets the user choose customers for a pending sales order report from the distinct customer names
' on uncleared type 1 order documents. Loading the form selects Summary and fills the list.
' Refreshing, Select All and selection changes all call GoodToGo, so OK is enabled only while a
' name is selected. The shared connection cn is opened for the query and closed afterwards.
Imports System.Data.SqlClient

Public Class frmRptPendingSOSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Only when neither report option is set beforehand does the form default to Summary and
        ' load the names.
        If optDetail.Checked = False And optSummary.Checked = False Then
            optSummary.Checked = True
            RefreshForm()
        End If
    End Sub
    Private Sub RefreshForm()
        Try
            ' The connection opens only if needed. Finally closes it even when the query fails,
            ' and any error while closing is ignored.
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            ' load the names from the query
            Dim cmdName As New SqlCommand
            cmdName.Connection = cn
            cmdName.CommandText = "SELECT DISTINCT strCustName FROM tblOrderDoc " _
                & "WHERE (intDocType = 1) AND (bitCleared = 0) ORDER BY strCustName"

            Using dtrName As SqlDataReader = cmdName.ExecuteReader
                While dtrName.Read
                    lvwNames.Items.Add(CStr(dtrName(0)))
                End While
                dtrName.Close()
            End Using

            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Pairs with BeginUpdate so the list redraws even after an error.
            lvwNames.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub

        ' Toggles the selection: if every item is selected, all are cleared; otherwise all are
        ' selected, so 3 of 5 selected becomes 5 of 5.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each lvw As ListViewItem In lvwNames.Items
                lvw.Selected = False
            Next
        Else
            For Each lvw As ListViewItem In lvwNames.Items
                lvw.Selected = True
            Next
            lvwNames.Focus()
        End If

        GoodToGo()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' With no name selected, OK stays disabled, so the dialog can only return OK with at least
        ' one name chosen.
        If Me.lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
End Class
