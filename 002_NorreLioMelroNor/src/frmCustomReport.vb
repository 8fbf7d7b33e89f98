''' <summary>
''' Name, description, module and .rpt file of one custom report (tblCustRpt). The caller stores
''' cboModules.SelectedIndex as intModule, so the combo keeps the order of PL_CustomReportModules.
''' </summary>
Public Class frmCustomReport

    Private Sub frmCustomReport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        GoodToGo()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        If ofdReport.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then txtLocation.Text = ofdReport.FileName
    End Sub

    ''' <summary>A report is listed by name and opened from its file, so both are needed.</summary>
    Private Sub GoodToGo() Handles txtName.TextChanged, txtLocation.TextChanged, cboModules.SelectedIndexChanged
        OK_Button.Enabled = Len(Trim(txtName.Text)) > 0 AndAlso Len(Trim(txtLocation.Text)) > 0 AndAlso cboModules.SelectedIndex >= 0
    End Sub

End Class
