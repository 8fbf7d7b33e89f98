Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Tax

''' <summary>
''' Recording of sales documents. Quotes and orders go to tblOrderDoc/DT; an invoice or credit
''' note posts in one transaction to tblInvoiceDoc/DT, the customer's transactions and balance,
''' tax, inventory (clInvEntry) and the journal (clGLEntry), so either all of it is kept or none.
''' </summary>
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region " Lines "
    ''' <summary>One grid line as it is recorded: amounts from its tax line when tax is set up.</summary>
    Private Class clSalesLine
        ''' <summary>
        ''' Location can be empty here. ProcessInvoice fills it from DefaultLocation before stock is
        ''' posted, but quotes and orders store it as it is.
        ''' </summary>
        Friend PartNumber, Location, Description, Unit, TaxCode As String
        Friend ItemType As Integer
        ''' <summary>
        ''' QtyRemaining is written only to tblOrderDocDT. Invoices record Qty alone.
        ''' </summary>
        Friend Qty, QtyRemaining, PriceEaExc, SubTotal, Tax As Decimal
        ''' <summary>
        ''' Nothing when the grid cell holds no clTaxLine. Such a line posts no tax rows or tax
        ''' journal entries.
        ''' </summary>
        Friend TaxLine As clTaxLine
    End Class

    ''' <summary>
    ''' The grid's filled lines. Tax and subtotal come from each line's clTaxLine as CalcTotals
    ''' sums them, so the document's totals and its postings agree to the cent.
    ''' </summary>
    Private Function GetSalesLines() As List(Of clSalesLine)
        ' Rows are taken in grid order, so the position in this list becomes the intLineNo later
        ' written by the record methods.
        Dim colLines As New List(Of clSalesLine)
        ' The loop starts at row 1, so row 0 is never read.
        For intRow As Integer = 1 To flxSales.Rows.Count - 1
            ' Rows with no part number are skipped, including blank rows added for entry. In VB,
            ' CStr of an empty cell gives a zero-length string, so cleared cells are skipped too.
            If Len(CStr(flxSales(intRow, COL_SZPART))) = 0 Then Continue For
            Dim objLine As New clSalesLine
            objLine.PartNumber = CStr(flxSales(intRow, COL_SZPART))
            objLine.Location = CStr(flxSales(intRow, COL_SZLOC))
            objLine.Description = CStr(flxSales(intRow, COL_SZDESC))
            objLine.Unit = CStr(flxSales(intRow, COL_SZUM))
            objLine.TaxCode = CStr(flxSales(intRow, COL_SZTAXCODE))
            objLine.ItemType = CInt(flxSales(intRow, COL_ITEMTYPE))
            objLine.Qty = CDec(flxSales(intRow, COL_DBLQTY))
            ' An order line loaded for adjusting keeps what is still to be invoiced (column 14).
            objLine.QtyRemaining = If(CDec(flxSales(intRow, 13)) > 0, CDec(flxSales(intRow, 14)), objLine.Qty)
            objLine.PriceEaExc = CDec(flxSales(intRow, COL_DBLUNITP))
            ' TryCast gives Nothing instead of throwing when the cell is empty or holds something
            ' else.
            objLine.TaxLine = TryCast(flxSales(intRow, COL_TAXOBJ), clTaxLine)
            ' Without tax, or without a tax object, the subtotal is read from column 9 and tax is
            ' zero. For example, a total ex VAT of 37.04 gives SubTotal 37.04 and Tax 0.
            If Not oTaxCodes.TaxNotSetup AndAlso objLine.TaxLine IsNot Nothing Then
                objLine.SubTotal = objLine.TaxLine.ReturnSubTotal
                objLine.Tax = objLine.TaxLine.ReturnTotalTax
            Else
                objLine.SubTotal = CDec(flxSales(intRow, COL_TOTRICEWOTAX))
                objLine.Tax = 0D
            End If
            colLines.Add(objLine)
        Next
        Return colLines
    End Function

    ''' <summary>
    ''' Takes the next number of a tblLastIDs column inside the transaction and stores it, so two
    ''' users recording at once never get the same document number.
    ''' </summary>
    Private Function TakeNextNumber(ByVal sqlTrans As SqlTransaction, ByVal Column As String) As Long
        ' Reads the highest stored number plus one, then writes it back, so tblLastIDs always
        ' holds the last number taken. For example, a stored 41 returns 42 and stores 42. Column
        ' is joined into the SQL text; every call here passes a fixed column name.
        Dim lngNumber As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(" & Column & "), 0) + 1 FROM tblLastIDs", cn, sqlTrans).ExecuteScalar)
        Dim cmdUpdate As New SqlCommand("UPDATE tblLastIDs SET " & Column & " = @SQNum", cn, sqlTrans)
        cmdUpdate.Parameters.AddWithValue("@SQNum", lngNumber)
        cmdUpdate.ExecuteNonQuery()
        Return lngNumber
    End Function

    ''' <summary>The default stock location, for lines that carry none (services, journal codes).</summary>
    Private Function DefaultLocation(ByVal sqlTrans As SqlTransaction) As String
        ' Rows flagged bitDefault sort first. If none is flagged, the alphabetically first
        ' location is used. ExecuteScalar returns only the first column of the first row.
        Dim objLoc As Object = New SqlCommand("SELECT strLocName FROM tblInvLoc ORDER BY bitDefault DESC, strLocName", cn, sqlTrans).ExecuteScalar
        ' The throw happens inside the caller's transaction, so the caller's Catch rolls back
        ' everything written so far.
        If objLoc Is Nothing OrElse IsDBNull(objLoc) Then Throw New InvalidUserOperationException("No inventory location has been set up.")
        Return CStr(objLoc)
    End Function

    ''' <summary>
    ''' Runs one parameterised statement inside the transaction; values pair with @p0, @p1... A value
    ''' left Nothing (a cleared grid cell) is stored as "", as the loaders read the columns back with CStr.
    ''' </summary>
    Private Sub ExecSQL(ByVal sqlTrans As SqlTransaction, ByVal SQL As String, ByVal ParamArray Values() As Object)
        ' Placeholders are named @p plus the value's position, so the SQL may use one placeholder
        ' more than once, as @p0 and @p5 are reused elsewhere in this class.
        Dim cmdSQL As New SqlCommand(SQL, cn, sqlTrans)
        For intValue As Integer = 0 To Values.Length - 1
            ' Only Nothing becomes "". DBNull.Value is not Nothing, so it passes through and is
            ' stored as NULL.
            cmdSQL.Parameters.AddWithValue("@p" & intValue, If(Values(intValue), ""))
        Next
        cmdSQL.ExecuteNonQuery()
    End Sub

    ''' <summary>The selected sales person, or NULL when none is chosen.</summary>
    Private Function SalesPersonValue() As Object
        ' SelectedIndex is -1 when nothing is chosen. CObj gives both branches the common type
        ' Object.
        Return If(cboSalesPerson.SelectedIndex < 0, CObj(DBNull.Value), cboSalesPerson.Text)
    End Function

    ''' <summary>A tax line as stored in imgTaxObj, or NULL for lines without one.</summary>
    Private Shared Function TaxObjectValue(ByVal TaxLine As clTaxLine) As Object
        ' The serialized tax line is what ReverseInvoice later deserializes to post the tax back.
        Return If(TaxLine Is Nothing, CObj(DBNull.Value), modTxFunctions.TaxObjectSerialize(TaxLine))
    End Function
#End Region

#Region " Quotes and orders "
    ''' <summary>
    ''' Records a quote or sales order. An adjusted document is rewritten under its own number; a
    ''' converted quote is cleared; an order updates the stock allocated to orders and the
    ''' customer's open-order total.
    ''' </summary>
    Private Sub ProcessDocument()
        ' Declared outside the Try so the Catch can tell whether a transaction was started. A
        ' failure in GetSalesLines or cn.Open leaves it Nothing, with nothing to roll back.
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            Dim colLines As List(Of clSalesLine) = GetSalesLines()
            ' The document totals are the sums of the line values, so the header always matches
            ' the sum of its detail rows.
            Dim decSub As Decimal = 0, decTax As Decimal = 0
            For Each objLine As clSalesLine In colLines
                decSub += objLine.SubTotal : decTax += objLine.Tax
            Next
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction
            ' An adjusted document deletes its detail rows before the header, then re-inserts both
            ' under the number already in txtDocNumber. No new number is taken.
            If blnAdjusting Then
                ExecSQL(sqlTrans, "DELETE FROM tblOrderDocDT WHERE strOrdDocID = @p0", txtDocNumber.Text)
                ExecSQL(sqlTrans, "DELETE FROM tblOrderDoc WHERE strOrdDocID = @p0", txtDocNumber.Text)
            ElseIf TransactionType = SalesType.SalesOrder Then
                ' The counter is set from tblLastIDs inside the transaction before
                ' GetNextDocNumber rebuilds txtDocNumber.
                lngNextSONumber = TakeNextNumber(sqlTrans, "lngSONumber")
                txtDocNumber.Text = GetNextDocNumber()
            Else
                lngNextQuoteNumber = TakeNextNumber(sqlTrans, "lngQuoteNumber")
                txtDocNumber.Text = GetNextDocNumber()
            End If
            Dim strDoc As String = txtDocNumber.Text

            ' intDocType is 1 for a sales order and 2 for a quote. UpdateOpenOrders counts only
            ' type 1. The printed, emailed and cleared flags all start at 0.
            ExecSQL(sqlTrans, "INSERT INTO tblOrderDoc (strOrdDocID, intDocType, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, decSubTotal, decVAT, decTotal, strNotes, bitPrinted, bitEmailed, bitCleared, strSalesName, strAddInfo) " & _
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, 0, 0, 0, @p14, @p15)", _
                    strDoc, If(TransactionType = SalesType.SalesOrder, 1, 2), Date.Today, dtpDocDate.Value.Date, dtpReqDate.Value.Date, PL_oCurrentUser.UserName, _
                    txtCustName.Text, txtCustomerInfo.Text, txtShipTo.Text, txtReference.Text, decSub, decTax, decSub + decTax, txtNotes.Text, SalesPersonValue(), txtAddInfo.Text)
            ' Numbering restarts at 1 and follows list order, so blank grid rows leave no gaps.
            Dim intLineNo As Integer = 0
            For Each objLine As clSalesLine In colLines
                intLineNo += 1
                ' The inclusive unit price is the line total with tax divided by quantity, to 4
                ' places. For example, 100 + 15 tax over quantity 3 gives 38.3333. A zero quantity
                ' throws here, and the Catch rolls the document back.
                ExecSQL(sqlTrans, "INSERT INTO tblOrderDocDT (strOrdDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, decPriceEaExc, decLineTotExc, decLineTaxAmt, decPriceEaInc, decLineTotInc, strTaxCode, imgTaxObj) " & _
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15)", _
                        strDoc, intLineNo, objLine.PartNumber, objLine.Location, objLine.Description, objLine.Qty, objLine.QtyRemaining, objLine.Unit, objLine.ItemType, _
                        objLine.PriceEaExc, objLine.SubTotal, objLine.Tax, Math.Round((objLine.SubTotal + objLine.Tax) / objLine.Qty, 4), objLine.SubTotal + objLine.Tax, objLine.TaxCode, TaxObjectValue(objLine.TaxLine))
            Next

            ' When a quote becomes an order, the quote is marked cleared in the same transaction,
            ' so both change together or not at all.
            If blnQuoteToSo Then ExecSQL(sqlTrans, "UPDATE tblOrderDoc SET bitCleared = 1 WHERE strOrdDocID = @p0", strExistingQuoteNumber)
            If TransactionType = SalesType.SalesOrder Then
                ' Runs after the detail rows are inserted, so the allocation and open-order total
                ' include this order's lines.
                Dim oAllocated As New clInvAllocated
                oAllocated.SyncAllocated(sqlTrans, False, strDoc, Nothing)
                UpdateOpenOrders(sqlTrans)
            End If
            ' Nothing is kept until this commit. Any earlier exception reaches the rollback.
            sqlTrans.Commit()
        Catch ex As Exception
            Try
                ' A failure during rollback is swallowed so the original error is the one shown.
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ' Exit Sub skips the counter update, the lock-down and the refresh, so the form stays
            ' editable and can be recorded again.
            Exit Sub
        Finally
            Try
                ' The Finally block also runs on Exit Sub, so the connection is closed on both
                ' success and failure.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Only newly numbered documents advance the in-memory counter. An adjustment kept its
        ' existing number.
        If Not blnAdjusting Then
            If TransactionType = SalesType.SalesOrder Then lngNextSONumber += 1 Else lngNextQuoteNumber += 1
        End If
        blnAdjusting = False
        LockDownAfterRecord()
        MainForm.RefreshAllForms()
    End Sub

    ''' <summary>The customer's open-order total: the sum of its sales orders not cleared.</summary>
    Private Sub UpdateOpenOrders(ByVal sqlTrans As SqlTransaction)
        ' The open-order total is recomputed from scratch, not incremented, so adjusting or
        ' clearing an order cannot make it drift. For example, two uncleared orders of 100 and 250
        ' give 350. @p0 is used twice with one value.
        ExecSQL(sqlTrans, "UPDATE tblCustomers SET decOpenOrders = (SELECT ISNULL(SUM(decTotal), 0) FROM tblOrderDoc WHERE strCustName = @p0 AND bitCleared = 0 AND intDocType = 1) WHERE strCustName = @p0", txtCustName.Text)
    End Sub
#End Region

#Region " Invoices "
    ''' <summary>
    ''' Records an invoice, or a credit note when the total is negative. A cash sale (any payment
    ''' method but account) is received in the same journal. An adjusted invoice is first reversed
    ''' (ReverseInvoice) and then recorded again under its own number; a reserved number replaces
    ''' its placeholder row.
    ''' </summary>
    Private Sub ProcessInvoice()
        Dim sqlTrans As SqlTransaction = Nothing
        ' Set only on the path that takes a new number. It decides after commit whether a counter
        ' advances.
        Dim blnNewNumber As Boolean = False
        Try
            Dim colLines As List(Of clSalesLine) = GetSalesLines()
            Dim decSub As Decimal = 0, decTax As Decimal = 0
            For Each objLine As clSalesLine In colLines
                decSub += objLine.SubTotal : decTax += objLine.Tax
            Next
            Dim decTotal As Decimal = decSub + decTax
            ' Payment index 0 is on account. Any higher index is a cash sale received into the
            ' bank account typed in txtAcctNumber. CInt throws if that text is not a number.
            Dim blnCash As Boolean = cboPayment.SelectedIndex > 0
            Dim intBank As Integer = If(blnCash, CInt(txtAcctNumber.Text), 0)

            ' An account sale may not take the customer past the credit limit, unless the billing
            ' run that set the customer asked to ignore it.
            If blnUseCreditLimit AndAlso Not blnIgnoreCreditLimit AndAlso Not blnCash AndAlso decTotal > 0 AndAlso Not blnAdjustingInv AndAlso _
                    CDec(txtStatsAccBalance.Tag) + decTotal > decCreditLimitAmount Then
                ' The check runs before the transaction starts, so nothing is written. For
                ' example, a balance of 900 plus a total of 200 against a limit of 1000 gives 1100
                ' and is refused. Cash sales, credit notes and adjustments are not checked.
                Throw New InvalidUserOperationException("This invoice takes the customer past the credit limit of " & Format(decCreditLimitAmount, "CURRENCY") & ".")
            End If

            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction
            ' Three numbering paths: an adjustment reverses the old record and reuses its number;
            ' a reserved number deletes its placeholder row so the insert below can use it;
            ' otherwise a new number is taken.
            If blnAdjustingInv Then
                ReverseInvoice(sqlTrans, txtDocNumber.Text)
            ElseIf blnFixDocNumber Then
                ExecSQL(sqlTrans, "DELETE FROM tblInvoiceDoc WHERE strInvDocID = @p0 AND bitReserved = 1", txtDocNumber.Text)
            Else
                blnNewNumber = True
                ' The sign picks the series. For example, a total of -50 takes from lngCNNumber,
                ' and 0 or more takes from lngInvNumber.
                If decTotal >= 0 Then
                    lngNextInvoiceNumber = TakeNextNumber(sqlTrans, "lngInvNumber")
                Else
                    lngNextCNNumber = TakeNextNumber(sqlTrans, "lngCNNumber")
                End If
                ' GetNextDocNumber picks IN- or CN- from nudTotal.
                nudTotal.Value = decTotal
                txtDocNumber.Text = GetNextDocNumber()
            End If
            Dim strDoc As String = txtDocNumber.Text
            ' Stock, journal, customer and tax rows all use the document date. dteSystemDate uses
            ' today.
            Dim dteDoc As Date = dtpDocDate.Value.Date

            ' Inventory first: it fills in each line's accounts, revenue and cost.
            Dim oInv As New clInvEntry(sqlTrans, clInvEntry.InvEntryType.Sales, dteDoc)
            Dim intLineNo As Integer = 0
            For Each objLine As clSalesLine In colLines
                intLineNo += 1
                ' Lines without a location get the default one. The filled-in value is also what
                ' is stored on the detail row.
                If Len(objLine.Location) = 0 Then objLine.Location = DefaultLocation(sqlTrans)
                oInv.Add(objLine.PartNumber, objLine.Location, objLine.Qty, intLineNo, False, 0, 0, objLine.SubTotal)
            Next
            oInv.uCommitJournal()

            ' The third argument is True unless journal consolidation is set to NotConsolidated.
            Dim oGL As New clGLEntry(sqlTrans, dteDoc, mSysVariables.PL_JournalConsolidation <> PL_LedgerConsolidationMode.NotConsolidated)
            oGL.CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales
            oGL.EntryType = clGLEntry.JournalEntryType.aecjet_SalesInvoices
            oGL.BankReconType = clGLEntry.BankReconTransModuleTypes.Customer
            oGL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Receipts
            oGL.PayType = clGLEntry.JournalEntryPayType.InvoicePayment
            oGL.CustVendGenInvID = txtCustName.Text
            oGL.Comment = txtCustName.Text
            oGL.Source = strDoc
            oInv.AddToJournal(oGL, txtCustName.Text)
            For Each objLine As clSalesLine In colLines
                ' Tax is posted per detail of each line's tax object. ReverseInvoice passes the
                ' opposite flag for the same amounts, so a reversal cancels these entries.
                If objLine.TaxLine Is Nothing OrElse oTaxCodes.TaxNotSetup Then Continue For
                For intTax As Integer = 0 To objLine.TaxLine.Count - 1
                    oGL.AddEntry(objLine.TaxLine.DetailLine(intTax).LinkedAccount, objLine.TaxLine.DetailLine(intTax).ReturnTaxAmount, True, txtCustName.Text)
                Next
            Next
            ' The receivable takes the full total including tax.
            oGL.AddEntry(oGL.LinkedAccounts.AR, decTotal, False, txtCustName.Text)
            If blnCash Then
                ' For a cash sale, the bank takes the total with the same flag as the receivable,
                ' and the receivable is posted again with the opposite flag. The receivable raised
                ' above nets to zero within this one journal.
                oGL.AddEntry(intBank, decTotal, False, txtCustName.Text)
                oGL.AddEntry(oGL.LinkedAccounts.AR, decTotal, True, txtCustName.Text)
            End If
            oGL.uCommit()
            ' The journal number is available only after uCommit. It links the inventory tracking,
            ' invoice, payment and tax rows to this journal.
            Dim lngJourID As Long = oGL.RETURNTransJournalNumber
            ' 2 is the sales module of tblInvTracking, as the inventory reports select it.
            oInv.uCommitInvTrans(lngJourID, CType(clGLEntry.JournalModule.aecjm_CustomersAndSales, mEnums.PL_InvTrackingModuleTypes), strDoc, txtCustName.Text)

            Dim objOrdDocID As Object = DBNull.Value
            ' Only a converted document records a source. If both flags were set, the quote number
            ' would win because it is assigned last.
            If blnSoToInvoice Then objOrdDocID = strExistingSoNumber
            If blnQuoteToInvoice Then objOrdDocID = strExistingQuoteNumber
            ' Math.Max turns a SelectedIndex of -1 into 0, the same as on account. intAccount is
            ' the bank account for cash and 0 otherwise.
            ExecSQL(sqlTrans, "INSERT INTO tblInvoiceDoc (strInvDocID, lngInvTrackID, lngJourID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, decSubTotal, decVAT, decTotal, bitFromSO, strOrdDocID, bitHistoryTrans, strNotes, bitPrinted, bitEmailed, intPaidBy, intAccount, strSalesName, strAddInfo, bitReserved) " & _
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14, @p15, 0, @p16, 0, 0, @p17, @p18, @p19, @p20, 0)", _
                    strDoc, oInv.InvTrackingID, lngJourID, Date.Today, dteDoc, dtpReqDate.Value.Date, PL_oCurrentUser.UserName, txtCustName.Text, txtCustomerInfo.Text, txtShipTo.Text, _
                    txtReference.Text, decSub, decTax, decTotal, Not IsDBNull(objOrdDocID), objOrdDocID, txtNotes.Text, Math.Max(cboPayment.SelectedIndex, 0), intBank, SalesPersonValue(), txtAddInfo.Text)
            ' Numbering restarts at 1 in the same order as the inventory lines, so detail and
            ' inventory line numbers match.
            intLineNo = 0
            For Each objLine As clSalesLine In colLines
                intLineNo += 1
                ExecSQL(sqlTrans, "INSERT INTO tblInvoiceDocDT (strInvDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, strUnit, intType, decPriceEaExc, decLineTotExc, decLineTaxAmt, decPriceEaInc, decLineTotInc, strTaxCode, imgTaxObj) " & _
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13, @p14)", _
                        strDoc, intLineNo, objLine.PartNumber, objLine.Location, objLine.Description, objLine.Qty, objLine.Unit, objLine.ItemType, objLine.PriceEaExc, _
                        objLine.SubTotal, objLine.Tax, Math.Round((objLine.SubTotal + objLine.Tax) / objLine.Qty, 4), objLine.SubTotal + objLine.Tax, objLine.TaxCode, TaxObjectValue(objLine.TaxLine))
            Next

            ' The customer's side: the charge (with the discount it earns if paid in time) and, for
            ' a cash sale, the receipt settling it.
            Dim lngCustTrID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngCustTrID), 0) + 1 FROM tblCustTrans WITH (UPDLOCK, HOLDLOCK)", cn, sqlTrans).ExecuteScalar)
            ' @p5 fills both the document and deposit-number columns. The discount is offered only
            ' on positive totals. For example, 1150 at 2% gives 23.00, while credit notes get 0.
            ExecSQL(sqlTrans, "INSERT INTO tblCustTrans (lngCustTrID, strCustName, dteSystemDate, dteJournalDate, strUserName, strInvDocID, strInvDepNumber, strSoNumber, intTransType, decInvAmount, decDiscAvail, intDiscDaysFrmInv) " & _
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p5, @p6, @p7, @p8, @p9, @p10)", _
                    lngCustTrID, txtCustName.Text, Date.Today, dteDoc, PL_oCurrentUser.UserName, strDoc, txtReference.Text, CInt(mEnums.PL_CustTransType.Invoice), decTotal, _
                    If(decTotal > 0, Math.Round(decTotal * decDiscPct / 100, 2), 0D), intDiscDays)
            Const SQL_CUSTTRANSDT As String = "INSERT INTO tblCustTransDT (dteSystemDate, dteJournalDate, strUserName, lngCustTrID, lngCustPayID, decAmount, intTransType, lngBankAcctID, decAmtOwingAtTime, bitReversed, dteIntDate) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, 0, NULL)"
            ' The charge detail carries +decTotal with no payment or bank. UpdateCustomerBalance
            ' sums these detail amounts.
            ExecSQL(sqlTrans, SQL_CUSTTRANSDT, Date.Today, dteDoc, PL_oCurrentUser.UserName, lngCustTrID, 0, decTotal, CInt(mEnums.PL_CustTransDTType.Invoice), 0, 0D)
            If blnCash Then
                ' UPDLOCK and HOLDLOCK keep the range locked until the transaction ends. A
                ' concurrent recording waits here instead of reading the same MAX.
                Dim lngPayID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngCustPayID), 0) + 1 FROM tblCustPay WITH (UPDLOCK, HOLDLOCK)", cn, sqlTrans).ExecuteScalar)
                ExecSQL(sqlTrans, "INSERT INTO tblCustPay (lngCustPayID, dteSystemDate, dteJournalDate, strUserName, lngJourID, strCustName, strSource, intBankAcct, decAmount, bitReversed, bitReversal, strComment, intPayBy, decDeposit) " & _
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, 0, 0, @p9, @p10, 0)", _
                        lngPayID, Date.Today, dteDoc, PL_oCurrentUser.UserName, lngJourID, txtCustName.Text, strDoc, intBank, decTotal, cboPayment.Text, cboPayment.SelectedIndex - 1)
                ' The receipt detail of -decTotal cancels the charge, so a cash sale leaves the
                ' balance unchanged. intPayBy is the payment index minus one, because index 0 is
                ' on account. For example, index 2 is stored as 1.
                ExecSQL(sqlTrans, SQL_CUSTTRANSDT, Date.Today, dteDoc, PL_oCurrentUser.UserName, lngCustTrID, lngPayID, -decTotal, CInt(mEnums.PL_CustTransDTType.aectdt_Payment), intBank, decTotal)
            End If

            ' Tax rows are written only when tax is set up, matching the tax journal entries
            ' above.
            If Not oTaxCodes.TaxNotSetup Then PostTax(sqlTrans, strDoc, lngJourID, colLines, decSub, decTax)

            ' Conversion: an order gives up what was invoiced and is cleared once nothing is left
            ' to invoice; a quote is cleared.
            If blnSoToInvoice AndAlso Not blnAdjustingInv Then
                For Each objLine As clSalesLine In colLines
                    ' The invoiced quantity is taken from every order line with the same part
                    ' number, floored at 0. For example, 4 remaining and 6 invoiced leaves 0.
                    ExecSQL(sqlTrans, "UPDATE tblOrderDocDT SET decQtyRemaining = CASE WHEN decQtyRemaining > @p2 THEN decQtyRemaining - @p2 ELSE 0 END WHERE strOrdDocID = @p0 AND strPartNumber = @p1", strExistingSoNumber, objLine.PartNumber, objLine.Qty)
                Next
                ' The order is cleared only when none of its lines has anything left to invoice.
                ExecSQL(sqlTrans, "UPDATE tblOrderDoc SET bitCleared = 1 WHERE strOrdDocID = @p0 AND NOT EXISTS (SELECT strOrdDocID FROM tblOrderDocDT WHERE strOrdDocID = @p0 AND decQtyRemaining > 0)", strExistingSoNumber)
                Dim oAllocated As New clInvAllocated
                oAllocated.SyncAllocated(sqlTrans, False, strExistingSoNumber, Nothing)
                UpdateOpenOrders(sqlTrans)
            End If
            If blnQuoteToInvoice AndAlso Not blnAdjustingInv Then ExecSQL(sqlTrans, "UPDATE tblOrderDoc SET bitCleared = 1 WHERE strOrdDocID = @p0", strExistingQuoteNumber)

            ' Runs last so the balance includes the customer rows inserted above.
            UpdateCustomerBalance(sqlTrans)
            sqlTrans.Commit()
        Catch ex As Exception
            Try
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        If blnNewNumber Then
            ' nudTotal was set only on the new-number path, so its sign picks the same series
            ' whose number was taken.
            If nudTotal.Value >= 0 Then lngNextInvoiceNumber += 1 Else lngNextCNNumber += 1
        End If
        ' The flags are reset only after a successful commit. After a failure, a retry follows the
        ' same numbering path.
        blnFixDocNumber = False
        blnAdjustingInv = False
        LockDownAfterRecord()
        MainForm.RefreshAllForms()
    End Sub

    ''' <summary>
    ''' One tblTax row for the document and a tblTaxDT row for every tax of every line, as the
    ''' tax reports read them.
    ''' </summary>
    Private Sub PostTax(ByVal sqlTrans As SqlTransaction, ByVal DocNumber As String, ByVal JournalID As Long, ByVal Lines As List(Of clSalesLine), ByVal SubTotal As Decimal, ByVal Tax As Decimal)
        ' The locked MAX+1 keeps two recordings from taking the same tax ID.
        Dim lngTaxID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngTaxID), 0) + 1 FROM tblTax WITH (UPDLOCK, HOLDLOCK)", cn, sqlTrans).ExecuteScalar)
        ' @p4 fills both strInvOrPayID and strDocNumber. ReverseInvoice finds these rows by
        ' strInvOrPayID and the sales module.
        ExecSQL(sqlTrans, "INSERT INTO tblTax (lngTaxID, dteSystemDate, dteJournalDate, strUserName, strInvOrPayID, lngJournalID, strVendCustName, strDocNumber, decAmount, decVAT, decTotal, intModule, intType) " & _
                "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p4, @p7, @p8, @p9, @p10, @p11)", _
                lngTaxID, Date.Today, dtpDocDate.Value.Date, PL_oCurrentUser.UserName, DocNumber, JournalID, txtCustName.Text, SubTotal, Tax, SubTotal + Tax, _
                CInt(modTxFunctions.PL_TaxModule.Sales), CInt(modTxFunctions.PL_TaxType.Sales))
        ' Detail numbering starts at 0 and runs across the whole document; it is not reset for
        ' each line.
        Dim intTaxLine As Integer = 0
        For Each objLine As clSalesLine In Lines
            If objLine.TaxLine Is Nothing Then Continue For
            For intTax As Integer = 0 To objLine.TaxLine.Count - 1
                With objLine.TaxLine.DetailLine(intTax)
                    ' decTotOthTax is the line's tax minus this detail's tax. For example, a line
                    ' taxed 10 and 5 stores 5 on the first detail and 10 on the second.
                    ExecSQL(sqlTrans, "INSERT INTO tblTaxDT (lngTaxID, intLine, strTaxCode, strTaxName, intStatus, decRate, bitRefundable, intType, decAmtSubTax, decTaxAmt, decTotOthTax) " & _
                            "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10)", _
                            lngTaxID, intTaxLine, objLine.TaxCode, .DefinitionName, CInt(.Status), .Rate, .Refundable, CInt(modTxFunctions.PL_TaxType.Sales), _
                            .ReturnAmountSubjectToTax, .ReturnTaxAmount, objLine.Tax - .ReturnTaxAmount)
                End With
                intTaxLine += 1
            Next
        Next
    End Sub

    ''' <summary>The customer's balance and this year's purchases, summed from the records.</summary>
    Private Sub UpdateCustomerBalance(ByVal sqlTrans As SqlTransaction)
        ' The balance is the sum of all customer detail rows not marked reversed. Year-to-date
        ' purchases include non-history invoices from the current year's start, and negative
        ' credit notes reduce them.
        ExecSQL(sqlTrans, "UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(tblCustTransDT.decAmount), 0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                "WHERE tblCustTrans.strCustName = @p0 AND tblCustTransDT.bitReversed = 0), " & _
                "decYTDPurch = (SELECT ISNULL(SUM(decTotal), 0) FROM tblInvoiceDoc WHERE strCustName = @p0 AND bitHistoryTrans = 0 AND dteJournalDate >= @p1) WHERE strCustName = @p0", _
                txtCustName.Text, mSysVariables.dteCurrentYearBegan)
    End Sub

    ''' <summary>
    ''' Undoes a recorded invoice before its adjusted version is recorded under the same number:
    ''' the original is kept in tblInvoiceDocREV/REVDT (the original-invoice report), its stock,
    ''' revenue, tax and receivable are posted back on the adjustment's date, its customer rows
    ''' are marked reversed and its document and tax rows removed.
    ''' </summary>
    Private Sub ReverseInvoice(ByVal sqlTrans As SqlTransaction, ByVal DocNumber As String)
        Dim lngOldJourID As Long, decOldTotal As Decimal, intPaidBy As Integer, intAccount As Integer, dteOld As Date
        Dim cmdHead As New SqlCommand("SELECT lngJourID, decTotal, intPaidBy, intAccount, dteJournalDate FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", cn, sqlTrans)
        cmdHead.Parameters.AddWithValue("@SQDoc", DocNumber)
        Using rdrHead As SqlDataReader = cmdHead.ExecuteReader
            ' The exception reaches ProcessInvoice's Catch, which rolls back the adjustment.
            If Not rdrHead.Read Then Throw New NoDataFoundException("Document not found: " & DocNumber)
            lngOldJourID = CLng(rdrHead(0)) : decOldTotal = CDec(rdrHead(1)) : intPaidBy = CInt(rdrHead(2)) : intAccount = CInt(rdrHead(3)) : dteOld = CDate(rdrHead(4))
            ' The reader is closed before the next command runs on the same connection.
            rdrHead.Close()
        End Using
        Dim dtOld As New DataTable
        Dim cmdLines As New SqlCommand("SELECT intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decLineTotExc, decLineTotInc, imgTaxObj FROM tblInvoiceDocDT WHERE strInvDocID = @SQDoc ORDER BY intLineNo", cn, sqlTrans)
        cmdLines.Parameters.AddWithValue("@SQDoc", DocNumber)
        Using rdrLines As SqlDataReader = cmdLines.ExecuteReader
            ' The lines are loaded into a table so no reader is open while the loops below issue
            ' further commands. Columns 0 to 7 follow the SELECT order.
            dtOld.Load(rdrLines)
        End Using

        Dim lngEntID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngEntID), 0) + 1 FROM tblInvoiceDocREV WITH (UPDLOCK, HOLDLOCK)", cn, sqlTrans).ExecuteScalar)
        ' The copy keeps the original journal number and date. The adjustment's own date is used
        ' only for the reversing postings.
        ExecSQL(sqlTrans, "INSERT INTO tblInvoiceDocREV (lngEntID, strInvDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strCustName, decTotal) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", _
                lngEntID, DocNumber, lngOldJourID, Date.Today, dteOld, PL_oCurrentUser.UserName, txtCustName.Text, decOldTotal)
        For Each drLine As DataRow In dtOld.Rows
            ' The insert lists description before location, so index 3 comes before index 2.
            ExecSQL(sqlTrans, "INSERT INTO tblInvoiceDocREVDT (lngEntID, intLineNo, strPartNumber, strPartDesc, strLocation, decQty, decLineTotInc, dteSystemDate) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7)", _
                    lngEntID, drLine(0), drLine(1), drLine(3), drLine(2), drLine(4), drLine(6), Date.Today)
        Next

        Dim dteDoc As Date = dtpDocDate.Value.Date
        Dim oInv As New clInvEntry(sqlTrans, clInvEntry.InvEntryType.Sales, dteDoc)
        For Each drLine As DataRow In dtOld.Rows
            ' A negated quantity and amount under the original line number undo that line's stock
            ' movement and revenue.
            oInv.Add(CStr(drLine(1)), CStr(drLine(2)), -CDec(drLine(4)), CInt(drLine(0)), False, 0, 0, -CDec(drLine(5)))
        Next
        oInv.uCommitJournal()
        Dim strComment As String = "Adjustment of " & DocNumber
        Dim oGL As New clGLEntry(sqlTrans, dteDoc, mSysVariables.PL_JournalConsolidation <> PL_LedgerConsolidationMode.NotConsolidated)
        oGL.CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales
        oGL.EntryType = clGLEntry.JournalEntryType.aecjet_SalesInvoices
        oGL.BankReconType = clGLEntry.BankReconTransModuleTypes.Customer
        oGL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Receipts
        oGL.PayType = clGLEntry.JournalEntryPayType.InvoicePayment
        oGL.CustVendGenInvID = txtCustName.Text
        oGL.Comment = strComment
        oGL.Source = DocNumber
        oInv.AddToJournal(oGL, strComment)
        For Each drLine As DataRow In dtOld.Rows
            ' Lines recorded without a tax object posted no tax, so none is reversed.
            If IsDBNull(drLine(7)) Then Continue For
            Dim oTax As clTaxLine = modTxFunctions.TaxObjectDeserialize(CType(drLine(7), Byte()))
            For intTax As Integer = 0 To oTax.Count - 1
                ' The flag is the opposite of the one used when tax was posted, so these entries
                ' cancel the original tax.
                oGL.AddEntry(oTax.DetailLine(intTax).LinkedAccount, oTax.DetailLine(intTax).ReturnTaxAmount, False, strComment)
            Next
        Next
        oGL.AddEntry(oGL.LinkedAccounts.AR, decOldTotal, True, strComment)
        ' A non-zero intPaidBy marks a cash sale. Its receipt is undone with the bank account
        ' stored on the invoice, not the one now on the form.
        If intPaidBy > 0 Then
            oGL.AddEntry(intAccount, decOldTotal, True, strComment)
            oGL.AddEntry(oGL.LinkedAccounts.AR, decOldTotal, False, strComment)
        End If
        oGL.uCommit()
        oInv.uCommitInvTrans(oGL.RETURNTransJournalNumber, CType(clGLEntry.JournalModule.aecjm_CustomersAndSales, mEnums.PL_InvTrackingModuleTypes), DocNumber, strComment)

        ' Reversed rows are kept but excluded from the balance sum in UpdateCustomerBalance.
        ExecSQL(sqlTrans, "UPDATE tblCustTransDT SET bitReversed = 1 WHERE lngCustTrID IN (SELECT lngCustTrID FROM tblCustTrans WHERE strInvDocID = @p0)", DocNumber)
        ExecSQL(sqlTrans, "UPDATE tblCustPay SET bitReversed = 1 WHERE lngJourID = @p0 AND strSource = @p1", lngOldJourID, DocNumber)
        ' The detail rows are deleted first because they are found through their tblTax header.
        ExecSQL(sqlTrans, "DELETE FROM tblTaxDT WHERE lngTaxID IN (SELECT lngTaxID FROM tblTax WHERE strInvOrPayID = @p0 AND intModule = @p1)", DocNumber, CInt(modTxFunctions.PL_TaxModule.Sales))
        ExecSQL(sqlTrans, "DELETE FROM tblTax WHERE strInvOrPayID = @p0 AND intModule = @p1", DocNumber, CInt(modTxFunctions.PL_TaxModule.Sales))
        ExecSQL(sqlTrans, "DELETE FROM tblInvoiceDocDT WHERE strInvDocID = @p0", DocNumber)
        ' The document is removed last. ProcessInvoice then inserts the adjusted version under the
        ' same number.
        ExecSQL(sqlTrans, "DELETE FROM tblInvoiceDoc WHERE strInvDocID = @p0", DocNumber)
    End Sub
#End Region

End Class
