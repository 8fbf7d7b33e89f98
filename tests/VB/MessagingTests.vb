Imports System.Reflection

''' <summary>
''' SMS and e-mail and the registration/update service, through the
''' SMS and Help panels as a user opens them, against the service stand-ins (stubs/services). Each
''' test gives the company a gateway login of its own, so the gateway's credits start afresh.
''' </summary>
<TestFixture>
Public Class MessagingTests

#Region "Helpers"
    ''' <summary>The tree node's panel, opened as a click on the node opens it.</summary>
    Private Shared Function OpenPanel(Of T As Form)(ByVal strNode As String) As T
        Dim tvwCo As TreeView = ProgramSession.MainWindow.tvwCo
        tvwCo.SelectedNode = tvwCo.Nodes.Find(strNode, True)(0)
        ProgramSession.Pump()
        Return ProgramSession.MainWindow.pnlMain.Controls.OfType(Of T)().Last()
    End Function

    ''' <summary>A double click on the list item of that Tag.</summary>
    Private Shared Sub Activate(ByVal lvwMenu As ListView, ByVal strTag As String)
        lvwMenu.SelectedItems.Clear()
        lvwMenu.Items.Cast(Of ListViewItem)().First(Function(itm) CStr(itm.Tag) = strTag).Selected = True
        GetType(ListView).GetMethod("OnItemActivate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lvwMenu, New Object() {EventArgs.Empty})
        ProgramSession.Pump()
    End Sub

    ''' <summary>The window of that form the last action opened.</summary>
    Private Shared Function OpenForm(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>
    ''' The texts of the message boxes an action shows: the session's answer to a form without a
    ''' name, which reads a message box before pressing it as the session does (an error dialog is
    ''' recorded and closed as the session does).
    ''' </summary>
    Private Shared Function MessagesDuring(ByVal actAction As Action) As String
        Dim lstTexts As New List(Of String)
        ProgramSession.Answers("") = Sub(frm)
                                         If frm.GetType().Name <> "MessageBoxForm" Then
                                             ProgramSession.Errors.Add(String.Join(" ", frm.Controls.OfType(Of Control)().Select(Function(ctl) ctl.Text)))
                                             frm.Close()
                                             Return
                                         End If
                                         lstTexts.Add(String.Join(" ", frm.GetType().GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).Where(Function(fld) fld.FieldType Is GetType(String)).Select(Function(fld) CStr(fld.GetValue(frm)))))
                                         Dim lstButtons As List(Of Button) = frm.Controls.OfType(Of Button)().ToList()
                                         lstButtons.First(Function(btn) lstButtons.Count = 1 OrElse btn.Text.Replace("&", "") = ProgramSession.MessageBoxAnswer).PerformClick()
                                     End Sub
        Try
            actAction()
            ProgramSession.Pump()
        Finally
            ProgramSession.Answers.Remove("")
        End Try
        Return String.Join(" | ", lstTexts)
    End Function

    ''' <summary>
    ''' The company's gateway as the options form writes tblSMSControl (password encrypted), with a
    ''' login new to the gateway; the reply mark is kept. Returns the login.
    ''' </summary>
    Private Shared Function UseGateway(ByVal strProvider As String) As String
        Dim strLogin As String = If(strProvider = "Infobip", "http://infobip.test/", "") & "messaging" & Guid.NewGuid().ToString("N").Substring(0, 10)
        Dim strPwd As String = New clEncryption().uEncryptString("secret", mSystemVariables.PL_EncryptKeyOwnership)
        ProgramSession.Scalar("DECLARE @lngID bigint; SELECT @lngID = ISNULL(MAX(lngReceiveID), 0) FROM tblSMSControl; DELETE FROM tblSMSControl; " &
                              "INSERT INTO tblSMSControl VALUES ('" & strLogin & "', '" & strPwd & "', @lngID, '" & strProvider & "', 'Obberen')")
        Return strLogin
    End Function

    ''' <summary>The credits that SMS "Credits" shows; checked once the dialog is up (once), so that an error dialog of the check is answered too.</summary>
    Private Shared Function CheckCredits() As String
        Dim strCredits As String = ""
        ProgramSession.Answers("frmSMSCreditsCheck") = Sub(frm)
                                                           ProgramSession.Answers("frmSMSCreditsCheck") = Sub(frmOpen)
                                                                                                          End Sub
                                                           frm.BeginInvoke(Sub()
                                                                               CType(frm, frmSMSCreditsCheck).cmdCheckNow.PerformClick()
                                                                               strCredits = CType(frm, frmSMSCreditsCheck).lblCredits.Text
                                                                               frm.Close()
                                                                           End Sub)
                                                       End Sub
        Activate(OpenPanel(Of frmMain_SMS)("nodSMS").lvwMenu, "Credits")
        ProgramSession.Answers.Remove("frmSMSCreditsCheck")
        Return strCredits
    End Function

    ''' <summary>A 10-digit cell number of its own, kept as the program keeps numbers.</summary>
    Private Shared Function NewNumber() As String
        Return "083" & (DateTime.Now.Ticks Mod 10000000).ToString("0000000")
    End Function

    ''' <summary>
    ''' Company Options from the Control Panel, filled by the action and closed with OK; the action
    ''' runs outside the answer timer's tick, so the dialogs its OK shows are answered too. The
    ''' sample sends mail direct with no server, which the dialog refuses: the mail sink is named.
    ''' </summary>
    Private Shared Sub ChangeOptions(ByVal actFill As Action(Of frmCompanyOptions))
        ProgramSession.Answers("frmCompanyOptions") = Sub(frm)
                                                          ProgramSession.Answers.Remove("frmCompanyOptions")
                                                          frm.BeginInvoke(Sub()
                                                                              CType(frm, frmCompanyOptions).txtEmailFrom.Text = "sales@example.com"
                                                                              CType(frm, frmCompanyOptions).txtEmailSMTPServer.Text = "127.0.0.1"
                                                                              actFill(CType(frm, frmCompanyOptions))
                                                                              If Not frm.IsDisposed AndAlso frm.Visible Then frm.Close()
                                                                          End Sub)
                                                      End Sub
        KeepMailOptions(Sub() Activate(OpenPanel(Of frmMain_Control)("nodControl").lvwMenu, "Company Options"))
    End Sub

    ''' <summary>Runs the action and puts back the company's mail options and the quote expiry (which the options' save zeroes).</summary>
    Private Shared Sub KeepMailOptions(ByVal actAction As Action)
        Dim objOld() As Object = {ProgramSession.Scalar("SELECT bitSendOutlook FROM tblCoOpts"), ProgramSession.Scalar("SELECT strSMTP FROM tblCoOpts"), ProgramSession.Scalar("SELECT strEmailFrom FROM tblCoOpts"), ProgramSession.Scalar("SELECT intQuExp FROM tblCoOpts")}
        Try
            actAction()
        Finally
            Using cnWrite As New SqlConnection(mSysVariables.PL_CurrentConnectionString)
                cnWrite.Open()
                Dim cmdWrite As New SqlCommand("UPDATE tblCoOpts SET bitSendOutlook = @p0, strSMTP = @p1, strEmailFrom = @p2, intQuExp = @p3", cnWrite)
                For intNo As Integer = 0 To 3
                    cmdWrite.Parameters.AddWithValue("@p" & intNo, objOld(intNo))
                Next
                cmdWrite.ExecuteNonQuery()
            End Using
        End Try
    End Sub

    ''' <summary>A reply that the phone of that number sends to the gateway.</summary>
    Private Shared Sub ReplyFrom(ByVal strNumber As String, ByVal strText As String)
        Call New Net.WebClient().DownloadString("http://127.0.0.1:8092/reply?number=27" & strNumber.Substring(1) & "&text=" & Uri.EscapeDataString(strText))
    End Sub
#End Region

#Region "SMS"
    ''' <summary>A bulk SMS to three numbers takes three of the credits that SMS Credits shows.</summary>
    <Test>
    Public Sub BulkSmsToThreeNumbersTakesThreeCredits()
        UseGateway("SMSPortal")
        Dim intBefore As Integer = CInt(CheckCredits())
        Activate(OpenPanel(Of frmMain_SMS)("nodSMS").lvwMenu, "SendBulk")
        Dim frm As frmSMSBulk = OpenForm(Of frmSMSBulk)()
        For Each strNumber As String In {NewNumber(), NewNumber(), NewNumber()}
            frm.txtNumber.Text = strNumber
            frm.cmdAdd.PerformClick()
        Next
        frm.txtMessage.Text = "Bulk " & Guid.NewGuid().ToString()
        Assert.AreEqual("3", frm.lblNumberMessages.Text)
        StringAssert.Contains("Messages Sent!", MessagesDuring(Sub() frm.btnSendNow.PerformClick()))
        frm.Close()
        Assert.AreEqual(CStr(intBefore - 3), CheckCredits())
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' A new message of SMS Messages is queued and sent at once; the reply the phone
    ''' sends comes in on Send/Receive, is kept with the original message and listed as a reply.
    ''' </summary>
    <Test>
    Public Sub MessageIsSentAndItsReplyListed()
        UseGateway("SMSPortal")
        Dim strNumber As String = NewNumber()
        Dim strText As String = "Hello " & Guid.NewGuid().ToString()
        Activate(OpenPanel(Of frmMain_SMS)("nodSMS").lvwMenu, "Messages")
        Dim frm As frmSMSMessages = OpenForm(Of frmSMSMessages)()
        ProgramSession.Answers("frmSMSMessage") = Sub(frmNew)
                                                      CType(frmNew, frmSMSMessage).txtCellPhone.Text = strNumber
                                                      CType(frmNew, frmSMSMessage).txtMessage.Text = strText
                                                      CType(frmNew, frmSMSMessage).cmdOk.PerformClick()
                                                  End Sub
        frm.btnNew.PerformClick()
        ProgramSession.Answers.Remove("frmSMSMessage")
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblSMSMessages WHERE strCellNumber = '" & strNumber & "' AND strMessage = '" & strText & "' AND bitProcessed = 1 AND bitReply = 0 AND dteSent IS NOT NULL"))

        ReplyFrom(strNumber, "Yes please")
        frm.btnSendReceive.PerformClick()
        Assert.AreEqual("Yes please  ORIG MESSAGE: " & strText, ProgramSession.Scalar("SELECT strMessage FROM tblSMSMessages WHERE strCellNumber = '" & strNumber & "' AND bitReply = 1"))
        Assert.IsTrue(frm.lvwMessages.Items.Cast(Of ListViewItem)().Any(Function(itm) itm.Text = strNumber AndAlso itm.SubItems(5).Text = "Reply"))
        frm.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' Through Infobip: the queue goes out through the relay's REST calls (ping, single SMS)
    ''' and the REST balance that Credits shows drops by the one message.
    ''' </summary>
    <Test>
    Public Sub InfobipSendsTheQueueThroughTheRelay()
        UseGateway("Infobip")
        Dim intBefore As Integer = CInt(CheckCredits())
        Dim strNumber As String = NewNumber()
        Assert.IsTrue(frmSMSMessages.QueueMessages(New List(Of String()) From {New String() {strNumber, "Relay test"}}, ProgramSession.MainWindow))
        frmSMSMessages.SendAndReceive(ProgramSession.MainWindow)
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblSMSMessages WHERE strCellNumber = '" & strNumber & "' AND bitProcessed = 1"))
        Assert.AreEqual(CStr(intBefore - 1), CheckCredits())
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>The credits check's error path: a password the gateway does not know is refused, not shown as credits.</summary>
    <Test>
    Public Sub WrongGatewayPasswordIsRefused()
        UseGateway("SMSPortal")
        CheckCredits()
        ProgramSession.Scalar("UPDATE tblSMSControl SET strSMSPwd = 'plain wrong'")
        ProgramSession.Errors.Clear()
        Assert.AreEqual("---", CheckCredits())
        StringAssert.Contains("Username / Password failure.", String.Join(" ", ProgramSession.Errors))
        ProgramSession.Errors.Clear()
    End Sub

    ''' <summary>Bulk SMS from Outlook: the ticked contacts' mobile numbers of 10 digits become recipients.</summary>
    <Test>
    Public Sub BulkRecipientsComeFromOutlookContacts()
        Dim strContacts As String = IO.Path.GetTempFileName()
        IO.File.WriteAllLines(strContacts, {"FullName,CompanyName,MobileTelephoneNumber", "Cara Cell,Acme,(082) 555-0101", "Dan Short,Bell,082 555", "Eve Desk,Bell,"})
        Dim strOld As String = Environment.GetEnvironmentVariable("OBBEREN_OUTLOOK_CONTACTS")
        Environment.SetEnvironmentVariable("OBBEREN_OUTLOOK_CONTACTS", strContacts)
        Dim intListed As Integer
        ProgramSession.Answers("frmSMSBulkOutlook") = Sub(frm)
                                                          intListed = CType(frm, frmSMSBulkOutlook).flxContacts.Rows.Count - 1
                                                          CType(frm, frmSMSBulkOutlook).chkSelectAll.Checked = True
                                                          CType(frm, frmSMSBulkOutlook).cmdOk.PerformClick()
                                                      End Sub
        Try
            Activate(OpenPanel(Of frmMain_SMS)("nodSMS").lvwMenu, "SendBulk")
            Dim frmBulk As frmSMSBulk = OpenForm(Of frmSMSBulk)()
            frmBulk.cmdOutlook.PerformClick()
            Assert.AreEqual(2, intListed)
            CollectionAssert.AreEqual({"0825550101"}, frmBulk.lstRecipients.Items)
            Assert.AreEqual("1", frmBulk.lblNumberMessages.Text)
            frmBulk.Close()
        Finally
            ProgramSession.Answers.Remove("frmSMSBulkOutlook")
            Environment.SetEnvironmentVariable("OBBEREN_OUTLOOK_CONTACTS", strOld)
        End Try
    End Sub

    ''' <summary>Bulk SMS from Excel: the chosen column's numbers of 10 digits in the opened workbook become recipients.</summary>
    <Test>
    Public Sub BulkRecipientsComeFromAnExcelColumn()
        Dim strBook As String = IO.Path.Combine(IO.Path.GetTempPath(), "sms" & Guid.NewGuid().ToString("N") & ".xlsx")
        Dim flxBook As New C1.Win.C1FlexGrid.C1FlexGrid
        flxBook.Rows.Fixed = 0
        flxBook.Cols.Fixed = 0
        flxBook.Rows.Count = 3
        flxBook.Cols.Count = 2
        flxBook(0, 0) = "Cara" : flxBook(0, 1) = "(082) 555-0201"
        flxBook(1, 0) = "Dan" : flxBook(1, 1) = "082 555"
        flxBook(2, 0) = "Eve" : flxBook(2, 1) = "0825550203"
        flxBook.SaveExcel(strBook, C1.Win.C1FlexGrid.FileFlags.None)
        ProgramSession.FileDialogAnswer = strBook
        ProgramSession.Answers("frmSMSBulkExcel") = Sub(frm)
                                                        Dim frmExcel As frmSMSBulkExcel = CType(frm, frmSMSBulkExcel)
                                                        frmExcel.flxExcel.Select(frmExcel.flxExcel.Rows.Fixed, frmExcel.flxExcel.Cols.Fixed + 1)
                                                        frmExcel.OK_Button.PerformClick()
                                                    End Sub
        Try
            Activate(OpenPanel(Of frmMain_SMS)("nodSMS").lvwMenu, "SendBulk")
            Dim frmBulk As frmSMSBulk = OpenForm(Of frmSMSBulk)()
            frmBulk.cmdExcel.PerformClick()
            CollectionAssert.AreEqual({"0825550201", "0825550203"}, frmBulk.lstRecipients.Items)
            frmBulk.Close()
        Finally
            ProgramSession.FileDialogAnswer = Nothing
            ProgramSession.Answers.Remove("frmSMSBulkExcel")
            IO.File.Delete(strBook)
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>The number lookup fills the message's number from a customer's cell phone.</summary>
    <Test>
    Public Sub NumberLookupTakesTheCustomersCellPhone()
        Dim strName As String = "SMS Customer " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim strNumber As String = NewNumber()
        ProgramSession.Scalar("INSERT INTO tblCustomers (strCustName, strCellPhone, bitInactive) VALUES ('" & strName & "', '" & strNumber & "', 0)")
        ProgramSession.Answers("frmSMSNumberLookup") = Sub(frm)
                                                           Dim frmLookup As frmSMSNumberLookup = CType(frm, frmSMSNumberLookup)
                                                           frmLookup.optCustomers.Checked = True
                                                           frmLookup.lvwSMSNumbers.Items.Cast(Of ListViewItem)().First(Function(itm) itm.Text = strName).Selected = True
                                                           frmLookup.OK_Button.PerformClick()
                                                       End Sub
        Dim frmMessage As New frmSMSMessage
        Try
            frmMessage.Show()
            frmMessage.cmdFind.PerformClick()
            Assert.AreEqual(strNumber, frmMessage.txtCellPhone.Text)
        Finally
            frmMessage.Close()
            ProgramSession.Answers.Remove("frmSMSNumberLookup")
            ProgramSession.Scalar("DELETE FROM tblCustomers WHERE strCustName = '" & strName & "'")
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>SMS Debt Collection sends the ticked debtor its message, filled in with its name and balance.</summary>
    <Test>
    Public Sub DebtCollectionMessageGoesToTheTickedDebtor()
        UseGateway("SMSPortal")
        Dim strName As String = "SMS Debtor " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim strNumber As String = NewNumber()
        ProgramSession.Scalar("INSERT INTO tblCustomers (strCustName, strCellPhone, decBalDue, bitInactive) VALUES ('" & strName & "', '" & strNumber & "', 1234.5, 0)")
        Try
            Activate(OpenPanel(Of frmMain_SMS)("nodSMS").lvwMenu, "DebtCollection")
            Dim frm As frmSMSCollection = OpenForm(Of frmSMSCollection)()
            frm.lvwRecipients.Items.Cast(Of ListViewItem)().Single(Function(itm) itm.Text = strName).Checked = True
            frm.btnSend.PerformClick()
            frm.Close()
            StringAssert.StartsWith("Dear " & strName & ", your account with " & mSysVariables.PL_CurrentCompanyName & " shows " & Format(1234.5D, "N2") & " overdue.",
                                    CStr(ProgramSession.Scalar("SELECT strMessage FROM tblSMSMessages WHERE strCellNumber = '" & strNumber & "' AND bitProcessed = 1")))
        Finally
            ProgramSession.Scalar("DELETE FROM tblCustomers WHERE strCustName = '" & strName & "'")
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>SMS Marketing hands the ticked customers' numbers, once each, and its message to the bulk sender.</summary>
    <Test>
    Public Sub MarketingHandsTheTickedCustomersToBulkSms()
        Dim strName As String = "SMS Prospect " & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim strNumber As String = NewNumber()
        ProgramSession.Scalar("INSERT INTO tblCustomers (strCustName, strCellPhone, bitInactive) VALUES ('" & strName & "', '(" & strNumber.Substring(0, 3) & ") " & strNumber.Substring(3) & "', 0), ('" & strName & " 2', '" & strNumber & "', 0)")
        Try
            Activate(OpenPanel(Of frmMain_SMS)("nodSMS").lvwMenu, "Marketing")
            Dim frm As frmSMSMarketing = OpenForm(Of frmSMSMarketing)()
            For Each itm As ListViewItem In frm.lvwRecipients.Items.Cast(Of ListViewItem)().Where(Function(lvi) lvi.Text.StartsWith(strName))
                itm.Checked = True
            Next
            frm.txtMessage.Text = "Sale on now"
            frm.btnSend.PerformClick()
            frm.Close()
            Dim frmBulk As frmSMSBulk = OpenForm(Of frmSMSBulk)()
            CollectionAssert.AreEqual({strNumber}, frmBulk.lstRecipients.Items)
            Assert.AreEqual("Sale on now", frmBulk.txtMessage.Text)
            frmBulk.Close()
        Finally
            ProgramSession.Scalar("DELETE FROM tblCustomers WHERE strCustName LIKE '" & strName & "%'")
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' The SMS Log report lists this month's messages and their replies; its E-mail PDF
    ''' hands the exported report to Outlook, whose stand-in keeps the mail in its outbox.
    ''' </summary>
    <Test>
    Public Sub SmsLogReportListsMessagesAndReplies()
        UseGateway("SMSPortal")
        Dim strNumber As String = NewNumber()
        frmSMSMessages.QueueMessages(New List(Of String()) From {New String() {strNumber, "Log test"}}, ProgramSession.MainWindow)
        frmSMSMessages.SendAndReceive(ProgramSession.MainWindow)
        ReplyFrom(strNumber, "Logged reply")
        frmSMSMessages.SendAndReceive(ProgramSession.MainWindow)
        ProgramSession.Answers("frmRptSMSLogSetup") = Sub(frm) CType(frm, frmRptSMSLogSetup).OK_Button.PerformClick()
        Dim frmPanel As frmMain_SMS = OpenPanel(Of frmMain_SMS)("nodSMS")
        frmPanel.C1DockingTab1.SelectedIndex = 1
        Activate(frmPanel.lvwReports, "SL")
        ProgramSession.Answers.Remove("frmRptSMSLogSetup")
        Dim frmReport As frmRptSMSLog = OpenForm(Of frmRptSMSLog)()
        Dim ctlViewer As Control = frmReport.Controls.Find("CrystalReportViewer1", True)(0)
        Dim dtLog As DataTable = CType(CType(CType(ctlViewer, CrystalDecisions.Windows.Forms.CrystalReportViewer).ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataSource, DataSet).Tables(0)
        Dim lstRows = dtLog.Rows.Cast(Of DataRow)().Where(Function(row) CStr(row(2)) = strNumber).ToList()
        Assert.AreEqual(2, lstRows.Count)
        Assert.AreEqual("Log test", lstRows.Single(Function(row) Not CBool(row(4)))(3))
        StringAssert.StartsWith("Logged reply", CStr(lstRows.Single(Function(row) CBool(row(4)))(3)))

        Dim strOutbox As String = If(Environment.GetEnvironmentVariable("OBBEREN_OUTLOOK_OUTBOX"), IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Obberen", "Outbox"))
        Dim dteSent As DateTime = DateTime.Now.AddSeconds(-1)
        frmReport.tsmEmail_PDF.PerformClick()
        Dim strSubject As String = "Subject: " & mSysVariables.PL_CurrentCompanyName & " - " & frmReport.Text
        Dim strMail As String = IO.Directory.GetFiles(strOutbox, "mail_*.txt").Where(Function(strFile) IO.File.GetLastWriteTime(strFile) >= dteSent).Select(Function(strFile) IO.File.ReadAllText(strFile)).Single(Function(strText) strText.Contains(strSubject))
        StringAssert.Contains(".pdf", strMail.Split({vbLf}, StringSplitOptions.None).Single(Function(strLine) strLine.StartsWith("Attachment: ")))
        frmReport.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub
#End Region

#Region "Settings and e-mail"
    ''' <summary>
    ''' Company Options refuses the new provider without a sender, and keeps the old one's
    ''' login in tblSMSControl with its password encrypted; the gateway takes that login (Credits).
    ''' </summary>
    <Test>
    Public Sub GatewaySettingsAreSavedAndUsed()
        Dim strLogin As String = "options" & Guid.NewGuid().ToString("N").Substring(0, 10)
        ProgramSession.Errors.Clear()
        ChangeOptions(Sub(frm)
                          frm.optObberenNew.Checked = True
                          frm.txtSender.Text = " "
                          frm.OK_Button.PerformClick()
                          frm.optObberenOld.Checked = True
                          frm.txtUser.Text = strLogin
                          frm.txtPassword.Text = "pass word"
                          frm.OK_Button.PerformClick()
                      End Sub)
        StringAssert.Contains("SMS Sender cannot be blank", ProgramSession.Errors.Single())
        ProgramSession.Errors.Clear()
        Assert.AreEqual(strLogin & "|SMSPortal", ProgramSession.Scalar("SELECT strSMSUser + '|' + strProvider FROM tblSMSControl"))
        Assert.AreEqual("pass word", New clEncryption().uDecryptString(CStr(ProgramSession.Scalar("SELECT strSMSPwd FROM tblSMSControl")), mSystemVariables.PL_EncryptKeyOwnership))
        Assert.Greater(CInt(CheckCredits()), 0)
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' The spell-check language of Company Options gives a new SMS message that language's
    ''' dictionary, which underlines the misspelt word typed into it (only that one) and offers, on a
    ''' right-click, the word that replaces it; with spell checking disabled it gets none and marks nothing.
    ''' </summary>
    <Test>
    Public Sub SmsMessageIsCheckedInTheCompanysLanguage()
        Dim intMode As Integer = CInt(ProgramSession.Scalar("SELECT intSpellMode FROM tblCoOpts"))
        ProgramSession.Errors.Clear()
        Try
            For Each tplMode In {Tuple.Create(2, Application.StartupPath & "\Spell_en-AU.dct"), Tuple.Create(1, "")}
                ChangeOptions(Sub(frm)
                                  frm.cboSpellMode.SelectedIndex = tplMode.Item1
                                  frm.OK_Button.PerformClick()
                              End Sub)
                Assert.AreEqual(tplMode.Item1, ProgramSession.Scalar("SELECT intSpellMode FROM tblCoOpts"))
                Dim frmMessage As New frmSMSMessage
                frmMessage.Show()
                Assert.AreEqual(tplMode.Item2, If(frmMessage.C1SpellChecker1.MainDictionary.FileName, ""))
                Dim txt As TextBox = frmMessage.txtMessage
                txt.Text = "tomorrow delivr"
                If tplMode.Item1 = 2 Then
                    Dim ctlMark As Control = txt.Controls.Cast(Of Control)().Single()
                    Assert.AreEqual(txt.GetPositionFromCharIndex(9).X, ctlMark.Left)
                    GetType(Control).GetMethod("OnMouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(txt, {New MouseEventArgs(MouseButtons.Right, 1, ctlMark.Left + 2, ctlMark.Top - 4, 0)})
                    txt.ContextMenu.MenuItems.Cast(Of MenuItem)().First(Function(itm) itm.Text = "deliver").PerformClick()
                    Assert.AreEqual("tomorrow deliver", txt.Text)
                End If
                CollectionAssert.IsEmpty(txt.Controls)
                frmMessage.Close()
            Next
        Finally
            ProgramSession.Scalar("UPDATE tblCoOpts SET intSpellMode = " & intMode)
            mSysVariables.PL_CurrentSpellCheckDictionary = CType(intMode, mEnums.PL_SpellCheckMode)
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' On clEmail's mail-server path: a quote e-mailed from its File menu (recorded first)
    ''' reaches the mail sink as a PDF for the customer's invoice address, and is marked e-mailed.
    ''' It runs first: under Mono, a web service call in the runner's own application domain leaves
    ''' that domain's config (the mail sink's port) unread.
    ''' </summary>
    <Test, Order(1)>
    Public Sub QuoteIsEmailedThroughTheMailServer()
        Dim strRun As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim strCust As String = "Mail " & strRun
        Dim strTo As String = "quote" & strRun & "@example.com"
        Dim strQuote As String = Nothing
        ProgramSession.Errors.Clear()
        ProgramSession.Scalar("INSERT INTO tblCustomers (strCustName, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCellPhone, " &
            "strFax, strEmail, strVAT, strCK, decBalDue, decYTDPurch, decOpenOrders, decDiscPercent, intDiscDays, intNetDue, intDelMethod, bitCreditCtrl, " &
            "decCreditLimit, bitCreditHold, bitInactive, dteUpdated, strContact, strField1, strField2, strField3, strField4, strField5, strField6, strTaxCode, " &
            "dteSince, strNotes, strPricelist, uID, strEmailInv, strEmailStat) SELECT '" & strCust & "', strStreet1, strStreet2, strCity, strProvince, strPostal, " &
            "strPhone, strCellPhone, strFax, strEmail, strVAT, strCK, 0, 0, 0, 0, 0, 30, 0, 0, 0, 0, 0, GETDATE(), strContact, '', '', '', '', '', '', strTaxCode, " &
            "dteSince, '', strPricelist, NEWID(), '" & strTo & "', '' FROM tblCustomers WHERE strCustName = 'Acme Trading'")
        Dim strMachine As String = " WHERE bitGlobal = 0 AND strMachine = '" & Environment.MachineName & "'"
        If CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblForms" & strMachine)) = 0 Then
            ProgramSession.Scalar("INSERT INTO tblForms VALUES ('', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', 0, '" & Environment.MachineName & "', '', '', '', '')")
        End If
        ProgramSession.Scalar("UPDATE tblForms SET strQu = '" & IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "Forms", "Sales Quote.rpt") & "'" & strMachine)
        ProgramSession.MessageBoxAnswer = "OK"
        Try
            KeepMailOptions(Sub()
                                ProgramSession.Scalar("UPDATE tblCoOpts SET bitSendOutlook = 0, strSMTP = '127.0.0.1', strEmailFrom = 'sales@example.com'")
                                Activate(OpenPanel(Of frmMain_AR)("nodARItems").lvwMenu, "Quotes")
                                Dim frm As frmSales = OpenForm(Of frmSales)()
                                frm.txtCustName.Text = strCust
                                frm.SetCustomer(False)
                                Dim intRow As Integer = frm.flxSales.Rows.Count - 1
                                frm.flxSales(intRow, 1) = "WIDGET" : frm.FlxAfterEdit(1, intRow)
                                frm.flxSales(intRow, 4) = 2D : frm.FlxAfterEdit(4, intRow)
                                frm.mnuFileEmail.PerformClick()
                                ProgramSession.Pump()
                                strQuote = frm.txtDocNumber.Text
                                frm.Close()
                            End Sub)
        Finally
            ProgramSession.MessageBoxAnswer = "Yes"
        End Try
        Assert.IsTrue(CBool(ProgramSession.Scalar("SELECT bitEmailed FROM tblOrderDoc WHERE strOrdDocID = '" & strQuote & "'")))
        Dim strSink As String = ProgramSession.MailSinkFolder
        Dim strMail As String = IO.Directory.GetFiles(strSink).Select(Function(strFile) IO.File.ReadAllText(strFile)).Single(Function(strText) strText.Contains("X-Envelope-To: <" & strTo & ">"))
        StringAssert.Contains(strQuote & ".pdf", strMail)
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub
#End Region

#Region "Registration and update service"
    ''' <summary>Help's Obberen Updates asks the update service, which knows no newer build.</summary>
    <Test>
    Public Sub UpdateCheckFindsNoUpdate()
        Dim frmHelp As frmMain_Help = OpenPanel(Of frmMain_Help)("nodHelp")
        StringAssert.Contains("No update is available", MessagesDuring(Sub() Activate(frmHelp.lvwMenu, "Check4Updates")))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' Registration and updates stay behind the licence gate: the evaluation's Help offers neither
    ''' deactivation nor the activation password, and the service refuses a password change.
    ''' </summary>
    <Test>
    Public Sub LicenceItemsAreClosedToTheEvaluation()
        Dim frmHelp As frmMain_Help = OpenPanel(Of frmMain_Help)("nodHelp")
        Dim lstTags = frmHelp.lvwMenu.Items.Cast(Of ListViewItem)().Select(Function(itm) CStr(itm.Tag)).ToList()
        CollectionAssert.DoesNotContain(lstTags, "DeactivateSoftware")
        CollectionAssert.DoesNotContain(lstTags, "ChangePassword")
        CollectionAssert.Contains(lstTags, "Check4Updates")
        StringAssert.Contains("demo", Assert.Throws(Of SoftwareActivationException)(Sub() Call New clProdSet(clProdSet.ObberenApplication.Business).ChangeActPassword("old", "new")).Message)
    End Sub

    ''' <summary>
    ''' A fault's error dialog sends the error report to the vendor's service with the
    ''' address to be contacted at; the choice is kept in the global settings for the next report.
    ''' </summary>
    <Test>
    Public Sub ErrorReportReachesTheService()
        Dim strFault As String = "Fault " & Guid.NewGuid().ToString("N")
        Dim blnSending As Boolean = False
        ProgramSession.Answers("") = Sub(frm)
                                         If frm.GetType().Name = "MessageBoxForm" Then
                                             frm.Controls.OfType(Of Button)().First().PerformClick()
                                         ElseIf Not blnSending Then
                                             blnSending = True
                                             frm.Controls.OfType(Of CheckBox)().Single(Function(chk) chk.Text = "Contact me at:").Checked = True
                                             frm.Controls.OfType(Of TextBox)().Single(Function(txt) Not txt.Multiline).Text = "me@example.com"
                                             Dim btnSend As Button = frm.Controls.OfType(Of Button)().Single(Function(btn) btn.Text = "Send Report")
                                             frm.BeginInvoke(Sub()
                                                                 btnSend.PerformClick()
                                                                 frm.Close()
                                                             End Sub)
                                         End If
                                     End Sub
        Try
            mSystemVariables.ErrorDialog.Show(New InvalidOperationException(strFault), ProgramSession.MainWindow)
        Finally
            ProgramSession.Answers.Remove("")
        End Try
        Dim strReports As String = If(Environment.GetEnvironmentVariable("OBBEREN_ERROR_REPORTS"), IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), ".config/Obberen/ErrorReports"))
        Dim strReport As String = IO.Directory.GetFiles(strReports).Select(Function(strFile) IO.File.ReadAllText(strFile)).Single(Function(strText) strText.Contains(strFault))
        StringAssert.StartsWith("ErrorReport2 ", strReport)
        StringAssert.Contains("EmailAddress: me@example.com", strReport)
        Dim oGlobal As New clGlobalSet(clGlobalSet.ObberenApplication.Business2023)
        Assert.IsTrue(oGlobal.ErrorContactMe)
        Assert.AreEqual("me@example.com", oGlobal.ErrorContactEmail)
    End Sub

    ''' <summary>Help's Find Dealer lists the dealers the service answers, under their column names.</summary>
    <Test>
    Public Sub FindDealerListsTheServicesDealers()
        ProgramSession.MessageBoxAnswer = "OK"
        Try
            Activate(OpenPanel(Of frmMain_Help)("nodHelp").lvwMenu, "FindDealer")
        Finally
            ProgramSession.MessageBoxAnswer = "Yes"
        End Try
        Dim frm As frmDealerFind = OpenForm(Of frmDealerFind)()
        Assert.AreEqual("strDealer", frm.flxDealers(0, 2))
        Assert.AreEqual("Example Software Sales", frm.flxDealers(1, 2))
        frm.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub
#End Region

End Class
