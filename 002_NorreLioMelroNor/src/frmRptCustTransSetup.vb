' Lets the user pick a date range and a set of customer names, then close with OK or Cancel. The
' pickers are bounded by the shared mSysVariables dates. The name list is rebuilt by RefreshForm
' from tblCustomers over the shared connection cn, which it opens and closes on each call. The
' option buttons, the inactive check box and the search text all trigger that rebuild, and
' GoodToGo then keeps OK enabled only when the choice is usable.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptCustTransSetup
    Private Sub frmRptCustTransSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Both pickers run from last year's start to the current year's end; From defaults to the
        ' current year's start and To defaults to the session date.
        dtpFrom.MinDate = mSysVariables.dteLYStarted
        dtpFrom.MaxDate = mSysVariables.dteCurrentYearEnds
        dtpFrom.Value = mSysVariables.dteCurrentYearBegan

        dtpTo.MinDate = mSysVariables.dteLYStarted
        dtpTo.MaxDate = mSysVariables.dteCurrentYearEnds
        dtpTo.Value = mSysVariables.dteSessionDate

        ' Checking this option raises optSelected_CheckedChanged, which does the first
        ' RefreshForm.
        optSelected.Checked = True
    End Sub
    Private Sub RefreshForm()
        Try
            ' The Finally block closes cn again, so each refresh holds the connection only while
            ' reading.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked = True Then
                ' Search needs at least three characters; with "ab" the sub exits, but Finally
                ' still runs, leaving the cleared list empty and OK re-evaluated.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked = True Then
                        cmd.CommandText = "SELECT strCustName FROM tblCustomers WHERE (strCustName LIKE @SQSearchBy) ORDER BY strCustName"
                        ' The wildcards on both sides match the text anywhere in the name, and the
                        ' parameter keeps the typed text out of the SQL string.
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        cmd.CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 AND (strCustName LIKE @SQSearchBy) ORDER BY strCustName"
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    End If
                Else
                    Exit Sub
                End If
            Else
                If chkInactive.Checked = True Then
                    cmd.CommandText = "SELECT strCustName FROM tblCustomers ORDER BY strCustName"
                Else
                    cmd.CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 ORDER BY strCustName"
                End If
            End If

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    lvwNames.Items.Add(CStr(dr(0)))
                Loop
                dr.Close()
            End Using

        Catch ex As Exception
            ' Errors are shown to the user instead of propagating; the list may be partly filled.
            ErrorDialog.Show(ex, Me)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                ' Failures while closing are ignored so they cannot mask an earlier error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' In all mode the list is disabled, so every item is selected here and the caller can read
        ' SelectedItems the same way in both modes.
        If optAll.Checked = True Then
            For Each item As ListViewItem In lvwNames.Items
                item.Selected = True
            Next
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub

        ' Toggles the selection: with 5 items and 3 selected, all become selected; with 5 of 5
        ' selected, all are cleared.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each item As ListViewItem In lvwNames.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwNames.Items
                item.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub
    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' All mode is always valid; otherwise at least one name must be selected.
        If optAll.Checked = True Then
            OK_Button.Enabled = True
        Else
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        End If

    End Sub
    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The refresh runs only on entering search mode; leaving it is handled by the other
        ' option's handler.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked = True Then RefreshForm()
    End Sub
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            ' In all mode the list cannot be picked from manually but is still reloaded to show
            ' what will be included.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub
    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then RefreshForm()
    End Sub
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Reloads with the current mode and search text, including or excluding inactive
        ' customers.
        RefreshForm()
    End Sub
End Class
