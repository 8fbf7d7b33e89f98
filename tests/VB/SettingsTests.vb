''' <summary>
''' The settings library of 004 as the program calls it at start-up: its encryption, its settings
''' files under the user's application data, and the licence check that gates the program.
''' </summary>
<TestFixture>
Public Class SettingsTests

    <Test>
    Public Sub EncryptionRoundTripNeedsTheSameKey()
        Dim oEncryption As New clEncryption
        Dim strCipher As String = oEncryption.uEncryptString("Server Pwd 1", "AppKey")
        Assert.AreNotEqual("Server Pwd 1", strCipher)
        Assert.AreEqual("Server Pwd 1", oEncryption.uDecryptString(strCipher, "AppKey"))
        Assert.Throws(Of Security.Cryptography.CryptographicException)(Sub() oEncryption.uDecryptString(strCipher, "OtherKey"))
    End Sub

    <Test>
    Public Sub ServerSettingsAreWrittenAndReadBack()
        Dim oServers As New clServerSet(clServerSet.ObberenApplication.Business)
        If oServers.Contains("Test Server") Then oServers.Remove("Test Server")
        oServers.Add(New clServerSetDT With {.ServerName = "Test Server", .ServerLocation = "127.0.0.1", .UserName = "sa", .Password = "Pwd 1", .Port = 14330})
        oServers.SaveSettings()
        Dim strFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Obberen", "BusServSet23.xml")
        Assert.IsTrue(IO.File.Exists(strFile))
        StringAssert.DoesNotContain("Pwd 1", IO.File.ReadAllText(strFile))

        Dim oRead As New clServerSet(clServerSet.ObberenApplication.Business2023)
        Assert.AreEqual("Pwd 1", oRead("Test Server").Password)
        Assert.AreEqual(",14330", oRead("Test Server").PortString)
        oRead.Remove("Test Server")
        oRead.SaveSettings()
    End Sub

    ''' <summary>A server list cut short (say, by a crash while it was written) is copied before the next save writes over it.</summary>
    <Test>
    Public Sub AnUnreadableServerListIsKeptOnTheNextSave()
        Dim strFile As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Obberen", "BusServSet23.xml")
        Dim strSaved As String = IO.File.ReadAllText(strFile)
        Dim strCut As String = strSaved.Substring(0, strSaved.Length \ 2)
        Try
            IO.File.WriteAllText(strFile, strCut)
            Dim oServers As New clServerSet(clServerSet.ObberenApplication.Business)
            oServers.SaveSettings()
            Assert.AreEqual(strCut, IO.File.ReadAllText(strFile & ".bak"))
        Finally
            IO.File.WriteAllText(strFile, strSaved)
            IO.File.Delete(strFile & ".bak")
        End Try
    End Sub

    <Test>
    Public Sub GlobalSettingsRememberTheLastCompany()
        Dim oGlobal As New clGlobalSet(clGlobalSet.ObberenApplication.Business)
        oGlobal.LastUsedDatabase = "paldbSettingsTest"
        oGlobal.SaveSettings()
        Assert.AreEqual("paldbSettingsTest", New clGlobalSet(clGlobalSet.ObberenApplication.Business2023).LastUsedDatabase)
    End Sub

    <Test>
    Public Sub WithoutALicenceTheProductIsAnEvaluation()
        Dim oProduct As New clProdSet(clProdSet.ObberenApplication.Business)
        Assert.IsFalse(oProduct.CheckActivationValid("DISK-0001"))
        Assert.AreEqual("Evaluation Version", mSysVariables.PL_RegisteredCompanyName)
        Assert.AreEqual("", mSysVariables.PL_InstallKey)
    End Sub

    ''' <summary>
    ''' About lists the versions of the tax, database and settings libraries that lie beside
    ''' the program; the updater program is not part of it and stays "Not Found". It runs after the
    ''' mail tests: the registration client that About makes changes how this test domain reads its config.
    ''' </summary>
    <Test>
    Public Sub AboutShowsTheLibraryVersions()
        Dim strList As String = Nothing
        ' The runner's folder stands for the program's: the three libraries go there under their built names.
        Dim strCopies As String() = {GetType(NorreLio.Obberen.Common.Tax.clTaxCodes), GetType(NorreLio.Obberen.Common.Database.clDBOpts), GetType(clServerSet)}.Select(Function(t) IO.Path.Combine(Application.StartupPath, IO.Path.GetFileName(t.Assembly.Location))).ToArray()
        For Each strCopy As String In strCopies
            IO.File.Copy(IO.Path.Combine(IO.Path.GetDirectoryName(GetType(frmMain).Assembly.Location), IO.Path.GetFileName(strCopy)), strCopy, True)
        Next
        ProgramSession.Answers("frmSplashAbout") = Sub(frm)
                                                       strList = String.Join("|", CType(frm, frmSplashAbout).lvwLib.Items.Cast(Of ListViewItem).Select(Function(li) li.SubItems(1).Text))
                                                       frm.Close()
                                                   End Sub
        Try
            ProgramSession.MainWindow.tvwCo.SelectedNode = ProgramSession.MainWindow.tvwCo.Nodes.Find("nodHelp", True)(0)
            ProgramSession.Pump()
            Dim lvwMenu As ListView = ProgramSession.MainWindow.pnlMain.Controls.OfType(Of frmMain_Help)().Last().lvwMenu
            lvwMenu.SelectedItems.Clear()
            lvwMenu.Items.Cast(Of ListViewItem).First(Function(li) CStr(li.Tag) = "About").Selected = True
            GetType(ListView).GetMethod("OnItemActivate", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(lvwMenu, {EventArgs.Empty})
        Finally
            Array.ForEach(strCopies, AddressOf IO.File.Delete)
        End Try
        Assert.That(strList, Does.Match("^(\d+\.\d+\.\d+\|){3}Not Found$"))
    End Sub

End Class

''' <summary>
''' The registration/update service as 004 and 003 call it; its stand-in (stubs/services) refuses
''' every licence and knows no update.
''' </summary>
<TestFixture>
Public Class RegistrationServiceTests
    <Test>
    Public Sub RegistrationIsRefusedAndTheProductStaysAnEvaluation()
        Dim oProduct As New clProdSet(clProdSet.ObberenApplication.Business)
        Dim exRefused = Assert.Throws(Of SoftwareActivationException)(Sub() oProduct.uPerformRegistration(False, "ABCDEFGHIJKLMNOP", "DISK-0001", "1.0", sCompanyName:="Test Co"))
        StringAssert.Contains("not registered", exRefused.Message)
        Assert.IsFalse(oProduct.CheckActivationValid("DISK-0001"))
    End Sub

    ''' <summary>
    ''' Deactivation goes to the service, whose refusal is what the caller gets; a manual
    ''' activation code that does not fit its key is refused before anything is kept.
    ''' </summary>
    <Test>
    Public Sub DeactivationAndAWrongCodeAreRefused()
        Dim oProduct As New clProdSet(clProdSet.ObberenApplication.Business)
        StringAssert.Contains("not registered", Assert.Throws(Of SoftwareActivationException)(Sub() oProduct.PerformDeActivation("1.0")).Message)
        Dim strKey As String = oProduct.GenerateActKey()
        Assert.AreEqual("Activation Code is invalid.", Assert.Throws(Of SoftwareActivationException)(Sub() oProduct.uPerformManual(strKey, strKey, "Test Co", "ABCPDEFGHIJKLMNO", "DISK-0001")).Message)
        Assert.AreEqual("", oProduct.GetInstallKey())
        Assert.IsFalse(oProduct.CheckActivationValid("DISK-0001"))
    End Sub

    <Test>
    Public Sub ReActivationThroughTheUpdaterIsRefused()
        Dim oService As New NorreLio.ObberenUpdater.MelleMex.CalneroWebV10
        Dim oRegister As NorreLio.ObberenUpdater.MelleMex.clRegister = oService.ReActivation("ABCDEFGHIJKLMNOP", "DISK-0001", "", NorreLio.ObberenUpdater.CalneroVal(), NorreLio.ObberenUpdater.CalneroVal2(), "PC", "Linux", "1.0")
        Assert.IsFalse(oRegister.Success)
    End Sub
End Class

''' <summary>
''' 004's other settings files and its account-number and fiscal-period helpers,
''' which the ledger forms use for every account they show or read.
''' </summary>
<TestFixture>
Public Class SettingsHelpersTests
    <Test>
    Public Sub OtherServerSettingsAreWrittenAndReadBack()
        Dim oIndividual As New clServerSetIndividual(clServerSetIndividual.ObberenApplication.Individual2014)
        oIndividual.IsSetup = True : oIndividual.InstanceName = "IND1" : oIndividual.Password = "Pwd 2"
        oIndividual.SaveSettings()
        Dim oRST As New clServerSetRST(clServerSetRST.ObberenApplication.RST2014)
        oRST.IsSetup = True : oRST.UserName = "rstuser"
        oRST.SaveSettings()
        Dim oSMS As New clServerSetSMS
        oSMS.UserName = "smsuser" : oSMS.Password = "Pwd 3" : oSMS.LastReplyID = 42
        oSMS.SaveSettings()

        Assert.AreEqual("Pwd 2", New clServerSetIndividual(clServerSetIndividual.ObberenApplication.Individual2014).Password)
        Assert.AreEqual("rstuser", New clServerSetRST(clServerSetRST.ObberenApplication.RST2014).UserName)
        Dim oSMSRead As New clServerSetSMS
        Assert.AreEqual("Pwd 3", oSMSRead.Password)
        Assert.AreEqual(42L, oSMSRead.LastReplyID)
    End Sub

    ''' <summary>A dashboard's layout is kept in its own file and read back; an unknown dashboard has none.</summary>
    <Test>
    Public Sub DashboardLayoutIsSavedAndLoaded()
        Dim oGlobal As New clGlobalSet(clGlobalSet.ObberenApplication.Business2023)
        Dim abLayout() As Byte = Text.Encoding.UTF8.GetBytes("<Layout>" & Guid.NewGuid().ToString() & "</Layout>")
        oGlobal.SaveDashbordLayout("Inventory", New IO.MemoryStream(abLayout))
        CollectionAssert.AreEqual(abLayout, New clGlobalSet(clGlobalSet.ObberenApplication.Business2023).LoadDashboardLayout("Inventory").ToArray())
        Assert.IsTrue(IO.File.Exists(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Obberen", "DashboardInventory.xml")))
        Assert.AreEqual(0L, oGlobal.LoadDashboardLayout("Sales").Length)
        Assert.Catch(Sub() oGlobal.SaveDashbordLayout("Sales", New IO.MemoryStream(abLayout)))
    End Sub

    <Test>
    Public Sub AccountNumbersAreShownReadAndRefused()
        Assert.AreEqual("1200-0000", GetAccountNumberForDisplay(12000000))
        Assert.AreEqual("1200-0000/1234", GetAccountNumberForDisplay(12000000, 1234))
        Assert.AreEqual(12000000, GetAccountNumber("1200-0000/1234"))
        Assert.AreEqual(1234, GetDepartmentNumber("1200-0000/1234"))
        Assert.IsFalse(IsCreditAccountType(12000000))
        Assert.IsTrue(IsCreditAccountType(40000000))
        Assert.IsFalse(IsCreditAccountType(51000000))
        Assert.Throws(Of ArgumentException)(Sub() IsCreditAccountType(60000000))
        Assert.Throws(Of ArgumentException)(Sub() GetAccountNumber("12-34"))
        Assert.Throws(Of ArgumentException)(Sub() GetAccountNumberForDisplay(12000000, 99))
    End Sub

    <Test>
    Public Sub FiscalPeriodCountsFromTheYearStart()
        Dim dteSaved As Date = mSysVariables.dteCurrentYearBegan
        Try
            mSysVariables.dteCurrentYearBegan = New Date(2026, 3, 1)
            Assert.AreEqual(1, FiscalPeriod(New Date(2026, 3, 15)))
            Assert.AreEqual(10, FiscalPeriod(New Date(2026, 12, 1)))
            Assert.AreEqual(12, FiscalPeriod(New Date(2027, 2, 28)))
        Finally
            mSysVariables.dteCurrentYearBegan = dteSaved
        End Try
    End Sub
End Class
