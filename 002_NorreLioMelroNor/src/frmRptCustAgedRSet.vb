' Collects settings for a customer aged report: as-at date, summary or detail layout, display
' method, and which customers to include. RefreshForm fills lvwNames with customer names from
' tblCustomers, either every name or those matching the search text. Option changes and list
' selection changes call RefreshForm or GoodToGo, and GoodToGo enables OK only when all customers
' are chosen or at least one name is selected. OK and Cancel set DialogResult and close the form.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptCustAgedRSet

    Private Sub frmRptCustAgedSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Defaults apply only when neither layout option is checked, so options already set before
        ' the form loads are kept.
        If optSummary.Checked = False And optDetail.Checked = False Then
            dtpAsAt.MinDate = mSysVariables.dteLYStarted
            dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
            ' Value must fall between MinDate and MaxDate, or the DateTimePicker throws.
            dtpAsAt.Value = mSysVariables.dteSessionDate
            optSummary.Checked = True
            optAllocation.Checked = True
            ' Checking optAll raises optAll_CheckedChanged, which disables the list and loads
            ' every customer name.
            optAll.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Reloads lvwNames on the shared connection, opening it if needed. Finally closes it and calls
    ''' GoodToGo, so the OK state matches the new list even after an error.
    ''' </summary>
    Private Sub RefreshForm()

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim cmd As New SqlCommand
            cmd.Connection = mSystemVariables.cn

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked = True Then

                ' Searches need at least three characters. For "ab", Exit Sub leaves the list
                ' cleared, and Finally still runs EndUpdate, GoodToGo and the close. For "abc",
                ' names containing "abc" anywhere are returned.
                If Len(txtSearch.Text) > 2 Then
                    cmd.CommandText = "SELECT strCustName " & _
                                    "FROM tblCustomers " & _
                                    "WHERE strCustName LIKE @SQSearchBy " & _
                                    "ORDER BY strCustName"
                    ' The text is wrapped in % wildcards and passed as a parameter, not joined
                    ' into the SQL.
                    cmd.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                cmd.CommandText = "SELECT strCustName " & _
                                "FROM tblCustomers " & _
                                "ORDER BY strCustName"
            End If

            Using myReader As SqlDataReader = cmd.ExecuteReader
                While myReader.Read
                    lvwNames.Items.Add(CStr(myReader(0)))
                End While
                myReader.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()

            ' Errors from closing the connection are ignored here, so they cannot hide the earlier
            ' error dialog.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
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

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()

    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        Dim itm As ListViewItem

        If lvwNames.Items.Count <> 0 Then

            ' If all items are selected, de-select them.
            ' If some or none are selected, select all.
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
                For Each itm In lvwNames.Items
                    itm.Selected = False
                Next
            Else
                For Each itm In lvwNames.Items
                    itm.Selected = True
                Next

                lvwNames.Focus()
            End If
            GoodToGo()
        End If

    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged

        GoodToGo()

    End Sub

    Private Sub GoodToGo()

        ' Example: with optSelected checked and nothing selected, OK is disabled. Selecting one
        ' name enables it. With optAll checked, OK is always enabled.
        If Not optAll.Checked Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If

    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged

        ' The search box can be used only while optSearch is checked.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then
            RefreshForm()
        End If

    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged

        If optAll.Checked Then
            ' With all customers chosen, no selection is needed, so the list and select-all button
            ' are locked.
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If

    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged

        If optSelected.Checked Then
            RefreshForm()
        End If

    End Sub

    Private Sub opt_CheckedChanged(sender As Object, e As EventArgs) Handles optSummary.CheckedChanged, optDetail.CheckedChanged

        If optSummary.Checked Then
            gbxDisplayMethod.Enabled = False
        Else
            gbxDisplayMethod.Enabled = True
        End If
        ' Every layout change resets the display method to optAllocation. In summary layout, the
        ' disabled group box keeps that choice fixed.
        optAllocation.Checked = True

    End Sub
End Class
