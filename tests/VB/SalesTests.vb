''' <summary>
''' Customers and sales, opened from the AR panel's list as a user opens them, and
''' checked by the rows the documents leave for the reports. Each test sells to a customer of its
''' own, so the balances it checks start at nothing on every run.
''' </summary>
<TestFixture>
Public Class SalesTests

#Region " Helpers "
    ''' <summary>Opens the AR node's panel and activates the list entry of that caption; returns the form it opened.</summary>
    Private Function OpenFromPanel(ByVal strCaption As String) As Form
        ' Selecting the AR node is what brings up the AR panel. Find searches every level of the
        ' tree, and the (0) index throws if the node is missing, so a renamed node fails here
        ' rather than later.
        Dim tvwCo As TreeView = ProgramSession.MainWindow.tvwCo
        tvwCo.SelectedNode = tvwCo.Nodes.Find("nodARItems", True)(0)
        ' Pump lets the queued window messages run, so the panel form exists before it is looked
        ' up.
        ProgramSession.Pump()
        ' When more than one AR panel is open, Last takes the most recently opened one.
        Dim frmPanel As frmMain_AR = Application.OpenForms.OfType(Of frmMain_AR)().Last()
        ' The open forms are taken before the activation so that the form it opens can be found
        ' afterwards as the one not in this list.
        Dim lstBefore As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        ' The selection is cleared first so that only the entry with the caption is selected when
        ' the activation runs. An entry left selected by an earlier call would otherwise be
        ' activated along with it.
        frmPanel.lvwMenu.SelectedItems.Clear()
        ' First throws when no entry has exactly this caption, so a caption that does not match
        ' fails the test at this step.
        frmPanel.lvwMenu.Items.Cast(Of ListViewItem).First(Function(lvi) lvi.Text = strCaption).Selected = True
        ' OnItemActivate is protected, so it is called through reflection to raise ItemActivate as
        ' a user's double-click would. The handlers then read the selection set just above.
        GetType(ListView).GetMethod("OnItemActivate", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frmPanel.lvwMenu, {EventArgs.Empty})
        ProgramSession.Pump()
        ' The result is the first open form that was not open before the activation. If the entry
        ' opened nothing, First throws instead of returning Nothing.
        Return Application.OpenForms.Cast(Of Form).First(Function(frm) Not lstBefore.Contains(frm))
    End Function

    ''' <summary>A customer of the test's own, like the sample's Acme Trading.</summary>
    Private Function NewCustomer() As String
        ' Ten hex characters of a new GUID give a 15-character name, "Cust " plus the hex. The
        ' sales-cycle test relies on this prefix length when it takes Substring(5).
        Dim strName As String = "Cust " & Guid.NewGuid.ToString("N").Substring(0, 10)
        ' The statement copies the address, contact, tax code, since-date and price list of the
        ' Acme Trading row. The balance, purchase and order totals, discount and credit fields
        ' start at zero, and the net due days at 30. NEWID gives the copy its own uID. If no Acme
        ' Trading row exists, nothing is inserted and every later lookup by this name fails.
        ProgramSession.Scalar("INSERT INTO tblCustomers (strCustName, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCellPhone, " &
            "strFax, strEmail, strVAT, strCK, decBalDue, decYTDPurch, decOpenOrders, decDiscPercent, intDiscDays, intNetDue, intDelMethod, bitCreditCtrl, " &
            "decCreditLimit, bitCreditHold, bitInactive, dteUpdated, strContact, strField1, strField2, strField3, strField4, strField5, strField6, strTaxCode, " &
            "dteSince, strNotes, strPricelist, uID, strEmailInv, strEmailStat) SELECT '" & strName & "', strStreet1, strStreet2, strCity, strProvince, strPostal, " &
            "strPhone, strCellPhone, strFax, strEmail, strVAT, strCK, 0, 0, 0, 0, 0, 30, 0, 0, 0, 0, 0, GETDATE(), strContact, '', '', '', '', '', '', strTaxCode, " &
            "dteSince, '', strPricelist, NEWID(), '', '' FROM tblCustomers WHERE strCustName = 'Acme Trading'")
        Return strName
    End Function

    ''' <summary>A new sales document from the panel, for that customer, with lines typed as the grid's AfterEdit takes them.</summary>
    Private Function NewDocument(ByVal strCaption As String, ByVal strCust As String, ByVal ParamArray vLines() As Object) As frmSales
        ' CType throws if the caption opens a form that is not a frmSales.
        Dim frmDoc As frmSales = CType(OpenFromPanel(strCaption), frmSales)
        frmDoc.txtCustName.Text = strCust
        ' The customer is applied before any line is typed, so each line is entered on a document
        ' that already has its customer.
        frmDoc.SetCustomer(False)
        ' vLines is read in pairs: a part number, then a quantity. Step 2 walks the pairs. An odd
        ' count throws on the missing quantity, and no pairs leaves the document without lines, as
        ' in the statistics test.
        For intLine As Integer = 0 To vLines.Length - 1 Step 2
            ' Each pair goes into the grid's last row. A second pair lands on a new row only
            ' because the AfterEdit of the first one added that row; the quote test checks for two
            ' stored detail rows.
            Dim intRow As Integer = frmDoc.flxSales.Rows.Count - 1
            frmDoc.flxSales(intRow, 1) = vLines(intLine)
            ' Setting a cell in code is followed by an explicit AfterEdit call, so the form
            ' handles the part column as it does when a user leaves that cell. The part is handled
            ' before the quantity.
            frmDoc.FlxAfterEdit(1, intRow)
            frmDoc.flxSales(intRow, 4) = vLines(intLine + 1)
            ' The quantity in column 4 goes through the same AfterEdit handling, so the line's
            ' price and total are worked out as they are for a typed quantity.
            frmDoc.FlxAfterEdit(4, intRow)
        Next
        Return frmDoc
    End Function

    ''' <summary>
    ''' Clicks Record, pumps the messages it queued, and returns the document number shown
    ''' afterwards. That number is the one the recorded document carries, which the callers use as
    ''' the key in their queries.
    ''' </summary>
    Private Function Record(ByVal frmDoc As frmSales) As String
        frmDoc.btnRecord.PerformClick()
        ProgramSession.Pump()
        ' When recording is refused, as for a customer on credit hold, this is whatever number the
        ' form shows, and no row with that number is stored.
        Return frmDoc.txtDocNumber.Text
    End Function

    ''' <summary>
    ''' Reads the stored balance due by exact name. CDec throws on a DBNull, so asking for a
    ''' customer who does not exist fails the test here.
    ''' </summary>
    Private Function Balance(ByVal strCust As String) As Decimal
        Return CDec(ProgramSession.Scalar("SELECT decBalDue FROM tblCustomers WHERE strCustName = '" & strCust & "'"))
    End Function

    ''' <summary>
    ''' Two stock items of the tests' own, priced as the sample's WIDGET (20) and GADGET (45) and
    ''' well stocked, as purchases would leave them: the sample holds no stock and refuses to sell short.
    ''' </summary>
    <OneTimeSetUp>
    Public Sub StockTheItems()
        ' WIDGET and GADGET are used only as templates. The tests sell copies named SALES-WIDGET
        ' and SALES-GADGET.
        For Each strPart As String In {"WIDGET", "GADGET"}
            Dim strOwn As String = "SALES-" & strPart
            ' The item rows are inserted only when the copy is missing, so runs against the same
            ' database reuse them. The stock figures below are reset on every run either way.
            If CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = '" & strOwn & "'")) = 0 Then
                ' Every tblInv column except the part number is copied from the sample item.
                ProgramSession.Scalar("INSERT INTO tblInv (strPartNumber, strDesc, intType, strCategory, strAcctSet, intExpAcct, decCostOnPO, bitUseLPPOnPO, intReorderQty, strBuyUnit, strStockUnit, decBuyToStock, bitAllowPriceChg, dteDateLastSale, dteLastPurchase, decLastPPUnit, dteLastUpdated, bitUseBOM, intBOMQty, strAddInfo, bitInactive, decSumAvail, decSumAlloc, decSumOnHand, decSumValue, decSumOnOrder, decSumOpenQty, decSumOpenValue, decSumValYearStart, decSumQtyYearStart, decSumAmtSoldYTD, decSumAmtSoldLY, decSumQtySoldYTD, decSumQtySoldLY, decSumCOGSYTD, decSumCOGSLY, intSumNumTransYTD, intSumNumTransLY, bitAutoBuild, strField1, strField2, strField3, strField4, strField5, strField6, strBarCode) SELECT '" & strOwn & "', strDesc, intType, strCategory, strAcctSet, intExpAcct, decCostOnPO, bitUseLPPOnPO, intReorderQty, strBuyUnit, strStockUnit, decBuyToStock, bitAllowPriceChg, dteDateLastSale, dteLastPurchase, decLastPPUnit, dteLastUpdated, bitUseBOM, intBOMQty, strAddInfo, bitInactive, decSumAvail, decSumAlloc, decSumOnHand, decSumValue, decSumOnOrder, decSumOpenQty, decSumOpenValue, decSumValYearStart, decSumQtyYearStart, decSumAmtSoldYTD, decSumAmtSoldLY, decSumQtySoldYTD, decSumQtySoldLY, decSumCOGSYTD, decSumCOGSLY, intSumNumTransYTD, intSumNumTransLY, bitAutoBuild, strField1, strField2, strField3, strField4, strField5, strField6, strBarCode FROM tblInv WHERE strPartNumber = '" & strPart & "'")
                ' The copy gets one MAIN location row with every quantity and value at zero; the
                ' updates below fill it.
                ProgramSession.Scalar("INSERT INTO tblInvExt (strPartNumber, strLocName, decOnHand, decValue, decAlloc, decAvail, decOnOrder, decOpenQty, decOpenValue, intReorderPoint) VALUES ('" & strOwn & "', 'MAIN', 0, 0, 0, 0, 0, 0, 0, 0)")
                ' The sample's selling prices are copied for each price list the sample has, so
                ' the copies sell at 20 and 45 on the same lists.
                ProgramSession.Scalar("INSERT INTO tblInvPrice (strPartNumber, strPricelist, decSelling) SELECT '" & strOwn & "', strPricelist, decSelling FROM tblInvPrice WHERE strPartNumber = '" & strPart & "'")
            End If
            ' Runs on every run, even when the item already existed. It sets 100000 on hand and
            ' available, valued at 1000000, which is 10 a unit, so no sale in the fixture runs
            ' short.
            ProgramSession.Scalar("UPDATE tblInvExt SET decOnHand = 100000, decAvail = 100000, decValue = 1000000 WHERE strPartNumber = '" & strOwn & "'")
            ' The item's summary figures are set to the same numbers as its MAIN location, so the
            ' two tables agree.
            ProgramSession.Scalar("UPDATE tblInv SET decSumOnHand = 100000, decSumAvail = 100000, decSumValue = 1000000 WHERE strPartNumber = '" & strOwn & "'")
        Next
        ' The document forms beside the program: under the test runner the program's own folder is the runner's, so this
        ' machine's forms set-up names the invoice and reminder forms where the build put them.
        Dim strForms As String = IO.Path.Combine(TestContext.CurrentContext.TestDirectory, "Forms")
        ' Only the non-global tblForms row of this machine is used. A blank one is inserted when
        ' there is none. The VALUES list is positional, so it depends on the table's column order.
        If CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblForms WHERE bitGlobal = 0 AND strMachine = '" & Environment.MachineName & "'")) = 0 Then
            ProgramSession.Scalar("INSERT INTO tblForms VALUES ('', '', '', '', '', '', '', '', '', '', '', '', '', '', '', '', 0, '" & Environment.MachineName & "', '', '', '', '')")
        End If
        ' Points the invoice, collection-letter and receipt forms at the Forms folder beside the
        ' test assembly. The print, e-mail, receipt preview and collection letter tests read these
        ' paths.
        ProgramSession.Scalar("UPDATE tblForms SET strIN = '" & IO.Path.Combine(strForms, "Invoice.rpt") & "', strColFrm1 = '" & IO.Path.Combine(strForms, "CollectionLtrRem.rpt") & "', strRC = '" & IO.Path.Combine(strForms, "Receipts.rpt") & "' WHERE bitGlobal = 0 AND strMachine = '" & Environment.MachineName & "'")
    End Sub

    ''' <summary>Runs the action with the company set to send mail through Outlook without preview, as its options allow.</summary>
    Private Sub ViaOutlook(ByVal actSend As Action)
        ' Both options are switched on only for the length of the action.
        ProgramSession.Scalar("UPDATE tblCoOpts SET bitSendOutlook = 1, bitSendDirect = 1")
        Try
            actSend()
            ' The pump runs inside the Try, so whatever the send queued still runs while both
            ' options are on.
            ProgramSession.Pump()
        Finally
            ' The options are reset in the Finally, so they are off again even when the action
            ' throws and later sends in other tests are not changed.
            ProgramSession.Scalar("UPDATE tblCoOpts SET bitSendOutlook = 0, bitSendDirect = 0")
        End Try
    End Sub

    ''' <summary>
    ''' Runs before each test. Each test's final empty check on Errors then covers only that test,
    ''' and message boxes are answered OK unless the test sets another answer.
    ''' </summary>
    <SetUp>
    Public Sub ClearErrors()
        ProgramSession.Errors.Clear()
        ProgramSession.MessageBoxAnswer = "OK"
    End Sub

    <TearDown>
    Public Sub CloseForms()
        ' ToList copies the matching forms first, because closing a form changes
        ' Application.OpenForms while it is being enumerated. Only sales, receipt and customer
        ' list forms are closed here; the other forms are closed by the tests that open them.
        For Each frm As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) TypeOf f Is frmSales OrElse TypeOf f Is frmReceipts OrElse TypeOf f Is frmCustomers).ToList()
            frm.Close()
        Next
        ' Removes the scripted answers any test may have set for these dialogs, so one test's
        ' handler never answers another test's dialog. The viewer answer is removed by the test
        ' that sets it.
        For Each strForm As String In {"frmCustomer", "frmCustomerPicker", "frmSalesDocPicker", "frmSalesREPicker", "frmSalesReserve", "frmSalesReserveUse", "frmSalesPerson", "frmSalesDocInfo", "frmSalesCycle", "frmInvPicker", "frmTaxCodePicker", "frmCreditInfo", "frmDiscount", "frmAuthorization"}
            ProgramSession.Answers.Remove(strForm)
        Next
        ' Yes is left as the answer after each test; the setup sets it back to OK before the next
        ' test.
        ProgramSession.MessageBoxAnswer = "Yes"
    End Sub
#End Region

    ''' <summary>A customer added from the Customers list, its map link opening its address, then renamed with an invoice owing (OK is off while the name is cleared).</summary>
    <Test>
    Public Sub CustomerAddedFromTheList()
        ' "New " and ten hex characters give a name no other run uses, so the queries by name
        ' below find only this customer.
        Dim strName As String = "New " & Guid.NewGuid.ToString("N").Substring(0, 10)
        ' Runs when the customer dialog opens from New. It fills the name and the address fields,
        ' opens the map, picks the Retail price list and confirms.
        ProgramSession.Answers("frmCustomer") = Sub(frm)
                                                    Dim frmCust As frmCustomer = CType(frm, frmCustomer)
                                                    frmCust.txtCustomerName.Text = strName
                                                    ' The map query asserted below must begin with
                                                    ' strName, which is the text these fields start
                                                    ' with.
                                                    frmCust.TextBox2.Text = strName : frmCust.TextBox3.Text = "Unit 1" : frmCust.TextBox4.Text = "Springfield" : frmCust.TextBox5.Text = "Province"
                                                    ' The location button opens the map form. The form
                                                    ' stays open and is found after the dialog has
                                                    ' closed.
                                                    frmCust.btnLocation.PerformClick()
                                                    ' FindStringExact returns -1 when no "Retail" entry
                                                    ' exists, which leaves no price list selected, and
                                                    ' the price list assertion then fails.
                                                    frmCust.cboPricelist.SelectedIndex = frmCust.cboPricelist.FindStringExact("Retail")
                                                    frmCust.cmdOk.PerformClick()
                                                End Sub
        Dim frmList As frmCustomers = CType(OpenFromPanel("Customers"), frmCustomers)
        ' New opens the customer dialog, and the scripted answer above fills and confirms it; the
        ' pump lets that run to the end.
        frmList.btnNew.PerformClick()
        ProgramSession.Pump()
        Assert.AreEqual("Retail", ProgramSession.Scalar("SELECT strPricelist FROM tblCustomers WHERE strCustName = '" & strName & "'"))
        ' The map's link hands the web address to the desktop's opener, whose stand-in (stubs/desktop) lists it.
        Dim frmMap As frmGoogleMaps = Application.OpenForms.OfType(Of frmGoogleMaps)().Single()
        ' OnLinkClicked is protected, so it is invoked through reflection with the link's first
        ' link, as a click on the link would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(frmMap.lnkOpenMap, {New LinkLabelLinkClickedEventArgs(frmMap.lnkOpenMap.Links(0))})
        frmMap.Close()
        ' Listed checks the lines recorded by the desktop's opener. The address must start with
        ' the map search prefix followed by the escaped name; what comes after the name is not
        ' checked.
        Assert.IsTrue(ProgramSession.Listed(Function(astrLines) astrLines.Any(Function(strLine) strLine.StartsWith("https://www.google.com/maps/search/?api=1&query=" & Uri.EscapeDataString(strName)))), "map not opened")

        ' Renamed in Customers -> Edit, it keeps its invoice of 23.00, the invoice's transaction and its balance.
        Dim frmInv As frmSales = NewDocument("Sales Invoices", strName, "SALES-WIDGET", 1D)
        ' In these tests payment index 0 leaves the invoice owing, while index 1 is the cash sale
        ' that leaves nothing owing.
        frmInv.cboPayment.SelectedIndex = 0
        Dim strInv As String = Record(frmInv)
        Dim blnOKWhenCleared As Boolean
        ' The second answer empties the name, notes whether OK is enabled at that moment, then
        ' types the new name and confirms.
        ProgramSession.Answers("frmCustomer") = Sub(frm)
                                                    CType(frm, frmCustomer).txtCustomerName.Text = ""
                                                    blnOKWhenCleared = CType(frm, frmCustomer).cmdOk.Enabled
                                                    CType(frm, frmCustomer).txtCustomerName.Text = strName & " V3"
                                                    CType(frm, frmCustomer).cmdOk.PerformClick()
                                                End Sub
        ' The customer is selected under its old name, since the rename has not happened yet.
        frmList.lvwCustomers.Items.Cast(Of ListViewItem).First(Function(lvi) lvi.Text = strName).Selected = True
        frmList.btnEdit.PerformClick()
        ProgramSession.Pump()
        ' OK must be disabled while the name is empty.
        Assert.IsFalse(blnOKWhenCleared)
        ' The rename must reach the invoice already recorded under the old name, as well as its
        ' transaction and the balance.
        Assert.AreEqual(strName & " V3", ProgramSession.Scalar("SELECT strCustName FROM tblInvoiceDoc WHERE strInvDocID = '" & strInv & "'"))
        Assert.AreEqual(strName & " V3", ProgramSession.Scalar("SELECT strCustName FROM tblCustTrans WHERE strInvDocID = '" & strInv & "'"))
        ' One widget at 20 plus 15% VAT of 3 makes 23, now owed under the new name.
        Assert.AreEqual(23D, Balance(strName & " V3"))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' A quote converted to an order and the order to an invoice, posted to the customer, tax and journal;
    ''' a line whose description cell was cleared is recorded and opens again.
    ''' </summary>
    <Test>
    Public Sub QuoteBecomesOrderThenInvoice()
        Dim strCust As String = NewCustomer()
        ' Two widgets at 20 and one gadget at 45 make 85 before tax.
        Dim frmQuote As frmSales = NewDocument("Sales Quotes", strCust, "SALES-WIDGET", 2D, "SALES-GADGET", 1D)
        ' Column 3 of row 1 is the first line's description. Setting it to Nothing leaves that
        ' cell empty, and the quote must still record.
        frmQuote.flxSales(1, 3) = Nothing
        Dim strQuote As String = Record(frmQuote)
        ' Quotes are stored in tblOrderDoc with document type 2; orders are stored there with type
        ' 1, as checked after the conversion.
        Assert.AreEqual(2, ProgramSession.Scalar("SELECT intDocType FROM tblOrderDoc WHERE strOrdDocID = '" & strQuote & "'"))

        ' PickRow answers the document picker in advance with the quote's row, and the picker then
        ' opens on Convert.
        ProgramSession.PickRow("frmSalesDocPicker", "lvwDocs", strQuote)
        Dim frmOrder As frmSales = CType(OpenFromPanel("Sales Orders"), frmSales)
        frmOrder.btnConvert.PerformClick()
        ProgramSession.Pump()
        Dim strOrder As String = Record(frmOrder)
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT intDocType FROM tblOrderDoc WHERE strOrdDocID = '" & strOrder & "' AND strCustName = '" & strCust & "'"))
        ' Converting the quote into the order marks the quote as cleared.
        Assert.IsTrue(CBool(ProgramSession.Scalar("SELECT bitCleared FROM tblOrderDoc WHERE strOrdDocID = '" & strQuote & "'")))

        ' The order is picked in advance for the invoice's Convert, as the quote was for the
        ' order.
        ProgramSession.PickRow("frmSalesDocPicker", "lvwDocs", strOrder)
        Dim frmInv As frmSales = CType(OpenFromPanel("Sales Invoices"), frmSales)
        frmInv.btnConvert.PerformClick()
        ProgramSession.Pump()
        frmInv.cboPayment.SelectedIndex = 0
        ' The description is emptied on the invoice as well, so both the stored order and the
        ' stored invoice have an empty first description.
        frmInv.flxSales(1, 3) = Nothing
        Dim strInv As String = Record(frmInv)
        Assert.IsTrue(CBool(ProgramSession.Scalar("SELECT bitCleared FROM tblOrderDoc WHERE strOrdDocID = '" & strOrder & "'")))
        ' Both forms reload from the database. The empty descriptions must come back as empty
        ' strings, not Nothing, for the comparison to hold.
        frmOrder.LoadDocument(strOrder)
        frmInv.LoadInv(strInv)
        CollectionAssert.AreEqual({"", ""}, {frmOrder.flxSales(1, 3), frmInv.flxSales(1, 3)})
        ' The reopened order shows the price and total as entered, before tax
        CollectionAssert.AreEqual({20D, 40D}, {frmOrder.flxSales(1, 6), frmOrder.flxSales(1, 9)})
        ' 2 x 20 + 45 = 85, VAT 15% = 12.75
        Assert.AreEqual(97.75D, ProgramSession.Scalar("SELECT decTotal FROM tblInvoiceDoc WHERE strInvDocID = '" & strInv & "' AND strOrdDocID = '" & strOrder & "'"))
        ' One stored detail row for each of the two lines.
        Assert.AreEqual(2, ProgramSession.Scalar("SELECT COUNT(*) FROM tblInvoiceDocDT WHERE strInvDocID = '" & strInv & "'"))
        Assert.AreEqual(97.75D, Balance(strCust))
        ' The customer transaction carries the invoice total, 85 + 12.75 = 97.75.
        Assert.AreEqual(97.75D, ProgramSession.Scalar("SELECT decInvAmount FROM tblCustTrans WHERE strInvDocID = '" & strInv & "'"))
        Assert.AreEqual(12.75D, ProgramSession.Scalar("SELECT decVAT FROM tblTax WHERE strInvOrPayID = '" & strInv & "'"))
        ' This filter picks the journal entry lines of the invoice's own journal, and the three
        ' queries below share it.
        Dim strJournal As String = "FROM tblJournalEnt WHERE lngJourID = (SELECT lngJourID FROM tblInvoiceDoc WHERE strInvDocID = '" & strInv & "')"
        Assert.AreEqual(97.75D, ProgramSession.Scalar("SELECT SUM(decDebits) " & strJournal & " AND intGLNumber = 11000000"))
        ' The entry must balance: total debits equal total credits.
        Assert.AreEqual(ProgramSession.Scalar("SELECT SUM(decDebits) " & strJournal), ProgramSession.Scalar("SELECT SUM(decCredits) " & strJournal))
        ' COUNT minus COUNT DISTINCT is zero only when no account number appears on two lines of
        ' the entry.
        Assert.AreEqual(0, ProgramSession.Scalar("SELECT COUNT(*) - COUNT(DISTINCT intGLNumber) " & strJournal), "the company's consolidated ledger mode gives each account one line")
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A credit note of an invoice clears the balance; an adjusted invoice keeps its original in tblInvoiceDocREV.</summary>
    <Test>
    Public Sub CreditNoteAndAdjustment()
        Dim strCust As String = NewCustomer()
        Dim frmInv As frmSales = NewDocument("Sales Invoices", strCust, "SALES-WIDGET", 1D)
        frmInv.cboPayment.SelectedIndex = 0
        Dim strInv As String = Record(frmInv)
        ' One widget: 20 + 3 VAT = 23 owed.
        Assert.AreEqual(23D, Balance(strCust))
        ' Credit on the recorded invoice turns the same form into a credit note, and that note is
        ' recorded next.
        frmInv.btnCredit.PerformClick()
        ProgramSession.Pump()
        Dim strCN As String = Record(frmInv)
        StringAssert.StartsWith("CN-", strCN)
        Assert.AreEqual(-23D, ProgramSession.Scalar("SELECT decTotal FROM tblInvoiceDoc WHERE strInvDocID = '" & strCN & "'"))
        ' The note's -23 against the invoice's 23 leaves nothing owing.
        Assert.AreEqual(0D, Balance(strCust))

        Dim frmAdj As frmSales = NewDocument("Sales Invoices", strCust, "SALES-GADGET", 2D)
        frmAdj.cboPayment.SelectedIndex = 0
        ' Two gadgets: 90 + 13.5 VAT = 103.5 owed.
        Dim strAdj As String = Record(frmAdj)
        ' Adjust reopens the recorded invoice; the quantity is changed to 3 and handled through
        ' AfterEdit as a typed edit would be.
        frmAdj.btnAdjust.PerformClick()
        ProgramSession.Pump()
        frmAdj.flxSales(1, 4) = 3D
        frmAdj.FlxAfterEdit(4, 1)
        ' The adjusted invoice keeps its number when recorded again.
        Assert.AreEqual(strAdj, Record(frmAdj))
        Assert.AreEqual(3D, ProgramSession.Scalar("SELECT decQty FROM tblInvoiceDocDT WHERE strInvDocID = '" & strAdj & "'"))
        ' The stored line has the new quantity, while the REV row keeps the invoice's original
        ' total of 103.5.
        Assert.AreEqual(103.5D, ProgramSession.Scalar("SELECT decTotal FROM tblInvoiceDocREV WHERE strInvDocID = '" & strAdj & "'"))
        ' Three gadgets: 135 + 20.25 VAT = 155.25. The balance equals the new total alone, so the
        ' adjustment replaced the original 103.5 instead of adding to it.
        Assert.AreEqual(155.25D, Balance(strCust))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A cash sale: paid on the spot, so a receipt row and no balance.</summary>
    <Test>
    Public Sub CashSaleLeavesAReceiptAndNoBalance()
        Dim strCust As String = NewCustomer()
        Dim frmInv As frmSales = NewDocument("Sales Invoices", strCust, "SALES-WIDGET", 1D)
        ' Payment index 1 is the cash sale.
        frmInv.cboPayment.SelectedIndex = 1
        Dim strInv As String = Record(frmInv)
        ' The receipt row takes the invoice number as its source and the full 23 as its amount.
        Assert.AreEqual(23D, ProgramSession.Scalar("SELECT decAmount FROM tblCustPay WHERE strSource = '" & strInv & "'"))
        Assert.AreEqual(0D, Balance(strCust))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A receipt that settles the customer's invoice.</summary>
    <Test>
    Public Sub ReceiptSettlesTheInvoice()
        Dim strCust As String = NewCustomer()
        Dim frmInv As frmSales = NewDocument("Sales Invoices", strCust, "SALES-GADGET", 2D)
        frmInv.cboPayment.SelectedIndex = 0
        Record(frmInv)
        ' Two gadgets: 90 + 13.5 VAT = 103.5.
        Assert.AreEqual(103.5D, Balance(strCust))

        ' The customer is picked in advance for the lookup button of the receipt form.
        ProgramSession.PickRow("frmCustomerPicker", "lvwCustomers", strCust)
        Dim frmRec As frmReceipts = CType(OpenFromPanel("Receipts"), frmReceipts)
        frmRec.cmdCustLookup.PerformClick()
        ProgramSession.Pump()
        ' Auto All allocates the receipt to the open invoices, here the single one of 103.5,
        ' before it is recorded.
        frmRec.cmdAutoAll.PerformClick()
        frmRec.btnRecord.PerformClick()
        ProgramSession.Pump()
        Assert.AreEqual(103.5D, ProgramSession.Scalar("SELECT SUM(decAmount) FROM tblCustPay WHERE strCustName = '" & strCust & "'"))
        Assert.AreEqual(0D, Balance(strCust))
        ' The receipt's preview shows the invoice paid and nothing left owing.
        Dim rowShown As DataRow = Nothing
        ' Takes the first row of the tblReceipts table in the previewed report's data, then closes
        ' the viewer so the preview returns.
        ProgramSession.Answers("frmCrystalViewer") = Sub(frm)
                                                         rowShown = CType(ProgramSession.Viewer(frm).ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).DataSource.Tables("tblReceipts").Rows(0)
                                                         frm.Close()
                                                     End Sub
        frmRec.mnuFilePreview.PerformClick()
        ' Removed right away, because the teardown does not remove answers for the viewer.
        ProgramSession.Answers.Remove("frmCrystalViewer")
        ' The preview must show the 103.5 paid and a balance of 0.
        Assert.AreEqual({103.5D, 0D}, {rowShown("decPaid"), rowShown("decBalance")})
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>An invoice saved as recurring and recalled into a new invoice.</summary>
    <Test>
    Public Sub RecurringInvoiceIsSavedAndRecalled()
        Dim strCust As String = NewCustomer()
        ' The template name carries the customer's name, so it is unique to this run.
        Dim strRE As String = "RE " & strCust
        Dim frmInv As frmSales = NewDocument("Sales Invoices", strCust, "SALES-GADGET", 2D)
        frmInv.cboPayment.SelectedIndex = 0
        Record(frmInv)
        ' Names the template in the picker and confirms it, and the save then stores the template.
        ProgramSession.Answers("frmSalesREPicker") = Sub(frm)
                                                         CType(frm, frmSalesREPicker).txtName.Text = strRE
                                                         CType(frm, frmSalesREPicker).OK_Button.PerformClick()
                                                     End Sub
        frmInv.btnSave.PerformClick()
        ProgramSession.Pump()
        ' The template has one detail row, for the invoice's single line.
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblSalesREDT WHERE strREName = '" & strRE & "'"))

        ' The template is picked in advance for Recall on a new invoice.
        ProgramSession.PickRow("frmSalesREPicker", "lvwREEntries", strRE)
        Dim frmNext As frmSales = CType(OpenFromPanel("Sales Invoices"), frmSales)
        frmNext.btnRecall.PerformClick()
        ProgramSession.Pump()
        Dim strNext As String = Record(frmNext)
        ' The customer has two invoices: the original and the one recalled from the template.
        Assert.AreEqual(2, ProgramSession.Scalar("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strCustName = '" & strCust & "'"))
        Assert.AreEqual(103.5D, ProgramSession.Scalar("SELECT decTotal FROM tblInvoiceDoc WHERE strInvDocID = '" & strNext & "'"))
        ' The two invoices of 103.5 each add up to 207.
        Assert.AreEqual(207D, Balance(strCust))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A reserved invoice number taken by the next invoice.</summary>
    <Test>
    Public Sub ReservedNumberIsUsedByAnInvoice()
        Dim strCust As String = NewCustomer()
        Dim strRes As String = ""
        ' Reserves a number with a note, reads the number the dialog shows after reserving, and
        ' closes the dialog.
        ProgramSession.Answers("frmSalesReserve") = Sub(frm)
                                                        Dim frmRes As frmSalesReserve = CType(frm, frmSalesReserve)
                                                        frmRes.txtNotes.Text = "paper book"
                                                        frmRes.cmdReserve.PerformClick()
                                                        strRes = frmRes.txtDocNumber.Text
                                                        frmRes.Close()
                                                    End Sub
        Dim frmInv As frmSales = NewDocument("Sales Invoices", strCust, "SALES-WIDGET", 1D)
        frmInv.mnuSalesReserve.PerformClick()
        ProgramSession.Pump()
        ' A reserved number is stored as an invoice row flagged as reserved.
        Assert.IsTrue(CBool(ProgramSession.Scalar("SELECT bitReserved FROM tblInvoiceDoc WHERE strInvDocID = '" & strRes & "'")))
        ' The reserved number is picked in advance for the Use Reserve menu.
        ProgramSession.PickRow("frmSalesReserveUse", "lvwReserved", strRes)
        frmInv.mnuSalesUseReserve.PerformClick()
        ProgramSession.Pump()
        frmInv.cboPayment.SelectedIndex = 0
        ' Recording the invoice must use the reserved number instead of a new one.
        Assert.AreEqual(strRes, Record(frmInv))
        ' After use, the row is no longer flagged as reserved and belongs to this customer.
        Assert.IsFalse(CBool(ProgramSession.Scalar("SELECT bitReserved FROM tblInvoiceDoc WHERE strInvDocID = '" & strRes & "'")))
        Assert.AreEqual(strCust, ProgramSession.Scalar("SELECT strCustName FROM tblInvoiceDoc WHERE strInvDocID = '" & strRes & "'"))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A recorded invoice printed from its File menu goes to the printer and is marked printed.</summary>
    <Test>
    Public Sub InvoiceIsPrintedAndMarked()
        Dim frmInv As frmSales = NewDocument("Sales Invoices", NewCustomer(), "SALES-WIDGET", 1D)
        frmInv.cboPayment.SelectedIndex = 0
        Dim strInv As String = Record(frmInv)
        frmInv.mnuFilePrint.PerformClick()
        ProgramSession.Pump()
        ' Errors is checked before the flag, so a print error is reported rather than only a
        ' missing flag.
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.IsTrue(CBool(ProgramSession.Scalar("SELECT bitPrinted FROM tblInvoiceDoc WHERE strInvDocID = '" & strInv & "'")))
    End Sub

    ''' <summary>The batch print list prints the ticked unprinted invoice and marks it printed.</summary>
    <Test>
    Public Sub BatchPrintPrintsTheTickedInvoice()
        Dim frmInv As frmSales = NewDocument("Sales Invoices", NewCustomer(), "SALES-WIDGET", 1D)
        frmInv.cboPayment.SelectedIndex = 0
        Dim strInv As String = Record(frmInv)
        ' The invoice form is closed before the batch list is opened.
        frmInv.Close()
        Dim frmBatch As frmPrintBatchesREC = CType(OpenFromPanel("Batch Print Documents"), frmPrintBatchesREC)
        ' Document type index 0 lists the invoices, and RefreshForm loads the list for that type.
        frmBatch.cboDocType.SelectedIndex = 0
        frmBatch.RefreshForm()
        ' First throws if the new invoice is not among the listed documents.
        frmBatch.lvwPrintBatch.Items.Cast(Of ListViewItem).First(Function(lvi) lvi.Text = strInv).Checked = True
        ' Any question the print raises is answered Yes.
        ProgramSession.MessageBoxAnswer = "Yes"
        frmBatch.btnPrint.PerformClick()
        ProgramSession.Pump()
        frmBatch.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.IsTrue(CBool(ProgramSession.Scalar("SELECT bitPrinted FROM tblInvoiceDoc WHERE strInvDocID = '" & strInv & "'")))
    End Sub

    ''' <summary>A sales person added from the Sales Persons list.</summary>
    <Test>
    Public Sub SalesPersonAddedFromTheList()
        ' "Rep " and ten hex characters give a name no other run uses, so the count below finds
        ' only this one.
        Dim strName As String = "Rep " & Guid.NewGuid.ToString("N").Substring(0, 10)
        ProgramSession.Answers("frmSalesPerson") = Sub(frm)
                                                       CType(frm, frmSalesPerson).txtSalesName.Text = strName
                                                       CType(frm, frmSalesPerson).OK_Button.PerformClick()
                                                   End Sub
        Dim frmList As frmSalesPersons = CType(OpenFromPanel("Sales Persons"), frmSalesPersons)
        ' New opens the sales person dialog, which the scripted answer fills and confirms.
        frmList.btnNew.PerformClick()
        ProgramSession.Pump()
        frmList.Close()
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblSalesPersons WHERE strSalesName = '" & strName & "'"))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' A new invoice's statistics list the customer's unpaid invoice and open order,
    ''' and the invoice picker opens the recorded invoice again.
    ''' </summary>
    <Test>
    Public Sub OpenDocumentsAreListedAndFound()
        Dim strCust As String = NewCustomer()
        Dim frmInv As frmSales = NewDocument("Sales Invoices", strCust, "SALES-WIDGET", 1D)
        frmInv.cboPayment.SelectedIndex = 0
        Dim strInv As String = Record(frmInv)
        frmInv.Close()
        ' The order for one gadget is recorded straight from the helper, and its form stays open
        ' until the teardown.
        Dim strOrder As String = Record(NewDocument("Sales Orders", strCust, "SALES-GADGET", 1D))
        ' One gadget: 45 + 6.75 VAT = 51.75 in open orders.
        Assert.AreEqual(51.75D, ProgramSession.Scalar("SELECT decOpenOrders FROM tblCustomers WHERE strCustName = '" & strCust & "'"))

        Dim lstListed As New List(Of String)
        ' Both statistics buttons open this window. Each time, the documents it lists are appended
        ' in order and the window is closed.
        ProgramSession.Answers("frmSalesDocInfo") = Sub(frm)
                                                        lstListed.AddRange(CType(frm, frmSalesDocInfo).lvwDocs.Items.Cast(Of ListViewItem).Select(Function(lvi) lvi.Text))
                                                        frm.Close()
                                                    End Sub
        ' No part and quantity pairs are passed, so the new invoice has only its customer.
        Dim frmNext As frmSales = NewDocument("Sales Invoices", strCust)
        frmNext.btnStatsAccBalance.PerformClick()
        frmNext.btnStatsOpenOrders.PerformClick()
        ' The account balance list must show exactly the invoice, then the open orders list
        ' exactly the order, in that order.
        CollectionAssert.AreEqual({strInv, strOrder}, lstListed)

        ' The recorded invoice is picked in advance, and any message box raised while opening it
        ' is answered Yes.
        ProgramSession.PickRow("frmSalesDocPicker", "lvwDocs", strInv)
        ProgramSession.MessageBoxAnswer = "Yes"
        frmNext.btnOpen.PerformClick()
        ProgramSession.Pump()
        Assert.AreEqual(strInv, frmNext.txtDocNumber.Text)
        ' The reopened invoice shows its total of 23.
        Assert.AreEqual(23D, frmNext.nudTotal.Value)
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A recorded invoice e-mailed from its File menu (sent through Outlook directly) is marked e-mailed.</summary>
    <Test>
    Public Sub InvoiceIsEmailedAndMarked()
        Dim frmInv As frmSales = NewDocument("Sales Invoices", NewCustomer(), "SALES-WIDGET", 1D)
        frmInv.cboPayment.SelectedIndex = 0
        Dim strInv As String = Record(frmInv)
        ' Sends with both mail options on, so the File menu's e-mail goes straight out without a
        ' preview.
        ViaOutlook(Sub() frmInv.mnuFileEmail.PerformClick())
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.IsTrue(CBool(ProgramSession.Scalar("SELECT bitEmailed FROM tblInvoiceDoc WHERE strInvDocID = '" & strInv & "'")))
    End Sub

    ''' <summary>The batch e-mail list sends the ticked unsent invoice and marks it e-mailed.</summary>
    <Test>
    Public Sub BatchEmailSendsTheTickedInvoice()
        Dim frmInv As frmSales = NewDocument("Sales Invoices", NewCustomer(), "SALES-WIDGET", 1D)
        frmInv.cboPayment.SelectedIndex = 0
        Dim strInv As String = Record(frmInv)
        frmInv.Close()
        Dim frmBatch As frmEmailBatchesREC = CType(OpenFromPanel("Batch E-mail Documents"), frmEmailBatchesREC)
        ' Document type index 0 lists the invoices.
        frmBatch.cboDocType.SelectedIndex = 0
        frmBatch.RefreshForm()
        frmBatch.lvwEmailBatch.Items.Cast(Of ListViewItem).First(Function(lvi) lvi.Text = strInv).Checked = True
        ' The batch send runs with the mail options on and is reset afterwards.
        ViaOutlook(Sub() frmBatch.btnEmail.PerformClick())
        frmBatch.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Assert.IsTrue(CBool(ProgramSession.Scalar("SELECT bitEmailed FROM tblInvoiceDoc WHERE strInvDocID = '" & strInv & "'")))
    End Sub

    ''' <summary>A sales cycle defined for a customer and run makes the customer's invoice; the cycle edited afterwards keeps its last run and its one customer.</summary>
    <Test>
    Public Sub SalesCycleRunInvoicesItsCustomer()
        Dim strCust As String = NewCustomer()
        ' Substring(5) drops the "Cust " prefix and keeps the ten hex characters, so the cycle
        ' name is unique as well.
        Dim strCycle As String = "Cyc " & strCust.Substring(5)
        ProgramSession.Answers("frmSalesCycle") = Sub(frm)
                                                      Dim frmCycle As frmSalesCycle = CType(frm, frmSalesCycle)
                                                      frmCycle.txtCycName.Text = strCycle
                                                      frmCycle.txtReference.Text = "Monthly fee"
                                                      ' The customer is added to the cycle's list by name;
                                                      ' that one customer must be stored.
                                                      frmCycle.lvwCustomers.Items.Add(strCust)
                                                      ' Makes sure row 1 exists before it is filled.
                                                      If frmCycle.flxSales.Rows.Count < 2 Then frmCycle.flxSales.Rows.Count = 2
                                                      ' The cycle grid takes part, description, quantity
                                                      ' and price in columns 1 to 4: two gadgets at 45.
                                                      frmCycle.flxSales(1, 1) = "SALES-GADGET"
                                                      frmCycle.flxSales(1, 2) = "Gadget"
                                                      frmCycle.flxSales(1, 3) = 2D
                                                      frmCycle.flxSales(1, 4) = 45D
                                                      frmCycle.OK_Button.PerformClick()
                                                  End Sub
        Dim frmCycles As frmSalesCycles = CType(OpenFromPanel("Sales Cycles"), frmSalesCycles)
        frmCycles.btnNew.PerformClick()
        ProgramSession.Pump()
        frmCycles.lvwCycles.Items.Cast(Of ListViewItem).First(Function(lvi) lvi.Text = strCycle).Selected = True
        ' Open forms are noted before Run, so the run form it opens can be found as the new one.
        Dim lstBefore As List(Of Form) = Application.OpenForms.Cast(Of Form).ToList()
        frmCycles.btnRun.PerformClick()
        ProgramSession.Pump()
        Dim frmRun As frmSalesCycleRun = Application.OpenForms.OfType(Of frmSalesCycleRun).First(Function(frm) Not lstBefore.Contains(frm))
        ' Running the cycle creates the customer's invoice.
        frmRun.cmdRun.PerformClick()
        ProgramSession.Pump()
        frmRun.Close()
        ' Editing the cycle after its run keeps the date of that run.
        ProgramSession.Answers("frmSalesCycle") = Sub(frm) CType(frm, frmSalesCycle).OK_Button.PerformClick()
        frmCycles.lvwCycles.Items.Cast(Of ListViewItem).First(Function(lvi) lvi.Text = strCycle).Selected = True
        frmCycles.btnEdit.PerformClick()
        ProgramSession.Pump()
        frmCycles.Close()
        ' Two gadgets: 90 + 13.5 VAT = 103.5, found by the cycle's reference.
        Assert.AreEqual(103.5D, ProgramSession.Scalar("SELECT decTotal FROM tblInvoiceDoc WHERE strCustName = '" & strCust & "' AND strReference = 'Monthly fee'"))
        Assert.AreEqual(103.5D, Balance(strCust))
        ' The edit must not clear the date of the last run.
        Assert.IsFalse(IsDBNull(ProgramSession.Scalar("SELECT dteLastProcDate FROM tblCycles WHERE strCycName = '" & strCycle & "'")))
        ' After the edit the cycle still has exactly one customer row.
        Assert.AreEqual(1, ProgramSession.Scalar("SELECT COUNT(*) FROM tblCyclesC WHERE strCycName = '" & strCycle & "'"))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>Bulk recall: the ticked recurring invoice is recorded again and sent to its customer.</summary>
    <Test>
    Public Sub BulkRecallRecordsTheTickedRecurringInvoice()
        Dim strCust As String = NewCustomer()
        ' The third template, the only one ticked later, is the one with one widget.
        Dim strRE As String = "Bulk " & strCust & " 3"
        Dim frmInv As frmSales = NewDocument("Sales Invoices", strCust, "SALES-WIDGET", 2D)
        frmInv.cboPayment.SelectedIndex = 0
        ' Two templates of two widgets listed before the ticked one of one: they are left alone.
        For Each strName As String In {"Bulk " & strCust & " 1", "Bulk " & strCust & " 2", strRE}
            ' Only before the third save is the quantity set to 1 and handled through AfterEdit,
            ' so the first two templates hold two widgets and the third holds one.
            If strName = strRE Then frmInv.flxSales(1, 4) = 1D : frmInv.FlxAfterEdit(4, 1)
            ' The handler names the template being saved and confirms it. Each loop pass sets it
            ' again with that pass's name.
            ProgramSession.Answers("frmSalesREPicker") = Sub(frm)
                                                             CType(frm, frmSalesREPicker).txtName.Text = strName
                                                             CType(frm, frmSalesREPicker).OK_Button.PerformClick()
                                                         End Sub
            ' The invoice itself is never recorded; only the templates are saved from it.
            frmInv.btnSave.PerformClick()
            ProgramSession.Pump()
        Next
        frmInv.btnRecallBulk.PerformClick()
        ProgramSession.Pump()
        Dim frmBulk As frmSalesREBulk = Application.OpenForms.OfType(Of frmSalesREBulk).Last()
        For Each lvi As ListViewItem In frmBulk.lvwREEntries.Items
            ' Ticks the third template and unticks every other entry.
            lvi.Checked = (lvi.Text = strRE)
        Next
        ' Processing runs with the mail options on, since the recorded invoice is also sent to the
        ' customer.
        ViaOutlook(Sub() frmBulk.btnProcessInvoices.PerformClick())
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        ' One invoice of one widget, 23. A processed two-widget template would have added a 46 and
        ' a higher balance.
        Assert.AreEqual(23D, ProgramSession.Scalar("SELECT decTotal FROM tblInvoiceDoc WHERE strCustName = '" & strCust & "'"))
        Assert.AreEqual(23D, Balance(strCust))
    End Sub

    ''' <summary>The credit-hold rule: no invoice is recorded for a customer on hold, while a quote still is.</summary>
    <Test>
    Public Sub CreditHoldRefusesInvoicesButNotQuotes()
        Dim strCust As String = NewCustomer()
        ' The hold is set directly on the new customer before any document is made.
        ProgramSession.Scalar("UPDATE tblCustomers SET bitCreditHold = 1 WHERE strCustName = '" & strCust & "'")
        Dim frmInv As frmSales = NewDocument("Sales Invoices", strCust, "SALES-WIDGET", 1D)
        frmInv.cboPayment.SelectedIndex = 0
        Record(frmInv)
        ' Recording the invoice is refused, and the refusal reaches Errors with "credit hold" in
        ' its text.
        StringAssert.Contains("credit hold", String.Join(" ", ProgramSession.Errors))
        Assert.AreEqual(0, ProgramSession.Scalar("SELECT COUNT(*) FROM tblInvoiceDoc WHERE strCustName = '" & strCust & "'"))
        ' Errors is cleared so the final check covers only the quote.
        ProgramSession.Errors.Clear()
        Dim strQuote As String = Record(NewDocument("Sales Quotes", strCust, "SALES-WIDGET", 1D))
        ' The quote is recorded for the same customer while the hold is still on.
        Assert.AreEqual(strCust, ProgramSession.Scalar("SELECT strCustName FROM tblOrderDoc WHERE strOrdDocID = '" & strQuote & "'"))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>A reminder letter printed for a customer who owes money.</summary>
    <Test>
    Public Sub CollectionLetterIsPrintedForTheDebtor()
        Dim strCust As String = NewCustomer()
        Dim frmInv As frmSales = NewDocument("Sales Invoices", strCust, "SALES-WIDGET", 1D)
        frmInv.cboPayment.SelectedIndex = 0
        Record(frmInv)
        frmInv.Close()
        ' Printed output is looked for as files in this folder under the user's application data;
        ' the folder is created if missing.
        Dim strPrinter As String = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Obberen", "Printer")
        IO.Directory.CreateDirectory(strPrinter)
        ' The files already there are noted, so only the files this print adds are checked.
        Dim lstBefore As String() = IO.Directory.GetFiles(strPrinter)

        Dim frmLetters As frmColLetters = CType(OpenFromPanel("Collection Letters"), frmColLetters)
        ' RefreshForm loads the letter list; it must include this customer, who owes 23.
        frmLetters.RefreshForm()
        ' Row 0 is the header row. Column 0 is ticked only on the row whose name in column 1 is
        ' this customer's.
        For intRow As Integer = 1 To frmLetters.flxCollection.Rows.Count - 1
            frmLetters.flxCollection(intRow, 0) = (CStr(frmLetters.flxCollection(intRow, 1)) = strCust)
        Next
        ' The first form in the list is used, and the letter goes to print.
        frmLetters.cboForm.SelectedIndex = 0
        frmLetters.optPrint.Checked = True
        frmLetters.btnSendNow.PerformClick()
        ProgramSession.Pump()
        frmLetters.Close()
        CollectionAssert.IsEmpty(ProgramSession.Errors)
        Dim lstPrinted As String() = IO.Directory.GetFiles(strPrinter).Except(lstBefore).ToArray()
        ' Exactly one new file. Its name starts with the collection letter form's name, and its
        ' text contains the customer's name.
        Assert.AreEqual(1, lstPrinted.Length)
        StringAssert.StartsWith("CollectionLtrRem", IO.Path.GetFileName(lstPrinted(0)))
        StringAssert.Contains(strCust, IO.File.ReadAllText(lstPrinted(0)))
    End Sub

    ''' <summary>An item of the test's own made from the sample's WIDGET with these columns changed, priced on every list as the item form prices one.</summary>
    Private Function NewItemLike(ByVal strPart As String, ByVal strType As String, ByVal strAcctSet As String, ByVal strExpAcct As String) As String
        ' The same column list names the columns in the INSERT and, after the replacements, forms
        ' the SELECT from the sample item.
        Dim strColumns As String = "strDesc, intType, strCategory, strAcctSet, intExpAcct, decCostOnPO, bitUseLPPOnPO, intReorderQty, strBuyUnit, strStockUnit, decBuyToStock, bitAllowPriceChg, dteDateLastSale, dteLastPurchase, decLastPPUnit, dteLastUpdated, bitUseBOM, intBOMQty, strAddInfo, bitInactive, decSumAvail, decSumAlloc, decSumOnHand, decSumValue, decSumOnOrder, decSumOpenQty, decSumOpenValue, decSumValYearStart, decSumQtyYearStart, decSumAmtSoldYTD, decSumAmtSoldLY, decSumQtySoldYTD, decSumQtySoldLY, decSumCOGSYTD, decSumCOGSLY, intSumNumTransYTD, intSumNumTransLY, bitAutoBuild, strField1, strField2, strField3, strField4, strField5, strField6, strBarCode"
        ' Replace swaps a column name in the SELECT list only, for a literal or another
        ' expression, so those columns get new values while the rest are copied from WIDGET.
        ' Passing a column's own name, as the interest test does with intExpAcct, copies it
        ' unchanged.
        ProgramSession.Scalar("INSERT INTO tblInv (strPartNumber, " & strColumns & ") SELECT '" & strPart & "', " & strColumns.Replace("intType", strType).Replace("strAcctSet", strAcctSet).Replace("intExpAcct", strExpAcct) & " FROM tblInv WHERE strPartNumber = 'WIDGET'; " &
            "INSERT INTO tblInvPrice (strPartNumber, strPricelist, decSelling) SELECT '" & strPart & "', strPricelist, 0 FROM tblPricelists")
        Return strPart
    End Function

    ''' <summary>Interest on a customer's unpaid invoice from its date to the run date is billed on an invoice of the service item and tax code picked.</summary>
    <Test>
    Public Sub InterestIsInvoicedOnTheUnpaidInvoice()
        Dim strCust As String = NewCustomer()
        ' Net due days of 0 make the invoice fall due on its own date.
        ProgramSession.Scalar("UPDATE tblCustomers SET intNetDue = 0 WHERE strCustName = '" & strCust & "'")
        Dim frmInv As frmSales = NewDocument("Sales Invoices", strCust, "SALES-WIDGET", 1D)
        frmInv.cboPayment.SelectedIndex = 0
        ' The invoice is dated at the earliest date allowed, the start of the period the interest
        ' runs over.
        frmInv.dtpDocDate.Value = mSysVariables.dteEarliestAllowed
        Record(frmInv)
        ' An APR of 36.5% on 23 over 365 days comes to 0.023 a day. For example, 31 days gives
        ' 0.713, rounded to 0.71.
        Dim decInterest As Decimal = Math.Round(23D * 0.365D * (mSysVariables.dteSessionDate - mSysVariables.dteEarliestAllowed).Days / 365D, 2)
        ' With no days between the two dates the interest is 0, and Assume then makes the test
        ' inconclusive instead of failing it.
        Assume.That(decInterest, Iz.GreaterThan(0D), "the session date is the first of the year")
        Dim strService As String = "SVC" & Guid.NewGuid.ToString("N").Substring(0, 7)
        ' A new service account set for the interest item; its name is unique to this run.
        ProgramSession.Scalar("INSERT INTO tblAccountSets (strAcctSet, strDesc, blnService, blnInactive, intGLAsset, intGLRevenue, intGLExpCOGS, intGLVariance) VALUES ('" & strService & "', 'Services', 1, 0, 0, 40000000, 50000000, 0)")
        ' The item is made with type 4 and the new account set, and keeps WIDGET's expense
        ' account.
        NewItemLike(strService, "4", "'" & strService & "'", "intExpAcct")
        ' The item and the tax code "E" are picked in advance for the item and tax buttons of the
        ' interest form.
        ProgramSession.PickRow("frmInvPicker", "lvwItems", strService)
        ProgramSession.PickRow("frmTaxCodePicker", "lvwTaxCode", "E")
        Dim frmInt As frmSalesInterest = CType(OpenFromPanel("Interest Charges"), frmSalesInterest)
        frmInt.cmdItem.PerformClick()
        frmInt.cmdTax.PerformClick()
        ' 36.5 here matches the 0.365 factor in the expected amount above.
        frmInt.nudAPR.Value = 36.5D
        Dim lviCust As ListViewItem = frmInt.lvwCustomers.Items.Cast(Of ListViewItem).First(Function(lvi) lvi.Text = strCust)
        lviCust.Checked = True
        frmInt.cmdRun.PerformClick()
        ProgramSession.Pump()
        ' After the run, the customer's row shows in its fourth column the number of the interest
        ' invoice it created.
        Dim strInterest As String = lviCust.SubItems(3).Text
        frmInt.Close()
        ' The number is passed as the message, so a failure shows which invoice was queried.
        Assert.AreEqual(decInterest, ProgramSession.Scalar("SELECT decTotal FROM tblInvoiceDoc WHERE strInvDocID = '" & strInterest & "' AND strCustName = '" & strCust & "'"), strInterest)
        Assert.AreEqual(strService, ProgramSession.Scalar("SELECT strPartNumber FROM tblInvoiceDocDT WHERE strInvDocID = '" & strInterest & "'"))
        ' The interest is owed on top of the 23 invoice.
        Assert.AreEqual(23D + decInterest, Balance(strCust))
        ' The next run charges from this run's date on.
        Assert.AreEqual(mSysVariables.dteSessionDate, ProgramSession.Scalar("SELECT MAX(dteIntDate) FROM tblCustTransDT WHERE lngCustTrID IN (SELECT lngCustTrID FROM tblCustTrans WHERE strCustName = '" & strCust & "')"))
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub

    ''' <summary>
    ''' On an invoice, the credit button shows the customer's limit and what is left of it, the discount menu adds
    ''' a 10% line of the sales discount item, and adjusting it once recorded asks a user who is no administrator for an
    ''' administrator's password until the right one is given.
    ''' </summary>
    <Test>
    Public Sub InvoiceDiscountCreditInfoAndAuthorization()
        Dim strCust As String = NewCustomer()
        ' Credit control is on with a limit of 500.
        ProgramSession.Scalar("UPDATE tblCustomers SET bitCreditCtrl = 1, decCreditLimit = 500 WHERE strCustName = '" & strCust & "'")
        ' The discount item is made once, with type 4 replaced by 5 and expense account 41000000,
        ' and is reused on later runs.
        If CInt(ProgramSession.Scalar("SELECT COUNT(*) FROM tblInv WHERE strPartNumber = 'SALES-DISCOUNT'")) = 0 Then NewItemLike("SALES-DISCOUNT", "5", "strAcctSet", "41000000")
        ' With this option, adjusting a recorded invoice needs an administrator. The Finally below
        ' turns it off again.
        ProgramSession.Scalar("UPDATE tblCoOpts SET bitInvAdjAdmn = 1")
        Try
            ' Five widgets at 20 come to 100 before the discount.
            Dim frmInv As frmSales = NewDocument("Sales Invoices", strCust, "SALES-WIDGET", 5D)
            Dim strCredit As String = Nothing
            ProgramSession.Answers("frmCreditInfo") = Sub(frm)
                                                          Dim dlgCredit As frmCreditInfo = CType(frm, frmCreditInfo)
                                                          ' Joins the customer number, the credit limit and
                                                          ' the credit available with bars, so the checks
                                                          ' below can test each part.
                                                          strCredit = dlgCredit.txtNumber.Text & "|" & dlgCredit.txtARCreditLimit.Text & "|" & dlgCredit.txtARCreditAvailable.Text
                                                          dlgCredit.btnOK.PerformClick()
                                                      End Sub
            frmInv.btnStatsCreditAvailable.PerformClick()
            ProgramSession.Answers("frmDiscount") = Sub(frm)
                                                        Dim dlgDisc As frmDiscount = CType(frm, frmDiscount)
                                                        dlgDisc.nudPercent.Value = 10D
                                                        ' The dialog is closed whether or not OK is enabled
                                                        ' at 10%. A cancel leaves no discount line, and the
                                                        ' assertion on -10 fails.
                                                        If dlgDisc.OK_Button.Enabled Then dlgDisc.OK_Button.PerformClick() Else dlgDisc.Cancel_Button.PerformClick()
                                                    End Sub
            frmInv.mnuSalesDiscount.PerformClick()
            frmInv.cboPayment.SelectedIndex = 0
            Dim strInv As String = Record(frmInv)
            StringAssert.StartsWith(strCust & "|", strCredit)
            StringAssert.Contains("500", strCredit)
            ' 10% of 100 is a discount line of -10 before tax.
            Assert.AreEqual(-10D, ProgramSession.Scalar("SELECT SUM(decLineTotExc) FROM tblInvoiceDocDT WHERE strPartNumber = 'SALES-DISCOUNT' AND strInvDocID = '" & strInv & "'"))
            ' (100 - 10) plus 15% VAT is 103.5.
            Assert.AreEqual(103.5D, ProgramSession.Scalar("SELECT decTotal FROM tblInvoiceDoc WHERE strInvDocID = '" & strInv & "'"))

            Dim astrTyped As New List(Of String)
            ProgramSession.Answers("frmAuthorization") = Sub(frm)
                                                             Dim dlgAuth As frmAuthorization = CType(frm, frmAuthorization)
                                                             ' The first prompt gets a wrong password, and every
                                                             ' later one gets the right one. Each prompt is
                                                             ' recorded as user and password.
                                                             dlgAuth.txtPassword.Text = If(astrTyped.Count = 0, "wrong", "admin")
                                                             astrTyped.Add(dlgAuth.lvwUsers.SelectedItems(0).Text & ":" & dlgAuth.txtPassword.Text)
                                                             dlgAuth.OK_Button.PerformClick()
                                                         End Sub
            ' The current user is made a non-administrator for the adjustment and restored in the
            ' Finally even if it throws.
            mSystemVariables.PL_oCurrentUser.IsAdmin = False
            Try
                frmInv.btnAdjust.PerformClick()
                ProgramSession.Pump()
            Finally
                mSystemVariables.PL_oCurrentUser.IsAdmin = True
            End Try
            ' Exactly two prompts, wrong then right, both for Administrator. A third prompt would
            ' add a third entry and fail.
            CollectionAssert.AreEqual({"Administrator:wrong", "Administrator:admin"}, astrTyped)
            ' Record being enabled shows the adjustment went ahead once the right password was
            ' given.
            Assert.IsTrue(frmInv.btnRecord.Enabled)
        Finally
            ProgramSession.Scalar("UPDATE tblCoOpts SET bitInvAdjAdmn = 0")
        End Try
        CollectionAssert.IsEmpty(ProgramSession.Errors)
    End Sub
End Class
