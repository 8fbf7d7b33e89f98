''' <summary>
''' A help menu form whose list view items each carry a Tag string naming an action. On load, the
''' deactivation and password-change entries are removed when no install key is recorded. Activating
''' an item branches on its Tag to do one of four things: open a web page, open an application
''' subfolder in Explorer, show a dialog or form, or run a licensing or update operation.
''' FindItemByTag is used only by the load handler, while the activation handler compares tags
''' directly against literals. Exceptions go to the shared error dialog, but failures to launch a
''' web page are silently ignored.
''' </summary>
Public Class frmMain_Help

#Region "Windows Code"

    ''' <summary>
    ''' Treats an empty or unset install key (Len returns 0 for both) as "not activated". The two
    ''' account-related entries are then removed, because both of them talk to the licensing server
    ''' about an existing activation.
    ''' </summary>
    Private Sub frmMain_Help_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ''If Software is not activated, then remove the uninstall and change password menu items....

            If Len(NorreLio.Obberen.Common.Settings.mSysVariables.PL_InstallKey) = 0 Then
                lvwMenu.Items.Remove(FindItemByTag("DeactivateSoftware"))
                lvwMenu.Items.Remove(FindItemByTag("ChangePassword"))
            End If


        Catch ex As Exception
            ' Any failure during load is reported through the shared error dialog, with this form
            ' as owner. The form still opens.
            mSystemVariables.ErrorDialog.Show(ex, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Scans the menu items in order and returns the first one whose Tag equals TagString, ignoring
    ''' case because StrComp uses text comparison. It returns Nothing when no item matches.
    ''' </summary>
    Private Function FindItemByTag(ByVal TagString As String) As ListViewItem
        Dim I As ListViewItem

        For Each I In lvwMenu.Items
            If StrComp(I.Tag, TagString, CompareMethod.Text) = 0 Then
                Return I
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Runs when the user activates a menu item. The Tag of the first selected item picks the
    ''' action. Exceptions thrown in any case, including the deliberate
    ''' InvalidUserOperationException checks, end up in the outer Catch and are shown in the error
    ''' dialog.
    ''' </summary>
    Private Sub lvwMenu_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.ItemActivate

        Dim mSysInfo As NorreLio.Obberen.Common.Settings.clProdSet
        Dim ProgressForm As frmProgressDialog

        ' The selection count is used as a Boolean, so any nonzero count proceeds. With nothing
        ' selected the handler does nothing.
        If lvwMenu.SelectedItems.Count Then

            Try

                Me.txtFocus.Focus()

                ' Only the first selected item is acted on, even if several are selected.
                Select Case lvwMenu.SelectedItems.Item(0).Tag

                    Case "MelleMexsite"

                        ' Launching the default browser may fail. The empty Catch ignores that
                        ' failure, so the user gets no error message. The other web-link cases
                        ' follow the same pattern.
                        Try
                            System.Diagnostics.Process.Start("http://www.vendor.example")
                        Catch
                        End Try

                    Case "ObberenHelpdesk"

                        Try
                            System.Diagnostics.Process.Start("http://web.vendor.example/helpdesk")
                        Catch
                        End Try

                    Case "OnlineDocumentation"

                        Try
                            System.Diagnostics.Process.Start("http://web.vendor.example/onlinehelp/2013Business/")
                        Catch
                        End Try


                    Case "OnlineForum"

                        Try
                            System.Diagnostics.Process.Start("http://web.vendor.example/forum/")
                        Catch
                        End Try

                    Case "ImportExamples"

                        Dim strPath7 As String   ' Declare variable.

                        Dim startinfo7 As New ProcessStartInfo("explorer")    ' Set the app to start as explorer
                        ' The trailing directory separator marks the path as a folder. It is
                        ' passed as the argument to explorer, so Explorer opens the Import folder
                        ' under the application's startup directory. The Forms and CipherLabs
                        ' cases repeat this pattern with their own folder names.
                        strPath7 = IO.Path.Combine(Application.StartupPath, "Import") & IO.Path.DirectorySeparatorChar ' Set the startup path.
                        startinfo7.Arguments = strPath7                       ' Assign the arguments for the process.
                        Process.Start(startinfo7)                            ' Start the process.

                    Case "FormTemplates"

                        Dim strPath8 As String   ' Declare variable.

                        Dim startinfo8 As New ProcessStartInfo("explorer")    ' Set the app to start as explorer
                        strPath8 = IO.Path.Combine(Application.StartupPath, "Forms") & IO.Path.DirectorySeparatorChar ' Set the startup path.
                        startinfo8.Arguments = strPath8                       ' Assign the arguments for the process.
                        Process.Start(startinfo8)                            ' Start the process.

                    Case "CipherLabs"

                        Dim strPath As String   ' Declare variable.

                        Dim startinfo As New ProcessStartInfo("explorer")    ' Set the app to start as explorer
                        strPath = IO.Path.Combine(Application.StartupPath, "CipherLabs") & IO.Path.DirectorySeparatorChar ' Set the startup path.
                        startinfo.Arguments = strPath                       ' Assign the arguments for the process.
                        Process.Start(startinfo)                           ' Start the process.

                    Case "LicenseAgreement"

                        Dim LicenseForm As New frmSplashLic()
                        ' Shown modally with this form as owner, so the help menu stays blocked
                        ' until the dialog is closed.
                        LicenseForm.ShowDialog(Me)


                    Case "DeactivateSoftware"
                        ' Deactivation is refused while the main form reports any open child
                        ' windows. The thrown exception's message is what the user sees.
                        If mSystemVariables.MainForm.OpenFormsCount > 0 Then
                            Throw New NorreLio.Obberen.Common.Settings.InvalidUserOperationException("Can't deactivate software with windows open. Please close all windows and try again.")
                        End If

                        ' Choosing Cancel leaves the handler before any progress form is created
                        ' or any server call is made.
                        If MessageBox.Show("Software deactivation allows you to free up an additional license for use on another machine. Once the deactivation is completed, this machine will no longer be licensed for use on this computer. Deactivation can only be performed once in a 30 day period per license." & vbCrLf & vbCrLf & "Please ensure you are connected to the internet and press OK.", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Cancel Then Exit Sub

                        ' The progress bar is set to a fixed 50 of 100 and is never updated
                        ' afterwards. It only signals that a server call is under way.
                        ProgressForm = New frmProgressDialog
                        ProgressForm.Text = "Deactivation..."
                        ProgressForm.proStatusBar.Minimum = 0
                        ProgressForm.proStatusBar.Value = 0
                        ProgressForm.proStatusBar.Maximum = 100
                        ProgressForm.proStatusBar.Value = 50
                        ProgressForm.lblStatus.Text = "Connecting to Server...."
                        ProgressForm.Show()

                        Try

                            ' A new settings object is built for the Business application for each
                            ' operation. It then performs the deactivation, passing the running
                            ' product version.
                            mSysInfo = New NorreLio.Obberen.Common.Settings.clProdSet(NorreLio.Obberen.Common.Settings.clProdSet.ObberenApplication.Business)

                            mSysInfo.PerformDeActivation(Application.ProductVersion)

                        Catch ex As Exception
                            ' On failure, the progress form is closed before the error dialog
                            ' appears, so the two windows are not open together. The Finally block
                            ' closes it again in every outcome.
                            ProgressForm.Close()
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                        Finally
                            ProgressForm.Close()
                        End Try

                    Case "ChangePassword"

                        Dim pwdChangeDialog As New frmActivationsPwdChange()

                        ' The password change runs only if the dialog returns OK. The old and new
                        ' passwords are read from the dialog's text boxes after it has closed.
                        If pwdChangeDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                            ProgressForm = New frmProgressDialog
                            ProgressForm.Text = "Password Change..."
                            ProgressForm.proStatusBar.Minimum = 0
                            ProgressForm.proStatusBar.Value = 0
                            ProgressForm.proStatusBar.Maximum = 100
                            ProgressForm.proStatusBar.Value = 50
                            ProgressForm.lblStatus.Text = "Connecting to Server...."
                            ProgressForm.Show()
                            ' Processes pending window messages so the progress form can paint
                            ' before the blocking server call.
                            Application.DoEvents()

                            Try

                                mSysInfo = New NorreLio.Obberen.Common.Settings.clProdSet(NorreLio.Obberen.Common.Settings.clProdSet.ObberenApplication.Business)

                                mSysInfo.ChangeActPassword(pwdChangeDialog.txtOldPassword.Text, pwdChangeDialog.txtPassword.Text) 'Update the password to the new one

                            Catch ex As Exception
                                ProgressForm.Close()
                                mSystemVariables.ErrorDialog.Show(ex, Me)
                                ' Exit Sub skips the success message on failure. The Finally block
                                ' still runs first and closes the progress form.
                                Exit Sub
                            Finally
                                ProgressForm.Close()
                            End Try

                            MessageBox.Show("Password changed successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)


                        End If

                    Case "FindDealer"

                        Dim frmToFindDealer As New frmDealerFind
                        ' Shown modeless and without an owner, so it stays open independently of
                        ' this menu.
                        frmToFindDealer.Show()
                    Case "FindAccountant"

                        Dim frmToFindAccountant As New frmAccountantFind
                        frmToFindAccountant.Show()
                    Case "Check4Updates"

                        ''Firstly, make sure that no other forms are open ...
                        If mSystemVariables.MainForm.OpenFormsCount > 0 Then
                            Throw New NorreLio.Obberen.Common.Settings.InvalidUserOperationException("Can't update software with windows open. Please close all windows and try again.")
                        End If

                        Call mThreadB.CheckForUpdates(False)
                    Case "About"
                        Dim AboutDialog As New frmSplashAbout()
                        ' Shown modally with this form as owner, like the license agreement.
                        AboutDialog.ShowDialog(Me)

                    Case "ICB" 'Add Partner Link
                        Try
                            System.Diagnostics.Process.Start("http://www.icb.org.za")
                        Catch
                        End Try
                    Case "SAIBA" 'Add Partner Link..

                        Try
                            System.Diagnostics.Process.Start("http://www.saiba.org.za")
                        Catch
                        End Try
                    Case "ObberenEnterprise"
                        Try
                            System.Diagnostics.Process.Start("http://web.vendor.example/downloads/Calnero_ENT2_Download.msi")
                        Catch
                        End Try
                    Case "ProductComparative"
                        Try
                            System.Diagnostics.Process.Start("http://www.vendor-software.example/index.php?option=com_content&view=article&id=108&Itemid=183")
                        Catch
                        End Try
                End Select

            Catch ex As Exception
                ' Reports any exception from the chosen action, including the open-window refusals
                ' and server errors rethrown from the inner blocks.
                mSystemVariables.ErrorDialog.Show(ex, Me)
            End Try
        End If
    End Sub

#End Region


End Class
