' Shows spreadsheet data in a grid, shows the selected column number in a label, and enables OK
' only while the grid has more than one row and the selection reads without error.
Option Explicit On
Option Infer Off
Option Strict On

Imports C1.Win.C1FlexGrid

Public Class frmSMSBulkExcel

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub flxExcel_AfterSelChange(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RangeEventArgs) Handles flxExcel.AfterSelChange
        ' With just one row there is nothing to pick, so OK stays disabled.
        If flxExcel.Rows.Count = 1 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        Try
            ' ColSel is the column where the selection ends.
            lblColumn.Text = CStr(flxExcel.ColSel)
            OK_Button.Enabled = True
        Catch
            OK_Button.Enabled = False
            lblColumn.Text = "0"
        End Try
    End Sub
End Class
