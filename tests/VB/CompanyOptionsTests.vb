Imports System.IO
Imports System.Reflection

''' <summary>
''' Company options: the Control Panel's "Company Options" dialog shows the stored options,
''' writes back what is changed on OK, and its "Test" button sends a mail through the mail sink.
''' </summary>
<TestFixture>
Public Class CompanyOptionsTests
    ''' <summary>Faults met while the dialog was being answered.</summary>
    Private Shared lstFaults As New List(Of String)

#Region "Helpers"
    ''' <summary>Answers the next dialog of that name once, outside the answer timer's tick, so the
    ''' message boxes it shows in turn are answered too.</summary>
    Private Shared Sub OnShown(ByVal strForm As String, ByVal actAnswer As Action(Of Form))
        ' ProgramSession calls the entry registered under the form's name with the form when that
        ' form is shown.
        ProgramSession.Answers(strForm) = Sub(frm)
                                              ' The entry removes itself first, so it answers only
                                              ' one showing; reopening the same dialog needs
                                              ' another OnShown call.
                                              ProgramSession.Answers.Remove(strForm)
                                              ' The answer is queued on the form's message loop
                                              ' and runs after this handler has returned. An
                                              ' exception there would not reach the test's stack,
                                              ' so the Catch turns it into a recorded fault.
                                              frm.BeginInvoke(New MethodInvoker(Sub()
                                                                                    Try
                                                                                        actAnswer(frm)
                                                                                    Catch ex As Exception
                                                                                        ' Faults are collected rather than rethrown; the
                                                                                        ' test asserts the list is empty after each
                                                                                        ' Activate.
                                                                                        lstFaults.Add(strForm & ": " & ex.ToString())
                                                                                    End Try
                                                                                    ' A dialog still open after the answer, for instance
                                                                                    ' because the answer threw, is closed so the program
                                                                                    ' can go on.
                                                                                    If Not frm.IsDisposed AndAlso frm.Visible Then frm.Close()
                                                                                End Sub))
                                          End Sub
    End Sub

    ''' <summary>Activates the Control Panel item of that Tag, as a double-click on it does.</summary>
    Private Shared Sub Activate(ByVal strTag As String)
        ' Home is selected before Control so the selection always changes and the Control Panel is
        ' loaded afresh, even if Control was already selected.
        Dim tvwCo As TreeView = ProgramSession.MainWindow.tvwCo
        tvwCo.SelectedNode = tvwCo.Nodes.Find("nodHome", True)(0)
        tvwCo.SelectedNode = tvwCo.Nodes.Find("nodControl", True)(0)
        ' The panel switch has to run before its list can be looked up.
        ProgramSession.Pump()
        Dim lvwMenu As ListView = ProgramSession.MainWindow.pnlMain.Controls.OfType(Of frmMain_Control)().First().lvwMenu
        lvwMenu.SelectedItems.Clear()
        ' First throws if no item carries that Tag, so a renamed item fails here rather than
        ' silently doing nothing.
        lvwMenu.Items.Cast(Of ListViewItem)().First(Function(lvi) CStr(lvi.Tag) = strTag).Selected = True
        ' OnItemActivate is protected, so reflection is used to raise ItemActivate as a
        ' double-click would, without mouse input.
        GetType(ListView).GetMethod("OnItemActivate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lvwMenu, New Object() {EventArgs.Empty})
        ' The dialog opens and is answered during this pump.
        ProgramSession.Pump()
    End Sub

    ''' <summary>Every row of the tables the dialog rewrites, as text, so that what OK writes back
    ''' from the loaded controls can be compared with what was there.</summary>
    Private Shared Function RowsOf() As String
        ' Each row becomes "table: column=value|…" and rows are joined by line feeds, so two
        ' snapshots compare as one string. Convert.ToString turns DBNull into an empty string.
        Dim lstRows As New List(Of String)
        ' A separate connection on the current company's connection string is used, so the
        ' program's own connection is not touched.
        Using cnRead As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            cnRead.Open()
            For Each strTable As String In {"tblCoOpts", "tblLastIDs", "tblOptFields", "tblSMSControl", "tblDepositSlipsD"}
                Using rdRows As SqlDataReader = New SqlCommand("SELECT * FROM " & strTable, cnRead).ExecuteReader
                    While rdRows.Read
                        lstRows.Add(strTable & ": " & String.Join("|", Enumerable.Range(0, rdRows.FieldCount).Select(Function(intCol) rdRows.GetName(intCol) & "=" & Convert.ToString(rdRows(intCol)))))
                    End While
                End Using
            Next
        End Using
        Return String.Join(vbLf, lstRows)
    End Function

    Private Shared Sub Exec(ByVal strSQL As String, ByVal ParamArray objValues() As Object)
        Using cnWrite As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
            cnWrite.Open()
            Dim cmdWrite As New SqlCommand(strSQL, cnWrite)
            For intNo As Integer = 0 To objValues.Length - 1
                cmdWrite.Parameters.AddWithValue("@p" & intNo, objValues(intNo))
            Next
            cmdWrite.ExecuteNonQuery()
        End Using
    End Sub
#End Region

    <Test>
    Public Sub OptionsAreShownSavedAndTheTestMailIsSent()
        ' Up to eight digits from the clock make the address and login unique to this run, so the
        ' mail sink search finds only this run's mail.
        Dim strRun As String = (DateTime.Now.Ticks Mod 100000000).ToString()
        Dim strMailTo As String = "options" & strRun & "@example.com"
        ' Only errors raised after this count are checked later.
        Dim intErrors As Integer = ProgramSession.Errors.Count
        lstFaults.Clear()
        ' The shared sample company gets back what this test changes.
        Dim strRowsBefore As String = RowsOf()
        Dim intNetBefore As Integer = CInt(ProgramSession.Scalar("SELECT intNetDays FROM tblCoOpts"))
        Dim lngRQBefore As Long = CLng(ProgramSession.Scalar("SELECT lngRQNumber FROM tblLastIDs"))
        ' The order matches the parameters of the restoring UPDATE: 0 net days, 1 mail from, 2
        ' SMTP server, 3 send via Outlook, 4 SMTP auth, 5 requisition number, 6 quote expiry, 7
        ' SMTP user, 8 SMTP password.
        Dim objOld() As Object = New Object() {intNetBefore, ProgramSession.Scalar("SELECT strEmailFrom FROM tblCoOpts"), ProgramSession.Scalar("SELECT strSMTP FROM tblCoOpts"), ProgramSession.Scalar("SELECT bitSendOutlook FROM tblCoOpts"), ProgramSession.Scalar("SELECT bitSMTPAuth FROM tblCoOpts"), lngRQBefore, ProgramSession.Scalar("SELECT intQuExp FROM tblCoOpts"), ProgramSession.Scalar("SELECT strSMTPUser FROM tblCoOpts"), ProgramSession.Scalar("SELECT strSMTPPwd FROM tblCoOpts")}
        ' The extra SMS row is removed afterwards only if the table was empty to begin with.
        Dim blnNoSMSRow As Boolean = CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblSMSControl")) = 0
        Dim strMailDir As String = ProgramSession.MailSinkFolder
        Try
            Dim intShownNet, intShownRQ As Decimal
            Dim lngRQShown As Long
            ' The lambda fills these locals; they are read only after Activate returns.
            OnShown("frmCompanyOptions", Sub(frm)
                                             Dim frmO As frmCompanyOptions = CType(frm, frmCompanyOptions)
                                             intShownNet = frmO.nudNetDays.Value
                                             intShownRQ = frmO.nudRequisition.Value
                                             frmO.nudNetDays.Value = intNetBefore + 1
                                             ' The dialog shows the stored number plus one. For
                                             ' example, stored 100 shows 101 and is set to 108;
                                             ' the save then stores 107, one less than shown.
                                             frmO.nudRequisition.Value = intShownRQ + 7
                                             lngRQShown = CLng(frmO.nudRequisition.Value)
                                             frmO.optSendMailDirect.Checked = True
                                             frmO.txtEmailFrom.Text = strMailTo
                                             frmO.txtEmailSMTPServer.Text = "127.0.0.1"
                                             frmO.chkAuthenticate.Checked = True
                                             frmO.txtEmailUser.Text = "user" & strRun
                                             frmO.txtEmailPwd.Text = "pwd" & strRun
                                             ' PerformClick does nothing unless the button can be
                                             ' selected, so the tab holding it must be shown
                                             ' first.
                                             ProgramSession.ShowTabOf(frmO.cmdTest)
                                             frmO.cmdTest.PerformClick()
                                             frmO.OK_Button.PerformClick()
                                         End Sub)
            ' The answer above runs while Activate pumps, so the captured values are set by the
            ' asserts below.
            Activate("Company Options")

            CollectionAssert.IsEmpty(lstFaults)
            CollectionAssert.IsEmpty(ProgramSession.Errors.Skip(intErrors))
            Assert.AreEqual(intNetBefore, intShownNet, "the dialog shows the stored net days")
            Assert.AreEqual(lngRQBefore + 1, intShownRQ, "the dialog shows the next requisition number")
            Assert.AreEqual(intNetBefore + 1, CInt(ProgramSession.Scalar("SELECT intNetDays FROM tblCoOpts")))
            Assert.AreEqual(lngRQShown - 1, CLng(ProgramSession.Scalar("SELECT lngRQNumber FROM tblLastIDs")))
            Assert.AreEqual(strMailTo, ProgramSession.Scalar("SELECT strEmailFrom FROM tblCoOpts"))
            ' Any file in the sink that holds both this run's address and "Test Email" counts as
            ' the test mail.
            Assert.IsTrue(Directory.Exists(strMailDir) AndAlso Directory.GetFiles(strMailDir).Any(Function(strFile) File.ReadAllText(strFile).Contains(strMailTo) AndAlso File.ReadAllText(strFile).Contains("Test Email")), "the test mail reaches the mail sink")

            ' Reopened, the dialog shows what was saved, and Cancel leaves it as it is.
            Dim strShown As String = ""
            ' A fresh answer is needed because the first one removed itself.
            OnShown("frmCompanyOptions", Sub(frm)
                                             Dim frmO As frmCompanyOptions = CType(frm, frmCompanyOptions)
                                             strShown = frmO.nudNetDays.Value & "|" & frmO.nudRequisition.Value & "|" & frmO.txtEmailFrom.Text & "|" & frmO.optSendMailDirect.Checked & "|" & frmO.txtEmailUser.Text & "|" & frmO.txtEmailPwd.Text
                                             frmO.Cancel_Button.PerformClick()
                                         End Sub)
            Activate("Company Options")
            CollectionAssert.IsEmpty(lstFaults)
            ' The expected string uses the requisition value as shown, e.g. 108, and the login
            ' exactly as typed.
            Assert.AreEqual((intNetBefore + 1) & "|" & lngRQShown & "|" & strMailTo & "|True|user" & strRun & "|pwd" & strRun, strShown)
        Finally
            ' This puts the original values back, including @p5 into tblLastIDs, before the row
            ' snapshot is compared again.
            Exec("UPDATE tblCoOpts SET intNetDays = @p0, strEmailFrom = @p1, strSMTP = @p2, bitSendOutlook = @p3, bitSMTPAuth = @p4, intQuExp = @p6, strSMTPUser = @p7, strSMTPPwd = @p8; UPDATE tblLastIDs SET lngRQNumber = @p5", objOld)
            ' The save always writes intQuExp as 0, encrypts even blank logins and writes one tblSMSControl
            ' row; those are put back too.
            If blnNoSMSRow Then Exec("DELETE FROM tblSMSControl")
        End Try
        ' Apart from the values this test changed and put back, OK rewrote every row as it was loaded.
        Assert.AreEqual(strRowsBefore, RowsOf())
    End Sub
End Class
