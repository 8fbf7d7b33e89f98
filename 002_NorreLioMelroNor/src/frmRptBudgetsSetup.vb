' Lets the user pick budget accounts for a report. The year options and the inactive checkbox
' decide which table and filter RefreshForm queries; it reloads the list view through the
' connection cn, which this class does not declare. After each reload or selection change,
' GoodToGo enables OK only while at least one account is selected.
Imports System.Data.SqlClient

Public Class frmRptBudgetsSetup

#Region "Form Events"

    Private Sub frmRptIncomeSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Checking the option raises optCurrentYear_CheckedChanged, which performs the initial
        ' list load.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then optCurrentYear.Checked = True
    End Sub

#End Region

#Region "Private Methods"

    Private Sub RefreshForm()

        Try
            ' The connection is opened only when needed and is always closed in Finally, even if
            ' it was already open on entry.
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwAccounts.BeginUpdate()
            lvwAccounts.Items.Clear()

            Dim cmd As New SqlCommand

            cmd.Connection = cn
            ' There are four query variants. The current year reads tblAccounts and the previous
            ' year reads tblAccountsLY; an unchecked chkInactive adds bitInactive = 0. All of them
            ' require bitBudget = 1 and sort by intGLNumber.
            If optCurrentYear.Checked = True Then
                If chkInactive.Checked = False Then
                    cmd.CommandText = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitBudget = 1 AND  bitInactive = 0 ORDER BY intGLNumber"
                Else
                    cmd.CommandText = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE bitBudget = 1 ORDER BY intGLNumber"
                End If
            Else
                If chkInactive.Checked = False Then
                    cmd.CommandText = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitBudget = 1 AND bitInactive = 0 ORDER BY intGLNumber"
                Else
                    cmd.CommandText = "SELECT intGLNumber, strDesc FROM tblAccountsLY WHERE bitBudget = 1 ORDER BY intGLNumber"
                End If
            End If

            ' Each row becomes one item: column 0 is the item text and column 1 its subitem. A
            ' DBNull makes CStr throw, and the Catch sends that to ErrorDialog.
            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    ' Load the elements into the List View
                    lvwAccounts.Items.Add(CStr(rdr(0))).SubItems.Add(CStr(rdr(1)))
                End While
                rdr.Close()
            End Using

            ' Clearing the items dropped any selection, so the OK button state must be
            ' re-evaluated.
            GoodToGo()

        Catch ex As Exception
            Call ErrorDialog.Show(ex, Me)
        Finally
            lvwAccounts.EndUpdate()
            Try
                ' Errors on close are swallowed so they cannot replace the exception already
                ' reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region

#Region "Control Events"

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As EventArgs) Handles optCurrentYear.CheckedChanged
        ' Unchecking a radio button also fires CheckedChanged, so only the newly checked option
        ' reloads. This avoids a double refresh on every switch.
        If optCurrentYear.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        Call RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click

        If lvwAccounts.Items.Count = 0 Then Return

        ' The button toggles the selection. With 5 of 5 selected, it clears all; with 3 of 5, it
        ' selects all 5.
        If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then
            For Each item As ListViewItem In lvwAccounts.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwAccounts.Items
                item.Selected = True
            Next
            lvwAccounts.Focus()
        End If
        Call GoodToGo()

    End Sub


    Private Sub lvwAccounts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwAccounts.SelectedIndexChanged
        Call GoodToGo()
    End Sub

#End Region

#Region "Utility"

    Private Sub GoodToGo()
        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

#End Region

End Class
