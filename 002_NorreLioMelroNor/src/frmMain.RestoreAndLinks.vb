' Restores company databases from backup files, swaps web pages into the main panel, saves the
' graph display choices, resets the docked panels, shows the session-timeout login and sets the
' support-status label. Both restore handlers follow the same path: pick a file, open the shared
' connection cn, read the backup header through clDBOpts into a frmBackupInfo confirmation form,
' and close cn. If the user confirms, they reopen cn under a progress dialog and run the restore.
' Every method here that opens cn closes it again in a Finally, so cn is left closed between
' calls. The three website link handlers close the MDI children and hide pnlBottom and pnlRight
' before docking a borderless form in pnlMain, which btnResetPanels_Click later reverses.
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Declarations"

#End Region

#Region "Backup and Restore..."

    ''' <summary>
    ''' Restores a backup over the database named in its own header. If that database is the one cn
    ''' is currently using, the application ends once the restore finishes.
    ''' </summary>
    Private Sub btnRestore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestore.Click
        Dim ofd As New OpenFileDialog
        ofd.AddExtension = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        ofd.DefaultExt = ".palbk"
        ' The filter accepts both .bak and .palbk files, and with AddExtension a typed name
        ' without an extension gets .palbk appended.
        ofd.Filter = "Obberen Accounting Backup Files|*.bak;*.palbk"
        ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ofd.Multiselect = False
        ofd.ReadOnlyChecked = False
        ofd.ShowHelp = False
        ofd.ShowReadOnly = False
        ofd.Title = "Open Company Backup File..."
        If ofd.ShowDialog(Me) = DialogResult.OK Then
            Dim frm As New frmBackupInfo
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim str() As String
                ' The header is read without restoring anything. The code expects at least ten
                ' strings in a fixed order, with index 4 holding the database name that RestoreDB
                ' later uses. A shorter array throws and ends up in the Catch.
                str = New NorreLio.Obberen.Common.Database.clDBOpts(cn, NorreLio.Obberen.Common.Database.clDBOpts.ObberenApplication.MelroNor).RestoreHeaderListOnly(ofd.FileName)
                With frm
                    .lblDesc.Text = str(0)
                    .lblUser.Text = str(1)
                    .lblServer.Text = str(2)
                    .lblCoName.Text = str(3)
                    .lblDatabaseName.Text = str(4)
                    .lblCreated.Text = str(5)
                    .lblStart.Text = str(6)
                    .lblEnd.Text = str(7)
                    .lblCompatLvl.Text = str(8)
                    .lblMachine.Text = str(9)
                End With
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                ' Exit Sub skips the confirmation form, but the Finally still runs first, so cn is
                ' closed.
                Exit Sub
            Finally
                Try
                    ' cn.State is converted to Boolean: Closed is zero and so False, and any other
                    ' state closes the connection. Errors from the close are swallowed so they
                    ' cannot hide the outcome above.
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
            ' The restore runs only after the user accepts the header details, and cn was closed
            ' above, so it is reopened inside the Try.
            If frm.ShowDialog(Me) = DialogResult.OK Then
                Dim pf As New frmProgressDialog
                Try
                    pf.Text = Application.ProductName
                    pf.lblStatus.Text = "Restoring Company..."
                    pf.Show()
                    ' DoEvents lets the progress form paint before the blocking restore call
                    ' starts.
                    Application.DoEvents()
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' The current database name is captured before the restore so it can be
                    ' compared with the target afterwards.
                    Dim CurrDB As String = cn.Database
                    ' The target is the name taken from the header label, so the backup goes back
                    ' to the database it came from.
                    Dim ResDB As String = New NorreLio.Obberen.Common.Database.clDBOpts(cn, NorreLio.Obberen.Common.Database.clDBOpts.ObberenApplication.MelroNor).RestoreDB(frm.lblDatabaseName.Text, ofd.FileName)
                    ' CompareMethod.Text makes the comparison case-insensitive, so "PalDB1"
                    ' matches "paldb1" and triggers the exit.
                    If StrComp(ResDB, CurrDB, CompareMethod.Text) = 0 Then
                        '
                        ' NOTE: If the CurrentDB is the Company to be restored. Then EndApp or suffer
                        ' a fatal Error.
                        '
                        MessageBox.Show("Restore Complete. The application will now exit.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End
                    End If
                Catch ex As Exception
                    ' pf is closed here and again in the Finally, so the progress form is gone
                    ' before the error dialog appears.
                    pf.Close()
                    ErrorDialog.Show(ex, Me)
                Finally
                    pf.Close()
                    Try
                        If cn IsNot Nothing Then cn.Close()
                    Catch
                    End Try
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Restores into a new database whose name comes from frmCompanyNew instead of the header. The
    ''' header is shown only for confirmation, and no restart follows.
    ''' </summary>
    Private Sub btnRestoreAs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRestoreAs.Click
        Dim ofd As New OpenFileDialog
        ofd.AddExtension = True
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True
        ofd.DefaultExt = ".palbk"
        ofd.Filter = "Obberen Accounting Backup Files|*.bak;*.palbk"
        ofd.InitialDirectory = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ofd.Multiselect = False
        ofd.ReadOnlyChecked = False
        ofd.ShowHelp = False
        ofd.ShowReadOnly = False
        ofd.Title = "Open Company Backup File..."
        If ofd.ShowDialog(Me) = DialogResult.OK Then
            Dim frmCompany As New frmCompanyNew
            frmCompany.Text = "Restore Company As..."
            ' AndAlso skips the name check when the dialog is cancelled, and an empty name also
            ' stops the restore here.
            If frmCompany.ShowDialog(Me) = DialogResult.OK AndAlso Len(frmCompany.txtName.Text) <> 0 Then
                ' The typed name gets a fixed prefix, e.g. "Shop" becomes "paldbShop".
                Dim AliasName As String = "paldb" & frmCompany.txtName.Text
                Dim frm As New frmBackupInfo
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim str() As String
                    str = New NorreLio.Obberen.Common.Database.clDBOpts(cn, NorreLio.Obberen.Common.Database.clDBOpts.ObberenApplication.MelroNor).RestoreHeaderListOnly(ofd.FileName)
                    With frm
                        .lblDesc.Text = str(0)
                        .lblUser.Text = str(1)
                        .lblServer.Text = str(2)
                        .lblCoName.Text = str(3)
                        .lblDatabaseName.Text = str(4)
                        .lblCreated.Text = str(5)
                        .lblStart.Text = str(6)
                        .lblEnd.Text = str(7)
                        .lblCompatLvl.Text = str(8)
                        .lblMachine.Text = str(9)
                    End With
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me)
                    Exit Sub
                Finally
                    Try
                        If cn.State Then cn.Close()
                    Catch
                    End Try
                End Try
                ' As in btnRestore_Click, cn was closed after the header read, so it is reopened
                ' inside the Try below.
                If frm.ShowDialog(Me) = DialogResult.OK Then
                    Dim pf As New frmProgressDialog
                    Try
                        pf.Text = Application.ProductName
                        pf.lblStatus.Text = "Restoring Company..."
                        pf.Show()
                        Application.DoEvents()
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        Dim str As String = New NorreLio.Obberen.Common.Database.clDBOpts(cn, NorreLio.Obberen.Common.Database.clDBOpts.ObberenApplication.MelroNor).RestoreDBAsNew(ofd.FileName, AliasName)
                    Catch ex As Exception
                        pf.Close()
                        ErrorDialog.Show(ex, Me)
                    Finally
                        pf.Close()
                        Try
                            If cn IsNot Nothing Then cn.Close()
                        Catch
                        End Try
                    End Try
                End If
            End If
        End If
    End Sub

#End Region

#Region "Main Links"

    ''' <summary>
    ''' Any error is swallowed silently, so a failure after the panels are hidden leaves them hidden
    ''' with pnlMain possibly empty.
    ''' </summary>
    Private Sub lnkHelpDesk_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkHelpDesk.LinkClicked
        Try
            CloseAllMDIChildrenForms()
            ' Hide the buttom and right panels. They are both only used for the main screens
            ' and so should not be visible when loading a website.
            pnlBottom.Visible = False
            pnlRight.Visible = False
            Dim frmMain_HelpDesk As New frmMain_HelpDesk
            With frmMain_HelpDesk
                ' A Form must have TopLevel set to False before it can be added to another
                ' control's Controls collection.
                .TopLevel = False
                .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                .Dock = DockStyle.Fill
                pnlMain.Controls.Add(frmMain_HelpDesk)
                .Show()
            End With
        Catch
        End Try
    End Sub

    Private Sub lnkOnlineDocs_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkOnlineDocs.LinkClicked
        Try
            CloseAllMDIChildrenForms()
            ' Hide the buttom and right panels. They are both only used for the main screens
            ' and so should not be visible when loading a website.
            pnlBottom.Visible = False
            pnlRight.Visible = False
            ' Same embedding steps as the help desk link, differing only in the LoadWebsite value
            ' passed.
            Dim frm As New frmCalneroWebsite(frmCalneroWebsite.LoadWebsite.OnlineDocumentation)
            With frm
                .TopLevel = False
                .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                .Dock = DockStyle.Fill
                pnlMain.Controls.Add(frm)
                .Show()
            End With
        Catch
        End Try
    End Sub

    Private Sub lnkWebsite_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkWebsite.LinkClicked
        Try
            CloseAllMDIChildrenForms()
            ' Hide the buttom and right panels. They are both only used for the main screens
            ' and so should not be visible when loading a website.
            pnlBottom.Visible = False
            pnlRight.Visible = False
            ' Same pattern again, with a different LoadWebsite value.
            Dim frm As New frmCalneroWebsite(frmCalneroWebsite.LoadWebsite.MelleMexsite)
            With frm
                .TopLevel = False
                .FormBorderStyle = Windows.Forms.FormBorderStyle.None
                .Dock = DockStyle.Fill
                pnlMain.Controls.Add(frm)
                .Show()
            End With
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Hides both display-criteria pickers when either size falls under its threshold. For example,
    ''' 200 by 50 hides them because the height is under 56, even though the width fits.
    ''' </summary>
    Private Sub pnlGraph_Resize(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If pnlGraph.Width < 188 Or pnlGraph.Height < 56 Then
                lblDisplayCriteriaAP.Visible = False
                cboDisplayCriteriaAP.Visible = False
                lblDisplayCriteriaAR.Visible = False
                cboDisplayCriteriaAR.Visible = False
            Else
                lblDisplayCriteriaAP.Visible = True
                cboDisplayCriteriaAP.Visible = True
                lblDisplayCriteriaAR.Visible = True
                cboDisplayCriteriaAR.Visible = True
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the AP choice as its SelectedIndex (−1 when nothing is selected) through clGlobalSet,
    ''' then redraws the AP graph. cn is opened around this and closed in the Finally.
    ''' </summary>
    Private Sub cboDisplayCriteriaAP_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDisplayCriteriaAP.SelectedIndexChanged
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            With New NorreLio.Obberen.Common.Settings.clGlobalSet(NorreLio.Obberen.Common.Settings.clGlobalSet.ObberenApplication.MelroNor)
                .MainDisplayCriteriaAP = cboDisplayCriteriaAP.SelectedIndex
                .SaveSettings()
            End With
            RefreshGraphAP()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn IsNot Nothing Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of the AP handler: saves the AR choice and redraws only the AR graph.
    ''' </summary>
    Private Sub cboDisplayCriteriaAR_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDisplayCriteriaAR.SelectedIndexChanged
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            With New NorreLio.Obberen.Common.Settings.clGlobalSet(NorreLio.Obberen.Common.Settings.clGlobalSet.ObberenApplication.MelroNor)
                .MainDisplayCriteriaAR = cboDisplayCriteriaAR.SelectedIndex
                .SaveSettings()
            End With
            RefreshGraphAR()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn IsNot Nothing Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Sets fixed default sizes (left 195 wide, right 300 wide, bottom 200 high) and makes all
    ''' three panels visible and resizable again, undoing the hiding done by the website link
    ''' handlers.
    ''' </summary>
    Private Sub btnResetPanels_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetPanels.Click
        pnlLeft.KeepRelativeSize = False
        pnlLeft.Width = 195
        pnlLeft.Resizable = True
        pnlLeft.Visible = True

        pnlRight.KeepRelativeSize = False
        pnlRight.Width = 300
        pnlRight.Resizable = True
        pnlRight.Visible = True

        pnlBottom.KeepRelativeSize = False
        pnlBottom.Height = 200
        pnlBottom.Resizable = True
        pnlBottom.Visible = True
    End Sub

#End Region

#Region "Handle Session Time Out"

    ''' <summary>
    ''' Sets IsSessionTimeOutScreenOpen while the login window is up. Only an explicit False result
    ''' opens the company screen: Not applied to Nothing yields Nothing, which If treats as False,
    ''' so a Nothing result and a True result both skip it.
    ''' </summary>
    Private Sub handelSessionTimeOut()
        Try
            IsSessionTimeOutScreenOpen = True
            Dim res As Boolean? = ShowSessionTimeoutLogin()
            If Not res Then
                OpenCompanyscreen()
            End If
            IsSessionTimeOutScreenOpen = False
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me)
        End Try

    End Sub

    ''' <summary>007's WPF window apart: under Mono a method naming WPF fails before its Try, unseen.</summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function ShowSessionTimeoutLogin() As Boolean?
        ' The window gets the current user name and connection string. Topmost keeps it above the
        ' WinForms main window, and WPF's ShowDialog returns a Nullable Boolean.
        Dim oSessionScreen As Windows.Window = New Global.Obberen.Controls.Login.SessionTimeoutLogin(PL_oCurrentUser.UserName,
                                                                                                NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentConnectionString)
        oSessionScreen.Topmost = True
        Return oSessionScreen.ShowDialog()
    End Function


#End Region

#Region "IsSubscriptionSupported handling"

    Private Sub lnkSupported_Click(sender As System.Object, e As System.EventArgs) Handles lnkSupported.Click
        Try

            ' The label is refreshed before the About form opens, so each click queries the
            ' support status again.
            SetSupportedLabel()
            Dim frmAbout As New frmSplashAbout
            frmAbout.ShowDialog()
        Catch ex As Exception
            ErrorDialog.ShowDialog(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' The label is set to the red "Not Supported" state first, so if GetCompanyIsSupported throws,
    ''' the swallowed exception leaves it red. Only a True result switches it to green with an empty
    ''' tooltip.
    ''' </summary>
    Private Sub SetSupportedLabel()
        Try

            lnkSupported.Text = "Not Supported"
            lnkSupported.ForeColor = Color.Red
            lnkSupported.ActiveLinkColor = Color.Red
            lnkSupported.LinkColor = Color.Red
            lnkSupported.ToolTipText = "The Version of Your Software Is Not Supported. Please Contact Obberen for More Details."
            If (New NorreLio.Obberen.Common.Settings.clProdSet(NorreLio.Obberen.Common.Settings.clProdSet.ObberenApplication.MelroNor)).GetCompanyIsSupported() Then
                lnkSupported.Text = "Supported"
                lnkSupported.ForeColor = Color.Green
                lnkSupported.ActiveLinkColor = Color.Green
                lnkSupported.LinkColor = Color.Green
                lnkSupported.ToolTipText = String.Empty
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Disposes components only when disposing is True and components exists, then always calls the
    ''' base Dispose.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
