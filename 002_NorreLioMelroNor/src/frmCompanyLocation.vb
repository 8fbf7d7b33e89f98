''' <summary>
''' One delivery location of the company (tblCompanyLoc). frmCompanySetup fills and reads
''' TextBox1 to TextBox6 in the table's column order: name, two street lines, city, province, postal.
''' </summary>
Public Class frmCompanyLocation

    Private Sub frmCompanyLocation_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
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

    ''' <summary>The name is the key the list and the update use, so OK needs one.</summary>
    Private Sub GoodToGo() Handles TextBox1.TextChanged
        OK_Button.Enabled = Len(Trim(TextBox1.Text)) > 0
    End Sub

End Class
