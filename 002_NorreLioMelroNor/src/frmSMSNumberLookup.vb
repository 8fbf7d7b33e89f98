' A dialog that lists names with cell numbers for employees, active vendors or active customers,
' picked with option buttons, and closes with OK or Cancel. Each option's CheckedChanged handler
' calls RefreshForm, which opens the shared connection cn, runs the matching query, fills the list
' view and closes cn again. Selecting a row enables OK, and activating a row triggers OK.
Imports System.Data.SqlClient

Public Class frmSMSNumberLookup

    Private Sub frmSMSNumberLookup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub RefreshForm()
        Try
            ' cn is only opened when not already open; the Finally block closes it, so each
            ' refresh leaves it closed.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate is paired with EndUpdate in Finally, so the list repaints even when the
            ' query fails.
            lvwSMSNumbers.BeginUpdate()
            lvwSMSNumbers.Items.Clear()

            Dim cmd As New SqlCommand()
            cmd.Connection = cn
            If optEmployees.Checked Then
                ' Employee rows come back unsorted, while vendor and customer rows are limited to
                ' active ones and sorted by name.
                cmd.CommandText = "SELECT strName, strCellNumber FROM tblUsers WHERE strCellNumber <> ''"
            ElseIf optVendors.Checked Then
                cmd.CommandText = "SELECT strVendName, strCellPhone FROM tblVendors WHERE strCellPhone <> '' AND bitInactive = 0 ORDER BY strVendName"
            ElseIf optCustomers.Checked Then
                cmd.CommandText = "SELECT strCustName, strCellPhone FROM tblCustomers WHERE strCellPhone <> '' AND bitInactive = 0 ORDER BY strCustName"
            End If

            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    With lvwSMSNumbers
                        ' Column 0 becomes the item text and column 1 its subitem, e.g. a row of
                        ' Ann and 555 shows Ann with 555 beside it; a NULL makes CStr throw, which
                        ' ends the fill at that row.
                        .Items.Add(CStr(dr.Item(0))).SubItems.Add(CStr(dr.Item(1)))
                    End With
                Loop
                dr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwSMSNumbers.EndUpdate()

            Try
                ' Errors on close are swallowed so cleanup never raises out of RefreshForm.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                ' // Do nothing.
            End Try
        End Try
    End Sub

    Private Sub lvwSMSNumbers_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSMSNumbers.ItemActivate
        ' // Mimic a button press.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwSMSNumbers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSMSNumbers.SelectedIndexChanged
        ' OK stays disabled until a row is selected.
        If lvwSMSNumbers.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optEmployees_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optEmployees.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub optInstallers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshForm()
    End Sub

    Private Sub optVendors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVendors.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub optCustomers_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optCustomers.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
