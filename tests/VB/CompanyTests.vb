Imports System.Reflection
Imports System.Security.Cryptography
Imports NorreLio.Obberen.Common.Database

''' <summary>
''' The session and company-file commands of the main window: its toolbar, the Home
''' panel's session date, the Control Panel's exclusive mode and users list, the login and
''' the password paths of the login screen as far as their DAL calls (007's WPF windows don't run under Mono).
''' Each test makes its own companies and files and leaves the session on the sample company.
''' </summary>
<TestFixture>
Public Class CompanyTests

#Region "Helpers"

    ''' <summary>Presses the button with ProgramSession's answer to the file dialog it opens.</summary>
    Private Shared Sub PressWithFile(ByVal btnPress As ToolStripButton, ByVal strFile As String)
        ProgramSession.FileDialogAnswer = strFile
        ProgramSession.FileDialogOffered = Nothing
        Try
            btnPress.PerformClick()
        Finally
            ProgramSession.FileDialogAnswer = Nothing
        End Try
    End Sub

    ''' <summary>A name no earlier run has used, of the letters and digits frmCompanyNew takes.</summary>
    Private Shared Function UniqueName(ByVal strPrefix As String) As String
        Return strPrefix & Guid.NewGuid().ToString("N").Substring(0, 8)
    End Function

    Private Shared Function Master() As SqlConnection
        Dim cnMaster As New SqlConnection(TestDatabase.strServer & "Initial Catalog=master")
        cnMaster.Open()
        Return cnMaster
    End Function

    Private Shared Function DatabaseExists(ByVal strDatabase As String) As Boolean
        Using cnMaster As SqlConnection = Master()
            Return CInt(New SqlCommand("SELECT COUNT(*) FROM sys.databases WHERE name = '" & strDatabase & "'", cnMaster).ExecuteScalar()) > 0
        End Using
    End Function

    Private Shared Function CompanyName(ByVal strDatabase As String) As String
        Using cnCompany As New SqlConnection(TestDatabase.strServer & "Initial Catalog=" & strDatabase)
            cnCompany.Open()
            Return CStr(New SqlCommand("SELECT strName FROM tblCompany", cnCompany).ExecuteScalar())
        End Using
    End Function

    Private Shared Sub DropCompany(ByVal strDatabase As String)
        SqlConnection.ClearAllPools()
        If Not DatabaseExists(strDatabase) Then Exit Sub
        Using cnMaster As SqlConnection = Master()
            Call New SqlCommand("ALTER DATABASE [" & strDatabase & "] SET SINGLE_USER WITH ROLLBACK IMMEDIATE; DROP DATABASE [" & strDatabase & "]", cnMaster).ExecuteNonQuery()
        End Using
    End Sub

    ''' <summary>A company as a new one is made, by the same clDBOpts that btnNew reaches.</summary>
    Private Shared Function MakeCompany(ByVal strName As String) As String
        Using cnMaster As SqlConnection = Master()
            Call New clDBOpts(cnMaster, clDBOpts.ObberenApplication.Business).NewDB(strName)
        End Using
        Return "paldb" & strName
    End Function

    ''' <summary>
    ''' The login after a company switch picks the administrator by name (a test may have added
    ''' users that list before it); the password of a new and of the sample company is "admin".
    ''' </summary>
    Private Shared Sub LoginAnswer(ByVal frm As Form)
        LoginAs(frm, "Administrator", "admin")
    End Sub

    Private Shared Sub LoginAs(ByVal frm As Form, ByVal strUser As String, ByVal strPassword As String)
        Dim frmLogin As frmSplashUsers = CType(frm, frmSplashUsers)
        frmLogin.lvwUsers.Items.Cast(Of ListViewItem).First(Function(li) li.Text = strUser).Selected = True
        frmLogin.txtPassword.Text = strPassword
        frmLogin.cmdLogin.PerformClick()
    End Sub

    ''' <summary>
    ''' Presses a toolbar button that reloads the company (btnNew, btnOpen) with the answers of
    ''' its dialogs; frmCompanyOpen picks strDatabase, actLogin answers the login (else the administrator).
    ''' The session's own answers come back after.
    ''' </summary>
    Private Shared Sub PressAndReload(ByVal btnPress As ToolStripButton, ByVal strDatabase As String, Optional ByVal actLogin As Action(Of Form) = Nothing)
        Dim dicSaved As New Dictionary(Of String, Action(Of Form))(ProgramSession.Answers)
        ProgramSession.Answers("frmSplashUsers") = If(actLogin, AddressOf LoginAnswer)
        ProgramSession.Answers("frmCompanyOpen") = Sub(frm)
                                                       Dim frmOpen As frmCompanyOpen = CType(frm, frmCompanyOpen)
                                                       Dim liPick As ListViewItem = frmOpen.lvwCompanies.Items.Cast(Of ListViewItem).FirstOrDefault(Function(li) CStr(li.Tag) = strDatabase)
                                                       If liPick Is Nothing Then liPick = frmOpen.lvwCompanies.Items.Cast(Of ListViewItem).First(Function(li) CStr(li.Tag) = clDBOpts.SampleDatabase)
                                                       liPick.Selected = True
                                                       frmOpen.cmdOpen.PerformClick()
                                                   End Sub
        Try
            btnPress.PerformClick()
            ProgramSession.Pump()
        Finally
            ProgramSession.Answers.Clear()
            For Each kvAnswer In dicSaved
                ProgramSession.Answers(kvAnswer.Key) = kvAnswer.Value
            Next
        End Try
    End Sub

    Private Shared Sub BackToSample()
        If ProgramSession.MainWindow.tslDB.Text <> clDBOpts.SampleDatabase Then PressAndReload(ProgramSession.MainWindow.btnOpen, clDBOpts.SampleDatabase)
    End Sub

    ''' <summary>Activates an item of the Control Panel's list as a double-click does.</summary>
    Private Shared Sub ActivateControlItem(ByVal strTag As String)
        With ProgramSession.MainWindow
            .tvwCo.SelectedNode = .tvwCo.Nodes.Find("nodControl", True)(0)
            ProgramSession.Pump()
            Dim lvwMenu As ListView = .pnlMain.Controls.OfType(Of frmMain_Control)().First().lvwMenu
            lvwMenu.Items.Cast(Of ListViewItem).First(Function(li) CStr(li.Tag) = strTag).Selected = True
            GetType(ListView).GetMethod("OnItemActivate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lvwMenu, {EventArgs.Empty})
            ProgramSession.Pump()
        End With
    End Sub

    Private Shared Sub GoHome()
        With ProgramSession.MainWindow
            .tvwCo.SelectedNode = .tvwCo.Nodes.Find("nodHome", True)(0)
        End With
        ProgramSession.Pump()
    End Sub

    ''' <summary>The password as 007's windows encode it before they call the DAL.</summary>
    Private Shared Function Encode(ByVal strPassword As String) As String
        Using shaPassword As New SHA384Managed
            Return Convert.ToBase64String(shaPassword.ComputeHash(New Text.UnicodeEncoding().GetBytes(strPassword)))
        End Using
    End Function

    ''' <summary>A user of the sample company with a known password, added as the user manager adds one.</summary>
    Private Shared Function AddUser(ByVal strPassword As String, ByVal blnMustChange As Boolean) As String
        Dim oUser As New cUser With {.Name = "Password Test", .IsMustChange = blnMustChange}
        oUser.UserName = UniqueName("pw")
        oUser.Email = oUser.UserName & "@localhost"
        oUser.SetPasswordPlainText = strPassword
        Dim oUsers As New clUsers
        oUsers.Add(oUser)
        Return oUser.UserName
    End Function

#End Region

#Region "Session"

    ''' <summary>
    ''' The reset link refuses a must-change user; otherwise ResetPassword checks the current
    ''' password and saves the new one, which the open login window then accepts.
    ''' </summary>
    <Test>
    Public Sub ResetPasswordIsRefusedForMustChangeAndSavesALoginPassword()
        Try
            Using frmLogin As New frmSplashUsers
                frmLogin.Show()
                frmLogin.lvwUsers.Items.Add(AddUser("old1", True)).Selected = True
                Dim lnkReset As LinkLabel = frmLogin.lnkResetPassword
                GetType(LinkLabel).GetMethod("OnLinkClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lnkReset, {New LinkLabelLinkClickedEventArgs(lnkReset.Links(0))})
                Assert.IsTrue(CBool(GetType(frmSplashUsers).GetField("IsMustChange", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(frmLogin)))
                Assert.IsFalse(frmLogin.IsPasswordChanged)
            End Using

            Dim strUser As String = AddUser("old1", False)
            Dim oDAL As New Global.Obberen.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Assert.IsFalse(oDAL.AuthenticateCurrentPassword(strUser, Encode("wrong")))
            Assert.IsTrue(oDAL.AuthenticateCurrentPassword(strUser, Encode("old1")))
            ' The reset window saves while the login window is open; a refused new password ends as the administrator.
            PressAndReload(ProgramSession.MainWindow.btnOpen, clDBOpts.SampleDatabase, Sub(frm)
                                                                                          If CType(frm, frmSplashUsers).IsPasswordChanged Then LoginAnswer(frm) : Exit Sub
                                                                                          oDAL.SaveNewPassword(strUser, Encode("new2"))
                                                                                          CType(frm, frmSplashUsers).IsPasswordChanged = True
                                                                                          LoginAs(frm, strUser, "new2")
                                                                                      End Sub)
            Assert.AreEqual(strUser, mSystemVariables.PL_oCurrentUser.UserName)
        Finally
            If mSystemVariables.PL_oCurrentUser.UserName <> "Administrator" Then PressAndReload(ProgramSession.MainWindow.btnOpen, clDBOpts.SampleDatabase)
            ProgramSession.Scalar("DELETE FROM tblUsers WHERE strName = 'Password Test'")
        End Try
    End Sub

    ''' <summary>
    ''' ForgotPassword checks the registered e-mail, saves a token, checks it and saves the
    ''' new password; a wrong token is refused and the program's login takes the new password.
    ''' </summary>
    <Test>
    Public Sub ForgotPasswordTokenLetsANewPasswordIn()
        Try
            Dim strUser As String = AddUser("old1", False)
            Dim oDAL As New Global.Obberen.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
            Assert.IsFalse(oDAL.AuthenticateMail(strUser, "other@localhost"))
            Assert.IsTrue(oDAL.AuthenticateMail(strUser, strUser & "@localhost"))
            Assert.AreEqual("Password Test", oDAL.GetFullUsername(strUser))
            oDAL.SaveToken(strUser, Encode("12345678"))
            Assert.AreEqual("", oDAL.AuthenticateToken(strUser, Encode("87654321")))
            Assert.AreEqual("validtoken", oDAL.AuthenticateToken(strUser, Encode("12345678")))
            oDAL.SaveNewPassword(strUser, Encode("new2"))
            Dim oUsers As New clUsers
            Assert.IsTrue(oUsers(strUser).TestPasswordMatches("new2"))
        Finally
            ProgramSession.Scalar("DELETE FROM tblUsers WHERE strName = 'Password Test'")
        End Try
    End Sub

    ''' <summary>
    ''' A must-change user whose password window fails (007's WPF window under Mono) sees the
    ''' error and the login window again, where the administrator logs in.
    ''' </summary>
    <Test>
    Public Sub FailedPasswordWindowBringsTheLoginWindowBack()
        Dim strUser As String = AddUser("old1", True)
        Dim intShown As Integer = 0
        Try
            PressAndReload(ProgramSession.MainWindow.btnOpen, clDBOpts.SampleDatabase, Sub(frm)
                                                                                          intShown += 1
                                                                                          If intShown = 1 Then LoginAs(frm, strUser, "old1") Else LoginAnswer(frm)
                                                                                      End Sub)
            Assert.AreEqual(2, intShown)
            Assert.AreEqual(1, ProgramSession.Errors.Count)
            Assert.AreEqual("Administrator", mSystemVariables.PL_oCurrentUser.UserName)
        Finally
            ProgramSession.Errors.Clear()
            ProgramSession.Scalar("DELETE FROM tblUsers WHERE strName = 'Password Test'")
        End Try
    End Sub

    ''' <summary>
    ''' With the applied policy's "Send email on login", a login mails the user's address
    ''' through the no-reply server (the mail sink); without it, none.
    ''' </summary>
    <Test>
    Public Sub LoginIsMailedWhenThePolicyAsks()
        Dim strUser As String = AddUser("old1", False)
        Dim strSink As String = ProgramSession.MailSinkFolder
        ' The runner's folder stands for the program's, where the template lies.
        Dim strTemplate As String = IO.Path.Combine(Application.StartupPath, "Email", "Login_Notification.html")
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(strTemplate))
        IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location), "Email", "Login_Notification.html"), strTemplate, True)
        Try
            For Each intSend As Integer In {0, 1}
                ProgramSession.Scalar("UPDATE tblPasswordPolicy SET IsSendEmailOnLogin = " & intSend & " WHERE IsApplied = 1")
                PressAndReload(ProgramSession.MainWindow.btnOpen, clDBOpts.SampleDatabase, Sub(frm) LoginAs(frm, strUser, "old1"))
                Dim lstMails = IO.Directory.GetFiles(strSink).Select(AddressOf IO.File.ReadAllText).Where(Function(strText) strText.Contains("X-Envelope-To: <" & strUser & "@localhost>")).ToList()
                Assert.AreEqual(intSend, lstMails.Count)
                If intSend = 1 Then StringAssert.Contains("Subject: Obberen Accounting - Login Notification", lstMails(0))
            Next
        Finally
            IO.File.Delete(strTemplate)
            ProgramSession.Scalar("UPDATE tblPasswordPolicy SET IsSendEmailOnLogin = 0")
            PressAndReload(ProgramSession.MainWindow.btnOpen, clDBOpts.SampleDatabase)
            ProgramSession.Scalar("DELETE FROM tblUsers WHERE strName = 'Password Test'")
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' The login started the idle watch with the applied policy's timeout; on idle,
    ''' SessionTimeoutLogin checks the user's password through the DAL.
    ''' </summary>
    <Test>
    Public Sub SessionTimeoutWatchUsesThePolicyAndReloginChecksThePassword()
        Dim intMinutes As Integer = CInt(ProgramSession.Scalar("SELECT TOP 1 SessionTimeOutInterval FROM tblPasswordPolicy WHERE IsApplied = 1 AND IsInactive = 0"))
        Dim oFilter As Object = GetType(frmMain).GetField("_mmf", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(ProgramSession.MainWindow)
        Assert.IsNotNull(oFilter)
        Dim tmrIdle As Timers.Timer = CType(oFilter.GetType().GetField("_tmr", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(oFilter), Timers.Timer)
        Assert.AreEqual(intMinutes * 60000.0, tmrIdle.Interval)
        Assert.IsTrue(tmrIdle.Enabled)
        ' A short idle reaches handelSessionTimeOut, which marks its re-login window open (a WPF window, which
        ' Mono cannot show: its error is shown and the program goes on).
        Dim fldOpen As FieldInfo = GetType(frmMain).GetField("IsSessionTimeOutScreenOpen", BindingFlags.NonPublic Or BindingFlags.Instance)
        tmrIdle.Interval = 200
        Try
            For intWait As Integer = 1 To 30
                ProgramSession.Pump()
            Next
            Assert.IsTrue(CBool(fldOpen.GetValue(ProgramSession.MainWindow)))
        Finally
            ' The window flag stays set, so the idle watch stays quiet during the other tests.
            tmrIdle.Interval = intMinutes * 60000.0
            ProgramSession.Errors.Clear()
        End Try

        Dim oDAL As New Global.Obberen.DAL.DAL(mSysVariables.PL_CurrentConnectionString)
        Assert.IsTrue(oDAL.AuthenticateCurrentPassword(mSystemVariables.PL_oCurrentUser.UserName, Encode("admin")))
        Assert.IsFalse(oDAL.AuthenticateCurrentPassword(mSystemVariables.PL_oCurrentUser.UserName, Encode("admin2")))
    End Sub

    ''' <summary>
    ''' The Home panel changes the session date within its limits: from the earliest
    ''' transaction date up to the session date, or to the year end when future sessions are on.
    ''' </summary>
    <Test>
    Public Sub SessionDateChangesOnTheHomePanel()
        GoHome()
        Dim dteBefore As Date = mSysVariables.dteSessionDate
        Dim frmHome As frmMain_Home = ProgramSession.MainWindow.pnlMain.Controls.OfType(Of frmMain_Home)().First()
        Try
            Assert.AreEqual(mSysVariables.dteEarliestAllowed, frmHome.dtpSessionDate.MinDate)
            Dim dteMax As Date = If(CBool(ProgramSession.Scalar("SELECT bitSessionFuture FROM tblCoOpts")), mSysVariables.dteCurrentYearEnds, dteBefore)
            Assert.AreEqual(dteMax, frmHome.dtpSessionDate.MaxDate.Date)
            Dim dteNew As Date = dteBefore.AddDays(-1)
            frmHome.dtpSessionDate.Value = dteNew
            frmHome.cmdChange.PerformClick()
            ProgramSession.Pump()
            Assert.AreEqual(dteNew, mSysVariables.dteSessionDate)
            CollectionAssert.IsEmpty(ProgramSession.Errors)
        Finally
            mSysVariables.dteSessionDate = dteBefore
            GoHome()
        End Try
    End Sub

    ''' <summary>
    ''' Closing the main window saves its layout (panel sizes, graph choices) to the global
    ''' settings file. The close is cancelled after frmMain's own handler has run, so the shared
    ''' session goes on.
    ''' </summary>
    <Test>
    Public Sub ClosingSavesTheLayout()
        Dim frmMain As frmMain = ProgramSession.MainWindow
        Dim oBefore As New clGlobalSet(clGlobalSet.ObberenApplication.Business2023)
        oBefore.MainPanelLeftWidth = frmMain.pnlLeft.Width + 7
        oBefore.MainDisplayCriteriaAP = frmMain.cboDisplayCriteriaAP.SelectedIndex + 1
        oBefore.SaveSettings()
        Dim hndKeepOpen As FormClosingEventHandler = Sub(sender, e) e.Cancel = True
        AddHandler frmMain.FormClosing, hndKeepOpen
        Try
            frmMain.Close()
            ProgramSession.Pump()
            Dim oAfter As New clGlobalSet(clGlobalSet.ObberenApplication.Business2023)
            Assert.AreEqual(frmMain.pnlLeft.Width, oAfter.MainPanelLeftWidth)
            Assert.AreEqual(frmMain.cboDisplayCriteriaAP.SelectedIndex, oAfter.MainDisplayCriteriaAP)
            Assert.IsFalse(frmMain.IsDisposed)
        Finally
            RemoveHandler frmMain.FormClosing, hndKeepOpen
        End Try
    End Sub

    ''' <summary>
    ''' Cancel on the exit's exclusive-mode question leaves the program as it was: the main
    ''' window and the other windows stay open, and the company stays exclusive.
    ''' </summary>
    <Test>
    Public Sub CancellingTheExitKeepsTheWindowsOpen()
        Dim frmMain As frmMain = ProgramSession.MainWindow
        Dim frmMessage As New frmSMSMessage
        ProgramSession.MessageBoxAnswer = "OK"
        Try
            ActivateControlItem("ExclusiveMode")
            frmMessage.Show()
            ProgramSession.MessageBoxAnswer = "Cancel"
            frmMain.Close()
            ProgramSession.Pump()
            Assert.IsFalse(frmMain.IsDisposed)
            Assert.IsFalse(frmMessage.IsDisposed)
            Assert.IsTrue(frmMain.blnCompanyIsExclusiveMode)
        Finally
            ProgramSession.MessageBoxAnswer = "Yes"
            frmMessage.Dispose()
            If frmMain.blnCompanyIsExclusiveMode Then frmMain.ToggleExclusiveMode(False)
            GoHome()
        End Try
    End Sub

#End Region

#Region "Company files"

    ''' <summary>
    ''' New makes the company's database with its admin, opens it, logs in and asks for
    ''' the company's details; then Open goes back to the sample company.
    ''' </summary>
    <Test>
    Public Sub NewCompanyIsMadeAndOpened()
        Dim strName As String = UniqueName("New")
        Dim blnSetupAsked As Boolean = False
        ProgramSession.Answers("frmCompanyNew") = Sub(frm)
                                                      CType(frm, frmCompanyNew).txtName.Text = strName
                                                      CType(frm, frmCompanyNew).OK_Button.PerformClick()
                                                  End Sub
        ProgramSession.Answers("frmCompanySetup") = Sub(frm)
                                                        blnSetupAsked = True
                                                        CType(frm, frmCompanySetup).cmdCancel.PerformClick()
                                                    End Sub
        Try
            PressAndReload(ProgramSession.MainWindow.btnNew, "")
            Assert.AreEqual("paldb" & strName, ProgramSession.MainWindow.tslDB.Text)
            Assert.AreEqual(strName, mSysVariables.PL_CurrentCompanyName)
            Assert.AreEqual("Administrator", mSystemVariables.PL_oCurrentUser.UserName)
            Assert.IsTrue(blnSetupAsked)
            Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblCoOpts"))
            CollectionAssert.IsEmpty(ProgramSession.Errors)
        Finally
            ProgramSession.Answers.Remove("frmCompanyNew")
            ProgramSession.Answers.Remove("frmCompanySetup")
            BackToSample()
            DropCompany("paldb" & strName)
        End Try
        Assert.AreEqual(clDBOpts.SampleDatabase, New SqlConnectionStringBuilder(mSysVariables.PL_CurrentConnectionString).InitialCatalog)
    End Sub

    ''' <summary>
    ''' Open lists the companies on the server and switches the session to the one picked,
    ''' with a new login.
    ''' </summary>
    <Test>
    Public Sub OpenSwitchesToAnotherCompany()
        Dim strName As String = UniqueName("Open")
        Dim strDatabase As String = MakeCompany(strName)
        Try
            PressAndReload(ProgramSession.MainWindow.btnOpen, strDatabase)
            Assert.AreEqual(strDatabase, New SqlConnectionStringBuilder(mSysVariables.PL_CurrentConnectionString).InitialCatalog)
            Assert.AreEqual(strName, ProgramSession.Scalar("SELECT strName FROM tblCompany"))
            Assert.AreEqual(strName, ProgramSession.MainWindow.tslCoName.Text)
            Assert.AreEqual(strDatabase, New clGlobalSet(clGlobalSet.ObberenApplication.Business2023).LastUsedDatabase)
            CollectionAssert.IsEmpty(ProgramSession.Errors)
        Finally
            BackToSample()
            DropCompany(strDatabase)
        End Try
        Assert.AreEqual(clDBOpts.SampleDatabase, ProgramSession.MainWindow.tslDB.Text)
    End Sub

    ''' <summary>Save As copies the open company under the new name; the session stays.</summary>
    <Test>
    Public Sub SaveAsCopiesTheCompany()
        Dim strName As String = UniqueName("Copy")
        ProgramSession.Answers("frmCompanyNew") = Sub(frm)
                                                      CType(frm, frmCompanyNew).txtName.Text = strName
                                                      CType(frm, frmCompanyNew).OK_Button.PerformClick()
                                                  End Sub
        Try
            ProgramSession.MainWindow.btnSaveAs.PerformClick()
            ProgramSession.Pump()
            Assert.AreEqual(CompanyName(clDBOpts.SampleDatabase), CompanyName("paldb" & strName))
            Assert.AreEqual(clDBOpts.SampleDatabase, New SqlConnectionStringBuilder(mSysVariables.PL_CurrentConnectionString).InitialCatalog)
            CollectionAssert.IsEmpty(ProgramSession.Errors)
        Finally
            ProgramSession.Answers.Remove("frmCompanyNew")
            DropCompany("paldb" & strName)
        End Try
    End Sub

    ''' <summary>
    ''' Delete drops the open company and ends the process (End), which would end the
    ''' shared session; what can run here is its confirmation: Cancel keeps the company.
    ''' </summary>
    <Test>
    Public Sub DeleteCancelledKeepsTheCompany()
        ProgramSession.MessageBoxAnswer = "Cancel"
        Try
            ProgramSession.MainWindow.btnDelete.PerformClick()
            ProgramSession.Pump()
        Finally
            ProgramSession.MessageBoxAnswer = "Yes"
        End Try
        Assert.IsTrue(DatabaseExists(clDBOpts.SampleDatabase))
        Assert.IsNotNull(ProgramSession.Scalar("SELECT strName FROM tblCompany"))
    End Sub

    ''' <summary>
    ''' Backup offers "company yyyyMMdd.palbk" and writes a backup whose header names the
    ''' open company's database.
    ''' </summary>
    <Test>
    Public Sub BackupWritesTheOpenCompany()
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), UniqueName("bk") & ".palbk")
        Try
            PressWithFile(ProgramSession.MainWindow.btnBackup, strFile)
            Assert.AreEqual("Sample " & Format(Date.Today, "yyyyMMdd") & ".palbk", IO.Path.GetFileName(ProgramSession.FileDialogOffered))
            Assert.IsTrue(IO.File.Exists(strFile))
            Using cnMaster As SqlConnection = Master()
                Dim strHeader() As String = New clDBOpts(cnMaster, clDBOpts.ObberenApplication.Business).RestoreHeaderListOnly(strFile)
                Assert.AreEqual(clDBOpts.SampleDatabase, strHeader(4))
                Assert.AreEqual(CompanyName(clDBOpts.SampleDatabase), strHeader(3))
            End Using
            CollectionAssert.IsEmpty(ProgramSession.Errors)
        Finally
            IO.File.Delete(strFile)
        End Try
    End Sub

    ''' <summary>
    ''' Restore shows what the backup holds and puts another company back as it was
    ''' backed up; the session on the sample company goes on.
    ''' </summary>
    <Test>
    Public Sub RestoreBringsAnotherCompanyBack()
        Dim strName As String = UniqueName("Rest")
        Dim strDatabase As String = MakeCompany(strName)
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), strName & ".palbk")
        Dim strShown As String = ""
        ProgramSession.Answers("frmBackupInfo") = Sub(frm)
                                                      strShown = CType(frm, frmBackupInfo).lblDatabaseName.Text
                                                      CType(frm, frmBackupInfo).OK_Button.PerformClick()
                                                  End Sub
        Try
            Using cnCompany As New SqlConnection(TestDatabase.strServer & "Initial Catalog=" & strDatabase)
                cnCompany.Open()
                Call New clDBOpts(cnCompany, clDBOpts.ObberenApplication.Business).BackupCurrent(strFile)
                Call New SqlCommand("UPDATE tblCompany SET strName = 'Changed'", cnCompany).ExecuteNonQuery()
            End Using
            PressWithFile(ProgramSession.MainWindow.btnRestore, strFile)
            ProgramSession.Pump()
            Assert.AreEqual(strDatabase, strShown)
            Assert.AreEqual(strName, CompanyName(strDatabase))
            Assert.AreEqual(clDBOpts.SampleDatabase, New SqlConnectionStringBuilder(mSysVariables.PL_CurrentConnectionString).InitialCatalog)
            CollectionAssert.IsEmpty(ProgramSession.Errors)
        Finally
            ProgramSession.Answers.Remove("frmBackupInfo")
            IO.File.Delete(strFile)
            DropCompany(strDatabase)
        End Try
    End Sub

    ''' <summary>
    ''' Restore As puts a backup in as a new company under the name typed; a name already
    ''' taken is refused with an error and the company of that name is left as it is.
    ''' </summary>
    <Test>
    Public Sub RestoreAsMakesANewCompany()
        Dim strName As String = UniqueName("As")
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), strName & ".palbk")
        ProgramSession.Answers("frmCompanyNew") = Sub(frm)
                                                      CType(frm, frmCompanyNew).txtName.Text = strName
                                                      CType(frm, frmCompanyNew).OK_Button.PerformClick()
                                                  End Sub
        ProgramSession.Answers("frmBackupInfo") = Sub(frm) CType(frm, frmBackupInfo).OK_Button.PerformClick()
        Dim intErrors As Integer = ProgramSession.Errors.Count
        Try
            Using cnSample As New SqlConnection(TestDatabase.strServer & "Initial Catalog=" & clDBOpts.SampleDatabase)
                cnSample.Open()
                Call New clDBOpts(cnSample, clDBOpts.ObberenApplication.Business).BackupCurrent(strFile)
            End Using
            PressWithFile(ProgramSession.MainWindow.btnRestoreAs, strFile)
            ProgramSession.Pump()
            Assert.AreEqual(CompanyName(clDBOpts.SampleDatabase), CompanyName("paldb" & strName))
            Assert.AreEqual(intErrors, ProgramSession.Errors.Count)

            Using cnCopy As New SqlConnection(TestDatabase.strServer & "Initial Catalog=paldb" & strName)
                cnCopy.Open()
                Call New SqlCommand("UPDATE tblCompany SET strName = 'Kept'", cnCopy).ExecuteNonQuery()
            End Using
            PressWithFile(ProgramSession.MainWindow.btnRestoreAs, strFile)
            ProgramSession.Pump()
            Assert.AreEqual(intErrors + 1, ProgramSession.Errors.Count)
            Assert.AreEqual("Kept", CompanyName("paldb" & strName))
        Finally
            If ProgramSession.Errors.Count > intErrors Then ProgramSession.Errors.RemoveRange(intErrors, ProgramSession.Errors.Count - intErrors)
            ProgramSession.Answers.Remove("frmCompanyNew")
            ProgramSession.Answers.Remove("frmBackupInfo")
            IO.File.Delete(strFile)
            DropCompany("paldb" & strName)
        End Try
    End Sub

    ''' <summary>
    ''' The sample company that the session's start chose holds a few of each kind of
    ''' record a user tries first.
    ''' </summary>
    <Test>
    Public Sub SampleCompanyHoldsSampleRecords()
        Assert.AreEqual("Sample Company", CompanyName(clDBOpts.SampleDatabase))
        For Each strTable As String In {"tblAccounts", "tblCustomers", "tblVendors", "tblInv", "tblTaxCodes"}
            Assert.Greater(CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM " & strTable)), 0, strTable)
        Next
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblCompany"))
    End Sub

    ''' <summary>
    ''' The Control Panel's Exclusive Mode puts the company in single-user mode and shows
    ''' the status label; the second time it releases both.
    ''' </summary>
    <Test>
    Public Sub ExclusiveModeIsTakenAndReleased()
        Dim strAccess As String = "SELECT user_access_desc FROM sys.databases WHERE name = DB_NAME()"
        ProgramSession.MessageBoxAnswer = "OK"
        Try
            ActivateControlItem("ExclusiveMode")
            Assert.IsTrue(ProgramSession.MainWindow.blnCompanyIsExclusiveMode)
            Assert.IsTrue(ProgramSession.MainWindow.lblExclusive.Visible)
            Assert.AreEqual("SINGLE_USER", ProgramSession.Scalar(strAccess))

            ActivateControlItem("ExclusiveMode")
            Assert.IsFalse(ProgramSession.MainWindow.blnCompanyIsExclusiveMode)
            Assert.IsFalse(ProgramSession.MainWindow.lblExclusive.Visible)
            Assert.AreEqual("MULTI_USER", ProgramSession.Scalar(strAccess))
            CollectionAssert.IsEmpty(ProgramSession.Errors)
        Finally
            ProgramSession.MessageBoxAnswer = "Yes"
            If ProgramSession.MainWindow.blnCompanyIsExclusiveMode Then ProgramSession.MainWindow.ToggleExclusiveMode(False)
            GoHome()
        End Try
    End Sub

    ''' <summary>
    ''' View Users In Company lists the server's sessions in the open company, the
    ''' program's own among them.
    ''' </summary>
    <Test>
    Public Sub UsersInCompanyListsTheSessions()
        Dim lstLogins As New List(Of String)
        ProgramSession.Answers("frmCoUsers") = Sub(frm)
                                                   lstLogins.AddRange(CType(frm, frmCoUsers).lvwDBUsers.Items.Cast(Of ListViewItem).Select(Function(li) li.SubItems(2).Text))
                                                   frm.Close()
                                               End Sub
        Try
            ActivateControlItem("ViewUsersInCo")
            CollectionAssert.Contains(lstLogins, "sa")
            CollectionAssert.IsEmpty(ProgramSession.Errors)
        Finally
            ProgramSession.Answers.Remove("frmCoUsers")
            GoHome()
        End Try
    End Sub

#End Region

End Class
