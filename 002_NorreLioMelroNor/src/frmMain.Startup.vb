Imports System.Data.SqlClient
Imports System.Reflection
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Database

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Start-up"

    ''' <summary>
    ''' The program starts here: the window's saved layout, the licence gate, thread B, then the
    ''' server, company and login of LoadApplication. Exit at the licence gate ends the process.
    ''' </summary>
    Private Sub frmMain_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        mSystemVariables.MainForm = Me
        mSysVariables.PL_UserSettings = New clUserSet()
        Try
            Dim curSettings As New clGlobalSet(clGlobalSet.ObberenApplication.frmMain)
            If curSettings.MainState = clGlobalSet.enuWindowState.Maximized Then
                Me.WindowState = FormWindowState.Maximized
            Else
                Me.Height = curSettings.MainHeight
                Me.Width = curSettings.MainWidth
            End If
            pnlLeft.Width = curSettings.MainPanelLeftWidth
            pnlRight.Width = curSettings.MainPanelRigthWidth
            pnlBottom.Height = curSettings.MainPanelBottomHeight
        Catch
            ' A damaged settings file leaves the designer's layout.
        End Try

        If Not CheckLicence() Then End
        mThreadB.StartThreadB()
        LoadApplication()
    End Sub

    ''' <summary>
    ''' The licence of clProdSet as it stands. Without one, frmSplashNotReg offers the evaluation
    ''' (Demo), registration or activation through the registration service, or phone activation;
    ''' each of those is checked again by CheckActivationValid. False means the user chose Exit.
    ''' </summary>
    Private Function CheckLicence() As Boolean
        Dim strHDDSerial As String = New clHDDInfo().GetSerialOrName()
        Dim oProdSet As New clProdSet(clProdSet.ObberenApplication.Business)
        Do
            If oProdSet.CheckActivationValid(strHDDSerial) Then
                PL_InDemoMode = False
                Return True
            End If
            CloseSplash()
            ' Dialogs shown with an owner are disposed at once: Mono's finalizer would otherwise
            ' detach them from a main window that is gone.
            Dim frmNotReg As New frmSplashNotReg
            Dim drChoice As DialogResult = frmNotReg.ShowDialog(Me)
            Dim strTitle As String = frmNotReg.Text
            frmNotReg.Dispose()
            Try
                Select Case drChoice
                    Case Windows.Forms.DialogResult.Abort
                        PL_InDemoMode = True
                        Return True
                    Case Windows.Forms.DialogResult.OK, Windows.Forms.DialogResult.Retry
                        Dim strInstallKey As String = Replace(InputBox("Installation Key (XXXX-XXXX-XXXX-XXXX):", strTitle), "-", "")
                        If Len(strInstallKey) = 0 Then Continue Do
                        If drChoice = Windows.Forms.DialogResult.OK Then
                            Dim strPassword As String = oProdSet.uPerformRegistration(False, strInstallKey, strHDDSerial, PL_ProductVersion, sCompanyName:=InputBox("Company Name:", strTitle))
                            MessageBox.Show("Registration complete. Your activation password is: " & strPassword, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            oProdSet.uPerformRegistration(True, strInstallKey, strHDDSerial, PL_ProductVersion, InputBox("Activation Password:", strTitle))
                        End If
                    Case Windows.Forms.DialogResult.Ignore
                        Using frmTel As New frmSplashTel
                            frmTel.txtHDDSerial.Text = strHDDSerial
                            frmTel.txtMachineName.Text = Environment.MachineName
                            frmTel.mskActKey.Text = oProdSet.GenerateActKey()
                            If frmTel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                                oProdSet.uPerformManual(Replace(frmTel.mskActKey.Text, "-", ""), Replace(frmTel.mskActCode.Text, "-", ""), frmTel.txtCoName.Text, Replace(frmTel.mskInstallKey.Text, "-", ""), strHDDSerial)
                            End If
                        End Using
                    Case Else
                        Return False
                End Select
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            End Try
        Loop
    End Function

    ''' <summary>
    ''' Server, company and login, run at start-up and again for a company switch (btnOpen, btnNew,
    ''' a declined session-timeout login). The tree loads no panel until it ends.
    ''' </summary>
    Friend Sub LoadApplication()
        blnMainLoading = True
        Try
            Dim csbServer As SqlConnectionStringBuilder = ConnectServer()
            Dim strDatabase As String = ChooseCompany()

            SplashText("Opening Company...")
            csbServer.InitialCatalog = strDatabase
            mSysVariables.PL_CurrentConnectionString = csbServer.ConnectionString
            cn = New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            blnCompanyIsExclusiveMode = False
            lblExclusive.Visible = False
            LoadCompanySettings()
            tslDB.Text = strDatabase
            tslCoName.Text = mSysVariables.PL_CurrentCompanyName
            Me.Text = Application.ProductName & " - " & mSysVariables.PL_CurrentCompanyName

            Dim oGlobalSet As New clGlobalSet(clGlobalSet.ObberenApplication.frmMain)
            Dim oPolicy As Global.Obberen.DAL.Models.Tables.PasswordPolicyEntity = GetPasswordPolicy()
            If cn.State <> ConnectionState.Closed Then cn.Close()
            CloseSplash()
            If Not LoginUser(oGlobalSet.LastUsedUserName, oPolicy) Then End
            oGlobalSet.LastUsedDatabase = strDatabase
            oGlobalSet.LastUsedUserName = PL_oCurrentUser.UserName
            oGlobalSet.SaveSettings()

            tslUser.Text = PL_oCurrentUser.UserName
            lblRegCoName.Text = mSysVariables.PL_RegisteredCompanyName
            lnkSupported.Visible = Not PL_InDemoMode
            If Not PL_InDemoMode Then SetSupportedLabel()

            ' The idle timeout of the applied password policy; a switch of company replaces it.
            If mmf IsNot Nothing Then Application.RemoveMessageFilter(mmf)
            mmf = Nothing
            If oPolicy IsNot Nothing AndAlso oPolicy.SessionTimeOutInterval > 0 Then
                mmf = New MyMessageFilter(TimeSpan.FromMinutes(oPolicy.SessionTimeOutInterval))
                Application.AddMessageFilter(mmf)
            End If

            ' POPI: a company made before tblPOPIDetails existed gets its stored log-ins encrypted
            ' once; every company that NewDB makes already has the table.
            If Not POPIDone() Then EncryptOldRecords()

            cboDisplayCriteriaAP.SelectedIndex = Math.Max(0, oGlobalSet.MainDisplayCriteriaAP)
            cboDisplayCriteriaAR.SelectedIndex = Math.Max(0, oGlobalSet.MainDisplayCriteriaAR)
            tvwCo.SelectedNode = Nothing
            blnMainLoading = False
            tvwCo.SelectedNode = tvwCo.Nodes("nodHome")
            RefreshForm()

            ' A new company's details and fiscal dates are entered before any work is done.
            If blnNewCompany Then
                blnNewCompany = False
                Using frmCoSU As New frmCompanySetup
                    frmCoSU.gbxDates.Enabled = True
                    frmCoSU.lblDatesNoModify.Visible = False
                    frmCoSU.ShowDialog(Me)
                End Using
                tslCoName.Text = mSysVariables.PL_CurrentCompanyName
                Me.Text = Application.ProductName & " - " & mSysVariables.PL_CurrentCompanyName
            End If
        Catch ex As Exception
            CloseSplash()
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The active server of clServerSet; with none, or one that can't be reached, frmServerRegs
    ''' is shown until it yields one (Cancel ends the program). cn is left on master.
    ''' </summary>
    Private Function ConnectServer() As SqlConnectionStringBuilder
        SplashText("Connecting to Server...")
        Do
            Dim oServers As New clServerSet(clServerSet.ObberenApplication.Business)
            If oServers.ActiveServer.ActiveServer Then
                Dim oServer As clServerSetDT = oServers.ActiveServer
                Dim csbServer As New SqlConnectionStringBuilder
                csbServer.DataSource = oServer.ServerLocation & oServer.PortString
                csbServer.UserID = oServer.UserName
                csbServer.Password = oServer.Password
                csbServer.InitialCatalog = "master"
                mSysVariables.PL_VPNModeOn = oServer.VPNMode
                btnVPNRefresh.Visible = oServer.VPNMode
                tslServer.Text = oServer.ServerLocation & oServer.PortString
                cn = New SqlConnection(csbServer.ConnectionString)
                Try
                    cn.Open()
                    cn.Close()
                    Return csbServer
                Catch ex As Exception
                    CloseSplash()
                    ErrorDialog.Show(ex, Me)
                End Try
            End If
            CloseSplash()
            Using frmServers As New frmServerRegs
                If frmServers.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then End
            End Using
        Loop
    End Function

    ''' <summary>
    ''' The company to open: at start-up the last one used; after btnNew a new one; otherwise, or
    ''' when that one is gone, the choice of frmCompanyOpen (an existing, a new or the sample
    ''' company; Exit ends the program).
    ''' </summary>
    Private Function ChooseCompany() As String
        Dim strDatabase As String = ""
        If blnNewCompanyViaMain Then
            blnNewCompanyViaMain = False
            strDatabase = NewCompanyDatabase(False)
        ElseIf PL_oCurrentUser Is Nothing Then
            strDatabase = New clGlobalSet(clGlobalSet.ObberenApplication.frmMain).LastUsedDatabase
        End If
        Do While Len(strDatabase) = 0 OrElse Not DatabaseExists(strDatabase)
            CloseSplash()
            Dim frmOpen As New frmCompanyOpen
            Dim drChoice As DialogResult = frmOpen.ShowDialog(Me)
            frmOpen.Dispose()
            Select Case drChoice
                Case Windows.Forms.DialogResult.OK
                    strDatabase = frmOpen.strPickedDatabase
                Case Windows.Forms.DialogResult.Yes
                    strDatabase = NewCompanyDatabase(True)
                Case Windows.Forms.DialogResult.Retry
                    If SetupSampleDB() Then strDatabase = clDBOpts.SampleDatabase
                Case Else
                    End
            End Select
        Loop
        Return strDatabase
    End Function

    ''' <summary>
    ''' SetupNewCompany leaves the name in strNewCompanyName only when the database was made.
    ''' </summary>
    Private Function NewCompanyDatabase(ByVal FromSplashScreen As Boolean) As String
        strNewCompanyName = ""
        SetupNewCompany(FromSplashScreen)
        If Len(strNewCompanyName) = 0 Then
            blnNewCompany = False
            Return ""
        End If
        Return "paldb" & strNewCompanyName
    End Function

    Private Function POPIDone() As Boolean
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Return CBool(New SqlCommand("SELECT CASE WHEN OBJECT_ID('tblPOPIDetails', 'U') IS NOT NULL THEN 1 ELSE 0 END", cn).ExecuteScalar())
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    Private Function DatabaseExists(ByVal DatabaseName As String) As Boolean
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdExists As New SqlCommand("SELECT COUNT(*) FROM sys.databases WHERE name = @SQName", cn)
            cmdExists.Parameters.AddWithValue("@SQName", DatabaseName)
            Return CInt(cmdExists.ExecuteScalar()) > 0
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try
    End Function

    ''' <summary>
    ''' The company's name, fiscal dates and options that the forms read from the shared modules.
    ''' The session date starts at today, kept inside the open dates.
    ''' </summary>
    Private Sub LoadCompanySettings()
        Dim blnTransFuture As Boolean = True
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using dr As SqlDataReader = New SqlCommand("SELECT TOP 1 strName, dteLYStarted, dteLYEnded, dteYearStarts, dteYearEnds, dteEarliestTran FROM tblCompany", cn).ExecuteReader
                If dr.Read Then
                    mSysVariables.PL_CurrentCompanyName = CStr(dr(0))
                    mSysVariables.dteLYStarted = CDate(dr(1))
                    mSysVariables.dteLYEnded = CDate(dr(2))
                    mSysVariables.dteCurrentYearBegan = CDate(dr(3))
                    mSysVariables.dteCurrentYearEnds = CDate(dr(4))
                    mSysVariables.dteEarliestAllowed = CDate(dr(5))
                End If
            End Using
            Using dr As SqlDataReader = New SqlCommand("SELECT TOP 1 bitTransFuture, bitSortInvDesc, intGLMode, intSpellMode, bitAutoApplyCreditNotes, bitIsVendAttchEmailPassword, bitIsCustAttchEmailPassword FROM tblCoOpts", cn).ExecuteReader
                If dr.Read Then
                    blnTransFuture = CBool(dr(0))
                    PL_InvSortDescription = CBool(dr(1))
                    mSysVariables.PL_JournalConsolidation = CType(dr(2), PL_LedgerConsolidationMode)
                    mSysVariables.PL_CurrentSpellCheckDictionary = CType(dr(3), PL_SpellCheckMode)
                    PL_AutoApplyCreditNotes = CBool(dr(4))
                    PL_IsVendAttchEmailPassword = CBool(dr(5))
                    PL_IsCustAttchEmailPassword = CBool(dr(6))
                End If
            End Using
            PL_HistoryOn = CBool(New SqlCommand("SELECT ISNULL((SELECT TOP 1 blnHistoryOn FROM tblHistoryOn), 0)", cn).ExecuteScalar)
            ' Each strKey is the name of the PL_Logo flag in mSysVariables that it sets.
            Using dr As SqlDataReader = New SqlCommand("SELECT strKey, blnDisplayLogo FROM tblCompanyDisplayLogo", cn).ExecuteReader
                While dr.Read
                    Dim fiLogo As FieldInfo = GetType(mSysVariables).GetField(CStr(dr(0)))
                    If fiLogo IsNot Nothing Then fiLogo.SetValue(Nothing, CBool(dr(1)))
                End While
            End Using
        Finally
            If cn.State <> ConnectionState.Closed Then cn.Close()
        End Try

        mSysVariables.dteSessionDate = Date.Today
        If mSysVariables.dteSessionDate > mSysVariables.dteCurrentYearEnds Then mSysVariables.dteSessionDate = mSysVariables.dteCurrentYearEnds
        If mSysVariables.dteSessionDate < mSysVariables.dteEarliestAllowed Then mSysVariables.dteSessionDate = mSysVariables.dteEarliestAllowed
        ' As the year end sets it: up to the year end, or only the session date when future
        ' transactions are not allowed.
        If blnTransFuture Then
            mSysVariables.dteMaximumAllowed = mSysVariables.dteCurrentYearEnds
        Else
            mSysVariables.dteMaximumAllowed = mSysVariables.dteSessionDate
        End If
    End Sub

    ''' <summary>
    ''' frmSplashUsers until a user gives the right password. Three wrong passwords in a row for
    ''' one user lock that user out (clUsers keeps the last admin from being locked); a user who
    ''' must change the password does so first. False means the login window was closed.
    ''' </summary>
    Private Function LoginUser(ByVal LastUserName As String, ByVal Policy As Global.Obberen.DAL.Models.Tables.PasswordPolicyEntity) As Boolean
        Dim oUsers As New clUsers
        ' Disposed on every way out, as the other start-up dialogs are.
        Using frmLogin As New frmSplashUsers
            frmLogin.passwordPolicy = Policy
            For Each oUser As cUser In oUsers
                ' Tile images: 0 user, 1 locked out, 2 administrator.
                Dim intImage As Integer = If(oUser.IsLockedOut, 1, If(oUser.IsAdmin, 2, 0))
                With frmLogin.lvwUsers.Items.Add(oUser.UserName, intImage)
                    .SubItems.Add(oUser.Name)
                    .SubItems.Add(If(oUser.IsLockedOut, "Locked Out", If(oUser.IsAdmin, "Administrator", "User")))
                    .SubItems.Add("Last Login: " & Format(oUser.LastLogon, "g"))
                    If StrComp(oUser.UserName, LastUserName, CompareMethod.Text) = 0 Then
                        .Selected = True
                        frmLogin.txtUserName.Text = oUser.UserName
                    End If
                End With
            Next

            Dim strFailedUser As String = ""
            Dim intFailed As Integer = 0
            Do
                frmLogin.txtPassword.Clear()
                If frmLogin.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Return False
                ' A password that the Reset or Forgot Password window changed is only in the table.
                If frmLogin.IsPasswordChanged Then oUsers = New clUsers
                Dim oLogin As cUser = oUsers(frmLogin.lvwUsers.SelectedItems(0).Text)
                If oLogin.IsLockedOut Then
                    MessageBox.Show("This user is locked out. Please ask an administrator to release the account.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Continue Do
                End If
                If Not oLogin.TestPasswordMatches(frmLogin.txtPassword.Text) Then
                    If StrComp(strFailedUser, oLogin.UserName, CompareMethod.Text) <> 0 Then intFailed = 0
                    strFailedUser = oLogin.UserName
                    intFailed += 1
                    If intFailed >= 3 Then
                        oUsers.LockoutUser(oLogin)
                        ' Read again: the last admin is never locked, so only the table knows.
                        oUsers = New clUsers
                        intFailed = 0
                    End If
                    MessageBox.Show("The password is not correct.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Continue Do
                End If
                Try
                    If oLogin.IsMustChange AndAlso Not ResetMustChangePassword(oLogin.UserName, Policy) Then Continue Do
                Catch ex As Exception
                    ' A failed password window (under Mono WPF can't load) logs no one in: the login window comes back.
                    ErrorDialog.Show(ex, Me)
                    Continue Do
                End Try
                PL_oCurrentUser = oLogin
                ' "Administrator" is the admin that a new company is made with (frmMain_Home).
                PL_oCurrentUser.IsDefaultUser = (StrComp(oLogin.UserName, "Administrator", CompareMethod.Text) = 0)
                PL_oCurrentUser.UpdateDefaultLocation()
                oUsers.UpdateLastLogon(oLogin)
                ' The applied policy's "Send email on login" tells the user of each login, by the no-reply mail.
                If Policy IsNot Nothing AndAlso Policy.IsSendEmailOnLogin Then
                    Dim oMail As New clEmail
                    oMail.SendPlainMail(oLogin.Email, oMail.GetLoginNotificationMail(oLogin.Name), "Obberen Accounting - Login Notification")
                End If
                Return True
            Loop
        End Using
    End Function

    ''' <summary>
    ''' 007's WPF window, kept out of LoginUser so that the login loads where WPF is missing (Mono);
    ''' True when the password was changed.
    ''' </summary>
    <System.Runtime.CompilerServices.MethodImpl(System.Runtime.CompilerServices.MethodImplOptions.NoInlining)>
    Private Function ResetMustChangePassword(ByVal UserName As String, ByVal Policy As Global.Obberen.DAL.Models.Tables.PasswordPolicyEntity) As Boolean
        Dim wndReset As New Global.Obberen.Controls.Login.ResetPassword(UserName, Policy, mSysVariables.PL_CurrentConnectionString)
        Return wndReset.ShowDialog().GetValueOrDefault()
    End Function

    Private Sub SplashText(ByVal Text As String)
        If mySplForm Is Nothing Then Exit Sub
        mySplForm.lblWaitText.Text = Text
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The splash screen goes before the first dialog, so it never covers one.
    ''' </summary>
    Private Sub CloseSplash()
        If mySplForm Is Nothing Then Exit Sub
        mySplForm.Close()
        mySplForm = Nothing
    End Sub

#End Region

#Region "Open windows"

    ''' <summary>
    ''' Closes every window of the company except the main one and its panels; a window that
    ''' refuses (unsaved work) stays open, which OpenFormsCount then reports.
    ''' </summary>
    Friend Sub CloseAllForms()
        For Each frmOpen As Form In My.Application.OpenForms.Cast(Of Form)().ToArray()
            If frmOpen Is Me OrElse Not frmOpen.TopLevel OrElse frmOpen.Modal Then Continue For
            frmOpen.Close()
        Next
    End Sub

    ''' <summary>
    ''' Removes the panel shown in pnlMain before another one is loaded there.
    ''' </summary>
    Friend Sub CloseAllMDIChildrenForms()
        For Each frmPanel As Form In pnlMain.Controls.OfType(Of Form)().ToArray()
            frmPanel.Close()
            pnlMain.Controls.Remove(frmPanel)
        Next
    End Sub

    ''' <summary>
    ''' After a change is saved, every open window and panel with a public RefreshForm reloads
    ''' what it shows, and so does the dashboard, except over VPN, where btnVPNRefresh does that.
    ''' </summary>
    Public Sub RefreshAllForms()
        Dim lstForms As New List(Of Form)(My.Application.OpenForms.Cast(Of Form)())
        lstForms.AddRange(pnlMain.Controls.OfType(Of Form)().Where(Function(f) Not lstForms.Contains(f)))
        For Each frmOpen As Form In lstForms
            If frmOpen Is Me OrElse frmOpen.IsDisposed Then Continue For
            Dim miRefresh As MethodInfo = frmOpen.GetType().GetMethod("RefreshForm", BindingFlags.Instance Or BindingFlags.Public, Nothing, Type.EmptyTypes, Nothing)
            If miRefresh Is Nothing Then Continue For
            Try
                miRefresh.Invoke(frmOpen, Nothing)
            Catch ex As TargetInvocationException
                ErrorDialog.Show(ex.InnerException, frmOpen)
            End Try
        Next
        If Not mSysVariables.PL_VPNModeOn Then RefreshForm()
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        Try
            RefreshAllForms()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Shown only in VPN mode, where saving does not reload the dashboard over the slow link.
    ''' </summary>
    Private Sub btnVPNRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnVPNRefresh.Click
        RefreshForm()
    End Sub

#End Region

End Class
