' Collects the choices for an aged vendor report: summary or detail, an as-at date, and whether
' the report covers all vendors or only names picked from a list. RefreshForm fills the list from
' tblVendors, either every vendor or only those matching the search text, and then calls GoodToGo.
' GoodToGo keeps OK enabled when all vendors are chosen, or otherwise only while at least one name
' is selected. Load sets the defaults, and checking optAll triggers the first list fill.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptVendorAgedRSet

    Private Sub frmRptVendorAgedRSet_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are applied only when neither report style is already checked. MinDate and
        ' MaxDate are set before Value, because a DateTimePicker rejects a value outside its
        ' range.
        If Not optSummary.Checked And Not optDetail.Checked Then
            dtpAsAt.MinDate = mSysVariables.dteLYStarted
            dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpAsAt.Value = mSysVariables.dteSessionDate
            optSummary.Checked = True
            optAll.Checked = True
        End If
    End Sub

    Private Sub RefreshForm()
        Try
            ' The shared connection is opened only when needed and is always closed again in
            ' Finally.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim cmdSearch As New SqlClient.SqlCommand

            With cmdSearch
                .Connection = mSystemVariables.cn
            End With

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked Then
                ' Searches need at least three characters. For example, "ab" leaves the list
                ' cleared and exits, while "abc" matches any name containing abc. The exit still
                ' runs Finally, so EndUpdate, GoodToGo and the close still happen.
                If Len(txtSearch.Text) > 2 Then
                    cmdSearch.CommandText = "SELECT strVendName FROM tblVendors WHERE strVendName LIKE @SQSearchBy ORDER BY strVendName"
                    cmdSearch.Parameters.AddWithValue("@SQSearchBy", "%" & txtSearch.Text & "%")
                Else
                    Exit Sub
                End If
            Else
                cmdSearch.CommandText = "SELECT strVendName FROM tblVendors ORDER BY strVendName"
            End If

            Using drSearch As SqlClient.SqlDataReader = cmdSearch.ExecuteReader
                While drSearch.Read
                    lvwNames.Items.Add(CStr(drSearch.Item(0)))
                End While
                drSearch.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            lvwNames.EndUpdate()
            GoodToGo()
            Try
                ' Errors while closing are swallowed so that cleanup cannot raise a second error
                ' dialog.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAll.Click
        ' Works as a toggle: if every item is selected, all are deselected; otherwise all are
        ' selected. With 5 items and 3 selected, all 5 become selected.
        If lvwNames.Items.Count <> 0 Then
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
                For Each itmX As ListViewItem In lvwNames.Items
                    itmX.Selected = False
                Next
            Else
                For Each itmX As ListViewItem In lvwNames.Items
                    itmX.Selected = True
                Next
                lvwNames.Focus()
            End If

            GoodToGo()
        End If
    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' With all vendors chosen the selection is ignored, so OK stays enabled even with nothing
        ' selected.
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
        ' The search box is usable only while the search option is checked.
        txtSearch.Enabled = optSearch.Checked
        If optSearch.Checked Then
            RefreshForm()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            ' The list still refreshes but is locked, since the report covers every vendor.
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
End Class
