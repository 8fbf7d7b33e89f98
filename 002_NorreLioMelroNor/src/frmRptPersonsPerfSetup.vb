' Sets up a salesperson performance report dialog. On load it defaults both dates to the session
' date, picks the summary option and fills lvwNames from tblSalesPersons over the shared
' connection cn. Ticking or clearing chkInactive reloads that list. GoodToGo keeps OK enabled only
' while a name is selected or blank salespersons are included. OK closes with DialogResult.OK only
' when the start date is not after the finish date.
Imports NorreLio.Obberen.Common

Public Class frmRptPersonsPerfSetup

    Private Sub frmRptPersonsPerfSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are applied only when no report option is already checked, so options set
        ' before the form loads are kept.
        If optSummary.Checked = False And optDetail.Checked = False And optDetailAdj.Checked = False Then
            dtpStart.Value = Settings.mSysVariables.dteSessionDate
            dtpFinish.Value = Settings.mSysVariables.dteSessionDate
            optSummary.Checked = True
            RefreshForm()
        End If
    End Sub
    Private Sub RefreshForm()
        Try

            ' The connection is opened here only if it is not already open, and is always closed
            ' again in the Finally block.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmd As New SqlClient.SqlCommand()
            cmd.Connection = cn

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            ' Inactive salespersons are listed only when chkInactive is ticked; either way names
            ' come back sorted.
            If chkInactive.Checked = True Then
                cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons ORDER BY strSalesName"
            Else
                cmd.CommandText = "SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 ORDER BY strSalesName"
            End If

            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While rdr.Read()
                    lvwNames.Items.Add(CStr(rdr(0)))
                Loop
                rdr.Close()
            End Using

            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' The Finally block ends the list update even when the query fails. Errors from
            ' closing the connection are swallowed so they do not replace the error already shown.
            lvwNames.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The full date and time values are compared. Equal values give 0 and are allowed, so a
        ' single-day range passes.
        If DateTime.Compare(dtpStart.Value, dtpFinish.Value) > 0 Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count = 0 Then Exit Sub
        ' This button toggles: when every item is selected it clears them all, otherwise it
        ' selects all. For example, with 3 of 5 selected, all 5 become selected.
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
        ' OK needs at least one selected name unless blank salespersons are included.
        If lvwNames.SelectedItems.Count = 0 And chkIncludeBlankSP.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub optDetailAdj_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDetailAdj.CheckedChanged
        ' The adjusted detail report cannot be grouped by category, so the box is cleared before
        ' it is disabled and no hidden ticked value is left behind.
        If optDetailAdj.Checked Then
            chkGroupCat.Checked = False
            chkGroupCat.Enabled = False
        Else
            chkGroupCat.Enabled = True
        End If
    End Sub

    Private Sub chkIncludeBlankSP_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIncludeBlankSP.CheckedChanged
        GoodToGo()
    End Sub
End Class
