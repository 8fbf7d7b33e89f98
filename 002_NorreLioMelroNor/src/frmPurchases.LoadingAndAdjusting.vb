Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Tax

Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region " Loading "

    ''' <summary>
    ''' Shows a recorded purchase invoice or debit note read-only. Its lines carry no tax object
    ''' (tblInvoiceDocPDT stores none), so the stored tax and totals are shown as they were posted.
    ''' </summary>
    Friend Sub LoadPI(ByVal DocNumber As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ResetDateCombo()
            ' blnDontCalcTotals is raised before any row goes in, so the subtotal, tax and total
            ' read from the header are not recalculated from the lines. The Catch lowers it again.
            ' The steps after this Try test blnPosted and run only while it is still True.
            blnDontCalcTotals = True
            blnPosted = True
            ' Drawing stays off while rows are added; the Finally turns it back on whether the
            ' load succeeds or fails.
            flxPurchases.Redraw = False
            ' Setting the count to 1 keeps only the fixed header row and drops any earlier lines.
            ' Data rows therefore start at index 1, which is why every grid loop in this class
            ' starts at 1.
            flxPurchases.Rows.Count = 1

            ' Stays 0 when column 21 is null, and 0 skips the account lookup below.
            Dim intAccount As Integer = 0
            Dim cmdHead As New SqlCommand("SELECT * FROM tblInvoiceDocP WHERE strInvPDocID = @SQDocNumber", cn)
            cmdHead.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drHead As SqlDataReader = cmdHead.ExecuteReader
                ' A number with no header row raises NoDataFoundException, which reaches the
                ' Catch; the Catch shows the error and clears the form.
                If Not drHead.Read Then Throw New NoDataFoundException("Document not found: " & DocNumber)
                txtDocNumber.Text = CStr(drHead(0))
                dtpDocDate.Value = CDate(drHead(4))
                dtpReqDate.Value = CDate(drHead(5))
                txtVendName.Text = CStr(drHead(7))
                txtShipTo.Text = CStr(drHead(8))
                txtVendInvNo.Text = CStr(drHead(9))
                nudSubTotal.Value = CDec(drHead(10))
                nudVAT.Value = CDec(drHead(11))
                nudTotal.Value = CDec(drHead(12))
                ' The invoice is linked to a source document only when column 13 reads True and
                ' column 14 holds a value. A non-empty strConvertingDocNumber later enables the
                ' menu that views it.
                If CBool(drHead(13)) AndAlso Not drHead.IsDBNull(14) Then
                    blnConvertingPO = True
                    strConvertingDocNumber = CStr(drHead(14))
                End If
                txtNotes.Text = CStr(drHead(17))
                ' The stored index is applied only if it fits the combo's list. For example, a
                ' stored 3 with three items (indexes 0 to 2) leaves the selection unchanged
                ' instead of throwing.
                If Not drHead.IsDBNull(20) AndAlso CInt(drHead(20)) < cboPayment.Items.Count Then cboPayment.SelectedIndex = CInt(drHead(20))
                If Not drHead.IsDBNull(21) Then intAccount = CInt(drHead(21))
                txtSource.Text = CStr(drHead(15))
                drHead.Close()
            End Using

            ' The description is looked up only for a nonzero account number.
            If intAccount <> 0 Then
                txtAcctNumber.Text = CStr(intAccount)
                Dim cmdDesc As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
                cmdDesc.Parameters.AddWithValue("@SQNumber", intAccount)
                txtAcctDesc.Text = CStr(cmdDesc.ExecuteScalar)
            End If

            ' Ordering by intLineNo makes grid row n show the document's n-th line in recorded
            ' order.
            Dim cmdLines As New SqlCommand("SELECT * FROM tblInvoiceDocPDT WHERE strInvPDocID = @SQDocNumber ORDER BY intLineNo", cn)
            cmdLines.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drLines As SqlDataReader = cmdLines.ExecuteReader
                While drLines.Read
                    Dim rowLine As Row = flxPurchases.Rows.Add()
                    ' Column 1 holds the part number and column 2 the location. BuildTaxObjects,
                    ' the adjust loop and the additional-costs dialog all read them from these
                    ' cells.
                    rowLine(1) = CStr(drLines(2))
                    ' A null location becomes an empty string, so later CStr reads of column 2 do
                    ' not fail.
                    rowLine(2) = If(drLines.IsDBNull(3), "", CStr(drLines(3)))
                    rowLine(C_PUDesc) = CStr(drLines(4))
                    rowLine(C_PUBuyQty) = CDec(drLines(5))
                    rowLine(C_PUBuyUnit) = CStr(drLines(6))
                    rowLine(C_PUStockQty) = CDec(drLines(7))
                    rowLine(C_PUStockUnit) = CStr(drLines(8))
                    rowLine(C_PUType) = CInt(drLines(9))
                    rowLine(C_PUTotalTax) = CDec(drLines(12))
                    rowLine(C_PUTaxCode) = CStr(drLines(13))
                    rowLine(C_PUunitprice) = CDec(drLines(14))
                    rowLine(C_PULineTotal) = CDec(drLines(15))
                    ' The buy-to-stock factor is derived from the stored quantities, rounded to
                    ' four places. For example, 24 stock units over 2 buy units gives 12. A zero
                    ' buy quantity falls back to 1 to avoid dividing by zero.
                    rowLine(C_PUBuytoStock) = If(CDec(drLines(5)) <> 0, Math.Round(CDec(drLines(7)) / CDec(drLines(5)), 4), 1D)
                    ' Invoice lines carry no ordered or invoiced quantities, so both are zeroed.
                    ' Only LoadDocument fills them from an order line.
                    rowLine(C_PUBuyQtyOrig) = 0D
                    rowLine(C_PUBuyQtyInvoiced) = 0D
                End While
                drLines.Close()
            End Using
            ' Len of an unset string is 0, so the menu stays disabled unless a source number was
            ' read above.
            mnuViewConvDoc.Enabled = Len(strConvertingDocNumber) > 0
            LockDownAfterRecord()
        Catch ex As Exception
            ' On failure the flag is dropped, so the cleared form calculates totals again.
            blnDontCalcTotals = False
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        Finally
            flxPurchases.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' These steps sit outside the Try, so their exceptions are not caught here.
        ' RetrieveVendorSettings comes first because BuildTaxObjects passes oVendorExemptions into
        ' every tax line.
        If blnPosted Then RetrieveVendorSettings()
        ' The lines' tax objects come back too: saving the invoice as a recurring entry reads them.
        If blnPosted AndAlso cn.State <> ConnectionState.Open Then cn.Open()
        ' BuildTaxObjects queries tblInvEx on cn, so the connection closed in the Finally is
        ' reopened above and closed here. The colon keeps both statements under the If. True
        ' enters the posted tax back on single-rate lines.
        If blnPosted Then BuildTaxObjects(True) : cn.Close()
        ' Row heights are fitted after all cells, including the tax column rewritten by
        ' BuildTaxObjects, hold their final text.
        flxPurchases.AutoSizeRows()
    End Sub

    ''' <summary>
    ''' Shows a recorded purchase order or requisition read-only; columns 14 and 15 keep the
    ''' ordered and the still uninvoiced buy quantities, which an adjustment must respect.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocNumber As String)
        ' Follows the same pattern as LoadPI, but the order tables place their fields at other
        ' positions. The header has no vendor invoice number, payment, account or source fields.
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ResetDateCombo()
            blnDontCalcTotals = True
            blnPosted = True
            flxPurchases.Redraw = False
            flxPurchases.Rows.Count = 1

            Dim cmdHead As New SqlCommand("SELECT * FROM tblOrderDocP WHERE strOrdPDocID = @SQDocNumber", cn)
            cmdHead.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drHead As SqlDataReader = cmdHead.ExecuteReader
                If Not drHead.Read Then Throw New NoDataFoundException("Document not found: " & DocNumber)
                txtDocNumber.Text = CStr(drHead(0))
                dtpDocDate.Value = CDate(drHead(2))
                dtpReqDate.Value = CDate(drHead(3))
                txtVendName.Text = CStr(drHead(5))
                txtShipTo.Text = CStr(drHead(6))
                nudSubTotal.Value = CDec(drHead(7))
                nudVAT.Value = CDec(drHead(8))
                nudTotal.Value = CDec(drHead(9))
                txtNotes.Text = CStr(drHead(10))
                drHead.Close()
            End Using

            Dim cmdLines As New SqlCommand("SELECT * FROM tblOrderDocPDT WHERE strOrdPDocID = @SQDocNumber ORDER BY intLineNo", cn)
            cmdLines.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drLines As SqlDataReader = cmdLines.ExecuteReader
                While drLines.Read
                    Dim rowLine As Row = flxPurchases.Rows.Add()
                    rowLine(1) = CStr(drLines(2))
                    rowLine(2) = If(drLines.IsDBNull(3), "", CStr(drLines(3)))
                    rowLine(C_PUDesc) = CStr(drLines(4))
                    rowLine(C_PUBuyQty) = CDec(drLines(5))
                    ' The recorded buy quantity goes both into the editable column and into the
                    ' original-quantity column. The value as recorded therefore survives an edit
                    ' of the buy quantity.
                    rowLine(C_PUBuyQtyOrig) = CDec(drLines(5))
                    rowLine(C_PUBuyQtyInvoiced) = CDec(drLines(6))
                    rowLine(C_PUBuyUnit) = CStr(drLines(7))
                    rowLine(C_PUStockQty) = CDec(drLines(8))
                    rowLine(C_PUStockUnit) = CStr(drLines(10))
                    rowLine(C_PUType) = CInt(drLines(11))
                    rowLine(C_PUTotalTax) = CDec(drLines(14))
                    ' A null tax code becomes an empty string, just as a null location does.
                    rowLine(C_PUTaxCode) = If(drLines.IsDBNull(15), "", CStr(drLines(15)))
                    rowLine(C_PUunitprice) = CDec(drLines(16))
                    rowLine(C_PULineTotal) = CDec(drLines(17))
                    ' Same derivation as in LoadPI, here from columns 8 and 5. For example, 50
                    ' stock over 5 buy gives 10.
                    rowLine(C_PUBuytoStock) = If(CDec(drLines(5)) <> 0, Math.Round(CDec(drLines(8)) / CDec(drLines(5)), 4), 1D)
                    ' A stored tax object that no longer reads is left out; adjusting rebuilds it.
                    If drLines.FieldCount > 18 AndAlso Not drLines.IsDBNull(18) Then
                        ' Only a SerializationException is swallowed, leaving the tax-object cell
                        ' empty. Any other failure, such as a cast of the column to a byte array,
                        ' still reaches the outer Catch and clears the form.
                        Try
                            rowLine(C_PUTaxObject) = modTxFunctions.TaxObjectDeserialize(CType(drLines(18), Byte()))
                        Catch ex As Runtime.Serialization.SerializationException
                        End Try
                    End If
                End While
                drLines.Close()
            End Using
            LockDownAfterRecord()
        Catch ex As Exception
            blnDontCalcTotals = False
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        Finally
            flxPurchases.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' No tax objects are built here. Each line keeps the deserialized object, or none when the
        ' column was null or unreadable.
        If blnPosted Then RetrieveVendorSettings()
        flxPurchases.AutoSizeRows()
    End Sub

    ''' <summary>
    ''' Takes over what is still open on an order (for an invoice) or a requisition (for an order)
    ''' as a new, editable document of this form's type. Column 0 keeps the source line number, so
    ''' recording knows which order lines the new document fills.
    ''' </summary>
    Private Sub LoadDocumentForConversion(ByVal DocNumber As String)
        ' The work is split into two Try blocks because RetrieveVendorSettings has to run between
        ' reading the vendor name and building the lines' tax objects.
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The bitCleared = 0 filter makes a cleared document look like a missing one, so
            ' nothing can be taken over from it.
            Dim cmdHead As New SqlCommand("SELECT strVendName, strShipTo, strNotes FROM tblOrderDocP WHERE strOrdPDocID = @SQDocNumber AND bitCleared = 0", cn)
            cmdHead.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drHead As SqlDataReader = cmdHead.ExecuteReader
                If Not drHead.Read Then Throw New NoDataFoundException("Document not found or already cleared: " & DocNumber)
                txtVendName.Text = CStr(drHead(0))
                txtShipTo.Text = CStr(drHead(1))
                txtNotes.Text = CStr(drHead(2))
                drHead.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
            ' Exit Sub inside the Catch still runs the Finally, which closes the connection before
            ' leaving.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' The vendor's exemptions are needed before the lines' tax objects are built.
        RetrieveVendorSettings()
        ' An empty vendor name ends the conversion before any line is read.
        If Len(txtVendName.Text) = 0 Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            flxPurchases.Redraw = False
            flxPurchases.Rows.Count = 1
            ' The inner join loads only lines whose part still exists in tblInv. The filter on
            ' decBuyQtyRemain skips lines with nothing left, and quantities come from the
            ' remaining columns. For example, a line with 0 remaining is not loaded, while one
            ' with 6 remaining arrives with a buy quantity of 6.
            Dim cmdLines As New SqlCommand("SELECT tblOrderDocPDT.intLineNo, tblOrderDocPDT.strPartNumber, tblOrderDocPDT.strLocation, tblOrderDocPDT.strPartDesc, tblOrderDocPDT.decBuyQtyRemain, tblOrderDocPDT.strBuyUnit, tblOrderDocPDT.decStockQtyRemain, tblOrderDocPDT.strStockUnit, tblOrderDocPDT.intType, tblOrderDocPDT.strTaxCode, tblOrderDocPDT.decEaIncTax, tblInv.decBuyToStock, tblInv.decLastPPUnit, tblInv.decCostOnPO, tblInv.bitUseLPPOnPO FROM tblOrderDocPDT INNER JOIN tblInv ON tblOrderDocPDT.strPartNumber = tblInv.strPartNumber WHERE tblOrderDocPDT.strOrdPDocID = @SQDocNumber AND tblOrderDocPDT.decBuyQtyRemain <> 0 ORDER BY tblOrderDocPDT.intLineNo", cn)
            cmdLines.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drLines As SqlDataReader = cmdLines.ExecuteReader
                While drLines.Read
                    Dim rowLine As Row = flxPurchases.Rows.Add()
                    rowLine(0) = CStr(drLines(0))
                    rowLine(1) = CStr(drLines(1))
                    ' Unlike the read-only loads, a null location takes strDefaultInvLocation, so
                    ' each converted line has a location to receive into.
                    rowLine(2) = If(drLines.IsDBNull(2), strDefaultInvLocation, CStr(drLines(2)))
                    rowLine(C_PUDesc) = CStr(drLines(3))
                    rowLine(C_PUBuyQty) = CDec(drLines(4))
                    rowLine(C_PUBuyUnit) = CStr(drLines(5))
                    rowLine(C_PUStockQty) = CDec(drLines(6))
                    rowLine(C_PUStockUnit) = CStr(drLines(7))
                    rowLine(C_PUType) = CInt(drLines(8))
                    rowLine(C_PUTaxCode) = If(drLines.IsDBNull(9), "", CStr(drLines(9)))
                    rowLine(C_PUunitprice) = CDec(drLines(10))
                    ' The factor and the pricing fields come from the item record, as they would
                    ' for a newly entered line, rather than from the stored quantities.
                    rowLine(C_PUBuytoStock) = CDec(drLines(11))
                    rowLine(C_PULastPPUnit) = CDec(drLines(12))
                    rowLine(C_PUCostOnPO) = CDec(drLines(13))
                    rowLine(C_PUuseLPPNPO) = CBool(drLines(14))
                    rowLine(C_PUBuyQtyOrig) = 0D
                    rowLine(C_PUBuyQtyInvoiced) = 0D
                    ' Tax and line total start at zero, so BuildTaxObjects below runs on zero
                    ' amounts. False means no stored tax is entered, and the quantity edits after
                    ' the Try fill the real figures.
                    rowLine(C_PUTotalTax) = 0D
                    rowLine(C_PULineTotal) = 0D
                End While
                drLines.Close()
            End Using
            BuildTaxObjects(False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
            Exit Sub
        Finally
            flxPurchases.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' These flags are set only after both loads succeed; every failure has already left
        ' through a Catch.
        strConvertingDocNumber = DocNumber
        blnConvertingPO = True
        mnuViewConvDoc.Enabled = True
        ' A converted document is new, so editing and deleting lines is opened here directly
        ' instead of through the adjust path.
        flxPurchases.AllowEditing = True
        flxPurchases.AllowDelete = True
        ' The quantity edit recalculates each line total and its tax from the price.
        For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
            ' Each buy-quantity cell is treated as just edited, starting at row 1 to skip the
            ' header row.
            FlxAfterEdit(C_PUBuyQty, intRow, False)
        Next
        ' CalcTotals runs once, after every line has its recalculated total and tax.
        CalcTotals()
    End Sub

    ''' <summary>
    ''' Gives every line a tax object from its tax code, the vendor's and the item's exemptions;
    ''' KeepStoredTax enters the posted tax amount on single-rate lines, so a reopened document
    ''' keeps the tax it was recorded with. Runs on the open connection.
    ''' </summary>
    Private Sub BuildTaxObjects(ByVal KeepStoredTax As Boolean)
        For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
            ' Rows without a part number are skipped, for example a blank row kept for new input.
            If Len(CStr(flxPurchases(intRow, 1))) = 0 Then Continue For
            ' Without tax setup the code is blanked and no object is built, so the line carries no
            ' tax.
            If oTaxCodes.TaxNotSetup Then
                flxPurchases(intRow, C_PUTaxCode) = ""
                Continue For
            End If
            ' Exemptions are read per row with their own query, so a part that appears on several
            ' lines is read once for each of them.
            Dim oItemExemptions As New clTaxExemptions
            Dim cmdExempt As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
            cmdExempt.Parameters.AddWithValue("@SQPart", CStr(flxPurchases(intRow, 1)))
            Using drExempt As SqlDataReader = cmdExempt.ExecuteReader
                While drExempt.Read
                    oItemExemptions.Add(CStr(drExempt(0)))
                End While
                drExempt.Close()
            End Using
            ' Each line object combines the shared tax codes and vendor exemptions with this
            ' item's own exemptions.
            Dim oLine As New clTaxLine(oTaxCodes, oVendorExemptions, oItemExemptions)
            oLine.InputLineAmount = CDec(flxPurchases(intRow, C_PULineTotal))
            oLine.InputTaxCode = CStr(flxPurchases(intRow, C_PUTaxCode))
            ' The stored tax is entered only when the code resolves to exactly one detail line and
            ' the stored amount is nonzero. With two or more details, the object's own calculation
            ' stands, because a single stored total is not split here.
            If KeepStoredTax AndAlso oLine.Count = 1 AndAlso CDec(flxPurchases(intRow, C_PUTotalTax)) <> 0 Then
                oLine.DetailLine(0).EnterTaxAmount = CDec(flxPurchases(intRow, C_PUTotalTax))
            End If
            flxPurchases(intRow, C_PUTaxObject) = oLine
            ' The grid's tax cell is overwritten only for a valid line; an invalid line keeps
            ' whatever tax the cell already held.
            If Not oLine.LineNotValid Then flxPurchases(intRow, C_PUTotalTax) = oLine.ReturnTotalTax
        Next
    End Sub

#End Region

#Region " Convert "

    ''' <summary>
    ''' An invoice takes over an open order, an order takes over an open requisition; a recorded
    ''' order shown here is itself opened as a new invoice.
    ''' </summary>
    Private Sub mnuFileConvert_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileConvert.Click, btnConvert.Click
        ' A recorded order is not replaced here. A second form opens as an invoice and loads this
        ' order's open lines, while this form stays as it is.
        If TransactionType = PurchaseType.PurchaseOrder AndAlso blnPosted Then
            Dim frmInvoice As New frmPurchases(PurchaseType.PurchaseInvoice)
            frmInvoice.Show()
            frmInvoice.LoadDocumentForConversion(txtDocNumber.Text)
            Exit Sub
        End If
        ' When ClearForm(False) returns False, the current content stays and no picker opens.
        If Not ClearForm(False) Then Exit Sub
        Dim frmPick As frmPurchasesDocPicker
        Select Case TransactionType
            Case PurchaseType.PurchaseInvoice
                frmPick = New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.PurchaseOrders)
            Case PurchaseType.PurchaseOrder
                frmPick = New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.Requisition)
            ' Any other form type cannot take over a document, so the click does nothing.
            Case Else
                Exit Sub
        End Select
        ' A cancelled dialog or an empty pick ends the click without loading anything.
        If frmPick.ShowDialog(Me) <> DialogResult.OK OrElse Len(frmPick.strPickedDocNumber) = 0 Then Exit Sub
        LoadDocumentForConversion(frmPick.strPickedDocNumber)
        ' LoadDocumentForConversion sets blnConvertingPO for both types. blnConvertingRQ is added
        ' only for an order, after the call.
        If TransactionType = PurchaseType.PurchaseOrder Then blnConvertingRQ = True
    End Sub

#End Region

#Region " Adjust and remove "

    ''' <summary>
    ''' Reopens a recorded document for editing. An order or requisition is rewritten under its own
    ''' number; an invoice without payments is reversed and posted again under its number when it
    ''' is recorded, so it must still lie in an open period.
    ''' </summary>
    Private Sub mnuEditAdjust_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditAdjust.Click, btnAdjust.Click
        ' Only a recorded document can be reopened; an editable form ignores the click.
        If Not blnPosted Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            If TransactionType = PurchaseType.PurchaseInvoice Then
                ' A document date before dteEarliestAllowed stops the adjustment with a message.
                ' Nothing on the form has changed yet.
                If dtpDocDate.Value < dteEarliestAllowed Then Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")
                ' Counts the unreversed vendor-transaction lines of this invoice whose
                ' intTransType is not 1. Any count above zero blocks the adjustment.
                Dim cmdPaid As New SqlCommand("SELECT COUNT(*) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strInvPDocID = @SQDocID AND tblVendTransDT.intTransType <> 1 AND tblVendTransDT.bitReversed = 0", cn)
                cmdPaid.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                If CInt(cmdPaid.ExecuteScalar) > 0 Then Throw New InvalidUserOperationException("The transaction you are trying to adjust contains payment documents. Please reverse all payment documents and then adjust the transaction.")
                ' A single recorded additional-cost row is enough to block the adjustment.
                Dim cmdAdd As New SqlCommand("SELECT COUNT(*) FROM tblInvoiceDocPDTAddCosts WHERE strInvPDocID = @SQDocID", cn)
                cmdAdd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                If CInt(cmdAdd.ExecuteScalar) > 0 Then Throw New InvalidUserOperationException("Additional costs have been posted on this invoice. Please credit it instead.")
            End If
            ' The item data of each line is read again, as a new line would get it.
            For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                Dim cmdItem As New SqlCommand("SELECT decBuyToStock, decLastPPUnit, decCostOnPO, bitUseLPPOnPO, intType FROM tblInv WHERE strPartNumber = @SQPart", cn)
                cmdItem.Parameters.AddWithValue("@SQPart", CStr(flxPurchases(intRow, 1)))
                Using drItem As SqlDataReader = cmdItem.ExecuteReader(CommandBehavior.SingleRow)
                    ' A part missing from tblInv aborts the adjustment. Earlier rows may already
                    ' hold refreshed item data, but every flag stays set for a recorded document,
                    ' so the form remains read-only.
                    If Not drItem.Read Then Throw New InventoryNotFoundException("Item Not Found: " & CStr(flxPurchases(intRow, 1)))
                    flxPurchases(intRow, C_PUBuytoStock) = CDec(drItem(0))
                    flxPurchases(intRow, C_PULastPPUnit) = CDec(drItem(1))
                    flxPurchases(intRow, C_PUCostOnPO) = CDec(drItem(2))
                    flxPurchases(intRow, C_PUuseLPPNPO) = CBool(drItem(3))
                    flxPurchases(intRow, C_PUType) = CInt(drItem(4))
                    drItem.Close()
                End Using
            Next
            ' True keeps each single-rate line's posted tax while the objects are rebuilt with
            ' current exemptions.
            BuildTaxObjects(True)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Leaving here skips every change below, so the document stays recorded and locked.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Only the flag that matches the form's type is raised; the recording code reads it to
        ' know the save rewrites an existing document.
        If TransactionType = PurchaseType.PurchaseInvoice Then blnAdjustingInv = True
        If TransactionType = PurchaseType.PurchaseOrder Then blnAdjustingPO = True
        If TransactionType = PurchaseType.Requisition Then blnAdjustingRQ = True
        ' Clearing blnPosted turns the form editable, and lowering blnDontCalcTotals lets
        ' CalcTotals below recompute from the lines.
        blnPosted = False
        blnDontCalcTotals = False
        ' The date may only move within the allowed period, the same range that the check above
        ' applied.
        dtpDocDate.MinDate = dteEarliestAllowed
        dtpDocDate.MaxDate = dteMaximumAllowed
        dtpDocDate.Enabled = True
        dtpReqDate.Enabled = True
        txtShipTo.ReadOnly = False
        txtVendInvNo.ReadOnly = False
        txtNotes.ReadOnly = False
        txtSource.ReadOnly = False
        cboDelLocations.Enabled = True
        flxPurchases.AllowEditing = True
        flxPurchases.AllowDelete = True
        ' Actions meant for a recorded document are switched off while it is edited, and btnRecord
        ' is switched on in their place.
        btnAdjust.Enabled = False
        btnCredit.Enabled = False
        btnSave.Enabled = False
        btnAdditionalCosts.Enabled = False
        mnuPurchasesCenters.Enabled = False
        mnuFileRemove.Enabled = False
        mnuEditChangeReferenceNotes.Enabled = False
        mnuNavPrevious.Enabled = False
        mnuNavNext.Enabled = False
        mnuPurchaseDiscount.Enabled = True
        btnRecord.Enabled = True
        If TransactionType = PurchaseType.PurchaseInvoice Then
            ' Payment controls apply to invoices only. The method is still governed by
            ' blnPaymentsEnabled, while the account button is always enabled.
            cboPayment.Enabled = blnPaymentsEnabled
            cmdPaymentAcct.Enabled = True
        End If
        ' Runs before CalcTotals so the grid is in its editing layout when totals are taken.
        ValidateGridAddNewIfNeeded()
        CalcTotals()
        flxPurchases.AutoSizeRows()
    End Sub

    ''' <summary>
    ''' Clears a recorded order or requisition (bitCleared), which takes it out of the open lists
    ''' and the vendor's open orders; invoices are credited instead.
    ''' </summary>
    Private Sub mnuFileRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileRemove.Click
        ' Invoices are never cleared here, and neither is a document that is not recorded.
        If Not blnPosted OrElse TransactionType = PurchaseType.PurchaseInvoice Then Exit Sub
        If MessageBox.Show("Are you sure you wish to remove this document?" & vbCrLf & "Your user ID will be logged as part of this transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub
        ' Starts as Nothing so the Catch can tell whether a transaction was begun before rolling
        ' back.
        Dim trnRemove As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The clear and the open-orders recount share one transaction, so either both are
            ' saved or neither is.
            trnRemove = cn.BeginTransaction
            Dim cmdClear As New SqlCommand("UPDATE tblOrderDocP SET dteSystemDate = @SQDate, strUserName = @SQUser, bitCleared = 1 WHERE strOrdPDocID = @SQDocNumber", cn, trnRemove)
            ' The date and the user are written together with the flag, recording who removed the
            ' document.
            cmdClear.Parameters.AddWithValue("@SQDate", Date.Today)
            cmdClear.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdClear.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdClear.ExecuteNonQuery()
            ' Runs after the UPDATE and in the same transaction, so its SUM already leaves the
            ' cleared document out.
            UpdateOpenOrders(trnRemove)
            trnRemove.Commit()
        Catch ex As Exception
            Try
                ' A failing rollback is swallowed so that the original error is the one shown.
                If trnRemove IsNot Nothing Then trnRemove.Rollback()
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
        ' Other open forms are refreshed only after a successful commit, before this form is
        ' cleared.
        MainForm.RefreshAllForms()
        ClearForm(True)
    End Sub

    ''' <summary>The vendor's open orders: the total of its purchase orders not yet cleared.</summary>
    Private Sub UpdateOpenOrders(ByVal Trans As SqlTransaction)
        ' The figure is recomputed from scratch rather than adjusted. For example, uncleared
        ' documents of type 1 totalling 100 and 250 give 350, and after the 100 one is cleared the
        ' figure is 250. ISNULL yields 0 when none are left.
        Dim cmdOpen As New SqlCommand("UPDATE tblVendors SET decOpenOrders = (SELECT ISNULL(SUM(decTotal),0) FROM tblOrderDocP WHERE strVendName = @SQVendor AND bitCleared = 0 AND intDocType = 1) WHERE strVendName = @SQVendor", cn, Trans)
        cmdOpen.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
        cmdOpen.ExecuteNonQuery()
    End Sub

#End Region

#Region " Additional costs "

    ''' <summary>
    ''' Landed costs on a recorded invoice: frmPurchasesLanded spreads an amount over the lines
    ''' (one grid row per invoice line, in line order), and the added cost is posted from the
    ''' chosen account to each stock line's inventory value (other lines to their expense account),
    ''' recorded in tblInvoiceDocPDTAddCosts.
    ''' </summary>
    Private Sub mnuAdditionalCosts_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuAdditionalCosts.Click, btnAdditionalCosts.Click
        If Not blnPosted OrElse TransactionType <> PurchaseType.PurchaseInvoice Then Exit Sub
        Dim frmLanded As New frmPurchasesLanded
        frmLanded.txtSource.Text = txtDocNumber.Text
        ' The landed-cost grid gets one row per invoice line with a part number, carrying its
        ' quantity, location and cost.
        For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
            If Len(CStr(flxPurchases(intRow, 1))) = 0 Then Continue For
            Dim decQty As Decimal = CDec(flxPurchases(intRow, C_PUStockQty))
            ' Cost excludes tax only when tax is inside the total. For example, a total of 115
            ' with 15 included tax gives 100, while a tax-exclusive line uses its whole total.
            Dim decCost As Decimal = CDec(flxPurchases(intRow, C_PULineTotal)) - If(IsTaxIncluded(intRow), CDec(flxPurchases(intRow, C_PUTotalTax)), 0D)
            Dim rowCost As Row = frmLanded.flxAdjustment.Rows.Add()
            ' Column 0 carries the invoice grid row number. It is later stored as the line number
            ' and passed to the inventory entry.
            rowCost(0) = intRow
            rowCost(1) = CStr(flxPurchases(intRow, 1))
            rowCost(2) = decQty
            rowCost(3) = CStr(flxPurchases(intRow, 2))
            ' For example, a cost of 100 over 3 units gives 33.33. A zero quantity gives 0 instead
            ' of dividing.
            rowCost(4) = If(decQty <> 0, Math.Round(decCost / decQty, 2), 0D)
            rowCost(5) = decCost
            rowCost(6) = 0D
            rowCost(7) = 0D
            ' Columns 8 and 9 start equal to 4 and 5, so a row left unchanged in the dialog adds
            ' nothing and is skipped below.
            rowCost(8) = rowCost(4)
            rowCost(9) = decCost
        Next
        If frmLanded.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        Dim trnCost As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trnCost = cn.BeginTransaction
            Dim oGL As New clGLEntry(trnCost, frmLanded.dtpBuildDate.Value, False)
            oGL.CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases
            oGL.EntryType = clGLEntry.JournalEntryType.aecjet_PurchaseInvoices
            oGL.Source = txtDocNumber.Text
            oGL.Comment = "Additional Costs: " & frmLanded.txtComment.Text
            ' The next id comes from MAX inside the transaction, and each inserted row increments
            ' it first. For example, a MAX of 41 gives 42 to the first new row.
            Dim lngNextID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngID),0) FROM tblInvoiceDocPDTAddCosts", cn, trnCost).ExecuteScalar)
            Dim oInv As New clInvEntry(trnCost, clInvEntry.InvEntryType.Adjustments, frmLanded.dtpBuildDate.Value)
            Dim decTotal As Decimal = 0
            For intRow As Integer = 1 To frmLanded.flxAdjustment.Rows.Count - 1
                With frmLanded.flxAdjustment
                    ' The added cost is the landed value minus the invoiced one. For example, 100
                    ' raised to 112.50 adds 12.50, while a lowered or unchanged value is skipped
                    ' and never posted.
                    Dim decAdd As Decimal = CDec(.Item(intRow, 9)) - CDec(.Item(intRow, 5))
                    If decAdd <= 0 Then Continue For
                    Dim strPart As String = CStr(.Item(intRow, 1))
                    Dim intAccount As Integer = 0
                    Dim intType As Integer = 0
                    Dim cmdAcct As New SqlCommand("SELECT tblInv.intType, ISNULL(tblInv.intExpAcct,0), ISNULL(tblAccountSets.intGLAsset,0), ISNULL(tblAccountSets.intGLExpCOGS,0) FROM tblInv LEFT OUTER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet WHERE tblInv.strPartNumber = @SQPart", cn, trnCost)
                    cmdAcct.Parameters.AddWithValue("@SQPart", strPart)
                    Using drAcct As SqlDataReader = cmdAcct.ExecuteReader
                        If Not drAcct.Read Then Throw New InventoryNotFoundException("Item Not Found: " & strPart)
                        intType = CInt(drAcct(0))
                        ' The account depends on the item type: the account set's asset account
                        ' for TYPE_ITEM, its COGS expense account for TYPE_NON_INVENTORY, and the
                        ' item's own expense account for any other type. Each is 0 when missing.
                        Select Case intType
                            Case PL_INVENTORY.TYPE_ITEM : intAccount = CInt(drAcct(2))
                            Case PL_INVENTORY.TYPE_NON_INVENTORY : intAccount = CInt(drAcct(3))
                            Case Else : intAccount = CInt(drAcct(1))
                        End Select
                        drAcct.Close()
                    End Using
                    If intType = PL_INVENTORY.TYPE_ITEM Then
                        ' In again at its landed value, out at its invoiced one: the inventory posting takes no
                        ' value-only line, and so the added cost gets its tracking rows like any stock movement.
                        oInv.Add(strPart, CStr(.Item(intRow, 3)), CDec(.Item(intRow, 2)), CInt(.Item(intRow, 0)), True, CDec(.Item(intRow, 9)))
                        ' For example, 10 units invoiced at 100 and landed at 112.50 go in as 10
                        ' at 112.50 and out as minus 10 at minus 100. The net quantity is 0 and
                        ' the net value is plus 12.50.
                        oInv.Add(strPart, CStr(.Item(intRow, 3)), -CDec(.Item(intRow, 2)), CInt(.Item(intRow, 0)), True, -CDec(.Item(intRow, 5)))
                    Else
                        ' Only lines that are not TYPE_ITEM get a direct GL entry of the added
                        ' amount here. Stock lines reach the journal through oInv after the loop.
                        oGL.AddEntry(intAccount, decAdd, False, strPart)
                    End If
                    ' The total covers both stock and other lines; the balancing entry after the
                    ' loop posts it against the chosen account.
                    decTotal += decAdd
                    lngNextID += 1
                    Dim cmdRow As New SqlCommand("INSERT INTO tblInvoiceDocPDTAddCosts (lngID, strInvPDocID, intLineNo, dteSystemDate, dteJournalDate, strUserName, strComment, decStockQty, decAddCost, decTotUnitCost, decTotLandedUnitCost) VALUES (@SQID, @SQDocID, @SQLine, @SQSysDate, @SQDate, @SQUser, @SQComment, @SQQty, @SQAdd, @SQCost, @SQLanded)", cn, trnCost)
                    cmdRow.Parameters.AddWithValue("@SQID", lngNextID)
                    cmdRow.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdRow.Parameters.AddWithValue("@SQLine", CInt(.Item(intRow, 0)))
                    cmdRow.Parameters.AddWithValue("@SQSysDate", Date.Today)
                    cmdRow.Parameters.AddWithValue("@SQDate", frmLanded.dtpBuildDate.Value)
                    cmdRow.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                    cmdRow.Parameters.AddWithValue("@SQComment", frmLanded.txtComment.Text)
                    cmdRow.Parameters.AddWithValue("@SQQty", CDec(.Item(intRow, 2)))
                    cmdRow.Parameters.AddWithValue("@SQAdd", decAdd)
                    cmdRow.Parameters.AddWithValue("@SQCost", CDec(.Item(intRow, 5)))
                    cmdRow.Parameters.AddWithValue("@SQLanded", CDec(.Item(intRow, 9)))
                    cmdRow.ExecuteNonQuery()
                End With
            Next
            ' The order matters. The inventory journal is committed and copied into oGL, then the
            ' balancing entry is added and the GL entry committed. The inventory tracking rows
            ' come last because they take oGL's journal number.
            oInv.uCommitJournal()
            oInv.AddToJournal(oGL, txtDocNumber.Text)
            ' CInt of the account text throws on a non-numeric entry. The exception rolls back
            ' every insert and posting made above.
            oGL.AddEntry(CInt(frmLanded.txtAcct1.Text), decTotal, True, frmLanded.txtComment.Text)
            oGL.uCommit()
            oInv.uCommitInvTrans(oGL.RETURNTransJournalNumber, CType(clGLEntry.JournalModule.aecjm_VendorsAndPurchases, PL_InvTrackingModuleTypes), txtDocNumber.Text, oGL.Comment)
            ' One commit covers the cost rows, the inventory postings and the journal, so a
            ' failure anywhere leaves none of them.
            trnCost.Commit()
        Catch ex As Exception
            Try
                If trnCost IsNot Nothing Then trnCost.Rollback()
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
        MainForm.RefreshAllForms()
    End Sub

    ''' <summary>
    ''' Whether a line's tax is inside its total: from its tax object when it has one, otherwise
    ''' from the tax code's definitions.
    ''' </summary>
    Private Function IsTaxIncluded(ByVal Row As Integer) As Boolean
        ' Without tax setup a line never counts as tax-inclusive, so its whole total is treated as
        ' cost.
        If oTaxCodes.TaxNotSetup Then Return False
        If TypeOf flxPurchases(Row, C_PUTaxObject) Is clTaxLine Then Return CType(flxPurchases(Row, C_PUTaxObject), clTaxLine).ReturnTaxIncluded
        ' The temporary line is built without item exemptions and is not stored in the grid; only
        ' its inclusion flag is used.
        Dim oLine As New clTaxLine(oTaxCodes, oVendorExemptions)
        oLine.InputLineAmount = CDec(flxPurchases(Row, C_PULineTotal))
        oLine.InputTaxCode = CStr(flxPurchases(Row, C_PUTaxCode))
        Return oLine.ReturnTaxIncluded
    End Function

#End Region

End Class
