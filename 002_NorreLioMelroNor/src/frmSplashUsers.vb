' Runs a login splash form where the user picks a name from a list and types a password, and the
' login button is enabled only while both are present. Pressing Enter in the password box routes
' through that same button, which closes the form with an OK result. The reset and forgot-password
' links first query the users table for the selected name's must-change flag through the shared
' connection cn. They open a password window only when that flag is not set, and report success
' through IsPasswordChanged.
Imports sys = NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common

Public Class frmSplashUsers
    ''' <summary>
    ''' Written by CheckMustChange and read by the link handlers straight after that call.
    ''' </summary>
    Dim IsMustChange As Boolean = False
    ''' <summary>
    ''' Each link click clears this, and it becomes True only when the opened password window
    ''' returns a true result.
    ''' </summary>
    Public IsPasswordChanged As Boolean = False
    ''' <summary>
    ''' Passed unchanged to both password windows, so it must be set before either link is used.
    ''' </summary>
    Public passwordPolicy As Global.Obberen.DAL.Models.Tables.PasswordPolicyEntity

    Private Sub cmdLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLogin.Click
        If Me.lvwUsers.SelectedItems.Count = 0 Then Exit Sub
        ' On a form shown modally, setting DialogResult closes it and hands OK back to the
        ' ShowDialog caller.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.lblVersion.Text = "Version: " & PL_ProductVersion
        txtPassword.Focus()
    End Sub

    Private Sub frmSplash_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Called on visibility change, list selection, item activation and every password edit, so the
    ''' button state always tracks both inputs. For example, with a user selected and an empty
    ''' password, the second check disables the button.
    ''' </summary>
    Private Sub GoodToGo()
        Me.txtPassword.Focus()
        ' In a single-line If, both the disable and the Exit Sub after the colon run only when the
        ' condition holds.
        If Me.lvwUsers.SelectedItems.Count = 0 Then Me.cmdLogin.Enabled = False : Exit Sub
        If Len(Me.txtPassword.Text) = 0 Then Me.cmdLogin.Enabled = False : Exit Sub
        Me.cmdLogin.Enabled = True
    End Sub

    Private Sub lnkHelpDesk_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkHelpDesk.LinkClicked
        Try
            ' Any failure to launch the browser is ignored, so the link never raises an error to
            ' the user.
            System.Diagnostics.Process.Start("http://web.vendor.example/helpdesk")
        Catch
        End Try
    End Sub

    Private Sub lnkOnlineDocs_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkOnlineDocs.LinkClicked
        Try
            System.Diagnostics.Process.Start("http://web.vendor.example/onlinehelp/2013Business/")
        Catch
        End Try
    End Sub

    Private Sub lnkWebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebsite.LinkClicked
        Try
            System.Diagnostics.Process.Start("http://www.vendor.example")
        Catch
        End Try
    End Sub

    Private Sub lvwUsers_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUsers.Click
        ' Copies the clicked user's name into the user-name box shown on the form.
        If lvwUsers.SelectedItems.Count > 0 Then txtUserName.Text = lvwUsers.SelectedItems(0).Text
        txtPassword.Focus()
    End Sub

    Private Sub lvwUsers_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUsers.ItemActivate
        GoodToGo()
    End Sub

    Private Sub lvwUsers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUsers.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub txtPassword_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPassword.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Marking the key handled and suppressed stops the Enter key reaching the text box,
            ' and the click then goes through cmdLogin's own selection check.
            e.Handled = True
            e.SuppressKeyPress = True
            Me.cmdLogin.PerformClick()
        End If
    End Sub

    Private Sub txtPassword_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPassword.TextChanged
        GoodToGo()
    End Sub

    Private Sub lnkResetPassword_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkResetPassword.LinkClicked
        Try
            IsPasswordChanged = False
            Dim sUserName As String = ""
            ' With no selection the name stays empty and is still passed to the check and the
            ' window.
            If Me.lvwUsers.SelectedItems.Count > 0 Then sUserName = lvwUsers.SelectedItems(0).Text
            Call CheckMustChange(sUserName)
            ' A flagged user has already seen the message from CheckMustChange and gets no
            ' password window.
            If Me.IsMustChange = True Then Exit Sub
            If ShowPasswordWindow(False, sUserName) Then IsPasswordChanged = True
        Catch ex As Exception
        End Try
    End Sub

    Private Sub lnkForgotPassword_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lnkForgotPassword.LinkClicked
        Try
            IsPasswordChanged = False
            Dim sUserName As String = ""
            If Me.lvwUsers.SelectedItems.Count > 0 Then sUserName = lvwUsers.SelectedItems(0).Text
            Call CheckMustChange(sUserName)
            If Me.IsMustChange = True Then Exit Sub
            ' True selects the forgot-password window instead of the reset window.
            If ShowPasswordWindow(True, sUserName) Then IsPasswordChanged = True
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' 007's WPF windows, kept out of the link handlers: where WPF is missing (Mono) a handler that
    ''' names them fails before its Try, so the must-change check would not run either.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function ShowPasswordWindow(ByVal Forgot As Boolean, ByVal sUserName As String) As Boolean
        ' GetValueOrDefault turns a Nothing dialog result into False.
        If Forgot Then Return New Global.Obberen.Controls.Login.ForgotPassword(sUserName, passwordPolicy, sys.mSysVariables.PL_CurrentConnectionString).ShowDialog().GetValueOrDefault()
        Return New Global.Obberen.Controls.Login.ResetPassword(sUserName, passwordPolicy, sys.mSysVariables.PL_CurrentConnectionString).ShowDialog().GetValueOrDefault()
    End Function

    Private Sub CheckMustChange(selectedUserName As String)
        ' A failure before the flag is read is swallowed and leaves IsMustChange False, so the
        ' caller goes on to the password window.
        Try
            Me.IsMustChange = False
            ' The shared connection is opened only when needed and is left open afterwards.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdSelect As New SqlClient.SqlCommand("select blnMustChange from tblUsers where strUserName = @username", cn)
            cmdSelect.Parameters.Add(New SqlClient.SqlParameter("username", selectedUserName))
            Using dr = cmdSelect.ExecuteReader()
                ' When no row matches the name, the flag stays False.
                If dr.HasRows Then
                    dr.Read()
                    Me.IsMustChange = dr.Item(0)
                    dr.Close()
                End If
            End Using
            If Me.IsMustChange Then
                MessageBox.Show("Must login once, to reset password", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
