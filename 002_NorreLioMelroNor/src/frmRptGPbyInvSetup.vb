' Collects a date range and a set of customer names for a report. RefreshForm fills the name list
' from tblCustomers, either with every customer or with those whose name contains the search text,
' and leaves out inactive customers unless the checkbox is ticked. The option buttons, the search
' box and the inactive checkbox each reload the list. GoodToGo runs after every reload or
' selection change, so OK is enabled only while a name is selected or all customers are chosen.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptGPbyInvSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults apply only while neither summary nor detail is checked, so settings already
        ' made are kept. Checking optSelected raises its CheckedChanged handler, which fills the
        ' list for the first time.
        If optSummary.Checked = False And optDetail.Checked = False Then
            dtpStart.Value = mSysVariables.dteSessionDate
            dtpFinish.Value = mSysVariables.dteSessionDate
            optSummary.Checked = True
            optSelected.Checked = True
        End If
    End Sub

    Private Sub RefreshForm()
        Try
            ' The shared connection is opened here if needed and closed again in the Finally
            ' block.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked = True Then
                ' Search needs at least three characters. Exit Sub still runs Finally, so shorter
                ' text leaves the list empty (it was cleared above) and OK is re-evaluated.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked = True Then
                        cmd.CommandText = "SELECT strCustName FROM tblCustomers " & _
                            "WHERE strCustName LIKE @SQSearchBy " & _
                            "ORDER BY strCustName"
                        ' Wildcards on both sides match the text anywhere in the name, so "ann"
                        ' finds "Joanne".
                        cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        cmd.CommandText = "SELECT strCustName FROM tblCustomers " & _
                            "WHERE bitInactive = 0 AND strCustName LIKE @SQSearchBy " & _
                            "ORDER BY strCustName"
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

            Using reader As SqlDataReader = cmd.ExecuteReader
                Do While reader.Read
                    ' Only the first column, the name, is read from each row.
                    lvwNames.Items.Add(CStr(reader.Item(0)))
                Loop
                reader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' The Finally block always pairs EndUpdate with BeginUpdate, even on error or early
            ' exit. Clearing the list drops any selection, so GoodToGo runs again.
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                ' Errors raised while closing are ignored so that they cannot hide the result of
                ' the load.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The dates are compared before anything else, and the dialog stays open when they are out
        ' of order.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If optAll.Checked = True Then
            ' In all-customers mode every listed name is marked selected before the dialog closes.
            For Each LVI As ListViewItem In lvwNames.Items
                LVI.Selected = True
            Next
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        ' The button toggles: when every item is already selected it clears them all, and
        ' otherwise it selects them all.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each LVI As ListViewItem In lvwNames.Items
                LVI.Selected = False
            Next
        Else
            For Each LVI As ListViewItem In lvwNames.Items
                LVI.Selected = True
            Next
            lvwNames.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' Selected mode with no names chosen disables OK. All mode enables it even when the list
        ' is empty.
        If lvwNames.SelectedItems.Count = 0 And optAll.Checked = False Then
            OK_Button.Enabled = False
            Exit Sub
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is usable only in search mode.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            ' In all-customers mode the list is locked and then reloaded, so it shows the full set
            ' that OK will mark selected.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            chkInactive.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
            chkInactive.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Both ticking and unticking the box reload the list, because the filter changes either
        ' way.
        RefreshForm()
    End Sub
End Class
