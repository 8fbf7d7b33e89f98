''' <summary>
''' The new password of the server login in txtUser. The Control Panel runs ALTER LOGIN with
''' txtPassword, so OK waits until the password is typed twice the same.
''' </summary>
Public Class frmServerPwd

    Private Sub frmServerPwd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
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

    Private Sub GoodToGo() Handles txtPassword.TextChanged, txtPassAgain.TextChanged
        OK_Button.Enabled = Len(txtPassword.Text) > 0 AndAlso StrComp(txtPassword.Text, txtPassAgain.Text, CompareMethod.Binary) = 0
    End Sub

End Class
