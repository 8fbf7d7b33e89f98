''' <summary>
''' The old and new activation password; Help sends both to the registration service, so OK waits
''' until the old one is given and the new one is typed twice the same.
''' </summary>
Public Class frmActivationsPwdChange

    Private Sub frmActivationsPwdChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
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

    Private Sub GoodToGo() Handles txtOldPassword.TextChanged, txtPassword.TextChanged, txtPassAgain.TextChanged
        OK_Button.Enabled = Len(txtOldPassword.Text) > 0 AndAlso Len(txtPassword.Text) > 0 AndAlso _
            StrComp(txtPassword.Text, txtPassAgain.Text, CompareMethod.Binary) = 0
    End Sub

End Class
