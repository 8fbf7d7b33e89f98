' Lets the user choose which customers get statements, an as-at date and a day count, then closes
' with OK or Cancel so the caller can read those choices from the form. RefreshForm reloads
' customer names from tblCustomers whenever the search text, the inactive filter or the
' All/Selected/Search option changes. GoodToGo then decides whether OK is enabled, and it runs
' again after every reload or selection change. The day count is read from the user settings on
' load and written back on close.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptCustStatementsSetup

    Private Sub frmRptCustStatementsSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The date range is set before Value. A session date outside that range would raise an
        ' out-of-range error.
        Me.dtpAsAt.MinDate = mSysVariables.dteLYStarted
        Me.dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
        Me.dtpAsAt.Value = mSysVariables.dteSessionDate
        ' If the option was not already checked, this fires optSelected_CheckedChanged, which
        ' loads the name list.
        Me.optSelected.Checked = True
        Me.chkOmit.Checked = True
        Me.nudDays.Value = mSysVariables.PL_UserSettings.DaysCustStat
    End Sub
    Private Sub frmRptCustStatementsSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'store the number of days for the customer statements to be used next time !!
        mSysVariables.PL_UserSettings.DaysCustStat = nudDays.Value
    End Sub
    Private Sub RefreshForm()
        Try
            ' The connection is opened only if it is not already open. The Finally block closes it
            ' again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            With New SqlCommand
                .Connection = mSystemVariables.cn
                lvwNames.BeginUpdate()
                lvwNames.Items.Clear()
                If optSearch.Checked Then
                    ' With fewer than three characters the list stays empty, since it was cleared
                    ' above. Exit Sub still runs the Finally block, so EndUpdate and GoodToGo
                    ' execute and OK is disabled. For example, "ab" shows no names.
                    If Len(txtSearch.Text) > 2 Then
                        If chkInactive.Checked = True Then
                            .CommandText = "SELECT strCustName FROM tblCustomers WHERE strCustName LIKE @SQSearchBy ORDER BY strCustName"
                            ' The text is wrapped in wildcards, so "smi" matches any name
                            ' containing it. Passing it as a parameter keeps it out of the SQL
                            ' text.
                            .Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                        Else
                            .CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 AND strCustName LIKE @SQSearchBy ORDER BY strCustName"
                            .Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                        End If
                    Else
                        Exit Sub
                    End If
                Else
                    If chkInactive.Checked = True Then
                        .CommandText = "SELECT strCustName FROM tblCustomers ORDER BY strCustName"
                    Else
                        .CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 ORDER BY strCustName"
                    End If
                End If
                Using oDr As SqlDataReader = .ExecuteReader
                    While oDr.Read
                        lvwNames.Items.Add(CStr(oDr.Item(0)))
                    End While
                    oDr.Close()
                End Using
            End With
        Catch ex As System.Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' This sits in Finally so the list is redrawn after an error or an early exit as well
            ' as after a normal load.
            lvwNames.EndUpdate()
            Call GoodToGo()
            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If optAll.Checked = True Then
            ' Every loaded row is selected, so a caller reading SelectedItems gets all customers.
            ' The list was filled when All was checked.
            For Each oItem As ListViewItem In lvwNames.Items
                oItem.Selected = True
            Next
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Call RefreshForm()
    End Sub
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If Me.lvwNames.Items.Count = 0 Then Exit Sub
        ' The button toggles: with 5 rows all selected they are all cleared, otherwise all 5 are
        ' selected.
        If Me.lvwNames.SelectedItems.Count = Me.lvwNames.Items.Count Then
            For Each oItem As ListViewItem In Me.lvwNames.Items
                oItem.Selected = False
            Next
        Else
            For Each oItem As ListViewItem In Me.lvwNames.Items
                oItem.Selected = True
            Next
            Me.lvwNames.Focus()
        End If
        GoodToGo()
    End Sub
    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        Call GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' In All mode OK stays enabled even when nothing is selected.
        If Me.optAll.Checked = True Then
            Me.OK_Button.Enabled = True
        Else
            If Me.lvwNames.SelectedItems.Count = 0 Then
                Me.OK_Button.Enabled = False
            Else
                Me.OK_Button.Enabled = True
            End If
        End If
    End Sub
    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box is editable only in search mode. Unchecking search does not reload the
        ' list, because the newly checked option's handler does that.
        Me.txtSearch.Enabled = Me.optSearch.Checked
        If Me.optSearch.Checked Then Call RefreshForm()
    End Sub
    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If Me.optAll.Checked Then
            ' The list and select-all button are locked, then the unfiltered list is reloaded so
            ' OK can select every name.
            Me.lvwNames.Enabled = False
            Me.cmdSelectAll.Enabled = False
            Call RefreshForm()
        Else
            Me.lvwNames.Enabled = True
            Me.cmdSelectAll.Enabled = True
        End If
    End Sub
    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If Me.optSelected.Checked Then Call RefreshForm()
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        Call RefreshForm()
    End Sub
End Class
