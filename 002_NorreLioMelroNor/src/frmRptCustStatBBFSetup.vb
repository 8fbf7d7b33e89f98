' A setup dialog for a customer statement report. It collects two dates and a set of customer
' names, listed from tblCustomers in lvwNames. The three option buttons (all, selected, search)
' and the inactive checkbox each call RefreshForm, which reloads the list over the shared
' connection mSystemVariables.cn, opening it and closing it again on every refresh. GoodToGo runs
' after each reload and each selection change to decide whether OK may be pressed.
Imports System.Data.SqlClient

Public Class frmRptCustStatBBFSetup

    ''' <summary>
    ''' Both pickers are limited to the span from the start of last year to the end of the current
    ''' year, and both default to the session date. Checking optSelected fires its handler and so
    ''' loads the list, but only if it was not already checked.
    ''' </summary>
    Private Sub frmRptCustStatementsSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        dtpIncludeOnAfter.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
        dtpIncludeOnAfter.MaxDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds
        dtpIncludeOnAfter.Value = Obberen.Common.Settings.mSysVariables.dteSessionDate

        dtpStatDate.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
        dtpStatDate.MaxDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds
        dtpStatDate.Value = Obberen.Common.Settings.mSysVariables.dteSessionDate

        optSelected.Checked = True

        chkOmit.Checked = True
    End Sub

    ''' <summary>
    ''' Clears lvwNames and fills it with the names that match the current mode and the inactive
    ''' filter.
    ''' </summary>
    Private Sub RefreshForm()
        Dim cmdSQL As SqlCommand
        Dim sdrData As SqlDataReader

        Try
            'Open the connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            cmdSQL = New SqlCommand
            cmdSQL.Connection = mSystemVariables.cn

            Call lvwNames.BeginUpdate()
            Call lvwNames.Items.Clear()

            If optSearch.Checked Then
                ' Search needs at least three characters. With "ab" the Exit Sub leaves the list
                ' empty, but the Finally block still runs.
                If Len(txtSearch.Text) > 2 Then
                    If chkInactive.Checked Then
                        cmdSQL.CommandText = "SELECT strCustName FROM tblCustomers WHERE strCustName LIKE @SQSearchBy ORDER BY strCustName"
                        ' The text is wrapped in wildcards, so "smi" becomes "%smi%" and matches
                        ' anywhere in the name. It is passed as a parameter, not joined into the
                        ' SQL.
                        cmdSQL.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    Else
                        cmdSQL.CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 AND strCustName LIKE @SQSearchBy ORDER BY strCustName"
                        cmdSQL.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                    End If
                Else
                    Exit Sub
                End If
            Else
                ' Outside search mode every name is listed. Inactive customers are left out unless
                ' chkInactive is checked.
                If chkInactive.Checked Then
                    cmdSQL.CommandText = "SELECT strCustName FROM tblCustomers ORDER BY strCustName"
                Else
                    cmdSQL.CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 ORDER BY strCustName"
                End If
            End If

            sdrData = cmdSQL.ExecuteReader()
            ' Using disposes the reader even if reading throws.
            Using sdrData
                Do While sdrData.Read
                    Call lvwNames.Items.Add(CStr(sdrData(0)))
                Loop
                Call sdrData.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' This runs on success, on error and on the early exit, so BeginUpdate is always
            ' paired with EndUpdate and the OK state is recomputed against the new list.
            Call lvwNames.EndUpdate()
            Call GoodToGo()

            Try
                ' A State of 0 means Closed. Errors while closing are ignored.
                If mSystemVariables.cn.State <> 0 Then mSystemVariables.cn.Close()
            Catch
                'Cannot close the connection
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' In All mode the list is disabled, so every item is selected here. That way SelectedItems
        ' holds the full list in every mode.
        If optAll.Checked Then
            For Each lviTemp As ListViewItem In lvwNames.Items
                lviTemp.Selected = True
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

    ''' <summary>
    ''' Toggles the selection. When every item is already selected it clears them all; otherwise it
    ''' selects them all.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub

        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each lviTemp As ListViewItem In lvwNames.Items
                lviTemp.Selected = False
            Next
        Else
            For Each lviTemp As ListViewItem In lvwNames.Items
                lviTemp.Selected = True
            Next
            lvwNames.Focus()
        End If

        GoodToGo()

    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub


    ''' <summary>
    ''' All mode always allows OK. The other modes need at least one selected name.
    ''' </summary>
    Private Sub GoodToGo()
        If optAll.Checked Then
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
        ' The search box works only in search mode. Entering that mode reloads the list using the
        ' text already typed.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then Call RefreshForm()
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        ' All mode locks the list and reloads it in full. Leaving this mode only unlocks it,
        ' because the mode being entered does its own refresh.
        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            Call RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked Then
            Call RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' The inactive filter applies in every mode, so any change reloads the list.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        Call RefreshForm()
    End Sub

End Class
