''' <summary>
''' The signed-in user's own name, cell number, e-mail and password (Home, My Account). A new
''' password is taken only with the right current password and the same text twice; the caller
''' saves through clUsers.SaveShort.
''' </summary>
Public Class frmUserEdit

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            If Len(Trim(txtName.Text)) = 0 Then Throw New InvalidUserOperationException("Please enter your name.")
            ' All three password boxes empty means the password stays as it is.
            If Len(txtCurrentPassword.Text) > 0 OrElse Len(txtPassword.Text) > 0 OrElse Len(txtPassAgain.Text) > 0 Then
                If Not mSystemVariables.PL_oCurrentUser.TestPasswordMatches(txtCurrentPassword.Text) Then
                    Throw New InvalidUserOperationException("The current password is not correct.")
                End If
                ' The same minimum the user editor of the administrator applies.
                If Len(txtPassword.Text) < 5 Then Throw New InvalidUserOperationException("The new password must have at least 5 characters.")
                If StrComp(txtPassword.Text, txtPassAgain.Text, CompareMethod.Binary) <> 0 Then
                    Throw New InvalidUserOperationException("The new password and its confirmation do not match.")
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
