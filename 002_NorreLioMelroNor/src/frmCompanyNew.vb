''' <summary>
''' Asks for a company name (New, Save As, Restore As); the caller reads txtName. The name becomes
''' part of the database name ("paldb" + name), so only letters, digits, spaces, hyphens and
''' underscores are taken.
''' </summary>
Public Class frmCompanyNew

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        OK_Button.Enabled = Len(Trim(txtName.Text)) > 0 AndAlso txtName.Text.All(Function(c) Char.IsLetterOrDigit(c) OrElse c = " "c OrElse c = "-"c OrElse c = "_"c)
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        txtName.Text = Trim(txtName.Text)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
