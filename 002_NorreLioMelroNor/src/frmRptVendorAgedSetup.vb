' Collects the options for a vendor aged report: an as-at date, summary or detail layout, an
' ageing day count, and which vendors to include. Vendor names come from tblVendors into lvwNames,
' either all of them or those matching a search term. Every radio-button and list change ends in
' GoodToGo, which enables OK only once the vendor choice is valid. The day count is saved back to
' the user settings when the form closes.
Imports System.Data.SqlClient
Public Class frmRptVendorAgedSetup

    Private Sub frmRptVendorAgedSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are applied only while neither layout is chosen, so a reused instance keeps its
        ' earlier choices.
        If optSummary.Checked = False And optDetail.Checked = False Then
            ' The min and max dates are set before Value, because a Value outside the allowed
            ' range would throw.
            dtpAsAt.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpAsAt.MaxDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds
            dtpAsAt.Value = Obberen.Common.Settings.mSysVariables.dteSessionDate
            optSummary.Checked = True
            ' Checking optAll runs optAll_CheckedChanged, which disables the list and loads every
            ' vendor name.
            optAll.Checked = True
            nudDays.Value = Obberen.Common.Settings.mSysVariables.PL_UserSettings.DaysVendAged
        End If

    End Sub

    Private Sub frmRptVendorAgedSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This runs on Cancel as well as OK, so an edited day count is always kept.
        Obberen.Common.Settings.mSysVariables.PL_UserSettings.DaysVendAged = CInt(nudDays.Value)
    End Sub

    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmd As New SqlCommand
            cmd.Connection = cn
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked = True Then
                ' At least three characters are needed, so "ab" gives an empty list while "abc"
                ' matches names containing "abc" anywhere.
                If Len(txtSearch.Text) > 2 Then
                    cmd.CommandText = "SELECT strVendName FROM tblVendors WHERE strVendName LIKE @SQSearchBy ORDER BY strVendName"
                    ' The term is passed as a parameter and wrapped in % wildcards, so quotes
                    ' typed by the user are not read as SQL.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    ' Exiting here still runs the Finally block, so the list stays cleared,
                    ' updating resumes, OK is rechecked and the connection is closed.
                    Exit Sub
                End If
            Else
                cmd.CommandText = "SELECT strVendName FROM tblVendors ORDER BY strVendName"
            End If

            Using rdr As SqlDataReader = cmd.ExecuteReader
                Do While rdr.Read = True
                    lvwNames.Items.Add(CStr(rdr(0)))
                Loop
                rdr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' This is paired with BeginUpdate and runs even after an error, so the list always
            ' starts redrawing again.
            lvwNames.EndUpdate()
            Call GoodToGo()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                'Do Nothing
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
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

    Private Sub optSummary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSummary.CheckedChanged
        If optSummary.Checked = True Then
            pnlIncludeDays.Visible = False
        End If
    End Sub

    Private Sub optDetail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDetail.CheckedChanged
        If optDetail.Checked = True Then
            pnlIncludeDays.Visible = True
        End If
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim lvwItem As ListViewItem

        If lvwNames.Items.Count = 0 Then Exit Sub
        ' The button toggles: if every item is already selected it clears them all, otherwise it
        ' selects them all.
        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            For Each lvwItem In lvwNames.Items
                lvwItem.Selected = False
            Next
        Else
            For Each lvwItem In lvwNames.Items
                lvwItem.Selected = True
            Next
            ' Focus is moved to the list so the new selection is highlighted.
            lvwNames.Focus()
        End If
        Call GoodToGo()
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        Call GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK is allowed when all vendors are wanted, or when at least one name is selected.
        If optAll.Checked = False Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
                Exit Sub
            End If
        End If
        OK_Button.Enabled = True
    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged
        ' The search box can only be edited while search mode is on, and it reloads the list from
        ' its current text.
        txtSearch.Enabled = optSearch.Checked

        If optSearch.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            ' With all vendors included, the list is only for display, so selecting names is
            ' turned off.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            Call RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged
        If optSelected.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

End Class
