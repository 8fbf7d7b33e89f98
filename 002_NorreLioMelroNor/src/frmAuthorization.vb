''' <summary>
''' Asks an administrator to authorise an action the current user may not take alone (adjusting
''' a posted invoice). The caller fills lvwUsers with the administrators and checks the password
''' typed in txtPassword; this form only collects the two.
''' </summary>
Public Class frmAuthorization

    ''' <summary>The first administrator is preselected, so one Enter after the password is enough.</summary>
    Private Sub frmAuthorization_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        If lvwUsers.SelectedItems.Count = 0 AndAlso lvwUsers.Items.Count > 0 Then lvwUsers.Items(0).Selected = True
        txtPassword.Focus()
    End Sub

End Class
