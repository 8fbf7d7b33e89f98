''' <summary>
''' Start-up: the program ran its licence gate into demonstration mode, connected to the
''' server of the settings file, opened the sample company and logged the administrator in. It runs
''' first, before the other tests move the program on.
''' </summary>
<TestFixture, Order(0)>
Public Class StartTests
    <Test>
    Public Sub DemoUserIsLoggedInToTheSampleCompanyOnTheHomePanel()
        Assert.IsTrue(mSystemVariables.PL_InDemoMode)
        Assert.AreEqual("Evaluation Version", mSysVariables.PL_RegisteredCompanyName)
        Assert.AreEqual("paldbSample", New SqlConnectionStringBuilder(mSysVariables.PL_CurrentConnectionString).InitialCatalog)
        Assert.AreEqual("Administrator", mSystemVariables.PL_oCurrentUser.UserName)
        Assert.AreEqual("nodHome", ProgramSession.MainWindow.tvwCo.SelectedNode.Name)
        Assert.IsNotNull(ProgramSession.Scalar("SELECT dteLastLogin FROM tblUsers WHERE strUserName = 'Administrator'"))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub
End Class
