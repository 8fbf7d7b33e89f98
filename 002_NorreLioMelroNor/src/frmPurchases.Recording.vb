Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Tax

Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region " Record "

    ''' <summary>
    ''' Checks the document, drops empty lines and posts it: an invoice or debit note through
    ''' ProcessInvoice, an order or requisition through ProcessDocument.
    ''' </summary>
    Private Sub mnuFileRecord_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileRecord.Click, btnRecord.Click
        ' Once blnPosted is set, a click here does nothing, so the same screen cannot post its
        ' document a second time.
        If blnPosted Then Exit Sub
        ' Ends any cell edit still in progress, so the value being typed is in the grid before the
        ' lines are checked and written.
        flxPurchases.FinishEditing()
        Try
            ' Every check in this Try throws InvalidUserOperationException. The Catch below shows
            ' it and leaves before any database write, so nothing is posted when a check fails.
            If Len(txtVendName.Text) = 0 Then Throw New InvalidUserOperationException("Please select a vendor to continue.")
            ' Subtotal and total may not have opposite signs. Subtotal -10.00 with total 5.00 is
            ' refused here, and 10.00 with -5.00 by the next line. A zero on either side passes
            ' both checks.
            If nudSubTotal.Value < 0 And nudTotal.Value > 0 Then Throw New InvalidUserOperationException("Subtotal can't be less than zero when total is positive. Please check your tax codes and amounts.")
            If nudSubTotal.Value > 0 And nudTotal.Value < 0 Then Throw New InvalidUserOperationException("Subtotal can't be greater than zero when total is less than zero. Please check your tax codes and amounts.")
            ' These payment checks apply only to an invoice, the only type that can be paid when
            ' it is recorded; orders and requisitions skip them.
            If TransactionType = PurchaseType.PurchaseInvoice Then
                ' In ProcessInvoice only an index above 0 counts as a payment, so index 0 needs no
                ' account. Any higher index needs a numeric GL account in txtAcctNumber, which
                ' later goes through CInt.
                If cboPayment.SelectedIndex < 0 Then Throw New InvalidUserOperationException("Please select a payment method to continue.")
                If cboPayment.SelectedIndex > 0 AndAlso Not IsNumeric(txtAcctNumber.Text) Then Throw New InvalidUserOperationException("Please select the GL account the payment is made from.")
            End If

            Dim blnLine As Boolean = False
            ' Rows are walked from the last up to row 1, because removing a row shifts the rows
            ' below it; going upward keeps the indexes still to be visited valid. Row 0 is never
            ' touched. A row with nothing in column 1, the part number, is removed; any other row
            ' sets blnLine.
            For intRow As Integer = flxPurchases.Rows.Count - 1 To 1 Step -1
                If Len(CStr(flxPurchases(intRow, 1))) > 0 Then blnLine = True Else flxPurchases.Rows.Remove(intRow)
            Next
            If Not blnLine Then Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Line to Continue.")
            ' Blank rows are gone by now, so rows 1 to Count-1 are numbered without gaps. The
            ' "Line #" in each message matches the intLineNo that is later written for that row.
            For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                ' Both quantities must be non-zero. This is what lets ProcessInvoice divide by the
                ' buy quantity without a zero guard. Because Or is used, both CDec conversions
                ' always run, and a cell CDec cannot convert throws and is shown as an error.
                If CDec(flxPurchases(intRow, C_PUStockQty)) = 0 Or CDec(flxPurchases(intRow, C_PUBuyQty)) = 0 Then Throw New InvalidUserOperationException("Line #" & intRow & " Does Not Have a Quantity.")
                ' A tax code is required on each line only when tax codes are set up. When
                ' oTaxCodes.TaxNotSetup is true, LineAmounts treats the whole line total as
                ' pre-tax with zero tax.
                If Len(CStr(flxPurchases(intRow, C_PUTaxCode))) = 0 And Not oTaxCodes.TaxNotSetup Then Throw New InvalidUserOperationException("Line #" & intRow & " does not have a tax code.")
                ' Column 2 is the location. A missing location is an error only for inventory
                ' items; every other line type gets DefaultLocation() written into the grid, so
                ' the value posted is also the value shown.
                If Len(CStr(flxPurchases(intRow, 2))) = 0 Then
                    If CInt(flxPurchases(intRow, C_PUType)) = PL_INVENTORY.TYPE_ITEM Then Throw New InvalidUserOperationException("Line #" & intRow & " does not have an inventory location.")
                    flxPurchases(intRow, 2) = DefaultLocation()
                End If
            Next
            ' Totals are recalculated after rows were removed and locations filled in. The balance
            ' check below and the header amounts written later then reflect the final lines.
            CalcTotals()
            ' The totals must balance exactly: a subtotal of 100.00 and tax of 13.00 need a total
            ' of 113.00, and any difference, even one cent, cancels the record.
            If nudTotal.Value <> nudSubTotal.Value + nudVAT.Value Then Throw New InvalidUserOperationException("Document Totals do not balance. Transaction cancelled.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Runs after the error is shown because the loop above may already have removed rows
            ' from the grid; the document stays unposted and editable.
            ValidateGridAddNewIfNeeded()
            Exit Sub
        End Try

        ' A date more than 7 days from the session date only asks for confirmation. The
        ' comparisons are strict, so a date exactly 7 days after the session date passes silently
        ' and one 8 days after asks.
        If dtpDocDate.Value > DateAdd(DateInterval.Day, 7, dteSessionDate) Then
            If MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub
        End If
        If dtpDocDate.Value < DateAdd(DateInterval.Day, -7, dteSessionDate) Then
            If MessageBox.Show("The transaction date you have selected is more than 7 days before your session date. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub
        End If
        ' Only a new invoice that carries a vendor invoice number is checked. An adjusted invoice
        ' still has its own row in tblInvoiceDocP until ReverseInvoice deletes it, so it would
        ' match itself.
        If TransactionType = PurchaseType.PurchaseInvoice AndAlso Len(txtVendInvNo.Text) > 0 AndAlso Not blnAdjustingInv Then
            ' Because of AndAlso, the question appears only when a match was found. A lookup error
            ' makes VendorInvoiceExists return False, and the record then goes ahead without
            ' asking.
            If VendorInvoiceExists() AndAlso MessageBox.Show("This vendor invoice number has already been recorded for this vendor. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub
        End If

        Dim blnDone As Boolean
        ' Both functions show their own error, roll back and return False on failure, and the
        ' method then leaves with the form still editable.
        If TransactionType = PurchaseType.PurchaseInvoice Then blnDone = ProcessInvoice() Else blnDone = ProcessDocument()
        If Not blnDone Then Exit Sub

        ' The adjust and convert flags are cleared only after a successful commit, so a later
        ' record on this form does not reverse an invoice or clear a requisition again.
        blnTaxCodeChanged = False
        blnAdjustingInv = False
        blnAdjustingPO = False
        blnAdjustingRQ = False
        blnConvertingRQ = False
        LockDownAfterRecord()
        ' When blnAutoCenters is set, the centers menu is clicked from code with
        ' blnCenterCalledByAuto raised around the call. Its handler can then tell an automatic
        ' call from a user click, and the flag drops as soon as PerformClick returns.
        If TransactionType = PurchaseType.PurchaseInvoice AndAlso blnAutoCenters Then
            blnCenterCalledByAuto = True
            mnuPurchasesCenters.PerformClick()
            blnCenterCalledByAuto = False
        End If
        ' Runs last, once everything is committed, so other open forms reload data that already
        ' includes this document.
        MainForm.RefreshAllForms()
    End Sub

    ''' <summary>
    ''' Counts rows in tblInvoiceDocP that have the same vendor name and vendor invoice number. It
    ''' runs before posting starts, outside any transaction, and any error counts as no match.
    ''' </summary>
    Private Function VendorInvoiceExists() As Boolean
        Try
            ' The shared connection cn is opened only when it is not already open, and the Finally
            ' closes it again. ProcessInvoice therefore finds it closed and opens it itself.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdRef As New SqlCommand("SELECT COUNT(*) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND strVendInvNo = @SQRef", cn)
            cmdRef.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
            cmdRef.Parameters.AddWithValue("@SQRef", txtVendInvNo.Text)
            ' ExecuteScalar returns the COUNT(*) value, and any count above zero means the number
            ' is already recorded for this vendor.
            Return CInt(cmdRef.ExecuteScalar) > 0
        Catch
            Return False
        Finally
            Try
                ' Closing sits in its own Try, so a failure while closing cannot replace the value
                ' already being returned.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>The user's inventory location, else the company's default one.</summary>
    Private Function DefaultLocation() As String
        ' A default set for the user wins without any database call.
        If Len(strDefaultInvLocation) > 0 Then Return strDefaultInvLocation
        ' There is no Catch here, so a database error rises to the validation Try in
        ' mnuFileRecord_Click, is shown there and cancels the record.
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' MIN returns one name, the lowest alphabetically, when several locations are flagged
            ' default. It returns NULL when none is flagged, and that becomes an empty string
            ' below.
            Dim objLoc As Object = New SqlCommand("SELECT MIN(strLocName) FROM tblInvLoc WHERE bitDefault = 1", cn).ExecuteScalar
            Return If(objLoc Is Nothing OrElse IsDBNull(objLoc), "", CStr(objLoc))
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

    ''' <summary>
    ''' Takes the next number from tblLastIDs inside the transaction and stores it back, so two
    ''' users never record the same number; the prefix and width are those of GetNextDocNumber.
    ''' </summary>
    Private Function TakeDocNumber(ByVal Trans As SqlTransaction, ByVal Counter As String, ByVal Prefix As String) As String
        ' Counter is spliced into the SQL text as a column name; every call in this file passes a
        ' fixed column name. When the table is empty or the column is NULL, ISNULL yields 0, so
        ' the first number taken is 1.
        Dim lngNumber As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(" & Counter & "),0) + 1 FROM tblLastIDs", cn, Trans).ExecuteScalar)
        ' The UPDATE sets the counter on every row of tblLastIDs. If the table has no row yet,
        ' zero rows are affected and the INSERT creates one holding this number.
        Dim cmdLast As New SqlCommand("UPDATE tblLastIDs SET " & Counter & " = @SQNum", cn, Trans)
        cmdLast.Parameters.AddWithValue("@SQNum", lngNumber)
        If cmdLast.ExecuteNonQuery() = 0 Then
            cmdLast.CommandText = "INSERT INTO tblLastIDs (" & Counter & ") VALUES (@SQNum)"
            cmdLast.ExecuteNonQuery()
        End If
        ' Pads the number to nine digits: 42 with prefix "PO-" gives "PO-000000042". A number
        ' longer than nine digits is written in full.
        Return Prefix & Format(lngNumber, "000000000")
    End Function

    ''' <summary>A line's amount before tax and its tax, from its tax object when it has one.</summary>
    Private Sub LineAmounts(ByVal Row As Integer, ByRef SubTotal As Decimal, ByRef Tax As Decimal)
        ' The tax object's split is used only when tax is set up and the column really holds a
        ' clTaxLine. Otherwise a line total of 50.00 gives subtotal 50.00 and tax 0.
        If Not oTaxCodes.TaxNotSetup AndAlso TypeOf flxPurchases(Row, C_PUTaxObject) Is clTaxLine Then
            Dim oLine As clTaxLine = CType(flxPurchases(Row, C_PUTaxObject), clTaxLine)
            SubTotal = oLine.ReturnSubTotal
            Tax = oLine.ReturnTotalTax
        Else
            SubTotal = CDec(flxPurchases(Row, C_PULineTotal))
            Tax = 0
        End If
    End Sub

#End Region

#Region " Orders and requisitions "

    ''' <summary>
    ''' Writes the order (intDocType 1) or requisition (2) to tblOrderDocP/DT; an adjusted one keeps
    ''' its number and what was already invoiced on each line, a converted requisition is cleared.
    ''' </summary>
    Private Function ProcessDocument() As Boolean
        ' trnDoc starts as Nothing, so the Catch can tell whether a transaction was begun before
        ' it tries to roll one back.
        Dim trnDoc As SqlTransaction = Nothing
        ' An adjusted document keeps the number already shown in txtDocNumber; a new one replaces
        ' it with the number TakeDocNumber returns.
        Dim strDoc As String = txtDocNumber.Text
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trnDoc = cn.BeginTransaction
            ' An adjustment deletes the old lines and then the old header, and the code below
            ' rewrites both in full under the same number. All of it is inside the transaction, so
            ' a later failure restores the old rows.
            If blnAdjustingPO Or blnAdjustingRQ Then
                Dim cmdDel As New SqlCommand("DELETE FROM tblOrderDocPDT WHERE strOrdPDocID = @SQDocID; DELETE FROM tblOrderDocP WHERE strOrdPDocID = @SQDocID", cn, trnDoc)
                cmdDel.Parameters.AddWithValue("@SQDocID", strDoc)
                cmdDel.ExecuteNonQuery()
            ElseIf TransactionType = PurchaseType.PurchaseOrder Then
                ' The number is taken inside the transaction, so if a later step fails, the
                ' counter update rolls back with it and the number is not used up.
                strDoc = TakeDocNumber(trnDoc, "lngPONumber", "PO-")
            Else
                strDoc = TakeDocNumber(trnDoc, "lngRQNumber", "RQ-")
            End If

            Dim cmdHead As New SqlCommand("INSERT INTO tblOrderDocP (strOrdPDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strVendName, strShipTo, decSubTotal, decVAT, decTotal, strNotes, bitPrinted, bitEmailed, bitCleared, intDocType, strBoughtFrom) VALUES (@SQDocID, @SQSysDate, @SQDate, @SQReq, @SQUser, @SQVendor, @SQShipTo, @SQSub, @SQVAT, @SQTotal, @SQNotes, 0, 0, 0, @SQType, @SQFrom)", cn, trnDoc)
            cmdHead.Parameters.AddWithValue("@SQDocID", strDoc)
            ' The system date is today, while the journal date is the chosen document date with
            ' its time part dropped.
            cmdHead.Parameters.AddWithValue("@SQSysDate", Date.Today)
            cmdHead.Parameters.AddWithValue("@SQDate", dtpDocDate.Value.Date)
            cmdHead.Parameters.AddWithValue("@SQReq", dtpReqDate.Value.Date)
            cmdHead.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdHead.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
            cmdHead.Parameters.AddWithValue("@SQShipTo", txtShipTo.Text)
            cmdHead.Parameters.AddWithValue("@SQSub", nudSubTotal.Value)
            cmdHead.Parameters.AddWithValue("@SQVAT", nudVAT.Value)
            cmdHead.Parameters.AddWithValue("@SQTotal", nudTotal.Value)
            cmdHead.Parameters.AddWithValue("@SQNotes", txtNotes.Text)
            ' Any type other than a purchase order is stored as 2, a requisition.
            cmdHead.Parameters.AddWithValue("@SQType", If(TransactionType = PurchaseType.PurchaseOrder, 1, 2))
            cmdHead.Parameters.AddWithValue("@SQFrom", txtVendorInfo.Text)
            cmdHead.ExecuteNonQuery()

            ' intRow becomes intLineNo, so the stored lines run 1 to n with no gaps, matching the
            ' order line numbers that invoices later refer to in column 0.
            For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                Dim decSub, decTax As Decimal
                LineAmounts(intRow, decSub, decTax)
                Dim decBuy As Decimal = CDec(flxPurchases(intRow, C_PUBuyQty))
                Dim decStock As Decimal = CDec(flxPurchases(intRow, C_PUStockQty))
                ' A line loaded from the order keeps what is not yet invoiced; a new line is all open.
                Dim decBuyRemain As Decimal = If(CDec(flxPurchases(intRow, C_PUBuyQtyOrig)) > 0, CDec(flxPurchases(intRow, C_PUBuyQtyInvoiced)), decBuy)
                Dim cmdLine As New SqlCommand("INSERT INTO tblOrderDocPDT (strOrdPDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decBuyQty, decBuyQtyRemain, strBuyUnit, decStockQty, decStockQtyRemain, strStockUnit, intType, decPriceEaExc, decLineTotExc, decLineTaxAmt, strTaxCode, decEaIncTax, decTotIncTax, imgTaxObj) VALUES (@SQDocID, @SQLine, @SQPart, @SQLoc, @SQDesc, @SQBuy, @SQBuyRemain, @SQBuyUnit, @SQStock, @SQStockRemain, @SQStockUnit, @SQType, @SQPriceExc, @SQTotExc, @SQTax, @SQTaxCode, @SQPriceInc, @SQTotInc, @SQTaxObj)", cn, trnDoc)
                cmdLine.Parameters.AddWithValue("@SQDocID", strDoc)
                cmdLine.Parameters.AddWithValue("@SQLine", intRow)
                cmdLine.Parameters.AddWithValue("@SQPart", CStr(flxPurchases(intRow, 1)))
                cmdLine.Parameters.AddWithValue("@SQLoc", CStr(flxPurchases(intRow, 2)))
                ' When CStr of an empty cell gives Nothing, If substitutes "", so an unfilled
                ' description is written as an empty string rather than NULL.
                cmdLine.Parameters.AddWithValue("@SQDesc", If(CStr(flxPurchases(intRow, C_PUDesc)), ""))
                cmdLine.Parameters.AddWithValue("@SQBuy", decBuy)
                cmdLine.Parameters.AddWithValue("@SQBuyRemain", decBuyRemain)
                cmdLine.Parameters.AddWithValue("@SQBuyUnit", If(CStr(flxPurchases(intRow, C_PUBuyUnit)), ""))
                cmdLine.Parameters.AddWithValue("@SQStock", decStock)
                ' Stock remaining scales the stock quantity by the share of the buy quantity still
                ' open, rounded to 4 places. Buy 10, stock 120 and 4 remaining give 120 × 4 / 10 =
                ' 48. A zero buy quantity gives 0 instead of dividing.
                cmdLine.Parameters.AddWithValue("@SQStockRemain", If(decBuy <> 0, Math.Round(decStock * decBuyRemain / decBuy, 4), 0D))
                cmdLine.Parameters.AddWithValue("@SQStockUnit", If(CStr(flxPurchases(intRow, C_PUStockUnit)), ""))
                cmdLine.Parameters.AddWithValue("@SQType", CInt(flxPurchases(intRow, C_PUType)))
                ' Price per buy unit before tax, rounded to 4 places: a subtotal of 250.00 over a
                ' buy quantity of 3 gives 83.3333.
                cmdLine.Parameters.AddWithValue("@SQPriceExc", If(decBuy <> 0, Math.Round(decSub / decBuy, 4), 0D))
                cmdLine.Parameters.AddWithValue("@SQTotExc", decSub)
                cmdLine.Parameters.AddWithValue("@SQTax", decTax)
                cmdLine.Parameters.AddWithValue("@SQTaxCode", CStr(flxPurchases(intRow, C_PUTaxCode)))
                ' The grid's unit price and line total go to the tax-inclusive columns, while the
                ' exclusive figures come from LineAmounts.
                cmdLine.Parameters.AddWithValue("@SQPriceInc", CDec(flxPurchases(intRow, C_PUunitprice)))
                cmdLine.Parameters.AddWithValue("@SQTotInc", CDec(flxPurchases(intRow, C_PULineTotal)))
                ' The line's tax object is kept, so the tax code update can recalculate open orders.
                If TypeOf flxPurchases(intRow, C_PUTaxObject) Is clTaxLine Then
                    ' Setting SqlDbType on the parameter that AddWithValue returns fixes the type
                    ' as Image in both branches. The DBNull in the other branch is then sent as
                    ' binary instead of an inferred type.
                    cmdLine.Parameters.AddWithValue("@SQTaxObj", modTxFunctions.TaxObjectSerialize(CType(flxPurchases(intRow, C_PUTaxObject), clTaxLine))).SqlDbType = SqlDbType.Image
                Else
                    cmdLine.Parameters.AddWithValue("@SQTaxObj", DBNull.Value).SqlDbType = SqlDbType.Image
                End If
                cmdLine.ExecuteNonQuery()
            Next

            ' When this order was converted from a requisition, that requisition is marked cleared
            ' in the same transaction. intDocType = 2 limits the update to requisition rows.
            If blnConvertingRQ AndAlso Len(strConvertingDocNumber) > 0 Then
                Dim cmdRQ As New SqlCommand("UPDATE tblOrderDocP SET bitCleared = 1 WHERE strOrdPDocID = @SQDocID AND intDocType = 2", cn, trnDoc)
                cmdRQ.Parameters.AddWithValue("@SQDocID", strConvertingDocNumber)
                cmdRQ.ExecuteNonQuery()
            End If
            ' Runs inside the same transaction, so whatever it changes commits or rolls back
            ' together with the document.
            UpdateOpenOrders(trnDoc)
            trnDoc.Commit()
        Catch ex As Exception
            Try
                ' Rollback has its own Try, so a failure while rolling back cannot hide the
                ' original exception that is shown next.
                If trnDoc IsNot Nothing Then trnDoc.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ValidateGridAddNewIfNeeded()
            Return False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' The new number reaches the screen only after the commit; on failure txtDocNumber keeps
        ' its previous value.
        txtDocNumber.Text = strDoc
        Return True
    End Function

#End Region

#Region " Invoices "

    ''' <summary>
    ''' Posts the invoice (or, with a negative total, the debit note) in one transaction: the
    ''' inventory through clInvEntry, one journal through clGLEntry (items, tax, accounts payable and
    ''' a payment made with it), the inventory tracking, tblInvoiceDocP/DT, the vendor transaction,
    ''' the payment, tblTax/DT, the order lines it fills and the vendor's balance.
    ''' </summary>
    Private Function ProcessInvoice() As Boolean
        Dim trnInv As SqlTransaction = Nothing
        Dim strDoc As String = txtDocNumber.Text
        ' Set from the general ledger entry once it commits, then reused for inventory tracking,
        ' the invoice header, the payment and the tax record.
        Dim lngJournal As Long
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trnInv = cn.BeginTransaction
            ' An adjusted invoice is reversed in this same transaction and then reposted under its
            ' old number. Otherwise a negative total takes a debit note number and any other
            ' total, zero included, takes an invoice number.
            If blnAdjustingInv Then
                ReverseInvoice(trnInv, strDoc)
            ElseIf nudTotal.Value < 0 Then
                strDoc = TakeDocNumber(trnInv, "lngDNNumber", "DN-")
            Else
                strDoc = TakeDocNumber(trnInv, "lngPINumber", "PI-")
            End If
            ' One date with no time part is used for every entry of this posting.
            Dim dteDate As Date = dtpDocDate.Value.Date

            Dim oInv As New clInvEntry(trnInv, clInvEntry.InvEntryType.Purchases, dteDate)
            For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                Dim decSub, decTax As Decimal
                LineAmounts(intRow, decSub, decTax)
                Dim decBuy As Decimal = CDec(flxPurchases(intRow, C_PUBuyQty))
                ' The unit cost passed is the before-tax amount per buy unit, made positive and
                ' rounded to 4 places, so a debit note line with subtotal -30.00 and buy quantity
                ' 2 gives 15.0000. The validation earlier guarantees the buy quantity is not zero.
                oInv.Add(CStr(flxPurchases(intRow, 1)), CStr(flxPurchases(intRow, 2)), CDec(flxPurchases(intRow, C_PUStockQty)), intRow, True, decSub, Math.Abs(Math.Round(decSub / decBuy, 4)))
            Next
            ' The inventory journal is committed first; AddToJournal then adds the inventory
            ' amounts to the general ledger entry built below.
            oInv.uCommitJournal()

            Dim oGL As New clGLEntry(trnInv, dteDate, False)
            oGL.CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases
            oGL.EntryType = clGLEntry.JournalEntryType.aecjet_PurchaseInvoices
            oGL.BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor
            oGL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Payments
            oGL.PayType = clGLEntry.JournalEntryPayType.InvoicePayment
            oGL.CustVendGenInvID = txtVendName.Text
            ' The document number becomes the journal source, which links the journal to the
            ' invoice rows written later.
            oGL.Source = strDoc
            oGL.Comment = txtVendName.Text
            oInv.AddToJournal(oGL, strDoc)
            If Not oTaxCodes.TaxNotSetup Then
                For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                    ' Only lines whose tax column holds a clTaxLine post tax, and each of their
                    ' detail lines posts to its own linked account with the flag False.
                    If Not TypeOf flxPurchases(intRow, C_PUTaxObject) Is clTaxLine Then Continue For
                    Dim oLine As clTaxLine = CType(flxPurchases(intRow, C_PUTaxObject), clTaxLine)
                    For intDetail As Integer = 0 To oLine.Count - 1
                        oGL.AddEntry(oLine.DetailLine(intDetail).LinkedAccount, oLine.DetailLine(intDetail).ReturnTaxAmount, False, oLine.DetailLine(intDetail).DefinitionName)
                    Next
                Next
            End If
            ' Accounts payable takes the full document total with the flag True, the opposite of
            ' the tax entries.
            oGL.AddEntry(oGL.LinkedAccounts.AP, nudTotal.Value, True, strDoc)
            ' A payment counts only when a method above index 0 is chosen and the total is not
            ' zero. A zero-total invoice writes no payment rows even when a method was picked.
            Dim blnPaid As Boolean = cboPayment.SelectedIndex > 0 AndAlso nudTotal.Value <> 0
            If blnPaid Then
                ' The payment clears the payable with the same amount and the opposite flag, and
                ' the account from txtAcctNumber takes the total with True. Both entries carry
                ' txtSource as their comment.
                oGL.AddEntry(oGL.LinkedAccounts.AP, nudTotal.Value, False, txtSource.Text)
                oGL.AddEntry(CInt(txtAcctNumber.Text), nudTotal.Value, True, txtSource.Text)
            End If
            oGL.uCommit()
            ' The journal number exists only after uCommit, so it is read here and not before.
            lngJournal = oGL.RETURNTransJournalNumber
            ' The journal module value is cast to PL_InvTrackingModuleTypes to label the inventory
            ' tracking rows.
            oInv.uCommitInvTrans(lngJournal, CType(clGLEntry.JournalModule.aecjm_VendorsAndPurchases, PL_InvTrackingModuleTypes), strDoc, txtVendName.Text)

            Dim blnFromPO As Boolean = False
            For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                ' Column 0 holds the order line number a row was loaded from; one such row is
                ' enough to set the flag.
                If Len(CStr(flxPurchases(intRow, 0))) > 0 Then blnFromPO = True
            Next
            ' The invoice fills an order only when a row came from one and strConvertingDocNumber
            ' names the order.
            blnFromPO = blnFromPO AndAlso Len(strConvertingDocNumber) > 0
            ' An adjusted invoice stays linked to the order it came from; only new order lines fill it.
            Dim blnLinkedPO As Boolean = blnFromPO OrElse (blnAdjustingInv AndAlso Len(strConvertingDocNumber) > 0)

            Dim cmdHead As New SqlCommand("INSERT INTO tblInvoiceDocP (strInvPDocID, lngInvTrackID, lngJourID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strVendName, strShipTo, strVendInvNo, decSubTotal, decVAT, decTotal, bitFromPO, strOrdPDocID, strSourceMOP, bitHistoryTrans, strNotes, bitPrinted, bitEmailed, intPaidBy, intAccount) VALUES (@SQDocID, @SQTrack, @SQJour, @SQSysDate, @SQDate, @SQReq, @SQUser, @SQVendor, @SQShipTo, @SQVendInv, @SQSub, @SQVAT, @SQTotal, @SQFromPO, @SQPO, @SQMOP, 0, @SQNotes, 0, 0, @SQPaidBy, @SQAccount)", cn, trnInv)
            cmdHead.Parameters.AddWithValue("@SQDocID", strDoc)
            cmdHead.Parameters.AddWithValue("@SQTrack", oInv.InvTrackingID)
            cmdHead.Parameters.AddWithValue("@SQJour", lngJournal)
            cmdHead.Parameters.AddWithValue("@SQSysDate", Date.Today)
            cmdHead.Parameters.AddWithValue("@SQDate", dteDate)
            cmdHead.Parameters.AddWithValue("@SQReq", dtpReqDate.Value.Date)
            cmdHead.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdHead.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
            cmdHead.Parameters.AddWithValue("@SQShipTo", txtShipTo.Text)
            cmdHead.Parameters.AddWithValue("@SQVendInv", txtVendInvNo.Text)
            cmdHead.Parameters.AddWithValue("@SQSub", nudSubTotal.Value)
            cmdHead.Parameters.AddWithValue("@SQVAT", nudVAT.Value)
            cmdHead.Parameters.AddWithValue("@SQTotal", nudTotal.Value)
            cmdHead.Parameters.AddWithValue("@SQFromPO", blnLinkedPO)
            ' The order number is written only when the invoice is linked; otherwise the column
            ' gets NULL.
            cmdHead.Parameters.AddWithValue("@SQPO", If(blnLinkedPO, CObj(strConvertingDocNumber), DBNull.Value))
            ' The method-of-payment text is stored only for a paid invoice.
            cmdHead.Parameters.AddWithValue("@SQMOP", If(blnPaid, txtSource.Text, ""))
            cmdHead.Parameters.AddWithValue("@SQNotes", txtNotes.Text)
            ' A SelectedIndex of -1 is stored as 0, the same value as no payment.
            cmdHead.Parameters.AddWithValue("@SQPaidBy", Math.Max(cboPayment.SelectedIndex, 0))
            ' The paying account is stored only when paid. ReverseInvoice reads this column and
            ' undoes a payment only when it is not 0.
            cmdHead.Parameters.AddWithValue("@SQAccount", If(blnPaid, CObj(CInt(txtAcctNumber.Text)), DBNull.Value))
            cmdHead.ExecuteNonQuery()

            For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                Dim decSub, decTax As Decimal
                LineAmounts(intRow, decSub, decTax)
                Dim decBuy As Decimal = CDec(flxPurchases(intRow, C_PUBuyQty))
                Dim cmdLine As New SqlCommand("INSERT INTO tblInvoiceDocPDT (strInvPDocID, intLineNo, strPartNumber, strLocation, strPartDesc, decBuyQty, strBuyUnit, decStockQty, strStockUnit, intType, decPriceEaExc, decLineTotExc, decLineTaxAmt, strTaxCode, decEaIncTax, decTotIncTax) VALUES (@SQDocID, @SQLine, @SQPart, @SQLoc, @SQDesc, @SQBuy, @SQBuyUnit, @SQStock, @SQStockUnit, @SQType, @SQPriceExc, @SQTotExc, @SQTax, @SQTaxCode, @SQPriceInc, @SQTotInc)", cn, trnInv)
                cmdLine.Parameters.AddWithValue("@SQDocID", strDoc)
                cmdLine.Parameters.AddWithValue("@SQLine", intRow)
                cmdLine.Parameters.AddWithValue("@SQPart", CStr(flxPurchases(intRow, 1)))
                cmdLine.Parameters.AddWithValue("@SQLoc", CStr(flxPurchases(intRow, 2)))
                cmdLine.Parameters.AddWithValue("@SQDesc", If(CStr(flxPurchases(intRow, C_PUDesc)), ""))
                cmdLine.Parameters.AddWithValue("@SQBuy", decBuy)
                cmdLine.Parameters.AddWithValue("@SQBuyUnit", If(CStr(flxPurchases(intRow, C_PUBuyUnit)), ""))
                cmdLine.Parameters.AddWithValue("@SQStock", CDec(flxPurchases(intRow, C_PUStockQty)))
                cmdLine.Parameters.AddWithValue("@SQStockUnit", If(CStr(flxPurchases(intRow, C_PUStockUnit)), ""))
                cmdLine.Parameters.AddWithValue("@SQType", CInt(flxPurchases(intRow, C_PUType)))
                ' No zero guard is needed here, unlike in ProcessDocument, because the record
                ' checks refuse a zero buy quantity.
                cmdLine.Parameters.AddWithValue("@SQPriceExc", Math.Round(decSub / decBuy, 4))
                cmdLine.Parameters.AddWithValue("@SQTotExc", decSub)
                cmdLine.Parameters.AddWithValue("@SQTax", decTax)
                cmdLine.Parameters.AddWithValue("@SQTaxCode", CStr(flxPurchases(intRow, C_PUTaxCode)))
                cmdLine.Parameters.AddWithValue("@SQPriceInc", CDec(flxPurchases(intRow, C_PUunitprice)))
                cmdLine.Parameters.AddWithValue("@SQTotInc", CDec(flxPurchases(intRow, C_PULineTotal)))
                cmdLine.ExecuteNonQuery()
            Next

            ' The vendor transaction: its detail lines sum to what is still owed on the document.
            Dim lngVendTrID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngVendTrID),0) + 1 FROM tblVendTrans WITH (UPDLOCK, HOLDLOCK)", cn, trnInv).ExecuteScalar)
            Dim cmdTrans As New SqlCommand("INSERT INTO tblVendTrans (lngVendTrID, strVendName, dteSystemDate, dteJournalDate, strUserName, strInvPDocID, strInvDepNumber, strPoNumber, intTransType, decInvAmount, decDiscAvail, intDiscDaysFrmInv) VALUES (@SQID, @SQVendor, @SQSysDate, @SQDate, @SQUser, @SQDocID, @SQVendInv, @SQPO, @SQType, @SQAmount, @SQDisc, @SQDays)", cn, trnInv)
            cmdTrans.Parameters.AddWithValue("@SQID", lngVendTrID)
            cmdTrans.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
            cmdTrans.Parameters.AddWithValue("@SQSysDate", Date.Today)
            cmdTrans.Parameters.AddWithValue("@SQDate", dteDate)
            cmdTrans.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdTrans.Parameters.AddWithValue("@SQDocID", strDoc)
            ' When there is no vendor invoice number, the document number is written in its place;
            ' the tax record below does the same.
            cmdTrans.Parameters.AddWithValue("@SQVendInv", If(Len(txtVendInvNo.Text) > 0, txtVendInvNo.Text, strDoc))
            cmdTrans.Parameters.AddWithValue("@SQPO", If(blnLinkedPO, strConvertingDocNumber, ""))
            cmdTrans.Parameters.AddWithValue("@SQType", PL_VendTransType.Invoice)
            cmdTrans.Parameters.AddWithValue("@SQAmount", nudTotal.Value)
            ' The available discount is the total × decDiscPct / 100, rounded to 2 places, for
            ' positive totals only. 500.00 at 2 gives 10.00, and a debit note gets 0.
            cmdTrans.Parameters.AddWithValue("@SQDisc", If(nudTotal.Value > 0, Math.Round(nudTotal.Value * decDiscPct / 100, 2), 0D))
            cmdTrans.Parameters.AddWithValue("@SQDays", intDiscDays)
            cmdTrans.ExecuteNonQuery()
            ' The charge line holds the full total with no payment ID, so the detail lines of an
            ' unpaid invoice sum to the total.
            InsertVendTransDT(trnInv, lngVendTrID, DBNull.Value, nudTotal.Value, PL_VendTransDTType.Charge, 0, 0D)

            If blnPaid Then
                ' UPDLOCK with HOLDLOCK keeps the read range locked until the transaction ends, so
                ' another posting cannot read the same MAX and take the same ID meanwhile.
                Dim lngPayID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngVendPayID),0) + 1 FROM tblVendPay WITH (UPDLOCK, HOLDLOCK)", cn, trnInv).ExecuteScalar)
                Dim cmdPay As New SqlCommand("INSERT INTO tblVendPay (lngVendPayID, dteSystemDate, dteJournalDate, strUserName, lngJourID, strVendName, strSource, intBankAcct, decAmount, bitReversed, bitReversal, bitFromOtherPayment, strComment, intPayBy, decDeposit) VALUES (@SQID, @SQSysDate, @SQDate, @SQUser, @SQJour, @SQVendor, @SQSource, @SQBank, @SQAmount, 0, 0, 1, @SQComment, @SQPayBy, 0)", cn, trnInv)
                cmdPay.Parameters.AddWithValue("@SQID", lngPayID)
                cmdPay.Parameters.AddWithValue("@SQSysDate", Date.Today)
                cmdPay.Parameters.AddWithValue("@SQDate", dteDate)
                cmdPay.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                cmdPay.Parameters.AddWithValue("@SQJour", lngJournal)
                cmdPay.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
                cmdPay.Parameters.AddWithValue("@SQSource", txtSource.Text)
                cmdPay.Parameters.AddWithValue("@SQBank", CInt(txtAcctNumber.Text))
                cmdPay.Parameters.AddWithValue("@SQAmount", nudTotal.Value)
                cmdPay.Parameters.AddWithValue("@SQComment", strDoc)
                ' Index 0 of the combo means no payment, so the first payment method is stored as
                ' 0 in intPayBy.
                cmdPay.Parameters.AddWithValue("@SQPayBy", cboPayment.SelectedIndex - 1)
                cmdPay.ExecuteNonQuery()
                ' The payment line is the negative of the total, so the charge and the payment sum
                ' to zero: 113.00 and -113.00 leave 0 owing. decAmtOwingAtTime records the 113.00
                ' owed before this payment.
                InsertVendTransDT(trnInv, lngVendTrID, lngPayID, -nudTotal.Value, PL_VendTransDTType.PartialPayment, CInt(txtAcctNumber.Text), nudTotal.Value)
                ' For a cheque, tblLastIDs takes lngNextCheque. The in-memory counter moves on
                ' only after the commit, at the end of this function, so a failed post does not
                ' skip a number.
                If cboPayment.SelectedIndex = PL_PurchSalesPaidBy.Cheque Then
                    Dim cmdCheque As New SqlCommand("UPDATE tblLastIDs SET lngCHNumber = @SQNum", cn, trnInv)
                    cmdCheque.Parameters.AddWithValue("@SQNum", lngNextCheque)
                    cmdCheque.ExecuteNonQuery()
                End If
            End If

            ' A tax record is written only when tax is set up and the document actually carries
            ' tax.
            If Not oTaxCodes.TaxNotSetup AndAlso nudVAT.Value <> 0 Then
                Dim lngTaxID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngTaxID),0) + 1 FROM tblTax WITH (UPDLOCK, HOLDLOCK)", cn, trnInv).ExecuteScalar)
                Dim cmdTax As New SqlCommand("INSERT INTO tblTax (lngTaxID, dteSystemDate, dteJournalDate, strUserName, strInvOrPayID, lngJournalID, strVendCustName, strDocNumber, decAmount, decVAT, decTotal, intModule, intType) VALUES (@SQID, @SQSysDate, @SQDate, @SQUser, @SQDocID, @SQJour, @SQVendor, @SQDocNumber, @SQSub, @SQVAT, @SQTotal, @SQModule, @SQType)", cn, trnInv)
                cmdTax.Parameters.AddWithValue("@SQID", lngTaxID)
                cmdTax.Parameters.AddWithValue("@SQSysDate", Date.Today)
                cmdTax.Parameters.AddWithValue("@SQDate", dteDate)
                cmdTax.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                cmdTax.Parameters.AddWithValue("@SQDocID", strDoc)
                cmdTax.Parameters.AddWithValue("@SQJour", lngJournal)
                cmdTax.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
                cmdTax.Parameters.AddWithValue("@SQDocNumber", If(Len(txtVendInvNo.Text) > 0, txtVendInvNo.Text, strDoc))
                cmdTax.Parameters.AddWithValue("@SQSub", nudSubTotal.Value)
                cmdTax.Parameters.AddWithValue("@SQVAT", nudVAT.Value)
                cmdTax.Parameters.AddWithValue("@SQTotal", nudTotal.Value)
                cmdTax.Parameters.AddWithValue("@SQModule", modTxFunctions.PL_TaxModule.Purchases)
                cmdTax.Parameters.AddWithValue("@SQType", modTxFunctions.PL_TaxType.Purchases)
                cmdTax.ExecuteNonQuery()
                ' intTaxLine numbers the tax detail rows from 0 across all grid lines, so details
                ' from different lines never share a number under the one lngTaxID.
                Dim intTaxLine As Integer = 0
                For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                    If Not TypeOf flxPurchases(intRow, C_PUTaxObject) Is clTaxLine Then Continue For
                    Dim oLine As clTaxLine = CType(flxPurchases(intRow, C_PUTaxObject), clTaxLine)
                    For intDetail As Integer = 0 To oLine.Count - 1
                        With oLine.DetailLine(intDetail)
                            Dim cmdTaxDT As New SqlCommand("INSERT INTO tblTaxDT (lngTaxID, intLine, strTaxCode, strTaxName, intStatus, decRate, bitRefundable, intType, decAmtSubTax, decTaxAmt, decTotOthTax) VALUES (@SQID, @SQLine, @SQCode, @SQName, @SQStatus, @SQRate, @SQRefund, @SQType, @SQSubject, @SQTax, @SQOther)", cn, trnInv)
                            cmdTaxDT.Parameters.AddWithValue("@SQID", lngTaxID)
                            cmdTaxDT.Parameters.AddWithValue("@SQLine", intTaxLine)
                            cmdTaxDT.Parameters.AddWithValue("@SQCode", CStr(flxPurchases(intRow, C_PUTaxCode)))
                            cmdTaxDT.Parameters.AddWithValue("@SQName", .DefinitionName)
                            cmdTaxDT.Parameters.AddWithValue("@SQStatus", CInt(.Status))
                            cmdTaxDT.Parameters.AddWithValue("@SQRate", .Rate)
                            cmdTaxDT.Parameters.AddWithValue("@SQRefund", .Refundable)
                            cmdTaxDT.Parameters.AddWithValue("@SQType", modTxFunctions.PL_TaxType.Purchases)
                            cmdTaxDT.Parameters.AddWithValue("@SQSubject", .ReturnAmountSubjectToTax)
                            cmdTaxDT.Parameters.AddWithValue("@SQTax", .ReturnTaxAmount)
                            ' decTotOthTax is the line's total tax minus this detail's tax: 15.00
                            ' in all with this detail at 5.00 gives 10.00.
                            cmdTaxDT.Parameters.AddWithValue("@SQOther", oLine.ReturnTotalTax - .ReturnTaxAmount)
                            cmdTaxDT.ExecuteNonQuery()
                        End With
                        intTaxLine += 1
                    Next
                Next
            End If

            ' Both steps run last, after every invoice row exists. The vendor balance is
            ' recalculated from tblVendTransDT and tblInvoiceDocP, and so includes the rows just
            ' inserted.
            If blnFromPO Then FillOrder(trnInv)
            UpdateVendorBalance(trnInv)
            trnInv.Commit()
        Catch ex As Exception
            Try
                ' Rollback has its own Try, so a failure while rolling back cannot replace the
                ' exception shown to the user.
                If trnInv IsNot Nothing Then trnInv.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ValidateGridAddNewIfNeeded()
            Return False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        txtDocNumber.Text = strDoc
        ' This is the cheque counter's in-memory advance, made only once the commit has succeeded.
        If cboPayment.SelectedIndex = PL_PurchSalesPaidBy.Cheque Then lngNextCheque += 1
        Return True
    End Function

    ''' <summary>
    ''' VendPayID is an Object so a caller can pass DBNull.Value for a charge line or a Long for a
    ''' payment. The journal date is read from the picker, the same date ProcessInvoice uses, and
    ''' BankAccount is 0 on a charge line.
    ''' </summary>
    Private Sub InsertVendTransDT(ByVal Trans As SqlTransaction, ByVal VendTrID As Long, ByVal VendPayID As Object, ByVal Amount As Decimal, ByVal TransType As PL_VendTransDTType, ByVal BankAccount As Integer, ByVal OwingAtTime As Decimal)
        Dim cmdDT As New SqlCommand("INSERT INTO tblVendTransDT (dteSystemDate, dteJournalDate, strUserName, lngVendTrID, lngVendPayID, decAmount, intTransType, lngBankAcctID, decAmtOwingAtTime, bitReversed) VALUES (@SQSysDate, @SQDate, @SQUser, @SQTrID, @SQPayID, @SQAmount, @SQType, @SQBank, @SQOwing, 0)", cn, Trans)
        cmdDT.Parameters.AddWithValue("@SQSysDate", Date.Today)
        cmdDT.Parameters.AddWithValue("@SQDate", dtpDocDate.Value.Date)
        cmdDT.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
        cmdDT.Parameters.AddWithValue("@SQTrID", VendTrID)
        cmdDT.Parameters.AddWithValue("@SQPayID", VendPayID)
        cmdDT.Parameters.AddWithValue("@SQAmount", Amount)
        cmdDT.Parameters.AddWithValue("@SQType", CInt(TransType))
        cmdDT.Parameters.AddWithValue("@SQBank", CLng(BankAccount))
        cmdDT.Parameters.AddWithValue("@SQOwing", OwingAtTime)
        cmdDT.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Takes what the invoice received off the remaining quantities of the order it came from
    ''' (clPOConvert), and clears the order once every line is received.
    ''' </summary>
    Private Sub FillOrder(ByVal Trans As SqlTransaction)
        ' Every line of the source order is loaded into clPOConvert, with its original and
        ' remaining quantities, before the invoice's quantities are applied.
        Dim oOrder As New clPOConvert
        Dim cmdLines As New SqlCommand("SELECT intLineNo, strPartNumber, strLocation, decStockQty, decStockQtyRemain, decBuyQty, decBuyQtyRemain FROM tblOrderDocPDT WHERE strOrdPDocID = @SQDocID", cn, Trans)
        cmdLines.Parameters.AddWithValue("@SQDocID", strConvertingDocNumber)
        Using drLines As SqlDataReader = cmdLines.ExecuteReader
            While drLines.Read
                Dim oLine As New clPOLines
                oLine.LineNo = CInt(drLines(0))
                oLine.PartNumber = CStr(drLines(1))
                ' A NULL location on an order line becomes an empty string.
                oLine.Location = If(drLines.IsDBNull(2), "", CStr(drLines(2)))
                oLine.QtyOriginal = CDec(drLines(3))
                oLine.QtyRemaining = CDec(drLines(4))
                oLine.QtyOriginalBuy = CDec(drLines(5))
                oLine.QtyOriginalBuyRemain = CDec(drLines(6))
                oOrder.Add(oLine)
            End While
            ' The reader is closed before the next command runs on the same connection and
            ' transaction.
            drLines.Close()
        End Using
        For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
            ' Rows not loaded from an order are skipped, as are line numbers the order no longer
            ' has. Several rows pointing at the same order line add their quantities together.
            If Len(CStr(flxPurchases(intRow, 0))) = 0 Then Continue For
            Dim oLine As clPOLines = oOrder.POLinesByLineNo(CInt(flxPurchases(intRow, 0)))
            If oLine Is Nothing Then Continue For
            oLine.QtyONINVOICESTOCK += CDec(flxPurchases(intRow, C_PUStockQty))
            oLine.QtyONINVOICEBUY += CDec(flxPurchases(intRow, C_PUBuyQty))
        Next
        ' Every order line is written back, including lines the invoice did not touch, with the
        ' remaining quantities computed by clPOLines.
        For intLine As Integer = 0 To oOrder.Count - 1
            Dim cmdRemain As New SqlCommand("UPDATE tblOrderDocPDT SET decBuyQtyRemain = @SQBuy, decStockQtyRemain = @SQStock WHERE strOrdPDocID = @SQDocID AND intLineNo = @SQLine", cn, Trans)
            cmdRemain.Parameters.AddWithValue("@SQBuy", oOrder(intLine).ReturnQtyRemainingBuy)
            cmdRemain.Parameters.AddWithValue("@SQStock", oOrder(intLine).ReturnQtyRemainingStock)
            cmdRemain.Parameters.AddWithValue("@SQDocID", strConvertingDocNumber)
            cmdRemain.Parameters.AddWithValue("@SQLine", oOrder(intLine).LineNo)
            cmdRemain.ExecuteNonQuery()
        Next
        ' The order header is cleared only when clPOConvert reports every line complete; a partly
        ' received order stays open.
        If oOrder.POCompleted Then
            Dim cmdClear As New SqlCommand("UPDATE tblOrderDocP SET bitCleared = 1 WHERE strOrdPDocID = @SQDocID", cn, Trans)
            cmdClear.Parameters.AddWithValue("@SQDocID", strConvertingDocNumber)
            cmdClear.ExecuteNonQuery()
        End If
        ' Runs in the caller's transaction, so its changes commit or roll back together with the
        ' invoice.
        UpdateOpenOrders(Trans)
    End Sub

    ''' <summary>The vendor's balance from its unreversed transaction lines, and its purchases this year.</summary>
    Private Sub UpdateVendorBalance(ByVal Trans As SqlTransaction)
        ' Both figures are recomputed from scratch, not adjusted. Lines marked reversed drop out
        ' of the balance, and a paid invoice adds 0 because its charge and payment cancel.
        ' Year-to-date purchases sum non-history invoices dated on or after dteCurrentYearBegan,
        ' so debit notes lower it.
        Dim cmdBalance As New SqlCommand("UPDATE tblVendors SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strVendName = @SQVendor", cn, Trans)
        cmdBalance.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
        cmdBalance.Parameters.AddWithValue("@SQCurrentYrStarts", dteCurrentYearBegan)
        cmdBalance.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Undoes a recorded invoice before its adjusted version is posted under the same number: the
    ''' stock goes back out at the value it came in with, a journal reverses its items, tax,
    ''' payable and payment, its vendor lines and payment are marked reversed, and its document and
    ''' tax rows are removed.
    ''' </summary>
    Private Sub ReverseInvoice(ByVal Trans As SqlTransaction, ByVal DocNumber As String)
        ' The reversal reads what was actually posted, not the screen, so it uses the stored date,
        ' total, payment method and account. Missing payment values read as 0.
        Dim dteOrig As Date, decTotal As Decimal, intPaidBy As Integer, intAccount As Integer = 0
        Dim cmdHead As New SqlCommand("SELECT dteJournalDate, decTotal, ISNULL(intPaidBy,0), ISNULL(intAccount,0) FROM tblInvoiceDocP WHERE strInvPDocID = @SQDocID", cn, Trans)
        cmdHead.Parameters.AddWithValue("@SQDocID", DocNumber)
        Using drHead As SqlDataReader = cmdHead.ExecuteReader
            ' A missing invoice throws here, and ProcessInvoice's Catch rolls the whole
            ' transaction back.
            If Not drHead.Read Then Throw New NoDataFoundException("Document not found: " & DocNumber)
            dteOrig = CDate(drHead(0))
            decTotal = CDec(drHead(1))
            intPaidBy = CInt(drHead(2))
            intAccount = CInt(drHead(3))
            drHead.Close()
        End Using

        ' The stock reversal is dated on the original journal date, not on the new document date.
        Dim oInv As New clInvEntry(Trans, clInvEntry.InvEntryType.Purchases, dteOrig)
        Dim cmdLines As New SqlCommand("SELECT intLineNo, strPartNumber, strLocation, decStockQty, decLineTotExc FROM tblInvoiceDocPDT WHERE strInvPDocID = @SQDocID ORDER BY intLineNo", cn, Trans)
        cmdLines.Parameters.AddWithValue("@SQDocID", DocNumber)
        Dim colLines As New List(Of Object())
        ' The lines are copied into a list and the reader is closed before clInvEntry.Add runs, so
        ' no reader is still open on the connection while clInvEntry works in this transaction.
        Using drLines As SqlDataReader = cmdLines.ExecuteReader
            While drLines.Read
                colLines.Add(New Object() {drLines(0), drLines(1), drLines(2), drLines(3), drLines(4)})
            End While
            drLines.Close()
        End Using
        For Each objLine As Object() In colLines
            ' The stored stock quantity and before-tax total are negated to take the stock back
            ' out; unlike ProcessInvoice, no unit cost argument is passed.
            oInv.Add(CStr(objLine(1)), CStr(objLine(2)), -CDec(objLine(3)), CInt(objLine(0)), True, -CDec(objLine(4)))
        Next
        oInv.uCommitJournal()

        Dim oGL As New clGLEntry(Trans, dteOrig, False)
        oGL.CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases
        oGL.EntryType = clGLEntry.JournalEntryType.aecjet_PurchaseInvoices
        oGL.BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor
        oGL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Payments
        oGL.CustVendGenInvID = txtVendName.Text
        ' The journal source carries " REV", so invoice "PI-000000042" is reversed under
        ' "PI-000000042 REV".
        oGL.Source = DocNumber & " REV"
        oGL.Comment = txtVendName.Text
        oInv.AddToJournal(oGL, DocNumber)
        ' Each tax amount that was recorded is found again through the purchase account of its tax
        ' definition, matched by tax name. It is posted with True, the opposite of the False used
        ' when the invoice was recorded.
        Dim cmdTax As New SqlCommand("SELECT tblTaxDef.intPurchAcct, tblTaxDT.decTaxAmt FROM tblTax INNER JOIN tblTaxDT ON tblTax.lngTaxID = tblTaxDT.lngTaxID INNER JOIN tblTaxDef ON tblTaxDT.strTaxName = tblTaxDef.strTaxName WHERE tblTax.strInvOrPayID = @SQDocID AND tblTax.intModule = @SQModule", cn, Trans)
        cmdTax.Parameters.AddWithValue("@SQDocID", DocNumber)
        cmdTax.Parameters.AddWithValue("@SQModule", modTxFunctions.PL_TaxModule.Purchases)
        Using drTax As SqlDataReader = cmdTax.ExecuteReader
            While drTax.Read
                oGL.AddEntry(CInt(drTax(0)), CDec(drTax(1)), True, DocNumber)
            End While
            drTax.Close()
        End Using
        ' The payable is reversed with False, the opposite of the True it was posted with.
        oGL.AddEntry(oGL.LinkedAccounts.AP, decTotal, False, DocNumber)
        ' A payment is undone only when both a method and an account were stored, and
        ' ProcessInvoice stores the account only for a paid invoice.
        If intPaidBy > 0 AndAlso intAccount <> 0 Then
            oGL.AddEntry(oGL.LinkedAccounts.AP, decTotal, True, DocNumber)
            oGL.AddEntry(intAccount, decTotal, False, DocNumber)
        End If
        oGL.uCommit()
        oInv.uCommitInvTrans(oGL.RETURNTransJournalNumber, CType(clGLEntry.JournalModule.aecjm_VendorsAndPurchases, PL_InvTrackingModuleTypes), DocNumber & " REV", txtVendName.Text)

        ' The batch keeps the tblVendTrans rows but marks their payments and detail lines
        ' reversed, which takes them out of the balance. Tax details are deleted before their tax
        ' header, and invoice lines before the invoice header.
        Dim cmdUndo As New SqlCommand("UPDATE tblVendPay SET bitReversed = 1 WHERE lngVendPayID IN (SELECT tblVendTransDT.lngVendPayID FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strInvPDocID = @SQDocID AND tblVendTransDT.lngVendPayID IS NOT NULL); " &
                                      "UPDATE tblVendTransDT SET bitReversed = 1 WHERE lngVendTrID IN (SELECT lngVendTrID FROM tblVendTrans WHERE strInvPDocID = @SQDocID); " &
                                      "DELETE FROM tblTaxDT WHERE lngTaxID IN (SELECT lngTaxID FROM tblTax WHERE strInvOrPayID = @SQDocID AND intModule = @SQModule); " &
                                      "DELETE FROM tblTax WHERE strInvOrPayID = @SQDocID AND intModule = @SQModule; " &
                                      "DELETE FROM tblInvoiceDocPDT WHERE strInvPDocID = @SQDocID; " &
                                      "DELETE FROM tblInvoiceDocP WHERE strInvPDocID = @SQDocID", cn, Trans)
        cmdUndo.Parameters.AddWithValue("@SQDocID", DocNumber)
        cmdUndo.Parameters.AddWithValue("@SQModule", modTxFunctions.PL_TaxModule.Purchases)
        cmdUndo.ExecuteNonQuery()
    End Sub

#End Region

End Class
