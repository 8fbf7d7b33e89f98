Imports System.Reflection
Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Ledger, profit-centre, SMS log and custom reports, each opened
''' from its list in the Ledger (or SMS) panel as a user activates it. The ledger data is made once
''' through the program's own forms: two sub-accounts with budgets (chart of accounts), a centre with
''' a revenue budget (centres list) and two journal entries, one allocated to the centre by a template
''' (the entry's Centers button); receipts, messages and custom report rows are written as their
''' documents and forms write them.
''' </summary>
<TestFixture>
Public Class LedgerReportTests
    Private Const intRevenue As Integer = 48800000
    Private Const intExpense As Integer = 58800000
    Private Const strCenter As String = "LRpt Centre"

#Region "Helpers"
    ''' <summary>A fresh panel of that tree node (another node is shown first, so the panel loads again).</summary>
    Private Shared Function ShowPanel(ByVal strNode As String) As Form
        Dim tvwCo As TreeView = ProgramSession.MainWindow.tvwCo
        tvwCo.SelectedNode = tvwCo.Nodes.Find(If(strNode = "nodHome", "nodGLItems", "nodHome"), True)(0)
        tvwCo.SelectedNode = tvwCo.Nodes.Find(strNode, True)(0)
        ProgramSession.Pump()
        Return ProgramSession.MainWindow.pnlMain.Controls.OfType(Of Form)().Last()
    End Function

    ''' <summary>Selects the item of that Tag in a list of a panel and activates it, as a double-click does.</summary>
    Private Shared Sub Activate(ByVal strList As String, ByVal strTag As String, Optional ByVal strNode As String = "nodGLItems")
        Activate(PanelList(strList, strNode), Function(itm) CStr(itm.Tag) = strTag)
    End Sub

    Private Shared Sub Activate(ByVal lvwList As ListView, ByVal fnItem As Func(Of ListViewItem, Boolean))
        lvwList.SelectedItems.Clear()
        lvwList.Items.Cast(Of ListViewItem)().Single(fnItem).Selected = True
        GetType(ListView).GetMethod("OnItemActivate", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(lvwList, New Object() {EventArgs.Empty})
        ProgramSession.Pump()
    End Sub

    ''' <summary>A list of a fresh panel (the Ledger's unless named), on its tab brought to the front as a user clicks it.</summary>
    Private Shared Function PanelList(ByVal strList As String, Optional ByVal strNode As String = "nodGLItems") As ListView
        Dim lvwList As ListView = CType(ShowPanel(strNode).Controls.Find(strList, True)(0), ListView)
        If TypeOf lvwList.Parent Is TabPage Then CType(lvwList.Parent.Parent, TabControl).SelectedTab = CType(lvwList.Parent, TabPage)
        ProgramSession.Pump()
        Return lvwList
    End Function

    ''' <summary>Opens a report from its list, answers its set-up form (everything selected, OK; Cancel if it comes back) and returns the data its report got.</summary>
    Private Shared Function RunReport(Of T As Form)(ByVal strList As String, ByVal strTag As String, Optional ByVal actSetup As Action(Of Form) = Nothing, Optional ByVal strNode As String = "nodGLItems") As DataSet
        Dim intShown As Integer = 0
        ProgramSession.Errors.Clear()
        ProgramSession.Answers(GetType(T).Name & "Setup") = Sub(frm)
                                                                intShown += 1
                                                                If intShown = 1 Then
                                                                    For Each strAll As String In {"cmdSelectAll", "cmdSelectAllRev", "cmdSelectAllExp"}
                                                                        If frm.Controls.Find(strAll, True).Length > 0 Then CType(frm.Controls.Find(strAll, True)(0), Button).PerformClick()
                                                                    Next
                                                                    If actSetup IsNot Nothing Then actSetup(frm)
                                                                End If
                                                                CType(frm.Controls.Find(If(intShown = 1, "OK_Button", "Cancel_Button"), True)(0), Button).PerformClick()
                                                            End Sub
        ProgramSession.Answers(GetType(T).Name & "Set") = ProgramSession.Answers(GetType(T).Name & "Setup")
        Activate(strList, strTag, strNode)
        Dim frmReport As T = Application.OpenForms.OfType(Of T)().LastOrDefault()
        Dim dsData As DataSet = Nothing
        If frmReport IsNot Nothing Then
            Dim oReport As ReportDocument = CType(ProgramSession.Viewer(frmReport).ReportSource, ReportDocument)
            If oReport IsNot Nothing Then dsData = TryCast(oReport.DataSource, DataSet)
            frmReport.Close()
        End If
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.IsNotNull(dsData, "no report was shown")
        Return dsData
    End Function

    Private Shared Function Dec(ByVal strSQL As String) As Decimal
        Dim objValue As Object = ProgramSession.Scalar(strSQL)
        Return If(objValue Is Nothing OrElse IsDBNull(objValue), 0D, CDec(objValue))
    End Function

    ''' <summary>What the centre drew on the account, as the allocations of the Centers button left it.</summary>
    Private Shared Function Allocated(ByVal intAcct As Integer) As Decimal
        Return Dec("SELECT SUM(c.decAmount) FROM tblCenterEnt c INNER JOIN tblJournalEnt j ON j.lngJourID = c.lngJourID AND j.intLineNum = c.intLineNum INNER JOIN tblCenters p ON p.uidCenterID = c.uidCenterID WHERE p.strLvl1 = '" & strCenter & "' AND j.intGLNumber = " & intAcct)
    End Function

    ''' <summary>A sub-account with a first-period budget, saved through the chart of accounts' account dialog.</summary>
    Private Shared Sub NewAccount(ByVal intAcct As Integer, ByVal strDesc As String, ByVal decBudget As Decimal)
        ProgramSession.Answers("frmAccount") = Sub(frm)
                                                   Dim frmA As frmAccount = CType(frm, frmAccount)
                                                   frmA.nudAcctNumber.Value = intAcct
                                                   frmA.optSubAcct.Checked = True
                                                   frmA.txtDesc.Text = strDesc
                                                   If intAcct < 50000000 Then frmA.cboClassRev.SelectedIndex = 0 Else frmA.cboClassExp.SelectedIndex = 0
                                                   frmA.chkBudget.Checked = True
                                                   frmA.nudBudget1.Value = decBudget
                                                   If frmA.OK_Button.Enabled Then frmA.OK_Button.PerformClick() Else frmA.Cancel_Button.PerformClick()
                                               End Sub
        Activate("lvwMenu", "Accounts")
        Dim frmList As frmAccounts = Application.OpenForms.OfType(Of frmAccounts)().Last()
        frmList.btnNew.PerformClick()
        frmList.Close()
    End Sub

    ''' <summary>A journal entry typed into the entry form (debit amounts positive, credits negative); returns the form, recorded.</summary>
    Private Shared Function PostEntry(ByVal strComment As String, ByVal ParamArray aLines() As Object) As frmJournalEntry
        Activate("lvwMenu", "JournalEntry")
        Dim frmJE As frmJournalEntry = Application.OpenForms.OfType(Of frmJournalEntry)().Last()
        frmJE.txtComment.Text = strComment
        For intLine As Integer = 0 To aLines.Length \ 2 - 1
            TypeCell(frmJE.flxEntries, intLine + 1, 1, CStr(aLines(intLine * 2)))
            TypeCell(frmJE.flxEntries, intLine + 1, If(CDec(aLines(intLine * 2 + 1)) > 0, 3, 4), CStr(Math.Abs(CDec(aLines(intLine * 2 + 1)))))
        Next
        frmJE.btnRecord.PerformClick()
        Return frmJE
    End Function

    Private Shared Sub TypeCell(ByVal flxGrid As C1FlexGrid, ByVal intRow As Integer, ByVal intCol As Integer, ByVal strText As String)
        Assert.IsTrue(flxGrid.StartEditing(intRow, intCol, strText), "cell " & intRow & "," & intCol & " is not editable")
        flxGrid.FinishEditing()
    End Sub

    ''' <summary>The document number of the entry recorded with that comment.</summary>
    Private Shared Function EntryDoc(ByVal strComment As String) As String
        Return CStr(ProgramSession.Scalar("SELECT strJEDocID FROM tblJournalEntryDoc WHERE strComment = '" & strComment & "'"))
    End Function
#End Region

    ''' <summary>
    ''' Once per company: the accounts, the centre and its template, an entry allocated to the centre
    ''' and one left unallocated.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub MakeTheLedgerData()
        ProgramSession.Errors.Clear()
        If CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblAccounts WHERE intGLNumber = " & intRevenue)) = 0 Then NewAccount(intRevenue, "LRpt Revenue", 500D)
        If CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblAccounts WHERE intGLNumber = " & intExpense)) = 0 Then NewAccount(intExpense, "LRpt Expense", 300D)
        If CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblCenters WHERE strLvl1 = '" & strCenter & "'")) = 0 Then
            ProgramSession.Answers("frmCenter") = Sub(frm)
                                                      Dim frmC As frmCenter = CType(frm, frmCenter)
                                                      ProgramSession.Answers("frmCenter") = Sub(frmAgain) CType(frmAgain, frmCenter).Cancel_Button.PerformClick()
                                                      frmC.txtName.Text = strCenter
                                                      frmC.chkBudgetR.Checked = True
                                                      frmC.nudBudget1R.Value = 1000D
                                                      frmC.OK_Button.PerformClick()
                                                  End Sub
            Activate("lvwMenu", "ProfitCenters")
            Dim frmList As frmCenters = Application.OpenForms.OfType(Of frmCenters)().Last()
            frmList.btnNew.PerformClick()
            frmList.Close()
            ProgramSession.Scalar("INSERT INTO tblCentersT (strTemplate, strDesc, bitInactive) VALUES ('LRPT', 'Ledger report tests', 0); INSERT INTO tblCentersTDT (strTemplate, uidCenterID, decPct) SELECT 'LRPT', uidCenterID, 100 FROM tblCenters WHERE strLvl1 = '" & strCenter & "'")
        End If
        If EntryDoc("LRpt allocated") Is Nothing Then
            Dim frmJE As frmJournalEntry = PostEntry("LRpt allocated", intExpense, 60D, intRevenue, -60D)
            ProgramSession.Answers("frmCentersAllocMenu") = Sub(frm)
                                                                Dim dlgMenu As frmCentersAllocMenu = CType(frm, frmCentersAllocMenu)
                                                                dlgMenu.optTemplate.Checked = True
                                                                dlgMenu.cboTemplate.SelectedItem = "LRPT"
                                                                dlgMenu.OK_Button.PerformClick()
                                                            End Sub
            frmJE.btnCenters.PerformClick()
            frmJE.Close()
        End If
        If EntryDoc("LRpt unallocated") Is Nothing Then PostEntry("LRpt unallocated", 51000000, 5D, intRevenue, -5D).Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors, "making the report data")
    End Sub

    ''' <summary>The answers given here are not left for other tests' forms.</summary>
    <TearDown>
    Public Sub ForgetAnswers()
        For Each strForm As String In ProgramSession.Answers.Keys.Where(Function(str) str.StartsWith("frmRpt") OrElse {"frmAccount", "frmCenter", "frmCentersAllocMenu", "frmCrystalViewer"}.Contains(str)).ToList()
            ProgramSession.Answers.Remove(strForm)
        Next
    End Sub

#Region "Ledger reports (125, 127, 132)"
    ''' <summary>The mini income statement carries the ticked accounts with their movement in the year.</summary>
    <Test>
    Public Sub MiniIncomeStatementCarriesTheTickedAccounts()
        Dim dtMini As DataTable = RunReport(Of frmRptIncomeMini)("lvwLedgerReports", "ISM").Tables(0)
        Assert.AreEqual(Dec("SELECT SUM(decAmount) FROM tblJournalEnt WHERE intGLNumber = " & intRevenue), CDec(dtMini.Select("intGLNumber = " & intRevenue).Single()("decBalance")))
        Assert.AreEqual(60D, CDec(dtMini.Select("intGLNumber = " & intExpense).Single()("decBalance")))
        Assert.AreEqual("LRpt Revenue", dtMini.Select("intGLNumber = " & intRevenue).Single()("strDesc"))
    End Sub

    ''' <summary>The budget report lists each budgeted account's twelve periods as the account dialog saved them.</summary>
    <Test>
    Public Sub BudgetReportListsTheBudgetedAccounts()
        Dim dtBudgets As DataTable = RunReport(Of frmRptBudgets)("lvwLedgerReports", "BA").Tables(0)
        Assert.AreEqual(500D, CDec(dtBudgets.Select("strGLNumber = '" & intRevenue & "'").Single()("decPeriod1")))
        Assert.AreEqual(300D, CDec(dtBudgets.Select("strGLNumber = '" & intExpense & "'").Single()("decPeriod1")))
        Assert.AreEqual(0D, CDec(dtBudgets.Select("strGLNumber = '" & intExpense & "'").Single()("decPeriod12")))
    End Sub

    ''' <summary>The document transactions of today by entry date, the set-up's default, include a receipt entered now.</summary>
    <Test>
    Public Sub DocumentTransactionsListTodaysReceipt()
        Dim strSource As String = "LRPT-" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ProgramSession.Scalar("INSERT INTO tblCustPay (lngCustPayID, dteSystemDate, dteJournalDate, strUserName, lngJourID, strCustName, strSource, intBankAcct, decAmount, bitReversed, bitReversal, strComment, intPayBy, decDeposit) " &
            "SELECT ISNULL(MAX(lngCustPayID), 0) + 1, CAST(GETDATE() AS date), CAST(GETDATE() AS date), 'Administrator', 0, 'Acme Trading', '" & strSource & "', 10000000, 42, 0, 0, '', 0, 0 FROM tblCustPay")
        Dim rwReceipt As DataRow = RunReport(Of frmRptDocTrans)("lvwLedgerReports", "DT").Tables(0).Select("strDocID = '" & strSource & "'").Single()
        Assert.AreEqual("Receipts", rwReceipt("strType"))
        Assert.AreEqual(42D, CDec(rwReceipt("decAmount")))
        Assert.AreEqual("Acme Trading", rwReceipt("strName"))
    End Sub
#End Region

#Region "Profit-centre reports"
    ''' <summary>The allocation summary gives the centre's share of each account.</summary>
    <Test>
    Public Sub CenterAllocationsSumTheAllocatedLines()
        Dim dtAlloc As DataTable = RunReport(Of frmRptCenterAlloc)("lvwCenterReports", "CA").Tables(0)
        Assert.AreEqual(60D, CDec(dtAlloc.Select("strCenter = '" & strCenter & "' AND intGLNumber = " & intRevenue).Single()("decAmount")))
        Assert.AreEqual(60D, CDec(dtAlloc.Select("strCenter = '" & strCenter & "' AND intGLNumber = " & intExpense).Single()("decAmount")))
    End Sub

    ''' <summary>An entry on revenue left without allocation is listed; the allocated one is not.</summary>
    <Test>
    Public Sub MisallocatedEntriesListOnlyTheUnallocated()
        Dim dtDocs As DataTable = RunReport(Of frmRptCenterMisAlloc)("lvwCenterReports", "MIA").Tables(0)
        Assert.AreEqual(1, dtDocs.Select("strDocID = '" & EntryDoc("LRpt unallocated") & "'").Length)
        Assert.IsEmpty(dtDocs.Select("strDocID = '" & EntryDoc("LRpt allocated") & "'"))
    End Sub

    ''' <summary>The centre income statement carries the centre's revenue and expense by account.</summary>
    <Test>
    Public Sub CenterIncomeStatementCarriesTheCentre()
        Dim dtIncome As DataTable = RunReport(Of frmRptCenterIncome)("lvwCenterReports", "CI").Tables(0)
        Dim rwRevenue As DataRow = dtIncome.Select("strCenter = '" & strCenter & "' AND intGLNumber = " & intRevenue).Single()
        Assert.AreEqual(Allocated(intRevenue), CDec(rwRevenue("decAmount")))
        Assert.AreEqual(4, CInt(rwRevenue("intAccType")))
        Assert.AreEqual(60D, CDec(dtIncome.Select("strCenter = '" & strCenter & "' AND intGLNumber = " & intExpense).Single()("decAmount")))
    End Sub

    ''' <summary>The multi-period centre statement puts the allocated amounts in their month.</summary>
    <Test>
    Public Sub CenterIncomeMultiPeriodCarriesTheCentre()
        Dim dtIncome As DataTable = RunReport(Of frmRptCenterIncomeMulti)("lvwCenterReports", "CIM").Tables(0)
        Dim rwRevenue As DataRow = dtIncome.Select("strCenter = '" & strCenter & "' AND strAccount LIKE '*LRpt Revenue'").Single()
        Assert.AreEqual(Allocated(intRevenue), CDec(rwRevenue("decAmount")))
        Assert.AreEqual(CDate(ProgramSession.Scalar("SELECT dteJournalDate FROM tblJournalEntryDoc WHERE strComment = 'LRpt allocated'")).Month, CDate(rwRevenue("dtePeriod")).Month)
    End Sub

    ''' <summary>The centres comparison sets the centre's actuals beside its revenue budget.</summary>
    <Test>
    Public Sub CentersComparisonSetsActualsBesideTheBudget()
        Dim dtCompare As DataTable = RunReport(Of frmRptCentersCompare)("lvwCenterReports", "CB").Tables(0)
        Dim rwRevenue As DataRow = dtCompare.Select("strCenter = '" & strCenter & "' AND intGLNumber = " & intRevenue).Single()
        Assert.AreEqual(Allocated(intRevenue), CDec(rwRevenue("decActual")))
        Assert.AreEqual(1000D, CDec(rwRevenue("decBudget")))
        Assert.AreEqual(0D, CDec(dtCompare.Select("strCenter = '" & strCenter & "' AND intGLNumber = " & intExpense).Single()("decBudget")))
    End Sub

    ''' <summary>The centres list (modal, Preview) has every centre with its budget flags.</summary>
    <Test>
    Public Sub CentersListHasEveryCentre()
        Dim dsData As DataSet = Nothing
        Dim intShown As Integer = 0
        ProgramSession.Errors.Clear()
        ProgramSession.Answers("frmRptListCenters") = Sub(frm)
                                                          intShown += 1
                                                          Dim btnPress As Button = CType(frm.Controls.Find(If(intShown = 1, "cmdPreview", "cmdCancel"), True)(0), Button)
                                                          frm.BeginInvoke(New MethodInvoker(AddressOf btnPress.PerformClick))
                                                      End Sub
        ProgramSession.Answers("frmCrystalViewer") = Sub(frm)
                                                         dsData = TryCast(CType(ProgramSession.Viewer(frm).ReportSource, ReportDocument).DataSource, DataSet)
                                                         frm.Close()
                                                     End Sub
        Activate("lvwCenterReports", "PCL")
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.AreEqual(CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblCenters")), dsData.Tables(0).Rows.Count)
        Assert.IsTrue(CBool(dsData.Tables(0).Select("strLvl1 = '" & strCenter & "'").Single()("bitBudgetR")))
    End Sub
#End Region

    ''' <summary>The SMS log opened from the SMS panel's reports leaves replies out when its set-up says so.</summary>
    <Test>
    Public Sub SmsLogHidesRepliesWhenAsked()
        Dim strNumber As String = "0" & New Random().Next(100000000, 999999999)
        ProgramSession.Scalar("INSERT INTO tblSMSMessages (strCellNumber, strMessage, strSentBy, dteEntered, dteSent, strServerID, bitProcessed, bitReply) VALUES ('" & strNumber & "', 'LRpt sent', 'Administrator', GETDATE(), GETDATE(), '', 1, 0), ('" & strNumber & "', 'LRpt reply', 'Administrator', GETDATE(), GETDATE(), '', 1, 1)")
        Dim dtLog As DataTable = RunReport(Of frmRptSMSLog)("lvwReports", "SL", Sub(frm) CType(frm, frmRptSMSLogSetup).optHide.Checked = True, "nodSMS").Tables(0)
        Assert.AreEqual("LRpt sent", dtLog.Select("strCellNumber = '" & strNumber & "'").Single()("strMessage"))
    End Sub

    ''' <summary>A custom report registered for the Ledger is listed in its reports and opens in the custom viewer; a missing file is an error.</summary>
    <Test>
    Public Sub CustomLedgerReportOpensInTheViewer()
        Dim strName As String = "LRpt " & Guid.NewGuid.ToString("N").Substring(0, 8)
        Dim strPath As String = IO.Path.Combine(IO.Path.GetTempPath(), strName & ".rpt")
        IO.File.WriteAllText(strPath, "custom report")
        ProgramSession.Scalar("INSERT INTO tblCustRpt VALUES ('" & strName & "', 'Ledger test', 0, '" & strPath & "'), ('" & strName & "x', 'Missing', 0, '" & strPath & "x')")
        ProgramSession.Errors.Clear()
        Dim lvwList As ListView = PanelList("lvwLedgerReports")
        For Each strItem As String In {strName, strName & "x"}
            Activate(lvwList, Function(itm) itm.Text = strItem)
        Next
        Dim frmView As frmCrystalViewer2 = Application.OpenForms.OfType(Of frmCrystalViewer2)().Last()
        Assert.AreEqual("Custom Report", frmView.Text)
        Assert.AreEqual(strPath, CType(frmView.cvrReportView.ReportSource, ReportDocument).FileName)
        frmView.Close()
        Assert.AreEqual(1, ProgramSession.Errors.Count)
        ProgramSession.Errors.Clear()
        ProgramSession.Scalar("DELETE FROM tblCustRpt WHERE strName LIKE '" & strName & "%'")
        IO.File.Delete(strPath)
    End Sub

End Class
