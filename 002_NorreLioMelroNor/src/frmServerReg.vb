''' <summary>
''' Dialog that collects a named connection definition in local, remote or cloud mode, with either
''' default or user-defined credentials. Each option handler shows, hides, enables or disables the
''' inputs for its mode. Each mode switch and each text edit then re-runs GoodToGo, which alone
''' decides whether OK is enabled. OK and Cancel only set DialogResult and close, so the caller
''' reads the field values after the dialog returns.
''' </summary>
Public Class frmServerReg

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkShow_CheckedChanged(sender As Object, e As EventArgs) Handles chkShow.CheckedChanged
        ' Checked shows the password as typed; unchecked masks it with "*".
        If chkShow.Checked = True Then txtPassword.PasswordChar = "" Else txtPassword.PasswordChar = "*"
    End Sub

    Private Sub txtServer_KeyDown(sender As Object, e As KeyEventArgs) Handles txtServer.KeyDown
        ' Keystrokes matching OemSemicolon or key value 188 beep and are swallowed, so they never
        ' reach txtServer.
        If e.KeyValue = Keys.OemSemicolon Or e.KeyValue = 188 Then Beep() : e.Handled = True : e.SuppressKeyPress = True
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtServer.TextChanged, txtConnName.TextChanged, txtPassword.TextChanged, txtUser.TextChanged
        GoodToGo()
    End Sub

    Private Sub optLocal_CheckedChanged(sender As Object, e As EventArgs) Handles optLocal.CheckedChanged
        If optLocal.Checked = True Then
            txtServer.Visible = False
            lblServer.Visible = False
            ' Local mode hides the server box but keeps its text. GoodToGo ignores that text
            ' unless remote or cloud is checked.
            chkVPNMode.Checked = False
            chkVPNMode.Enabled = False
            txtCloudUser.Enabled = False
            txtCloudPassword.Enabled = False
            chkCloudShow.Enabled = False
            optDefaultPwd.Enabled = True
        End If
        GoodToGo()
    End Sub

    Private Sub optRemote_CheckedChanged(sender As Object, e As EventArgs) Handles optRemote.CheckedChanged
        If optRemote.Checked = True Then
            txtServer.Visible = True
            lblServer.Visible = True
            chkVPNMode.Enabled = True
            txtCloudUser.Enabled = False
            txtCloudPassword.Enabled = False
            chkCloudShow.Enabled = False
            optDefaultPwd.Enabled = True
        End If
        GoodToGo()
    End Sub

    Private Sub optDefaultPwd_CheckedChanged(sender As Object, e As EventArgs) Handles optDefaultPwd.CheckedChanged

        If optDefaultPwd.Checked = True Then
            txtUser.Visible = False
            lblUser.Visible = False
            txtPassword.Visible = False
            lblPassword.Visible = False
            chkShow.Visible = False
            ' Unchecking chkShow fires its handler, which re-masks the password before the box is
            ' hidden.
            chkShow.Checked = False

        End If
        GoodToGo()

    End Sub

    Private Sub optUserDefined_CheckedChanged(sender As Object, e As EventArgs) Handles optUserDefined.CheckedChanged

        If optUserDefined.Checked = True Then
            ' The password is cleared on each switch to user-defined mode, so OK stays disabled
            ' until a new one is typed.
            txtPassword.Clear()
            chkShow.Checked = False
            txtUser.Visible = True
            lblUser.Visible = True
            txtPassword.Visible = True
            lblPassword.Visible = True
            chkShow.Visible = True
        End If
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Rules are checked in order, and the first failing rule disables OK and exits. If none fails,
    ''' a non-empty connection name is still required.
    ''' </summary>
    Private Sub GoodToGo()

        If optRemote.Checked = True Then
            If Len(txtServer.Text) = 0 Then OK_Button.Enabled = False : Exit Sub
        End If

        ' For example, cloud mode with server "srv", cloud user "u" and an empty cloud password
        ' fails this check, so OK is disabled whatever the connection name holds.
        If optCloud.Checked = True Then
            If Len(txtServer.Text) = 0 Then OK_Button.Enabled = False : Exit Sub
            If Len(txtCloudPassword.Text) = 0 Or Len(txtCloudUser.Text) = 0 Then OK_Button.Enabled = False : Exit Sub
        End If

        If optUserDefined.Checked = True Then
            If Len(txtPassword.Text) = 0 Or Len(txtUser.Text) = 0 Then OK_Button.Enabled = False : Exit Sub
        End If

        If Len(txtConnName.Text) > 0 Then OK_Button.Enabled = True : Exit Sub
        OK_Button.Enabled = False

    End Sub

    Private Sub optCloud_CheckedChanged(sender As Object, e As EventArgs) Handles optCloud.CheckedChanged
        If optCloud.Checked = True Then
            txtServer.Visible = True
            lblServer.Visible = True
            chkVPNMode.Enabled = True
            txtCloudUser.Enabled = True
            txtCloudPassword.Enabled = True
            chkCloudShow.Enabled = True
            optDefaultPwd.Enabled = False
            ' Setting Checked fires optUserDefined_CheckedChanged only if it was not already
            ' checked. Only then are the password cleared and the user boxes shown.
            optUserDefined.Checked = True
        End If
        GoodToGo()
    End Sub

    Private Sub txtCloudUser_TextChanged(sender As Object, e As EventArgs) Handles txtCloudUser.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtCloudPassword_TextChanged(sender As Object, e As EventArgs) Handles txtCloudPassword.TextChanged
        GoodToGo()
    End Sub

    Private Sub chkCloudShow_CheckedChanged(sender As Object, e As EventArgs) Handles chkCloudShow.CheckedChanged
        If chkCloudShow.Checked = True Then txtCloudPassword.PasswordChar = "" Else txtCloudPassword.PasswordChar = "*"
    End Sub

    Private Sub frmServerReg_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Demo mode disables only the cloud option; the local and remote options stay available.
        If PL_InDemoMode = True Then optCloud.Enabled = False
    End Sub
End Class
