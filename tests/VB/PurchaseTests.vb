Imports System.Reflection

''' <summary>
''' Vendors and purchases, opened from the Accounts Payable panel that the tree's AP node
''' puts in frmMain, and checked by the rows the recorded documents leave in the sample company.
''' Each test makes its own vendor and items, so the tests stand alone and may run again on the same database.
''' </summary>
<TestFixture>
Public Class PurchaseTests

#Region " Helpers "
    ''' <summary>Other fixtures may leave their own answer to message boxes and their errors behind.</summary>
    <SetUp>
    Public Sub ClearAnswers()
        ' Errors is a shared list, so anything left in it by earlier tests would fail the empty
        ' checks at the end of every test here.
        ProgramSession.Errors.Clear()
        ' A test that needs another button, such as the payment reversal, switches this to OK; it
        ' is reset here so the next test presses Yes again.
        ProgramSession.MessageBoxAnswer = "Yes"
    End Sub

    ''' <summary>The dialogs these tests answer are answered no more once a test is over.</summary>
    <TearDown>
    Public Sub RemoveAnswers()
        ' Answers is shared and outlives the fixture, so an answer left behind would also click
        ' through a later test's dialog of the same form name; the login and company answers stay
        ' in place.
        For Each strForm As String In {"frmVendorPicker", "frmVendor", "frmPurchasesLanded", "frmPurchasesREPicker", "frmPurchasesOrder", "frmCrystalViewer", "frmPurchasesDocInfo"}
            ProgramSession.Answers.Remove(strForm)
        Next
    End Sub

    ''' <summary>Activates an entry of the AP panel's list, as a double click on it does.</summary>
    Private Function OpenFromPanel(Of T As Form)(ByVal strCaption As String) As T
        ' Selecting the node with this key makes frmMain put the Accounts Payable panel into
        ' pnlMain; Find searches the whole tree, and the (0) index throws if no node has the key.
        Dim tvwCo As TreeView = ProgramSession.MainWindow.tvwCo
        tvwCo.SelectedNode = tvwCo.Nodes.Find("nodAPItems", True)(0)
        ProgramSession.Pump()
        ' Single throws if the panel is missing or was added twice, so a change in how the node
        ' fills pnlMain shows up here first.
        Dim frmAP As frmMain_AP = ProgramSession.MainWindow.pnlMain.Controls.OfType(Of frmMain_AP)().Single()
        Dim lviEntry As ListViewItem = frmAP.lvwMenu.Items.Cast(Of ListViewItem)().Single(Function(lvi) lvi.Text = strCaption)
        lviEntry.Selected = True
        ' OnItemActivate is protected, so it is called through reflection; it raises ItemActivate
        ' for the selected entry, the same event a double click on it raises.
        GetType(ListView).GetMethod("OnItemActivate", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frmAP.lvwMenu, {EventArgs.Empty})
        ProgramSession.Pump()
        ' Earlier forms of the same type may still be open, so the last one in OpenForms is taken
        ' as the one just opened.
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    ''' <summary>A vendor of the test's own, a copy of the sample's inventory vendor under a new name.</summary>
    Private Function NewVendor() As String
        ' Ten hex characters of a new GUID make the name unique, so reruns on the same database
        ' never meet an earlier test's vendor.
        Dim strName As String = "PT " & Guid.NewGuid().ToString("N").Substring(0, 10)
        ' The INSERT copies the row of 'Coast Supplies', but with zero balance, purchases, open
        ' orders and discount, 30 days net, and marked as an inventory vendor rather than an
        ' expense vendor, so the balance assertions start from 0. If the sample has no such
        ' vendor, no row is inserted.
        ProgramSession.Scalar("INSERT INTO tblVendors (strVendName, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCellPhone, " &
            "strFax, strEmail, strVAT, strCK, decBalDue, decYTDPurch, decOpenOrders, decDiscPercent, intDiscDays, intNetDue, intDelMethod, " &
            "bitInventoryVendor, bitExpenseVendor, intExpAcct, bitInactive, dteLastUpdated, strContact, strField1, strField2, strField3, " &
            "strField4, strField5, strField6, strTaxCode, dteSince, strNotes, uID) SELECT '" & strName & "', strStreet1, strStreet2, strCity, " &
            "strProvince, strPostal, strPhone, strCellPhone, strFax, strEmail, strVAT, strCK, 0, 0, 0, 0, 0, 30, 0, 1, 0, intExpAcct, 0, " &
            "GETDATE(), strContact, '', '', '', '', '', '', strTaxCode, dteSince, '', NEWID() FROM tblVendors WHERE strVendName = 'Coast Supplies'")
        Return strName
    End Function

    ''' <summary>A stock item of the test's own at the MAIN location, a copy of the sample's WIDGET bought at the cost given.</summary>
    Private Function NewItem(ByVal intCost As Integer) As String
        ' Twelve hex characters of a GUID give a part number no earlier run has used.
        Dim strPart As String = "PT" & Guid.NewGuid().ToString("N").Substring(0, 12)
        ' The same list names both the columns to insert and the columns to select from WIDGET, so
        ' each column is copied into itself unless it is replaced below.
        Dim strColumns As String = "strDesc, intType, strCategory, strAcctSet, intExpAcct, decCostOnPO, bitUseLPPOnPO, intReorderQty, strBuyUnit, " &
            "strStockUnit, decBuyToStock, bitAllowPriceChg, dteDateLastSale, dteLastPurchase, decLastPPUnit, dteLastUpdated, bitUseBOM, intBOMQty, " &
            "strAddInfo, bitInactive, decSumAvail, decSumAlloc, decSumOnHand, decSumValue, decSumOnOrder, decSumOpenQty, decSumOpenValue, " &
            "decSumValYearStart, decSumQtyYearStart, decSumAmtSoldYTD, decSumAmtSoldLY, decSumQtySoldYTD, decSumQtySoldLY, decSumCOGSYTD, " &
            "decSumCOGSLY, intSumNumTransYTD, intSumNumTransLY, bitAutoBuild, strField1, strField2, strField3, strField4, strField5, strField6, strBarCode"
        ' Only the SELECT list is altered: both cost columns become the literal cost, so
        ' NewItem(10) gives a PO cost of 10 and a last purchase price of 10. The batch also adds a
        ' MAIN stock row with every quantity and value at 0 and a selling price of 0 on each price
        ' list, so OnHand later returns exactly what the test bought.
        ProgramSession.Scalar("INSERT INTO tblInv (strPartNumber, " & strColumns & ") SELECT '" & strPart & "', " &
            strColumns.Replace("decCostOnPO", CStr(intCost)).Replace("decLastPPUnit", CStr(intCost)) & " FROM tblInv WHERE strPartNumber = 'WIDGET'; " &
            "INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue, decAlloc, decAvail, decOnOrder, decOpenQty, decOpenValue, " &
            "intReorderPoint) VALUES ('" & strPart & "', 'MAIN', 0, 0, 0, 0, 0, 0, 0, 0); " &
            "INSERT INTO tblInvPrice (strPartNumber, strPricelist, decSelling) SELECT '" & strPart & "', strPricelist, 0 FROM tblPricelists")
        Return strPart
    End Function

    ''' <summary>Chooses the vendor through the form's lookup button and its picker.</summary>
    Private Sub PickVendor(ByVal btnLookup As Button, ByVal strVendor As String)
        ' The answer sets the picked name directly and sets DialogResult, which closes the modal
        ' picker, so no row of its list has to be found.
        ProgramSession.Answers("frmVendorPicker") = Sub(frm)
                                                       CType(frm, frmVendorPicker).strVendNamePicked = strVendor
                                                       frm.DialogResult = DialogResult.OK
                                                   End Sub
        ' The answer must be registered before the click: the picker is modal, and only the answer
        ' timer can close it while PerformClick waits.
        btnLookup.PerformClick()
        ProgramSession.Pump()
    End Sub

    ''' <summary>Types a part and a quantity into a line, each followed by the grid's AfterEdit.</summary>
    Private Sub AddLine(ByVal frm As frmPurchases, ByVal intRow As Integer, ByVal strPart As String, ByVal decQty As Decimal)
        ' Setting Rows.Count grows the grid when the line asked for lies beyond its last row; row
        ' 0 is the header.
        If frm.flxPurchases.Rows.Count <= intRow Then frm.flxPurchases.Rows.Count = intRow + 1
        ' A value put in a cell by code does not go through the grid's editor, so the form's
        ' after-edit handler is called directly for column 1 (part) and column 4 (quantity), in
        ' the order a user types them.
        frm.flxPurchases(intRow, 1) = strPart
        frm.FlxAfterEdit(1, intRow, False)
        frm.flxPurchases(intRow, 4) = decQty
        frm.FlxAfterEdit(4, intRow, False)
    End Sub

    ''' <summary>
    ''' No row (Nothing) and a NULL both read as 0, so a query that matches nothing cannot be told
    ''' apart from a stored zero.
    ''' </summary>
    Private Function Value(ByVal strSQL As String) As Decimal
        Dim objValue As Object = ProgramSession.Scalar(strSQL)
        Return If(objValue Is Nothing OrElse IsDBNull(objValue), 0D, CDec(objValue))
    End Function

    Private Function OnHand(ByVal strPart As String) As Decimal
        ' Only the MAIN location row is read, the one NewItem creates with 0 on hand.
        Return Value("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = '" & strPart & "' AND strLocName = 'MAIN'")
    End Function

    Private Function Balance(ByVal strVendor As String) As Decimal
        ' The vendor is looked up by name, so after a rename the new name has to be passed.
        Return Value("SELECT decBalDue FROM tblVendors WHERE strVendName = '" & strVendor & "'")
    End Function

    ''' <summary>
    ''' Under the test runner the program's own folder is the runner's, so this machine's forms set-up
    ''' names the purchase invoice form where the build put it.
    ''' </summary>
    Private Sub UseInvoiceForm()
        ' The filter picks this machine's own row (bitGlobal = 0); it is used both by the count
        ' and by the UPDATE.
        Dim strMachine As String = " WHERE bitGlobal = 0 AND strMachine = '" & Environment.MachineName & "'"
        ' Where the machine has no row yet, one is inserted with empty text in every column except
        ' a 0 and this machine's name; the positional VALUES list relies on tblForms keeping its
        ' column order.
        If CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblForms" & strMachine)) = 0 Then
            ProgramSession.Scalar("INSERT INTO tblForms VALUES ('', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', 0, '" & Environment.MachineName & "', '', '', '', '')")
        End If
        ' strPI is pointed at the report under the test run's directory, so the preview and print
        ' paths find the invoice layout there.
        ProgramSession.Scalar("UPDATE tblForms SET strPI = '" & IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "Forms", "Purch Invoice.rpt") & "'" & strMachine)
    End Sub

    ''' <summary>Records a purchase invoice of one line for the vendor and returns its number.</summary>
    Private Function RecordInvoice(ByVal strVendor As String, ByVal strPart As String, ByVal decQty As Decimal) As String
        ' The invoice form is opened from the panel, like any other invoice, so the helper goes
        ' through the same path as the tests.
        Dim frmPI As frmPurchases = OpenFromPanel(Of frmPurchases)("Purchase Invoices")
        PickVendor(frmPI.cmdVendLookup, strVendor)
        AddLine(frmPI, 1, strPart, decQty)
        frmPI.btnRecord.PerformClick()
        ProgramSession.Pump()
        ' The number is read before Close, as the form's controls are disposed after it.
        RecordInvoice = frmPI.txtDocNumber.Text
        frmPI.Close()
    End Function
#End Region

    ''' <summary>The AP panel lists the six jobs and seven reports the administrator may open, and opens the vendor list.</summary>
    <Test>
    Public Sub PanelListsTheJobsTheAdministratorMayOpen()
        ' Opening Vendors also brings up the panel, whose lists are counted next.
        Dim frmVendorList As frmVendors = OpenFromPanel(Of frmVendors)("Vendors")
        Dim frmAP As frmMain_AP = ProgramSession.MainWindow.pnlMain.Controls.OfType(Of frmMain_AP)().Single()
        ' Six job entries and seven report entries are what the administrator login is expected to
        ' be offered.
        Assert.AreEqual(6, frmAP.lvwMenu.Items.Count)
        Assert.AreEqual(7, frmAP.lvwAPReports.Items.Count)
        frmVendorList.Close()
        ' Closing the form must not have produced an error dialog either.
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' An order converted to an invoice for part of it posts the vendor, tax, stock and a balanced journal;
    ''' lines whose description cell was cleared are recorded and open again.
    ''' </summary>
    <Test>
    Public Sub OrderConvertedToInvoicePostsVendorStockTaxAndJournal()
        Dim strWidget As String = NewItem(10)
        Dim strVendor As String = NewVendor()
        Dim frmPO As frmPurchases = OpenFromPanel(Of frmPurchases)("Purchase Orders")
        PickVendor(frmPO.cmdVendLookup, strVendor)
        AddLine(frmPO, 1, strWidget, 10D)
        ' Column 3 is the line's description; clearing it checks that a line without one is still
        ' recorded and reopens with the cell empty.
        frmPO.flxPurchases(1, 3) = Nothing
        ' Ten at a cost of 10 is 100, plus 15 of tax, gives 115; the other totals in this file
        ' follow the same 15 on 100.
        Assert.AreEqual(115D, frmPO.nudTotal.Value)
        frmPO.btnRecord.PerformClick()
        ProgramSession.Pump()
        Dim strPO As String = frmPO.txtDocNumber.Text
        ' Orders are kept as document type 1; the requisition test expects 2 in the same table.
        Assert.AreEqual(1D, Value("SELECT intDocType FROM tblOrderDocP WHERE strOrdPDocID = '" & strPO & "'"))
        Assert.AreEqual(115D, Value("SELECT decTotal FROM tblOrderDocP WHERE strOrdPDocID = '" & strPO & "'"))
        ' A recorded order raises the vendor's open orders by its total, not the balance due.
        Assert.AreEqual(115D, Value("SELECT decOpenOrders FROM tblVendors WHERE strVendName = '" & strVendor & "'"))

        ' Convert opens a second frmPurchases holding the order's lines as an invoice; it is the
        ' last one in OpenForms.
        frmPO.btnConvert.PerformClick()
        ProgramSession.Pump()
        Dim frmPI As frmPurchases = Application.OpenForms.OfType(Of frmPurchases)().Last()
        ' Checks that the converted invoice is a new form and not the order form reused.
        Assert.AreNotSame(frmPO, frmPI)
        Assert.AreEqual(strWidget, frmPI.flxPurchases(1, 1))
        ' Only 6 of the 10 ordered are invoiced, so part of the order stays open.
        frmPI.flxPurchases(1, 4) = 6D
        frmPI.FlxAfterEdit(4, 1, False)
        frmPI.flxPurchases(1, 3) = Nothing
        frmPI.btnRecord.PerformClick()
        ProgramSession.Pump()
        Dim strPI As String = frmPI.txtDocNumber.Text
        ' Both documents are reloaded from the database, so the cells compared next hold stored
        ' values, not what was typed.
        frmPO.LoadDocument(strPO)
        frmPI.LoadPI(strPI)
        ' The cleared descriptions come back as empty strings on the order and on the invoice
        ' alike.
        CollectionAssert.AreEqual({"", ""}, {frmPO.flxPurchases(1, 3), frmPI.flxPurchases(1, 3)})
        Dim strWhere As String = " WHERE strInvPDocID = '" & strPI & "'"
        ' The invoice header keeps the number of the order it was converted from.
        Assert.AreEqual(strPO, ProgramSession.Scalar("SELECT strOrdPDocID FROM tblInvoiceDocP" & strWhere))
        ' Six at 10 is 60, plus 9 of tax, gives 69.
        Assert.AreEqual(69D, Value("SELECT decTotal FROM tblInvoiceDocP" & strWhere))
        Assert.AreEqual(1D, Value("SELECT COUNT(*) FROM tblInvoiceDocPDT" & strWhere))
        Assert.AreEqual(69D, Value("SELECT decInvAmount FROM tblVendTrans" & strWhere))
        ' The tax row is keyed by the invoice number: 69 minus the 60 net is 9.
        Assert.AreEqual(9D, Value("SELECT decVAT FROM tblTax WHERE strInvOrPayID = '" & strPI & "'"))
        ' 10 ordered minus 6 invoiced leaves 4 still to buy on the order line.
        Assert.AreEqual(4D, Value("SELECT decBuyQtyRemain FROM tblOrderDocPDT WHERE strOrdPDocID = '" & strPO & "'"))
        ' The vendor is new, so its whole balance is this invoice's 69.
        Assert.AreEqual(69D, Balance(strVendor))
        ' The item began with 0 at MAIN, so the 6 invoiced are all it holds.
        Assert.AreEqual(6D, OnHand(strWidget))
        ' The journal is found through the lngJourID stored on the invoice header; equal debit and
        ' credit sums of 69 show it balances.
        Dim strJournal As String = " FROM tblJournalEnt WHERE lngJourID = (SELECT lngJourID FROM tblInvoiceDocP" & strWhere & ")"
        Assert.AreEqual(69D, Value("SELECT SUM(decDebits)" & strJournal))
        Assert.AreEqual(69D, Value("SELECT SUM(decCredits)" & strJournal))
        frmPI.Close()
        frmPO.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A requisition is kept beside the orders as document type 2.</summary>
    <Test>
    Public Sub RequisitionIsKeptAsDocumentTypeTwo()
        Dim strGadget As String = NewItem(25)
        Dim frmRQ As frmPurchases = OpenFromPanel(Of frmPurchases)("Purchase Requisitions")
        PickVendor(frmRQ.cmdVendLookup, NewVendor())
        AddLine(frmRQ, 1, strGadget, 2D)
        frmRQ.btnRecord.PerformClick()
        ProgramSession.Pump()
        ' Requisitions share tblOrderDocP with orders and differ only by document type 2.
        Assert.AreEqual(2D, Value("SELECT intDocType FROM tblOrderDocP WHERE strOrdPDocID = '" & frmRQ.txtDocNumber.Text & "'"))
        Assert.AreEqual(1D, Value("SELECT COUNT(*) FROM tblOrderDocPDT WHERE strOrdPDocID = '" & frmRQ.txtDocNumber.Text & "'"))
        frmRQ.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>The re-order form puts the quantity chosen on the order.</summary>
    <Test>
    Public Sub ReorderFormFillsTheOrder()
        Dim strWidget As String = NewItem(10)
        Dim frmPO As frmPurchases = OpenFromPanel(Of frmPurchases)("Purchase Orders")
        PickVendor(frmPO.cmdVendLookup, NewVendor())
        ' The re-order dialog lists items by part in column 0; for this test's item it puts 5 in
        ' column 7 and 10 in column 8, and no other row is changed.
        ProgramSession.Answers("frmPurchasesOrder") = Sub(frm)
                                                         Dim frmOrder As frmPurchasesOrder = CType(frm, frmPurchasesOrder)
                                                         For Each rowItem As C1.Win.C1FlexGrid.Row In frmOrder.flxOrder.Rows
                                                             If CStr(rowItem(0)) = strWidget Then rowItem(7) = 5D : rowItem(8) = 10D
                                                         Next
                                                         frmOrder.OK_Button.PerformClick()
                                                     End Sub
        ' The order form's button opens the modal re-order dialog, which fills the order's lines
        ' when its OK is pressed.
        frmPO.btnOrderForm.PerformClick()
        ProgramSession.Pump()
        frmPO.btnRecord.PerformClick()
        ProgramSession.Pump()
        Dim strWhere As String = " FROM tblOrderDocPDT WHERE strPartNumber = '" & strWidget & "' AND strOrdPDocID = '" & frmPO.txtDocNumber.Text & "'"
        Assert.AreEqual(5D, Value("SELECT decBuyQty" & strWhere))
        ' Five at 10 is 50, plus 7.5 of tax, gives 57.5.
        Assert.AreEqual(57.5D, Value("SELECT decTotal FROM tblOrderDocP WHERE strOrdPDocID = '" & frmPO.txtDocNumber.Text & "'"))
        frmPO.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>The vendor's open orders and invoices are listed from the invoice form.</summary>
    <Test>
    Public Sub VendorsOpenOrdersAndInvoicesAreLookedUp()
        Dim strWidget As String = NewItem(10)
        Dim strGadget As String = NewItem(25)
        Dim strVendor As String = NewVendor()
        Dim strPI As String = RecordInvoice(strVendor, strWidget, 1D)
        Dim frmPO As frmPurchases = OpenFromPanel(Of frmPurchases)("Purchase Orders")
        PickVendor(frmPO.cmdVendLookup, strVendor)
        AddLine(frmPO, 1, strGadget, 1D)
        frmPO.btnRecord.PerformClick()
        ProgramSession.Pump()
        Dim strPO As String = frmPO.txtDocNumber.Text
        frmPO.Close()

        Dim frmPI As frmPurchases = OpenFromPanel(Of frmPurchases)("Purchase Invoices")
        PickVendor(frmPI.cmdVendLookup, strVendor)
        Dim lstShown As New List(Of String)
        ' The same answer handles both lookups below, so lstShown collects column 1 of every row
        ' from both dialogs, the header row included.
        ProgramSession.Answers("frmPurchasesDocInfo") = Sub(frm)
                                                           For Each rowDoc As C1.Win.C1FlexGrid.Row In CType(frm, frmPurchasesDocInfo).flxPurchasesDocs.Rows
                                                               lstShown.Add(CStr(rowDoc(1)))
                                                           Next
                                                           frm.Close()
                                                       End Sub
        frmPI.btnStatsOpenOrders.PerformClick()
        ProgramSession.Pump()
        frmPI.btnStatsAccBalance.PerformClick()
        ProgramSession.Pump()
        ' IsSubsetOf only checks that both numbers appear somewhere in the two lists, not which
        ' dialog showed which.
        CollectionAssert.IsSubsetOf({strPO, strPI}, lstShown)
        frmPI.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A credit note of an invoice takes back what is owed and the stock.</summary>
    <Test>
    Public Sub CreditNoteTakesBackTheInvoice()
        Dim strGadget As String = NewItem(25)
        Dim strVendor As String = NewVendor()
        ' Two at 25 is 50, plus 7.5 of tax, gives 57.5 owed.
        Dim strPI As String = RecordInvoice(strVendor, strGadget, 2D)
        Assert.AreEqual(57.5D, Balance(strVendor))
        Dim frmCN As frmPurchases = OpenFromPanel(Of frmPurchases)("Purchase Invoices")
        ' The recorded invoice is loaded into a fresh invoice form, and Credit turns it into a
        ' credit of the same lines.
        frmCN.LoadPI(strPI)
        frmCN.btnCredit.PerformClick()
        ProgramSession.Pump()
        frmCN.btnRecord.PerformClick()
        ProgramSession.Pump()
        ' The credit is recorded under a number of its own, which starts with DN-.
        StringAssert.StartsWith("DN-", frmCN.txtDocNumber.Text)
        ' The credit note's total is the invoice's total negated.
        Assert.AreEqual(-57.5D, Value("SELECT decTotal FROM tblInvoiceDocP WHERE strInvPDocID = '" & frmCN.txtDocNumber.Text & "'"))
        Assert.AreEqual(0D, Balance(strVendor))
        ' The 2 bought are taken back out of MAIN, which started at 0.
        Assert.AreEqual(0D, OnHand(strGadget))
        frmCN.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A landed cost on a recorded invoice is kept and added to the stock value.</summary>
    <Test>
    Public Sub LandedCostAddsToTheStockValue()
        Dim strWidget As String = NewItem(10)
        Dim strPI As String = RecordInvoice(NewVendor(), strWidget, 1D)
        Dim frmPI As frmPurchases = OpenFromPanel(Of frmPurchases)("Purchase Invoices")
        frmPI.LoadPI(strPI)
        ProgramSession.Answers("frmPurchasesLanded") = Sub(frm)
                                                          Dim frmLanded As frmPurchasesLanded = CType(frm, frmPurchasesLanded)
                                                          ' The cost is put on the account typed here; the
                                                          ' automatic amount of 12, spread by cost, is applied
                                                          ' by Go before OK closes the dialog.
                                                          frmLanded.txtAcct1.Text = "51000000"
                                                          frmLanded.nudAutoAmount.Value = 12D
                                                          frmLanded.optAutoCost.Checked = True
                                                          frmLanded.cmdGo.PerformClick()
                                                          frmLanded.OK_Button.PerformClick()
                                                      End Sub
        frmPI.btnAdditionalCosts.PerformClick()
        ProgramSession.Pump()
        Assert.AreEqual(12D, Value("SELECT SUM(decAddCost) FROM tblInvoiceDocPDTAddCosts WHERE strInvPDocID = '" & strPI & "'"))
        ' One unit bought at 10 plus the 12 of landed cost gives a stock value of 22.
        Assert.AreEqual(22D, Value("SELECT decValue FROM tblInvExt WHERE strPartNumber = '" & strWidget & "' AND strLocName = 'MAIN'"))
        ' The tracking detail rows add up to the same 22, so the landed cost reaches them as well
        ' as the MAIN total.
        Assert.AreEqual(22D, Value("SELECT SUM(decValue) FROM tblInvTrackingDT WHERE strPartNumber = '" & strWidget & "'"))
        frmPI.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A payment settles the open invoice, and its reversal leaves it owed again.</summary>
    <Test>
    Public Sub PaymentSettlesTheInvoiceAndIsReversed()
        Dim strWidget As String = NewItem(10)
        Dim strVendor As String = NewVendor()
        ' Two at 10 is 20, plus 3 of tax, gives 23 owed.
        RecordInvoice(strVendor, strWidget, 2D)
        Dim frmPay As frmPayments = OpenFromPanel(Of frmPayments)("Payments")
        PickVendor(frmPay.cmdVendLookup, strVendor)
        ' Rows.Count includes the header row, so 1 means the new vendor has exactly one open
        ' invoice listed.
        Assert.AreEqual(1, frmPay.flxPayments.Rows.Count - 1)
        ' Auto-all applies the payment to all open invoices, here the single 23.
        frmPay.cmdAutoAll.PerformClick()
        ProgramSession.Pump()
        Assert.AreEqual(23D, frmPay.nudTotal.Value)
        frmPay.btnRecord.PerformClick()
        ProgramSession.Pump()
        ' bitReversal = 0 picks the payment itself and not the reversal row recorded later for the
        ' same vendor.
        Dim strPay As String = " FROM tblVendPay WHERE bitReversal = 0 AND strVendName = '" & strVendor & "'"
        Assert.AreEqual(23D, Value("SELECT decAmount" & strPay))
        Assert.AreEqual(0D, Balance(strVendor))
        ' Record is turned off once the payment is recorded.
        Assert.IsFalse(frmPay.btnRecord.Enabled)
        frmPay.Close()

        Dim frmRev As frmPayments = OpenFromPanel(Of frmPayments)("Payments")
        ' The payment is reopened by its ID from the same filtered query.
        frmRev.LoadPY(CLng(Value("SELECT lngVendPayID" & strPay)))
        ProgramSession.Pump()
        ' Any message box the reversal shows is answered with its OK button instead of Yes.
        ProgramSession.MessageBoxAnswer = "OK"
        frmRev.btnReverse.PerformClick()
        ProgramSession.Pump()
        ' The original payment is marked reversed, and the 23 is owed again.
        Assert.AreEqual(True, ProgramSession.Scalar("SELECT bitReversed" & strPay))
        Assert.AreEqual(23D, Balance(strVendor))
        frmRev.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A vendor entered from the list is written and listed, then renamed with an invoice owing (OK is off while the name is cleared).</summary>
    <Test>
    Public Sub NewVendorIsAddedFromTheList()
        Dim strVendor As String = "PT " & Guid.NewGuid().ToString("N").Substring(0, 10)
        Dim frmVendorList As frmVendors = OpenFromPanel(Of frmVendors)("Vendors")
        ' The new-vendor dialog is answered by typing the name and pressing OK.
        ProgramSession.Answers("frmVendor") = Sub(frm)
                                                 CType(frm, frmVendor).txtVendorName.Text = strVendor
                                                 CType(frm, frmVendor).cmdOk.PerformClick()
                                             End Sub
        frmVendorList.btnNew.PerformClick()
        ProgramSession.Pump()
        ' Exactly one row with the name shows the vendor was written once.
        Assert.AreEqual(1D, Value("SELECT COUNT(*) FROM tblVendors WHERE strVendName = '" & strVendor & "'"))
        Assert.IsTrue(frmVendorList.lvwVendors.Items.Cast(Of ListViewItem)().Any(Function(lvi) lvi.Text = strVendor))

        ' Renamed in Vendors -> Edit, it keeps its invoice of 23.00, the invoice's transaction and its balance.
        Dim strPI As String = RecordInvoice(strVendor, NewItem(10), 2D)
        Dim blnOKWhenCleared As Boolean
        ' This answer replaces the first one for frmVendor. It clears the name to read whether OK
        ' is enabled, then types the new name and saves.
        ProgramSession.Answers("frmVendor") = Sub(frm)
                                                 CType(frm, frmVendor).txtVendorName.Text = ""
                                                 blnOKWhenCleared = CType(frm, frmVendor).cmdOk.Enabled
                                                 CType(frm, frmVendor).txtVendorName.Text = strVendor & " V3"
                                                 CType(frm, frmVendor).cmdOk.PerformClick()
                                             End Sub
        ' Edit acts on the selected row of the list, so the vendor has to be selected first.
        frmVendorList.lvwVendors.Items.Cast(Of ListViewItem)().First(Function(lvi) lvi.Text = strVendor).Selected = True
        frmVendorList.btnEdit.PerformClick()
        ProgramSession.Pump()
        Assert.IsFalse(blnOKWhenCleared)
        ' The rename also carries over to the invoice header and the vendor transaction already
        ' recorded, so the balance is found under the new name.
        Assert.AreEqual(strVendor & " V3", ProgramSession.Scalar("SELECT strVendName FROM tblInvoiceDocP WHERE strInvPDocID = '" & strPI & "'"))
        Assert.AreEqual(strVendor & " V3", ProgramSession.Scalar("SELECT strVendName FROM tblVendTrans WHERE strInvPDocID = '" & strPI & "'"))
        Assert.AreEqual(23D, Balance(strVendor & " V3"))
        frmVendorList.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A file stored plain on a vendor's Files tab is extracted as stored while encryption is on with a password, as when extracting an encrypted file beside it.</summary>
    <Test>
    Public Sub VendorFileIsExtractedAsStored()
        Dim strVendor As String = NewVendor()
        ' A unique name keeps the stored file apart from files of earlier runs.
        Dim strName As String = "pt_" & Guid.NewGuid().ToString("N").Substring(0, 10) & ".txt"
        Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), strName)
        IO.File.WriteAllText(strFile, "vendor price list")
        ' A new, empty folder, so the file read at the end can only come from this extract.
        Dim strFolder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "pt_" & Guid.NewGuid().ToString("N").Substring(0, 10))).FullName
        ' The extract runs outside the answer timer's tick, so a message box it shows is answered too.
        ProgramSession.Answers("frmVendor") = Sub(frm)
                                                 ' The answer removes itself so that later ticks,
                                                 ' while this form stays open, do not run it again.
                                                 ProgramSession.Answers.Remove("frmVendor")
                                                 frm.BeginInvoke(New MethodInvoker(Sub()
                                                                                       Dim frmV As frmVendor = CType(frm, frmVendor)
                                                                                       ' The Files tab is brought forward before the drop,
                                                                                       ' as the user would.
                                                                                       ProgramSession.ShowTabOf(frmV.lvwFiles)
                                                                                       ProgramSession.DropFile(frmV.lvwFiles, strFile)
                                                                                       ' Encryption is switched on with a password only
                                                                                       ' after the file was stored plain, which is the case
                                                                                       ' under test.
                                                                                       frmV.btnFEncryption.Checked = True
                                                                                       frmV.txtFPassword.Text = "secret"
                                                                                       ' The folder dialog is given the new folder, which
                                                                                       ' the final assertion reads from.
                                                                                       frmV.fbdFolders.SelectedPath = strFolder
                                                                                       ' ExtractFile is private, so it is called through
                                                                                       ' reflection with the stored name, an empty string
                                                                                       ' and False.
                                                                                       GetType(frmVendor).GetMethod("ExtractFile", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(frmV, New Object() {strName, "", False})
                                                                                       frm.Close()
                                                                                   End Sub))
                                             End Sub
        Dim frmVendorList As frmVendors = OpenFromPanel(Of frmVendors)("Vendors")
        frmVendorList.lvwVendors.Items.Cast(Of ListViewItem)().First(Function(lvi) lvi.Text = strVendor).Selected = True
        frmVendorList.btnEdit.PerformClick()
        ProgramSession.Pump()
        frmVendorList.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        ' The text reads back unchanged, so the plain file was not put through decryption.
        Assert.AreEqual("vendor price list", IO.File.ReadAllText(IO.Path.Combine(strFolder, strName)))
    End Sub

    ''' <summary>A reopened invoice is saved as a recurring entry and recalled on a new invoice.</summary>
    <Test>
    Public Sub RecurringPurchaseIsSavedAndRecalled()
        Dim strGadget As String = NewItem(25)
        Dim strVendor As String = NewVendor()
        Dim strName As String = "PT " & Guid.NewGuid().ToString("N").Substring(0, 10)
        Dim frmPI As frmPurchases = OpenFromPanel(Of frmPurchases)("Purchase Invoices")
        ' RecordInvoice opens and closes a form of its own; the invoice it records is then loaded
        ' into the form opened first.
        frmPI.LoadPI(RecordInvoice(strVendor, strGadget, 3D))
        ' The picker's answer names the recurring entry; Save opens the picker.
        ProgramSession.Answers("frmPurchasesREPicker") = Sub(frm)
                                                            CType(frm, frmPurchasesREPicker).txtName.Text = strName
                                                            CType(frm, frmPurchasesREPicker).OK_Button.PerformClick()
                                                        End Sub
        frmPI.btnSave.PerformClick()
        ProgramSession.Pump()
        Assert.AreEqual(strVendor, ProgramSession.Scalar("SELECT strVendName FROM tblPurchRE WHERE strREName = '" & strName & "'"))
        ' One recurring detail row is kept for the invoice's single line.
        Assert.AreEqual(1D, Value("SELECT COUNT(*) FROM tblPurchREDT WHERE strREName = '" & strName & "'"))
        frmPI.Close()

        Dim frmNext As frmPurchases = OpenFromPanel(Of frmPurchases)("Purchase Invoices")
        ' A second answer replaces the first: on recall the entry of this name is selected, and
        ' every other entry is deselected.
        ProgramSession.Answers("frmPurchasesREPicker") = Sub(frm)
                                                            Dim frmPick As frmPurchasesREPicker = CType(frm, frmPurchasesREPicker)
                                                            For Each lviEntry As ListViewItem In frmPick.lvwREEntries.Items
                                                                lviEntry.Selected = (lviEntry.Text = strName)
                                                            Next
                                                            frmPick.OK_Button.PerformClick()
                                                        End Sub
        frmNext.btnRecall.PerformClick()
        ProgramSession.Pump()
        Assert.AreEqual(strVendor, frmNext.txtVendName.Text)
        Assert.AreEqual(strGadget, frmNext.flxPurchases(1, 1))
        ' Three at 25 is 75, plus 11.25 of tax, gives 86.25.
        Assert.AreEqual(86.25D, frmNext.nudTotal.Value)
        ' The recalled invoice is never recorded, so a message box may come up on Close; its OK
        ' button is pressed.
        ProgramSession.MessageBoxAnswer = "OK"
        frmNext.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>The preview hands the invoice's data to the report, and printing marks it printed.</summary>
    <Test>
    Public Sub InvoiceIsPreviewedWithItsDataAndPrinted()
        Dim strWidget As String = NewItem(10)
        ' The invoice form's report path has to be in place before the preview and print below.
        UseInvoiceForm()
        Dim strPI As String = RecordInvoice(NewVendor(), strWidget, 4D)
        Dim frmPI As frmPurchases = OpenFromPanel(Of frmPurchases)("Purchase Invoices")
        frmPI.LoadPI(strPI)
        Dim dsShown As DataSet = Nothing
        ' The answer reads the dataset handed to the viewer, records any failure as an error, and
        ' always closes the viewer, since a modal viewer left open would block the test.
        ProgramSession.Answers("frmCrystalViewer") = Sub(frm)
                                                        Try
                                                            dsShown = CType(CType(frm, frmCrystalViewer).cvrReportView.ReportSource.DataSource, DataSet)
                                                        Catch ex As Exception
                                                            ProgramSession.Errors.Add(ex.ToString())
                                                        Finally
                                                            frm.Close()
                                                        End Try
                                                    End Sub
        frmPI.mnuFilePreview.PerformClick()
        ProgramSession.Pump()
        Assert.IsInstanceOf(Of dsPurchInv)(dsShown)
        Assert.AreEqual(strPI, dsShown.Tables("tblInvoiceDocP").Rows(0)("strInvPDocID"))
        ' Four at 10 is 40, plus 6 of tax, gives 46.
        Assert.AreEqual(46D, dsShown.Tables("tblInvoiceDocP").Rows(0)("decTotal"))
        ' One invoice line gives one detail row in the dataset.
        Assert.AreEqual(1, dsShown.Tables("tblInvoiceDocPDT").Rows.Count)
        frmPI.mnuFilePrint.PerformClick()
        ProgramSession.Pump()
        ' Printing marks the invoice as printed in tblInvoiceDocP.
        Assert.AreEqual(True, ProgramSession.Scalar("SELECT bitPrinted FROM tblInvoiceDocP WHERE strInvPDocID = '" & strPI & "'"))
        frmPI.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>Batch printing prints the checked invoice and marks it printed.</summary>
    <Test>
    Public Sub BatchPrintPrintsTheCheckedInvoice()
        Dim strGadget As String = NewItem(25)
        Dim strPI As String = RecordInvoice(NewVendor(), strGadget, 1D)
        ' Only the print needs the invoice form's report path, so setting it after the batch form
        ' opens is enough.
        Dim frmBatch As frmPrintBatchesPAY = OpenFromPanel(Of frmPrintBatchesPAY)("Batch Print Documents")
        UseInvoiceForm()
        ' Single throws unless exactly one row of the batch list has this invoice's number.
        frmBatch.lvwPrintBatch.Items.Cast(Of ListViewItem)().Single(Function(lvi) lvi.Text = strPI).Checked = True
        frmBatch.btnPrint.PerformClick()
        ProgramSession.Pump()
        ' Printing the checked invoice marks it as printed in tblInvoiceDocP.
        Assert.AreEqual(True, ProgramSession.Scalar("SELECT bitPrinted FROM tblInvoiceDocP WHERE strInvPDocID = '" & strPI & "'"))
        frmBatch.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub
End Class
