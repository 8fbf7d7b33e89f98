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

    <Test>
    Public Sub ReActivationThroughTheUpdaterIsRefused()
        Dim oService As New NorreLio.ObberenUpdater.MelleMex.CalneroWebV10
        Dim oRegister As NorreLio.ObberenUpdater.MelleMex.clRegister = oService.ReActivation("ABCDEFGHIJKLMNOP", "DISK-0001", "", NorreLio.ObberenUpdater.CalneroVal(), NorreLio.ObberenUpdater.CalneroVal2(), "PC", "Linux", "1.0")
        Assert.IsFalse(oRegister.Success)
    End Sub
End Class
