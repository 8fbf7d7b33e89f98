Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Tax

''' <summary>
''' The customer and document routines the other pieces of frmSales call: the grid's column
''' numbers, the customer's settings and delivery addresses, loading a recorded invoice or a
''' quote/order to convert, and the date limits of the pickers.
''' </summary>
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region " Grid columns "
    ''' <summary>The sales grid's columns, as FlxAfterEdit and the designer lay them out.</summary>
    Private Const COL_SZPART As Integer = 1
    Private Const COL_SZLOC As Integer = 2
    Private Const COL_SZDESC As Integer = 3
    Private Const COL_DBLQTY As Integer = 4
    Private Const COL_SZUM As Integer = 5
    Private Const COL_DBLUNITP As Integer = 6
    Private Const COL_SZTAXCODE As Integer = 7
    Private Const COL_TOTAL As Integer = 8
    Private Const COL_TOTRICEWOTAX As Integer = 9
    Private Const COL_TAXOBJ As Integer = 10
    Private Const COL_ITEMTYPE As Integer = 11
    Private Const COL_PRICECHGOK As Integer = 12
#End Region

    ''' <summary>Set by SetCustomer for billing runs that post past the credit limit.</summary>
    Private blnIgnoreCreditLimit As Boolean = False

#Region " Grid and dates "
    ''' <summary>
    ''' Recalculates the totals and adds a blank line when every line has an item and a quantity,
    ''' so there is always one empty line to type the next item in.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded()
        ' Totals are recalculated even on a read-only grid; only the blank-line step below depends
        ' on AllowEditing.
        CalcTotals()
        If Not flxSales.AllowEditing Then Exit Sub
        ' Row 0 is the header row, so data rows start at 1. The loop stops at the first row
        ' missing a part or a quantity, and an empty cell counts as length 0. With only the header
        ' row the loop does nothing and a line is added. Example: with Rows.Count 3 and rows 1 and
        ' 2 filled, the count becomes 4.
        For intRow As Integer = 1 To flxSales.Rows.Count - 1
            If Len(CStr(flxSales(intRow, COL_SZPART))) = 0 Or Len(CStr(flxSales(intRow, COL_DBLQTY))) = 0 Then Exit Sub
        Next
        flxSales.Rows.Count += 1
    End Sub

    ''' <summary>
    ''' Opens the pickers' ranges fully, so a loaded document's dates can be set whatever the
    ''' session limits; the callers narrow them again where needed.
    ''' </summary>
    Private Sub ResetDateCombo()
        ' A DateTimePicker throws ArgumentOutOfRangeException when Value falls outside
        ' MinDate..MaxDate, so LoadInv calls this before assigning a recorded document's dates.
        dtpDocDate.MinDate = DateTimePicker.MinimumDateTime
        dtpDocDate.MaxDate = DateTimePicker.MaximumDateTime
        dtpReqDate.MinDate = DateTimePicker.MinimumDateTime
        dtpReqDate.MaxDate = DateTimePicker.MaximumDateTime
    End Sub
#End Region

#Region " Customer "
    ''' <summary>
    ''' Takes the customer named in txtCustName onto the document: settings, delivery addresses,
    ''' and an editable grid. A customer that cannot be loaded leaves txtCustName empty, which the
    ''' billing runs check. IgnoreCreditLimit skips the credit-hold warning for those runs.
    ''' </summary>
    Friend Sub SetCustomer(ByVal IgnoreCreditLimit As Boolean)
        ' The flag is stored before the empty-name exit, so it applies even when no customer is
        ' taken.
        blnIgnoreCreditLimit = IgnoreCreditLimit
        If Len(txtCustName.Text) = 0 Then Exit Sub
        ' Clearing the sold-to text lets RetrieveCustomerSettings refill it from tblCustomers,
        ' because it only writes into an empty box.
        txtCustomerInfo.Clear()
        RetrieveCustomerSettings()
        ' RetrieveCustomerSettings calls ClearForm on any failure; checking again stops the
        ' locations lookup and grid unlocking when that left no customer name.
        If Len(txtCustName.Text) = 0 Then Exit Sub
        RetrieveCustomerLocations()
        ' Ship-to starts as a copy of the sold-to address, matching index 0 ("Customer Address")
        ' of the delivery list.
        txtShipTo.Text = txtCustomerInfo.Text
        cboDelLocations.Enabled = True
        txtShipTo.ReadOnly = False
        flxSales.AllowEditing = True
        flxSales.AllowDelete = True
        ' Grid editing has just been switched on, so this adds the first empty line when the grid
        ' holds none.
        ValidateGridAddNewIfNeeded()
        ' Quotes are exempt from the warning. The warning only informs and does not block anything
        ' here.
        If Not IgnoreCreditLimit AndAlso blnCreditHold AndAlso TransactionType <> SalesType.Quote Then
            MessageBox.Show("This customer is on credit hold. No further sales can be recorded for this customer.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End If
    End Sub

    ''' <summary>
    ''' Reads the customer's terms, tax code, exemptions, price list and credit figures into the
    ''' form's fields and statistics. The sold-to address is filled only when the document has
    ''' none yet, so a recorded document keeps the address it was recorded with.
    ''' </summary>
    Friend Sub RetrieveCustomerSettings()
        If Len(txtCustName.Text) = 0 Then Exit Sub
        Dim blnOpened As Boolean = False
        Try
            ' blnOpened records whether this call opened the connection, so the Finally block
            ' closes it only in that case and a caller's open connection stays open.
            If cn.State <> ConnectionState.Open Then cn.Open() : blnOpened = True
            ' Column 18 is the subquery total of this customer's uncleared tblOrderDoc rows with
            ' intDocType 2. ISNULL turns "no such rows" into 0, so CDec below never sees DBNull.
            Dim cmdCust As New SqlCommand("SELECT decDiscPercent, intDiscDays, intDelMethod, strTaxCode, strVAT, strPricelist, " & _
                "bitCreditCtrl, decCreditLimit, bitCreditHold, decBalDue, decOpenOrders, strCellPhone, " & _
                "strCustName, strStreet1, strStreet2, strCity, strProvince, strPostal, " & _
                "ISNULL((SELECT SUM(decTotal) FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 AND strCustName = @SQCust), 0) " & _
                "FROM tblCustomers WHERE strCustName = @SQCust", cn)
            cmdCust.Parameters.AddWithValue("@SQCust", txtCustName.Text)
            Dim decBalDue, decOpenOrders, decOpenQuotes As Decimal
            Using rdrCust As SqlDataReader = cmdCust.ExecuteReader
                ' A missing customer is thrown rather than returned, so the Catch below shows the
                ' error and clears the form.
                If Not rdrCust.Read Then Throw New InvalidUserOperationException("Customer Not Found: " & txtCustName.Text)
                decDiscPct = CDec(rdrCust(0))
                intDiscDays = CInt(rdrCust(1))
                intDeliveryMethod = CType(CInt(rdrCust(2)), mEnums.PL_DelMethod)
                ' Only the tax code is guarded against DBNull; it stays empty when unset, and
                ' LoadDocumentForConversion then falls back to it as the default line code.
                strTaxCode = If(IsDBNull(rdrCust(3)), "", CStr(rdrCust(3)))
                strCustVATID = CStr(rdrCust(4))
                strCustomerPricelist = CStr(rdrCust(5))
                blnUseCreditLimit = CBool(rdrCust(6))
                decCreditLimitAmount = CDec(rdrCust(7))
                blnCreditHold = CBool(rdrCust(8))
                decBalDue = CDec(rdrCust(9))
                decOpenOrders = CDec(rdrCust(10))
                strCellNumber = CStr(rdrCust(11))
                ' JoinAddress reads columns 12 to 17: name, the two street lines, city, province
                ' and postal code.
                If Len(txtCustomerInfo.Text) = 0 Then txtCustomerInfo.Text = JoinAddress(rdrCust, 12)
                decOpenQuotes = CDec(rdrCust(18))
                rdrCust.Close()
            End Using

            ' A new collection replaces the previous customer's exemptions, so none carry over
            ' when the customer changes. LoadDocumentForConversion hands this object to each
            ' clTaxLine.
            oCustomerExemptions = New clTaxExemptions
            Dim cmdEx As New SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCust", cn)
            cmdEx.Parameters.AddWithValue("@SQCust", txtCustName.Text)
            Using rdrEx As SqlDataReader = cmdEx.ExecuteReader
                While rdrEx.Read
                    oCustomerExemptions.Add(CStr(rdrEx(0)))
                End While
                rdrEx.Close()
            End Using

            ' Tag keeps the amount for the buttons beside each figure; Text shows it.
            txtStatsAccBalance.Tag = decBalDue
            txtStatsAccBalance.Text = Format(decBalDue, "CURRENCY")
            txtStatsOpenOrders.Tag = decOpenOrders
            txtStatsOpenOrders.Text = Format(decOpenOrders, "CURRENCY")
            txtStatsOpenQuotes.Tag = decOpenQuotes
            txtStatsOpenQuotes.Text = Format(decOpenQuotes, "CURRENCY")
            lblStatsCreditAvailable.Enabled = blnUseCreditLimit
            If blnUseCreditLimit Then
                ' Available credit is the limit less the balance and the open orders. Open quotes
                ' do not reduce it. Example: a limit of 5000, a balance of 1200 and open orders of
                ' 800 leave 3000.
                Dim decAvailable As Decimal = decCreditLimitAmount - decBalDue - decOpenOrders
                txtStatsCreditAvailable.Tag = decAvailable
                txtStatsCreditAvailable.Text = Format(decAvailable, "CURRENCY")
            Else
                txtStatsCreditAvailable.Tag = 0D
                txtStatsCreditAvailable.Text = "N/A"
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' ClearForm(True) runs on any failure, including the not-found exception above, which
            ' is how callers see an empty txtCustName.
            ClearForm(True)
        Finally
            Try
                If blnOpened AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills the delivery list: first the customer's own address, then its delivery locations
    ''' from tblCustomerLoc.
    ''' </summary>
    Private Sub RetrieveCustomerLocations()
        Dim blnOpened As Boolean = False
        ' The previous value is saved and restored in Finally, so a caller that had already set
        ' blnDontCalcTotals, such as LoadInv, keeps it set.
        Dim blnWasLocked As Boolean = blnDontCalcTotals
        Try
            ' Keeps SelectedIndexChanged from replacing the ship-to text while the list is rebuilt.
            blnDontCalcTotals = True
            cboDelLocations.Items.Clear()
            ' Index 0 is always the customer's own address. cboDelLocations_SelectedIndexChanged
            ' relies on that position, and named locations start at index 1, sorted by name.
            cboDelLocations.Items.Add("Customer Address")
            If cn.State <> ConnectionState.Open Then cn.Open() : blnOpened = True
            Dim cmdLoc As New SqlCommand("SELECT strLocName FROM tblCustomerLoc WHERE strCustName = @SQCust ORDER BY strLocName", cn)
            cmdLoc.Parameters.AddWithValue("@SQCust", txtCustName.Text)
            Using rdrLoc As SqlDataReader = cmdLoc.ExecuteReader
                While rdrLoc.Read
                    cboDelLocations.Items.Add(CStr(rdrLoc(0)))
                End While
                rdrLoc.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            blnDontCalcTotals = blnWasLocked
            Try
                If blnOpened AndAlso cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>Puts the chosen delivery address into the ship-to text.</summary>
    Private Sub cboDelLocations_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDelLocations.SelectedIndexChanged
        ' Index -1 means nothing is chosen. The flag check ignores changes made while
        ' RetrieveCustomerLocations or a document load is running.
        If cboDelLocations.SelectedIndex = -1 OrElse blnDontCalcTotals Then Exit Sub
        Try
            ' The customer address is copied from the sold-to box, not read again from the
            ' database.
            If cboDelLocations.SelectedIndex = 0 Then
                txtShipTo.Text = txtCustomerInfo.Text
                Exit Sub
            End If
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The location is looked up by its displayed name. strLocName fills JoinAddress's name
            ' slot, so the block reads customer name, location name, street lines, then the city
            ' line.
            Dim cmdLoc As New SqlCommand("SELECT strLocName, strStreet1, strStreet2, strCity, strProvince, strPostal FROM tblCustomerLoc WHERE strCustName = @SQCust AND strLocName = @SQLoc", cn)
            cmdLoc.Parameters.AddWithValue("@SQCust", txtCustName.Text)
            cmdLoc.Parameters.AddWithValue("@SQLoc", cboDelLocations.Text)
            Using rdrLoc As SqlDataReader = cmdLoc.ExecuteReader
                ' If no row matches, the ship-to text is left as it was.
                If rdrLoc.Read Then txtShipTo.Text = txtCustName.Text & vbCrLf & JoinAddress(rdrLoc, 0)
                rdrLoc.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Name and street lines each on a line, then city, province and postal code on one, as the
    ''' address blocks of the documents show them. Reads six columns from Start on.
    ''' </summary>
    Private Shared Function JoinAddress(ByVal rdrAddress As SqlDataReader, ByVal Start As Integer) As String
        Dim strAddress As String = ""
        ' Six columns from Start. Example: with Start = 12 the columns are 12 to 17, and the first
        ' three (name and streets) each end a line.
        For intCol As Integer = Start To Start + 5
            Dim strPart As String = If(rdrAddress.IsDBNull(intCol), "", CStr(rdrAddress(intCol)))
            ' Empty or DBNull parts are skipped entirely, so they leave no blank line or double
            ' gap.
            If Len(strPart) = 0 Then Continue For
            ' Example: name "A", street1 "B", street2 null, city "C", province "D", postal "E"
            ' gives "A" CrLf "B" CrLf "C  D  E  ", and Trim drops the final two spaces.
            strAddress &= strPart & If(intCol < Start + 3, vbCrLf, "  ")
        Next
        ' Trim removes spaces only, so a trailing line break stays when city, province and postal
        ' code are all empty.
        Return Trim(strAddress)
    End Function
#End Region

#Region " Loading documents "
    ''' <summary>
    ''' Shows a recorded invoice or credit note read-only, with its lines and tax objects, as
    ''' LoadDocument does for orders and quotes.
    ''' </summary>
    Friend Sub LoadInv(ByVal DocNumber As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The ranges are widened before any date is assigned below, so an old invoice date
            ' outside the session limits loads without an exception.
            ResetDateCombo()
            ' blnDontCalcTotals stays True on success so the stored totals are shown as recorded.
            ' Only the Catch resets it.
            blnDontCalcTotals = True
            blnPosted = True
            ' One row leaves only the header, dropping any lines from the previous document.
            flxSales.Rows.Count = 1

            ' Read by position from SELECT *: the column order of tblInvoiceDoc and its lines.
            Dim sqHeader As New SqlCommand("SELECT * FROM tblInvoiceDoc WHERE strInvDocID = @SQDocNumber", cn)
            sqHeader.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Dim intAccount As Integer = 0
            Using drHeader As SqlDataReader = sqHeader.ExecuteReader
                If Not drHeader.Read Then Throw New NoDataFoundException("Document not found: " & DocNumber)
                txtDocNumber.Text = CStr(drHeader(0))
                dtpDocDate.Value = CDate(drHeader(4))
                dtpReqDate.Value = CDate(drHeader(5))
                txtCustName.Text = CStr(drHeader(7))
                txtCustomerInfo.Text = CStr(drHeader(8))
                txtShipTo.Text = CStr(drHeader(9))
                txtReference.Text = CStr(drHeader(10))
                nudSubTotal.Value = CDec(drHeader(11))
                nudVAT.Value = CDec(drHeader(12))
                nudTotal.Value = CDec(drHeader(13))
                ' The order or quote the invoice came from, for View > Converted Document.
                If CBool(drHeader(14)) AndAlso Not IsDBNull(drHeader(15)) Then
                    If Mid(CStr(drHeader(15)), 1, 2) = "QU" Then
                        strExistingQuoteNumber = CStr(drHeader(15)) : blnQuoteToInvoice = True
                    Else
                        strExistingSoNumber = CStr(drHeader(15)) : blnSoToInvoice = True
                    End If
                End If
                txtNotes.Text = CStr(drHeader(17))
                ' The stored payment index selects the combo entry directly. Index 0 needs no GL
                ' account, so the account lookup below runs only above 0.
                cboPayment.SelectedIndex = CInt(drHeader(20))
                intAccount = CInt(drHeader(21))
                cboSalesPerson.SelectedIndex = If(IsDBNull(drHeader(22)), -1, cboSalesPerson.FindStringExact(CStr(drHeader(22))))
                txtAddInfo.Text = CStr(drHeader(23))
                drHeader.Close()
            End Using

            If cboPayment.SelectedIndex > 0 Then
                txtAcctNumber.Text = CStr(intAccount)
                Dim cmdAcct As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
                cmdAcct.Parameters.AddWithValue("@SQNumber", intAccount)
                ' ExecuteScalar yields Nothing when no account matches, which leaves the
                ' description empty.
                txtAcctDesc.Text = CStr(cmdAcct.ExecuteScalar)
            End If

            flxSales.Redraw = False
            ' Lines come back in intLineNo order and are appended after the header row, in the
            ' same order.
            Dim sqDetail As New SqlCommand("SELECT * FROM tblInvoiceDocDT WHERE strInvDocID = @SQDocNumber ORDER BY intLineNo", cn)
            sqDetail.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drDetail As SqlDataReader = sqDetail.ExecuteReader
                While drDetail.Read
                    Dim r As C1.Win.C1FlexGrid.Row = flxSales.Rows.Add
                    r(COL_SZPART) = CStr(drDetail(2))
                    r(COL_SZLOC) = CStr(drDetail(3))
                    r(COL_SZDESC) = CStr(drDetail(4))
                    r(COL_DBLQTY) = CDec(drDetail(5))
                    r(COL_SZUM) = CStr(drDetail(6))
                    r(COL_ITEMTYPE) = CInt(drDetail(7))
                    r(COL_DBLUNITP) = CDec(drDetail(8))
                    r(COL_TOTRICEWOTAX) = CDec(drDetail(9))
                    r(COL_TOTAL) = CDec(drDetail(10))
                    r(COL_SZTAXCODE) = If(IsDBNull(drDetail(13)), "", CStr(drDetail(13)))
                    ' Columns 13 and 14 have no named constant; they are zeroed here as in
                    ' LoadDocumentForConversion.
                    r(13) = 0D
                    r(14) = 0D
                    If Not drDetail.IsDBNull(14) Then
                        Try
                            ' The stored bytes are turned back into the line's tax object. A
                            ' SerializationException leaves the tax column empty and the load goes
                            ' on.
                            r(COL_TAXOBJ) = modTxFunctions.TaxObjectDeserialize(CType(drDetail(14), Byte()))
                        Catch ex As System.Runtime.Serialization.SerializationException
                        End Try
                    ElseIf Not oTaxCodes.TaxNotSetup Then
                        blnTaxCodeChanged = True
                    End If
                End While
                drDetail.Close()
            End Using
            ' LockDownAfterRecord is called after all lines are in the grid.
            LockDownAfterRecord()
            mnuViewConvDoc.Enabled = blnSoToInvoice Or blnQuoteToInvoice
        Catch ex As Exception
            ' The flag is reset before ClearForm so the cleared form calculates totals normally
            ' again.
            blnDontCalcTotals = False
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        Finally
            ' Redraw is turned back on in Finally, so a failure partway through the lines does not
            ' leave the grid frozen.
            flxSales.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' This runs after the connection is closed and opens its own. Because txtCustomerInfo
        ' already holds the invoice's sold-to text, that text is kept. After a failed load with an
        ' empty name it returns at once.
        RetrieveCustomerSettings()
        flxSales.AutoSizeRows()
    End Sub

    ''' <summary>
    ''' Copies a quote or sales order onto this new, unrecorded document, for conversion. An order
    ''' brings only what is still to be invoiced. Each line's tax is rebuilt for this customer and
    ''' its total recalculated, so the new document is priced as it would be if typed in.
    ''' </summary>
    Private Sub LoadDocumentForConversion(ByVal DocNumber As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' An "SO" prefix selects the order path. Every other number is treated as a quote and
            ' brings its full quantities.
            Dim blnFromOrder As Boolean = (Mid(DocNumber, 1, 2) = "SO")
            Dim sqHeader As New SqlCommand("SELECT strCustName, strSoldTo, strShipTo, strReference, strNotes, strSalesName, strAddInfo FROM tblOrderDoc WHERE strOrdDocID = @SQDocNumber", cn)
            sqHeader.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drHeader As SqlDataReader = sqHeader.ExecuteReader
                If Not drHeader.Read Then Throw New NoDataFoundException("Document not found: " & DocNumber)
                txtCustName.Text = CStr(drHeader(0))
                txtCustomerInfo.Text = CStr(drHeader(1))
                txtShipTo.Text = CStr(drHeader(2))
                txtReference.Text = CStr(drHeader(3))
                txtNotes.Text = CStr(drHeader(4))
                cboSalesPerson.SelectedIndex = If(IsDBNull(drHeader(5)), -1, cboSalesPerson.FindStringExact(CStr(drHeader(5))))
                txtAddInfo.Text = CStr(drHeader(6))
                drHeader.Close()
            End Using

            flxSales.Rows.Count = 1
            Dim sqDetail As New SqlCommand("SELECT strPartNumber, strLocation, strPartDesc, decQty, decQtyRemaining, strUnit, intType, decPriceEaExc, strTaxCode, imgTaxObj FROM tblOrderDocDT WHERE strOrdDocID = @SQDocNumber ORDER BY intLineNo", cn)
            sqDetail.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drDetail As SqlDataReader = sqDetail.ExecuteReader
                While drDetail.Read
                    ' Orders bring decQtyRemaining (column 4) and quotes bring decQty (column 3).
                    Dim decQty As Decimal = If(blnFromOrder, CDec(drDetail(4)), CDec(drDetail(3)))
                    ' Lines with nothing left are skipped, for example an order line already fully
                    ' invoiced.
                    If decQty = 0 Then Continue While
                    Dim r As C1.Win.C1FlexGrid.Row = flxSales.Rows.Add
                    r(COL_SZPART) = CStr(drDetail(0))
                    r(COL_SZLOC) = CStr(drDetail(1))
                    r(COL_SZDESC) = CStr(drDetail(2))
                    r(COL_DBLQTY) = decQty
                    r(COL_SZUM) = CStr(drDetail(5))
                    r(COL_ITEMTYPE) = CInt(drDetail(6))
                    r(COL_DBLUNITP) = CDec(drDetail(7))
                    ' Net amount is quantity times unit price, rounded to cents with Math.Round's
                    ' default banker's rounding. Example: 2.5 × 1.25 = 3.125 becomes 3.12.
                    r(COL_TOTRICEWOTAX) = Math.Round(decQty * CDec(drDetail(7)), 2)
                    ' The total stays 0 until the tax loop below computes it. When tax codes are
                    ' not set up, it stays 0.
                    r(COL_TOTAL) = 0D
                    r(COL_SZTAXCODE) = If(IsDBNull(drDetail(8)), "", CStr(drDetail(8)))
                    ' This is a placeholder; the loop below replaces it with
                    ' tblInv.bitAllowPriceChg for each line.
                    r(COL_PRICECHGOK) = True
                    r(13) = 0D
                    r(14) = 0D
                End While
                drDetail.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
            ' Exit Sub inside Catch still runs Finally, so the connection is closed before
            ' leaving.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Customer settings load only after the header is read. Since the sold-to text is already
        ' filled from the source document, RetrieveCustomerSettings keeps it.
        RetrieveCustomerSettings()
        If Len(txtCustName.Text) = 0 Then Exit Sub
        RetrieveCustomerLocations()
        cboDelLocations.Enabled = True
        txtShipTo.ReadOnly = False
        flxSales.AllowEditing = True
        flxSales.AllowDelete = True
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every row here came from the source document; the blank entry line is added only
            ' later, at the end.
            For intRow As Integer = 1 To flxSales.Rows.Count - 1
                Dim cmdInv As New SqlCommand("SELECT bitAllowPriceChg FROM tblInv WHERE strPartNumber = @SQPart", cn)
                cmdInv.Parameters.AddWithValue("@SQPart", CStr(flxSales(intRow, COL_SZPART)))
                Dim objAllow As Object = cmdInv.ExecuteScalar
                ' ExecuteScalar returns Nothing when the part is not in tblInv. The exception
                ' abandons the whole conversion and clears the form, even for rows already
                ' processed.
                If objAllow Is Nothing Then Throw New InventoryNotFoundException("Item Not Found: " & CStr(flxSales(intRow, COL_SZPART)))
                flxSales(intRow, COL_PRICECHGOK) = CBool(objAllow)
                If Not oTaxCodes.TaxNotSetup Then
                    Dim oItemExemptions As New clTaxExemptions
                    Dim cmdEx As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                    cmdEx.Parameters.AddWithValue("@SQPart", CStr(flxSales(intRow, COL_SZPART)))
                    Using rdrEx As SqlDataReader = cmdEx.ExecuteReader
                        While rdrEx.Read
                            oItemExemptions.Add(CStr(rdrEx(0)))
                        End While
                        rdrEx.Close()
                    End Using
                    ' Each line gets its own clTaxLine, built from the shared tax codes, the
                    ' customer's exemptions and this item's exemptions.
                    Dim oLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oItemExemptions)
                    ' The line's own tax code is used when present; otherwise the customer's
                    ' default strTaxCode is used.
                    oLine.InputTaxCode = If(Len(CStr(flxSales(intRow, COL_SZTAXCODE))) > 0, CStr(flxSales(intRow, COL_SZTAXCODE)), strTaxCode)
                    oLine.InputLineAmount = CDec(flxSales(intRow, COL_TOTRICEWOTAX))
                    ' The code the tax line reads back is written to the grid, so the shown code
                    ' matches the tax object stored in COL_TAXOBJ.
                    flxSales(intRow, COL_SZTAXCODE) = oLine.ReadTaxCode
                    flxSales(intRow, COL_TAXOBJ) = oLine
                    ' An invalid tax line keeps the zero total set while loading.
                    If Not oLine.LineNotValid Then flxSales(intRow, COL_TOTAL) = oLine.ReturnTotalTax
                End If
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Enabled only on success; both failure paths exit before reaching here.
        mnuViewConvDoc.Enabled = True
        ' This recalculates the totals from the rebuilt lines and adds the empty entry line, since
        ' editing was enabled above.
        ValidateGridAddNewIfNeeded()
        flxSales.AutoSizeRows()
    End Sub
#End Region

End Class
