Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Customer statements and the vendor purchase reports, opened from
''' the AR and AP panels' report lists as a user opens them. Each test enters its own documents
''' through the program's forms for a customer or vendor of its own, and checks the rows and
''' balances handed to the report against them.
''' </summary>
<TestFixture>
Public Class StatementTests
    Private Const strItem As String = "STAT-WIDGET"

#Region " Helpers "
    ''' <summary>A stocked item of the tests' own (the sample's WIDGET: sells at 20, costs 10), and this machine's statement forms where the build put them.</summary>
    <OneTimeSetUp>
    Public Sub StockTheItem()
        If CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = '" & strItem & "'")) = 0 Then
            ProgramSession.Scalar("SELECT * INTO #tmpInv FROM tblInv WHERE strPartNumber = 'WIDGET'; UPDATE #tmpInv SET strPartNumber = '" & strItem & "'; INSERT INTO tblInv SELECT * FROM #tmpInv; DROP TABLE #tmpInv; " &
                "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue, decAlloc, decAvail, decOnOrder, decOpenQty, decOpenValue, intReorderPoint) VALUES ('" & strItem & "', 'MAIN', 0, 0, 0, 0, 0, 0, 0, 0); " &
                "INSERT INTO tblInvPrice (strPartNumber, strPricelist, decSelling) SELECT '" & strItem & "', strPricelist, decSelling FROM tblInvPrice WHERE strPartNumber = 'WIDGET'")
        End If
        ProgramSession.Scalar("UPDATE tblInvExt SET decOnHand = 100000, decAvail = 100000, decValue = 1000000 WHERE strPartNumber = '" & strItem & "'; " &
            "UPDATE tblInv SET decSumOnHand = 100000, decSumAvail = 100000, decSumValue = 1000000 WHERE strPartNumber = '" & strItem & "'")
        Dim strMachine As String = " WHERE bitGlobal = 0 AND strMachine = '" & Environment.MachineName & "'"
        If CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblForms" & strMachine)) = 0 Then
            ProgramSession.Scalar("INSERT INTO tblForms VALUES ('', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', 0, '" & Environment.MachineName & "', '', '', '', '')")
        End If
        Dim strForms As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "Forms")
        ProgramSession.Scalar("UPDATE tblForms SET strST = '" & IO.Path.Combine(strForms, "Statement.rpt") & "', strSTBBF = '" & IO.Path.Combine(strForms, "Statement Bal Forward.rpt") & "'" & strMachine)
    End Sub

    <SetUp>
    Public Sub ClearErrors()
        ProgramSession.Errors.Clear()
        ProgramSession.MessageBoxAnswer = "OK"
    End Sub

    <TearDown>
    Public Sub CloseForms()
        For Each frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is frmSales OrElse TypeOf f Is frmReceipts OrElse TypeOf f Is frmPurchases).ToList()
            frm.Close()
        Next
        For Each strForm As String In {"frmCustomerPicker", "frmVendorPicker"}
            ProgramSession.Answers.Remove(strForm)
        Next
        ProgramSession.MessageBoxAnswer = "Yes"
    End Sub

    ''' <summary>Selects the panel's tree node and activates the entry of that caption in its list, as a double click does; returns the form it opened.</summary>
    Private Function Activate(ByVal strNode As String, ByVal strList As String, ByVal strCaption As String) As Form
        Dim tvwCo As TreeView = ProgramSession.MainWindow.tvwCo
        tvwCo.SelectedNode = tvwCo.Nodes.Find(strNode, True)(0)
        ProgramSession.Pump()
        Dim lvwList As ListView = CType(ProgramSession.MainWindow.pnlMain.Controls.Find(strList, True)(0), ListView)
        Dim lstBefore As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        lvwList.SelectedItems.Clear()
        lvwList.Items.Cast(Of ListViewItem).First(Function(lvi) lvi.Text = strCaption).Selected = True
        GetType(ListView).GetMethod("OnItemActivate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lvwList, {EventArgs.Empty})
        ProgramSession.Pump()
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(frm) Not lstBefore.Contains(frm))
    End Function

    ''' <summary>
    ''' Opens a report from the panel's report list, answers its set-up form (only the name given
    ''' selected, then the options; Cancel if it comes back) and returns the data its report got.
    ''' </summary>
    Private Function RunReport(ByVal strNode As String, ByVal strCaption As String, ByVal strSetup As String, ByVal strName As String, ByVal actSetup As Action(Of Form)) As DataSet
        Dim intShown As Integer = 0
        ProgramSession.Answers(strSetup) = Sub(frm)
                                               intShown += 1
                                               If intShown = 1 Then
                                                   For Each lvi As ListViewItem In CType(frm.Controls.Find("lvwNames", True)(0), ListView).Items
                                                       lvi.Selected = (lvi.Text = strName)
                                                   Next
                                                   actSetup(frm)
                                               End If
                                               CType(frm.Controls.Find(If(intShown = 1, "OK_Button", "Cancel_Button"), True)(0), Button).PerformClick()
                                           End Sub
        Dim frmReport As Form = Activate(strNode, If(strNode = "nodARItems", "lvwARReports", "lvwAPReports"), strCaption)
        ProgramSession.Answers.Remove(strSetup)
        Dim dsData As DataSet = Nothing
        If frmReport IsNot Nothing AndAlso Not frmReport.IsDisposed Then
            dsData = TryCast(CType(ProgramSession.Viewer(frmReport).ReportSource, ReportDocument).DataSource, DataSet)
            frmReport.Close()
        End If
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.IsNotNull(dsData, "no report was shown")
        Return dsData
    End Function

    ''' <summary>An invoice on account of the item for the customer, dated days after the session date; returns its number.</summary>
    Private Function Invoice(ByVal strCust As String, ByVal decQty As Decimal, ByVal intDays As Integer) As String
        Dim frmInv As frmSales = CType(Activate("nodARItems", "lvwMenu", "Sales Invoices"), frmSales)
        frmInv.dtpDocDate.Value = mSysVariables.dteSessionDate.AddDays(intDays)
        frmInv.txtCustName.Text = strCust
        frmInv.SetCustomer(False)
        frmInv.flxSales(1, 1) = strItem
        frmInv.FlxAfterEdit(1, 1)
        frmInv.flxSales(1, 4) = decQty
        frmInv.FlxAfterEdit(4, 1)
        frmInv.cboPayment.SelectedIndex = 0
        frmInv.btnRecord.PerformClick()
        ProgramSession.Pump()
        Invoice = frmInv.txtDocNumber.Text
        frmInv.Close()
    End Function

    ''' <summary>
    ''' A customer of the test's own with an invoice of 23 three days before the session date, a
    ''' receipt on the session date that settles it, and an open invoice of 46; returns the name and
    ''' both invoice numbers.
    ''' </summary>
    Private Function CustomerWithDocuments() As String()
        Dim strCust As String = "Stat " & Guid.NewGuid.ToString("N").Substring(0, 10)
        ProgramSession.Scalar("SELECT * INTO #tmpCust FROM tblCustomers WHERE strCustName = 'Acme Trading'; UPDATE #tmpCust SET strCustName = '" & strCust & "', decBalDue = 0, decYTDPurch = 0, decOpenOrders = 0, uID = NEWID(); INSERT INTO tblCustomers SELECT * FROM #tmpCust; DROP TABLE #tmpCust")
        Dim strPaid As String = Invoice(strCust, 1D, -3)
        ProgramSession.Answers("frmCustomerPicker") = Sub(frm)
                                                          CType(frm.Controls.Find("lvwCustomers", True)(0), ListView).Items.Cast(Of ListViewItem).First(Function(lvi) lvi.Text = strCust).Selected = True
                                                          CType(frm.Controls.Find("OK_Button", True)(0), Button).PerformClick()
                                                      End Sub
        Dim frmRec As frmReceipts = CType(Activate("nodARItems", "lvwMenu", "Receipts"), frmReceipts)
        frmRec.cmdCustLookup.PerformClick()
        ProgramSession.Pump()
        frmRec.cmdAutoAll.PerformClick()
        frmRec.btnRecord.PerformClick()
        ProgramSession.Pump()
        frmRec.Close()
        Dim strOpen As String = Invoice(strCust, 2D, 0)
        Assert.AreEqual(46D, ProgramSession.Scalar("SELECT decBalDue FROM tblCustomers WHERE strCustName = '" & strCust & "'"))
        Return {strCust, strPaid, strOpen}
    End Function

    ''' <summary>A vendor of the test's own (a copy of the sample's Coast Supplies) and a purchase document of the item recorded for it from the AP panel; returns the vendor and the document number.</summary>
    Private Function VendorWithDocument(ByVal strCaption As String, ByVal decQty As Decimal) As String()
        Dim strVendor As String = "Stat " & Guid.NewGuid.ToString("N").Substring(0, 10)
        ProgramSession.Scalar("SELECT * INTO #tmpVend FROM tblVendors WHERE strVendName = 'Coast Supplies'; UPDATE #tmpVend SET strVendName = '" & strVendor & "', decBalDue = 0, decYTDPurch = 0, decOpenOrders = 0, uID = NEWID(); INSERT INTO tblVendors SELECT * FROM #tmpVend; DROP TABLE #tmpVend")
        Dim frmDoc As frmPurchases = CType(Activate("nodAPItems", "lvwMenu", strCaption), frmPurchases)
        ProgramSession.Answers("frmVendorPicker") = Sub(frm)
                                                       CType(frm, frmVendorPicker).strVendNamePicked = strVendor
                                                       frm.DialogResult = DialogResult.OK
                                                   End Sub
        frmDoc.cmdVendLookup.PerformClick()
        ProgramSession.Pump()
        frmDoc.flxPurchases(1, 1) = strItem
        frmDoc.FlxAfterEdit(1, 1, False)
        frmDoc.flxPurchases(1, 4) = decQty
        frmDoc.FlxAfterEdit(4, 1, False)
        frmDoc.btnRecord.PerformClick()
        ProgramSession.Pump()
        VendorWithDocument = {strVendor, frmDoc.txtDocNumber.Text}
        frmDoc.Close()
    End Function
#End Region

#Region " Customer statements (76-77, 177-178) "
    ''' <summary>
    ''' An open-item statement lists the open invoice, aged from its date, and the
    ''' settled one with its receipt while paid within the days chosen (not with no days); the
    ''' lines add up to the customer's balance.
    ''' </summary>
    <Test>
    Public Sub StatementListsOpenAndRecentlyPaidInvoices()
        Dim strDocs() As String = CustomerWithDocuments()
        For Each intDays As Integer In {0, 30}
            Dim dsData As DataSet = RunReport("nodARItems", "Customer Statements", "frmRptCustStatementsSetup", strDocs(0),
                                              Sub(frm)
                                                  CType(frm, frmRptCustStatementsSetup).nudDays.Value = intDays
                                                  CType(frm, frmRptCustStatementsSetup).optPreview.Checked = True
                                              End Sub)
            Assert.IsInstanceOf(Of dsCustStatements)(dsData)
            Assert.AreEqual(strDocs(0), dsData.Tables("tblCustomers").Rows.Cast(Of DataRow).Single()("strCustName"))
            Dim rwLines() As DataRow = dsData.Tables("tblCustomerStat").Select()
            Assert.AreEqual(46D, rwLines.Sum(Function(rw) CDec(rw("AmountTotal"))))
            Assert.AreEqual(If(intDays = 0, New Decimal() {}, {23D, -23D}), rwLines.Where(Function(rw) CStr(rw("DocNumber")) = strDocs(1)).Select(Function(rw) CDec(rw("AmountTotal"))).ToArray())
            Assert.AreEqual(46D, rwLines.Single(Function(rw) CStr(rw("DocNumber")) = strDocs(2))("Amount1"))
        Next
    End Sub

    ''' <summary>
    ''' A balance brought forward statement sums what came before the detail date
    ''' (the earlier invoice) into one row and lists the receipt and the open invoice after it;
    ''' printed, each customer gets a statement of its own.
    ''' </summary>
    <Test>
    Public Sub BalanceForwardStatementBringsTheEarlierInvoiceForward()
        Dim strDocs() As String = CustomerWithDocuments()
        Dim strPrinter As String = IO.Directory.CreateDirectory(IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Obberen", "Printer")).FullName
        Dim lstBefore As String() = IO.Directory.GetFiles(strPrinter)
        Dim dsData As DataSet = RunReport("nodARItems", "Customer Statements (Balance Forward)", "frmRptCustStatBBFSetup", strDocs(0),
                                          Sub(frm)
                                              CType(frm, frmRptCustStatBBFSetup).dtpIncludeOnAfter.Value = mSysVariables.dteSessionDate
                                              CType(frm, frmRptCustStatBBFSetup).optPrint.Checked = True
                                          End Sub)
        Assert.IsInstanceOf(Of dsCustStatBBF)(dsData)
        Assert.AreEqual(1, IO.Directory.GetFiles(strPrinter, "Statement Bal Forward_*").Except(lstBefore).Count(Function(f) IO.File.ReadAllText(f).Contains(strDocs(0))))
        Dim rwLines() As DataRow = dsData.Tables("tblCustomerStat").Select("", "NonBBFRow, AmountTotal")
        Assert.AreEqual({0S, 1S, 1S}, rwLines.Select(Function(rw) CShort(rw("NonBBFRow"))).ToArray())
        Assert.AreEqual({23D, -23D, 46D}, rwLines.Select(Function(rw) CDec(rw("AmountTotal"))).ToArray())
        Assert.AreEqual(strDocs(2), rwLines(2)("DocNumber"))
    End Sub
#End Region

#Region " Vendor purchase reports "
    ''' <summary>The vendor purchases report lists the recorded invoice's line at its cost.</summary>
    <Test>
    Public Sub VendorPurchasesListTheInvoiceLine()
        Dim strDoc() As String = VendorWithDocument("Purchase Invoices", 6D)
        Dim dsData As DataSet = RunReport("nodAPItems", "Vendor Purchases", "frmRptVendorPurchSetup", strDoc(0),
                                          Sub(frm)
                                              CType(frm, frmRptVendorPurchSetup).optDetail.Checked = True
                                              CType(frm, frmRptVendorPurchSetup).cmdSelectAllItems.PerformClick()
                                          End Sub)
        Dim rwLine As DataRow = dsData.Tables(0).Rows.Cast(Of DataRow).Single()
        Assert.AreEqual({strDoc(0), strItem, strDoc(1)}, {rwLine(0), rwLine(2), rwLine(4)})
        Assert.AreEqual(60D, rwLine(12))
    End Sub

    ''' <summary>The pending purchase orders report lists the open order with its outstanding value.</summary>
    <Test>
    Public Sub PendingOrdersListTheOpenOrder()
        Dim strDoc() As String = VendorWithDocument("Purchase Orders", 10D)
        Dim dsData As DataSet = RunReport("nodAPItems", "Pending Purchase Orders", "frmRptPendingPOSetup", strDoc(0), Sub(frm) CType(frm, frmRptPendingPOSetup).optDetail.Checked = True)
        Dim rwLine As DataRow = dsData.Tables(0).Rows.Cast(Of DataRow).Single()
        Assert.AreEqual({strDoc(0), strDoc(1)}, {rwLine(0), rwLine(1)})
        Assert.AreEqual({115D, 115D}, {rwLine(4), rwLine(5)})
    End Sub

    ''' <summary>The pending requisitions report lists the requisition, and no order of the vendor.</summary>
    <Test>
    Public Sub PendingRequisitionsListTheRequisition()
        Dim strDoc() As String = VendorWithDocument("Purchase Requisitions", 2D)
        Dim dsData As DataSet = RunReport("nodAPItems", "Pending Requisitions", "frmRptPendingPQSetup", strDoc(0), Sub(frm) CType(frm, frmRptPendingPQSetup).optDetail.Checked = True)
        Dim rwLine As DataRow = dsData.Tables(0).Rows.Cast(Of DataRow).Single()
        Assert.AreEqual({strDoc(0), strDoc(1)}, {rwLine(0), rwLine(1)})
        Assert.AreEqual(23D, rwLine(5))
    End Sub
#End Region

End Class
