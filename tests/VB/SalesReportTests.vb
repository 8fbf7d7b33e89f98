Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Customer and sales reports, opened from the AR panel's report list as a user opens
''' them. The fixture enters its own customer's documents once through frmSales and frmReceipts, so
''' the rows handed to each report can be checked against known amounts: item SRPT-ITEM sells at 20
''' (VAT 15%) and costs 10.
''' </summary>
<TestFixture>
Public Class SalesReportTests
    Private strCust, strRep, strInv1, strInv2, strInv3, strOrderOpen, strOrderClosed, strQuote As String

#Region " Helpers "
    ''' <summary>Opens the AR node's panel; returns it.</summary>
    Private Function Panel() As frmMain_AR
        Dim tvwCo As TreeView = ProgramSession.MainWindow.tvwCo
        tvwCo.SelectedNode = tvwCo.Nodes.Find("nodARItems", True)(0)
        ProgramSession.Pump()
        Return Application.OpenForms.OfType(Of frmMain_AR)().Last()
    End Function

    ''' <summary>Activates the entry of that caption in one of the panel's lists; returns the form it left open.</summary>
    Private Function Activate(ByVal lvwList As ListView, ByVal strCaption As String) As Form
        Dim lstBefore As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        lvwList.SelectedItems.Clear()
        lvwList.Items.Cast(Of ListViewItem).First(Function(lvi) lvi.Text = strCaption).Selected = True
        GetType(ListView).GetMethod("OnItemActivate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(lvwList, {EventArgs.Empty})
        ProgramSession.Pump()
        Return Application.OpenForms.Cast(Of Form).FirstOrDefault(Function(frm) Not lstBefore.Contains(frm))
    End Function

    ''' <summary>A new sales document from the panel for the fixture's customer, one line of SRPT-ITEM.</summary>
    Private Function NewDocument(ByVal strCaption As String, ByVal decQty As Decimal, Optional ByVal strPerson As String = Nothing) As frmSales
        Dim frmDoc As frmSales = CType(Activate(Panel().lvwMenu, strCaption), frmSales)
        frmDoc.txtCustName.Text = strCust
        frmDoc.SetCustomer(False)
        frmDoc.flxSales(1, 1) = "SRPT-ITEM"
        frmDoc.FlxAfterEdit(1, 1)
        frmDoc.flxSales(1, 4) = decQty
        frmDoc.FlxAfterEdit(4, 1)
        If strPerson IsNot Nothing Then frmDoc.cboSalesPerson.SelectedIndex = frmDoc.cboSalesPerson.FindStringExact(strPerson)
        If strCaption = "Sales Invoices" Then frmDoc.cboPayment.SelectedIndex = 0
        Return frmDoc
    End Function

    Private Function Record(ByVal frmDoc As frmSales) As String
        frmDoc.btnRecord.PerformClick()
        ProgramSession.Pump()
        Return frmDoc.txtDocNumber.Text
    End Function

    ''' <summary>
    ''' Opens a report from the panel's report list (or shows the given form), answers its set-up form
    ''' (everything selected, then the test's choices, OK; Cancel if it comes back after an error) and
    ''' returns the data handed to the report, from the report form or from the list's viewer.
    ''' </summary>
    Private Function RunReport(ByVal objOpen As Object, ByVal strSetup As String, Optional ByVal actSetup As Action(Of Form) = Nothing) As DataSet
        Dim dsData As DataSet = Nothing
        Dim intShown As Integer = 0
        ProgramSession.Errors.Clear()
        ProgramSession.Answers(strSetup) = Sub(frm)
                                               intShown += 1
                                               If intShown = 1 Then
                                                   For Each strAll As String In {"cmdSelectAll", "cmdSelectAllItems"}
                                                       If frm.Controls.Find(strAll, True).Length > 0 Then CType(frm.Controls.Find(strAll, True)(0), Button).PerformClick()
                                                   Next
                                                   If actSetup IsNot Nothing Then actSetup(frm)
                                               End If
                                               Dim btnPress As Button = CType(frm.Controls.Find(If(intShown = 1, "OK_Button", "Cancel_Button"), True).Concat(frm.Controls.Find(If(intShown = 1, "cmdPreview", "cmdCancel"), True)).First(), Button)
                                               frm.BeginInvoke(New MethodInvoker(AddressOf btnPress.PerformClick))
                                           End Sub
        ProgramSession.Answers("frmCrystalViewer") = Sub(frm)
                                                         dsData = Data(frm)
                                                         frm.Close()
                                                     End Sub
        Dim frmReport As Form
        If TypeOf objOpen Is Form Then
            frmReport = CType(objOpen, Form)
            frmReport.Show()
            ProgramSession.Pump()
        Else
            frmReport = Activate(Panel().lvwARReports, CStr(objOpen))
        End If
        If frmReport IsNot Nothing AndAlso Not frmReport.IsDisposed Then
            dsData = Data(frmReport)
            frmReport.Close()
        End If
        ProgramSession.Answers.Remove(strSetup)
        ProgramSession.Answers.Remove("frmCrystalViewer")
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.IsNotNull(dsData, "no report was shown")
        Return dsData
    End Function

    Private Shared Function Data(ByVal ctlParent As Control) As DataSet
        Return TryCast(TryCast(ProgramSession.Viewer(ctlParent)?.ReportSource, ReportDocument)?.DataSource, DataSet)
    End Function

    ''' <summary>Set-up choices: every date the pickers allow (the documents may predate a year end another test runs), and only the named row of the names list.</summary>
    Private Shared Sub Choose(ByVal frm As Form, Optional ByVal strName As String = Nothing)
        For Each strDate As String In {"dtpStart", "dtpFinish"}
            If frm.Controls.Find(strDate, True).Length = 0 Then Continue For
            Dim dtp As DateTimePicker = CType(frm.Controls.Find(strDate, True)(0), DateTimePicker)
            dtp.Value = If(strDate = "dtpStart", dtp.MinDate, dtp.MaxDate)
        Next
        If strName Is Nothing Then Return
        For Each lvi As ListViewItem In CType(frm.Controls.Find("lvwNames", True)(0), ListView).Items
            lvi.Selected = (lvi.Text = strName)
        Next
    End Sub

    ''' <summary>The rows of the report's table that hold the value in that column.</summary>
    Private Shared Function Rows(ByVal dtData As DataTable, ByVal intCol As Integer, ByVal strValue As String) As DataRow()
        Return dtData.Rows.Cast(Of DataRow).Where(Function(rw) Convert.ToString(rw(intCol)) = strValue).ToArray()
    End Function
#End Region

    ''' <summary>
    ''' The fixture's customer, sales person and documents: invoice 1 (2 units, sales person, then
    ''' adjusted to 3), invoice 2 (1 unit, no sales person), an order left open, an order invoiced
    ''' (invoice 3), an open quote of 4 units, and an EFT receipt of everything owed.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub EnterDocuments()
        ProgramSession.Errors.Clear()
        ProgramSession.MessageBoxAnswer = "OK"
        If CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = 'SRPT-ITEM'")) = 0 Then
            ProgramSession.Scalar("INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, strAcctSet, intExpAcct, decCostOnPO, bitUseLPPOnPO, intReorderQty, strBuyUnit, strStockUnit, decBuyToStock, bitAllowPriceChg, dteDateLastSale, dteLastPurchase, decLastPPUnit, dteLastUpdated, bitUseBOM, intBOMQty, strAddInfo, bitInactive, decSumAvail, decSumAlloc, decSumOnHand, decSumValue, decSumOnOrder, decSumOpenQty, decSumOpenValue, decSumValYearStart, decSumQtyYearStart, decSumAmtSoldYTD, decSumAmtSoldLY, decSumQtySoldYTD, decSumQtySoldLY, decSumCOGSYTD, decSumCOGSLY, intSumNumTransYTD, intSumNumTransLY, bitAutoBuild, strField1, strField2, strField3, strField4, strField5, strField6, strBarCode) SELECT 'SRPT-ITEM', strDesc, intType, strCategory, strAcctSet, intExpAcct, decCostOnPO, bitUseLPPOnPO, intReorderQty, strBuyUnit, strStockUnit, decBuyToStock, bitAllowPriceChg, dteDateLastSale, dteLastPurchase, decLastPPUnit, dteLastUpdated, bitUseBOM, intBOMQty, strAddInfo, bitInactive, decSumAvail, decSumAlloc, decSumOnHand, decSumValue, decSumOnOrder, decSumOpenQty, decSumOpenValue, decSumValYearStart, decSumQtyYearStart, decSumAmtSoldYTD, decSumAmtSoldLY, decSumQtySoldYTD, decSumQtySoldLY, decSumCOGSYTD, decSumCOGSLY, intSumNumTransYTD, intSumNumTransLY, bitAutoBuild, strField1, strField2, strField3, strField4, strField5, strField6, strBarCode FROM tblInv WHERE strPartNumber = 'WIDGET'")
            ProgramSession.Scalar("INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue, decAlloc, decAvail, decOnOrder, decOpenQty, decOpenValue, intReorderPoint) VALUES ('SRPT-ITEM', 'MAIN', 0, 0, 0, 0, 0, 0, 0, 0)")
            ProgramSession.Scalar("INSERT INTO tblInvPrice (strPartNumber, strPricelist, decSelling) SELECT 'SRPT-ITEM', strPricelist, decSelling FROM tblInvPrice WHERE strPartNumber = 'WIDGET'")
        End If
        ProgramSession.Scalar("UPDATE tblInvExt SET decOnHand = 100000, decAvail = 100000, decValue = 1000000 WHERE strPartNumber = 'SRPT-ITEM'")
        ProgramSession.Scalar("UPDATE tblInv SET decSumOnHand = 100000, decSumAvail = 100000, decSumValue = 1000000 WHERE strPartNumber = 'SRPT-ITEM'")
        strCust = "SRpt " & Guid.NewGuid.ToString("N").Substring(0, 10)
        ProgramSession.Scalar("INSERT INTO tblCustomers (strCustName, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCellPhone, " &
            "strFax, strEmail, strVAT, strCK, decBalDue, decYTDPurch, decOpenOrders, decDiscPercent, intDiscDays, intNetDue, intDelMethod, bitCreditCtrl, " &
            "decCreditLimit, bitCreditHold, bitInactive, dteUpdated, strContact, strField1, strField2, strField3, strField4, strField5, strField6, strTaxCode, " &
            "dteSince, strNotes, strPricelist, uID, strEmailInv, strEmailStat) SELECT '" & strCust & "', strStreet1, strStreet2, strCity, strProvince, strPostal, " &
            "strPhone, strCellPhone, strFax, strEmail, strVAT, strCK, 0, 0, 0, 0, 0, 30, 0, 0, 0, 0, 0, GETDATE(), strContact, '', '', '', '', '', '', strTaxCode, " &
            "dteSince, '', strPricelist, NEWID(), '', '' FROM tblCustomers WHERE strCustName = 'Acme Trading'")
        Try
            strRep = "Rep " & strCust.Substring(5)
            ProgramSession.Answers("frmSalesPerson") = Sub(frm)
                                                           CType(frm, frmSalesPerson).txtSalesName.Text = strRep
                                                           CType(frm, frmSalesPerson).OK_Button.PerformClick()
                                                       End Sub
            Dim frmPersons As Form = Activate(Panel().lvwMenu, "Sales Persons")
            CType(frmPersons, frmSalesPersons).btnNew.PerformClick()
            ProgramSession.Pump()
            frmPersons.Close()

            Dim frmInv As frmSales = NewDocument("Sales Invoices", 2D, strRep)
            strInv1 = Record(frmInv)
            frmInv.btnAdjust.PerformClick()
            ProgramSession.Pump()
            frmInv.flxSales(1, 4) = 3D
            frmInv.FlxAfterEdit(4, 1)
            Record(frmInv)
            strInv2 = Record(NewDocument("Sales Invoices", 1D))
            strOrderOpen = Record(NewDocument("Sales Orders", 1D))
            strOrderClosed = Record(NewDocument("Sales Orders", 1D))
            ProgramSession.PickRow("frmSalesDocPicker", "lvwDocs", strOrderClosed)
            Dim frmConv As frmSales = CType(Activate(Panel().lvwMenu, "Sales Invoices"), frmSales)
            frmConv.btnConvert.PerformClick()
            ProgramSession.Pump()
            frmConv.cboPayment.SelectedIndex = 0
            strInv3 = Record(frmConv)
            strQuote = Record(NewDocument("Sales Quotes", 4D))

            ProgramSession.PickRow("frmCustomerPicker", "lvwCustomers", strCust)
            Dim frmRec As frmReceipts = CType(Activate(Panel().lvwMenu, "Receipts"), frmReceipts)
            frmRec.cmdCustLookup.PerformClick()
            ProgramSession.Pump()
            frmRec.cboPaidBy.SelectedIndex = 2
            frmRec.cmdAutoAll.PerformClick()
            frmRec.btnRecord.PerformClick()
            ProgramSession.Pump()
            CollectionAssert.IsEmpty(ProgramSession.Errors)
        Finally
            For Each frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is frmSales OrElse TypeOf f Is frmReceipts).ToList()
                frm.Close()
            Next
            For Each strForm As String In {"frmSalesPerson", "frmSalesDocPicker", "frmCustomerPicker"}
                ProgramSession.Answers.Remove(strForm)
            Next
            ProgramSession.MessageBoxAnswer = "Yes"
        End Try
    End Sub

    ''' <summary>The summary sums the customer's invoice lines of the item (3 + 1 + 1 at 20).</summary>
    <Test>
    Public Sub CustomerSalesSumsTheItemSold()
        Dim rwItem As DataRow = Rows(RunReport("Customer Sales", "frmRptCustSalesSetup", Sub(frm) Choose(frm)).Tables(0), 0, strCust).Single()
        Assert.AreEqual("SRPT-ITEM", rwItem(1))
        Assert.AreEqual({3L, 5D, 20D, 100D}, {rwItem(3), rwItem(4), rwItem(5), rwItem(6)})
    End Sub

    ''' <summary>The price list of the customer's own price list.</summary>
    <Test>
    Public Sub CustomerPriceListShowsTheCustomersPrice()
        Dim dtPrices As DataTable = RunReport("Customer Price Lists", "frmRptCustPricelistSetup", Sub(frm) Choose(frm, strCust)).Tables(0)
        Assert.AreEqual(20D, CDec(Rows(dtPrices, 0, "SRPT-ITEM").Single()(3)))
    End Sub

    ''' <summary>Revenue and cost of sales of the adjusted invoice (3 at 20, cost 10).</summary>
    <Test>
    Public Sub GrossProfitByInvoiceCarriesRevenueAndCost()
        Dim rwInv As DataRow = Rows(RunReport("Gross Profit by Invoice", "frmRptGPbyInvSetup", Sub(frm) Choose(frm, strCust)).Tables(0), 1, strInv1).Single()
        Assert.AreEqual({60D, 30D}, {rwInv(3), rwInv(4)})
    End Sub

    ''' <summary>The sales-person list holds the fixture's sales person.</summary>
    <Test>
    Public Sub SalesPersonListHasTheSalesPerson()
        Dim dtPersons As DataTable = RunReport("Sales Persons", "frmRptListSalesPersons").Tables(0)
        Assert.AreEqual(CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblSalesPersons")), dtPersons.Rows.Count)
        Assert.AreEqual(1, Rows(dtPersons, dtPersons.Columns("strSalesName").Ordinal, strRep).Length)
    End Sub

    ''' <summary>The open order is pending at its full value; the invoiced one is not.</summary>
    <Test>
    Public Sub PendingSalesOrdersListTheOpenOrder()
        Dim dtOrders As DataTable = RunReport("Pending Sales Orders", "frmRptPendingSOSetup").Tables(0)
        Dim rwOrder As DataRow = Rows(dtOrders, 1, strOrderOpen).Single()
        Assert.AreEqual({strCust, 23D, 23D}, {rwOrder(0), rwOrder(4), rwOrder(5)})
        Assert.IsEmpty(Rows(dtOrders, 1, strOrderClosed))
    End Sub

    ''' <summary>The open quote with its amounts.</summary>
    <Test>
    Public Sub OpenQuotesListTheQuote()
        Dim rwQuote As DataRow = Rows(RunReport("Open Quotes", "frmRptOpenQUSet").Tables(0), 1, strQuote).Single()
        Assert.AreEqual({strCust, "80.00", "12.00", "92.00"}, {rwQuote(0), rwQuote(4), rwQuote(5), rwQuote(6)})
    End Sub

    ''' <summary>The invoiced order is closed, nothing of it left; the open one is not listed.</summary>
    <Test>
    Public Sub ClosedSalesOrdersListTheInvoicedOrder()
        Dim dtOrders As DataTable = RunReport("Closed Sales Orders", "frmRptClosedSOSet", Sub(frm) Choose(frm, strCust)).Tables(0)
        Dim rwOrder As DataRow = Rows(dtOrders, 1, strOrderClosed).Single()
        Assert.AreEqual({23D, 0D}, {rwOrder(6), rwOrder(7)})
        Assert.IsEmpty(Rows(dtOrders, 1, strOrderOpen))
    End Sub

    ''' <summary>The adjusted invoice as first recorded (2 units, 46), with its line.</summary>
    <Test>
    Public Sub OriginalInvoicesShowTheInvoiceBeforeAdjustment()
        Dim dsData As DataSet = RunReport("Original Invoices", "frmRptOrigInvSet", Sub(frm) Choose(frm))
        Dim rwInv As DataRow = Rows(dsData.Tables(0), 1, strInv1).Single()
        Assert.AreEqual({strCust, 46D}, {rwInv(6), rwInv(7)})
        Dim rwLine As DataRow = Rows(dsData.Tables(1), 0, CStr(rwInv(0))).Single()
        Assert.AreEqual({"SRPT-ITEM", 2D, 46D}, {rwLine(2), rwLine(5), rwLine(6)})
    End Sub

    ''' <summary>The sales person's sales, revenue and cost (invoice 1 only).</summary>
    <Test>
    Public Sub SalesPersonPerformanceCarriesSalesAndCost()
        Dim rwRep As DataRow = Rows(RunReport("Sales Person Performance", "frmRptPersonsPerfSetup", Sub(frm) Choose(frm, strRep)).Tables(0), 0, strRep).Single()
        Assert.AreEqual({69D, 60D, 30D, 30D, 50D}, {rwRep(1), rwRep(2), rwRep(3), rwRep(4), rwRep(5)})
    End Sub

    ''' <summary>
    ''' The adjusted detail of a sale of 5 with 2 on hand: its 3 short are matched against a purchase
    ''' of 10 at 12 in the range, raising its cost of sales by 36.
    ''' </summary>
    <Test>
    Public Sub SalesPersonPerformanceAdjustsTheShortfall()
        Dim strDoc As String = "SRPT-NEG" & strCust.Substring(5, 6)
        Dim lngTrack As Long = CLng(ProgramSession.Scalar("SELECT ISNULL(MAX(lngInvTrackID), 0) + 1 FROM tblInvTracking"))
        Try
            ProgramSession.Scalar(String.Format("INSERT INTO tblInvTracking (lngInvTrackID, dteSystemDate, dteJournalDate, strUserName, lngJourID, intModule, strSource, strComment) VALUES ({0}, GETDATE(), '{2:yyyy-MM-dd}', 'Administrator', 0, 2, '{1}', ''), ({0} + 1, GETDATE(), '{2:yyyy-MM-dd}', 'Administrator', 0, 1, '{1}', ''); " &
                "INSERT INTO tblInvTrackingDT (lngInvTrackID, strPartNumber, strLocName, intLineNo, decQty, decValue, decRevenue, decCOGS, decOnHand, bitNegTrans) VALUES ({0}, '{1}', 'MAIN', 1, -5, -50, 100, 50, 2, 1), ({0} + 1, '{1}', 'MAIN', 1, 10, 120, 0, 0, -3, 1); " &
                "INSERT INTO tblInvoiceDoc (strInvDocID, lngInvTrackID, lngJourID, dteJournalDate, strCustName, decTotal, strSalesName) VALUES ('{1}', {0}, 0, '{2:yyyy-MM-dd}', '{3}', 115, '{4}')", lngTrack, strDoc, Date.Today, strCust, strRep))
            Dim rwSale As DataRow = Rows(RunReport("Sales Person Performance", "frmRptPersonsPerfSetup", Sub(frm)
                                                                                                       CType(frm, frmRptPersonsPerfSetup).optDetailAdj.Checked = True
                                                                                                       Choose(frm, strRep)
                                                                                                   End Sub).Tables(0), 2, strDoc).Single()
            Assert.AreEqual({3D, 3D, 36D, 86D}, {rwSale(6), rwSale(7), rwSale(11), rwSale(12)})
        Finally
            ProgramSession.Scalar("DELETE FROM tblInvoiceDoc WHERE strInvDocID = '" & strDoc & "'; DELETE FROM tblInvTrackingDT WHERE lngInvTrackID IN (" & lngTrack & ", " & (lngTrack + 1) & "); DELETE FROM tblInvTracking WHERE lngInvTrackID IN (" & lngTrack & ", " & (lngTrack + 1) & ")")
        End Try
    End Sub

    ''' <summary>The sales person's sales of the item.</summary>
    <Test>
    Public Sub SalesPersonSalesSumsTheItemSold()
        Dim rwRep As DataRow = Rows(RunReport("Sales Person Sales", "frmRptPersonsSalesSetup", Sub(frm) Choose(frm)).Tables(0), 0, strRep).Single()
        Assert.AreEqual({"SRPT-ITEM", 1L, 3D, 60D}, {rwRep(1), rwRep(3), rwRep(4), rwRep(6)})
    End Sub

    ''' <summary>The invoices entered without a sales person, and not the one with.</summary>
    <Test>
    Public Sub InvoicesMissingASalesPersonAreListed()
        Dim dtMissing As DataTable = RunReport("Sales Person Missing", "frmRptPersonsMissSet", Sub(frm) Choose(frm)).Tables(0)
        Dim rwInv As DataRow = Rows(dtMissing, 0, strInv2).Single()
        Assert.AreEqual({strCust, 23D}, {rwInv(5), rwInv(6)})
        Assert.AreEqual(1, Rows(dtMissing, 0, strInv3).Length)
        Assert.IsEmpty(Rows(dtMissing, 0, strInv1))
    End Sub

    ''' <summary>The customer's monthly sales and total (60 + 20 + 20 before VAT).</summary>
    <Test>
    Public Sub SalesTrendsCarryTheCustomersSales()
        Dim dsData As DataSet = RunReport("Sales Trends", "frmRptSalesTrendsCSet", Sub(frm)
                                                                                    CType(frm, frmRptSalesTrendsCSet).optSelected.Checked = True
                                                                                    Choose(frm, strCust)
                                                                                End Sub)
        Assert.AreEqual(100D, CDec(Rows(dsData.Tables("tblSalesTrendsC"), 0, strCust).Single()(2)))
        Assert.AreEqual(100D, CDec(Rows(dsData.Tables("tblTotalSales"), 0, strCust).Single()(2)))
    End Sub

    ''' <summary>Today's cash-up lists the EFT receipt under EFT.</summary>
    <Test>
    Public Sub CashUpListsTodaysReceiptByTender()
        Dim rwPay As DataRow = Rows(RunReport("Cash Up", "frmRptCashUpSet").Tables(0), 6, strCust).Single()
        Assert.AreEqual({"EFT", 115D}, {rwPay(0), rwPay(7)})
    End Sub

    ''' <summary>The cash-up's tender filter: EFT and credit card (the filter built without a trailing OR to cut) keep the EFT receipt.</summary>
    <Test>
    Public Sub CashUpFiltersByTender()
        Dim rwPay As DataRow = Rows(RunReport("Cash Up", "frmRptCashUpSet", Sub(frm)
                                                                            CType(frm, frmRptCashUpSet).chkCash.Checked = False
                                                                            CType(frm, frmRptCashUpSet).chkCheque.Checked = False
                                                                        End Sub).Tables(0), 6, strCust).Single()
        Assert.AreEqual("EFT", rwPay(0))
    End Sub
End Class
