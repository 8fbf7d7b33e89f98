' Reopens a posted sales document for editing, and converts a quote or sales order into a later
' document. The adjust handler has up to four stages in order: an optional admin password check
' for invoices, and a reset of the allowed date range. It then runs database checks that can
' refuse the adjustment, and a pass over the grid that refreshes inventory details and rebuilds
' tax lines before the form is unlocked and totals are recalculated. The convert handler clears
' the form, lets the user pick a source document, sets the matching conversion flag and
' existing-number field, and loads that document. Both handlers share the form's state: blnPosted,
' TransactionType, the cn connection and the adjusting and conversion flags.
Imports NorreLio.Obberen.Common.Tax
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Base
Imports System.Math

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Nothing happens unless blnPosted is true. For invoices where adjustments are limited to
    ''' admins and the current user is not one, an admin's password must be entered before anything
    ''' changes.
    ''' </summary>
    Private Sub mnuEditAdjust_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdjust.Click, mnuEditAdjust.Click
        If blnPosted Then
            If TransactionType = SalesType.Invoice AndAlso (blnAdminAdjustmentOnly And Not PL_oCurrentUser.IsAdmin) Then
                ' The dialog lists only admins who are not locked out. The Finally block disposes
                ' it on every exit path, including Exit Do, Exit Sub and errors.
                Dim frmAuth As New frmAuthorization
                Try
                    Dim oUsers As New clUsers
                    For Each oUser As cUser In oUsers
                        If oUser.IsAdmin AndAlso Not oUser.IsLockedOut Then frmAuth.lvwUsers.Items.Add(oUser.UserName, 0)
                    Next
                    Dim DiagResult As DialogResult
                    Do
200:                        DiagResult = frmAuth.ShowDialog(Me)
                        If DiagResult = Windows.Forms.DialogResult.OK Then
                            ' The selected name is looked up in the same user collection. If no
                            ' user is selected, SelectedItems(0) throws, and the Catch below shows
                            ' the error and abandons the adjustment.
                            If oUsers(frmAuth.lvwUsers.SelectedItems(0).Text).TestPasswordMatches(frmAuth.txtPassword.Text) Then
                                Exit Do
                            Else
                                MessageBox.Show("Password Failure!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                ' Clearing the password and looping shows the dialog again with
                                ' the same list. There is no limit on retries, and only Cancel or
                                ' a match leaves the loop.
                                frmAuth.txtPassword.Clear()
                            End If
                        Else
                            Exit Sub
                        End If
                    Loop
                Catch ex As Exception
                    ' Any failure during authorization abandons the adjustment, and focus returns
                    ' to the grid.
                    ErrorDialog.Show(ex, Me)
                    flxSales.Focus()
                    Exit Sub
                Finally
                    frmAuth.Dispose()
                End Try
            End If

            ' blnFixDocNumber is cleared before editing starts, and the document number box gets a
            ' fixed light-gray background.
            blnFixDocNumber = False
            txtDocNumber.BackColor = Color.FromArgb(234, 237, 242)

            Try
                ' Grid redraw is suspended for the row-by-row rewrite below. The Finally block
                ' turns it back on even when an error aborts the adjustment.
                flxSales.Redraw = False

                ' An invoice dated before dteEarliestAllowed is refused. When locked to the
                ' session date, the invoice is moved to the session date with min and max pinned
                ' to it; otherwise it keeps its date within the allowed range.
                If TransactionType = SalesType.Invoice Then
                    If dtpDocDate.Value < mSysVariables.dteEarliestAllowed Then
                        Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")
                    End If
                    If blnLockToSessionDate Then
                        ResetDateCombo()
                        dtpDocDate.Value = mSysVariables.dteSessionDate
                        dtpDocDate.MinDate = mSysVariables.dteSessionDate
                        dtpDocDate.MaxDate = mSysVariables.dteSessionDate
                    Else
                        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
                        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
                    End If
                Else
                    ' Documents other than invoices always take the session date. The required
                    ' date becomes the session date plus intReqDays; for example, 7 days after the
                    ' 10th gives the 17th.
                    ResetDateCombo()
                    If blnLockToSessionDate Then
                        dtpDocDate.MinDate = mSysVariables.dteSessionDate
                        dtpDocDate.MaxDate = mSysVariables.dteSessionDate
                    Else
                        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
                        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
                    End If
                    dtpDocDate.Value = mSysVariables.dteSessionDate
                    dtpReqDate.MinDate = mSysVariables.dteEarliestAllowed
                    dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, mSysVariables.dteSessionDate)
                End If

                ' The connection is opened here only if needed, and the Finally block below closes
                ' it whether or not the checks pass.
                If cn.State <> ConnectionState.Open Then cn.Open()
                strREName = ""
                blnDontCalcTotals = False
                ' Clearing blnPosted and re-enabling the inputs puts the form into edit mode.
                ' Navigation, adjust, credit, remove and save are disabled, so record is the way
                ' to finish.
                blnPosted = False
                cboDelLocations.Enabled = True
                cboSalesPerson.Enabled = True
                txtAddInfo.ReadOnly = False
                txtShipTo.ReadOnly = False
                txtReference.ReadOnly = False
                flxSales.AllowDelete = True
                flxSales.AllowEditing = True
                dtpDocDate.Enabled = True
                dtpReqDate.Enabled = True
                txtNotes.ReadOnly = False
                mnuNavPrevious.Enabled = False
                mnuNavNext.Enabled = False
                mnuEditChangeReferenceNotes.Enabled = False
                btnAdjust.Enabled = False
                btnCredit.Enabled = False
                mnuFileRemove.Enabled = False
                btnRecord.Enabled = True
                btnSave.Enabled = False
                mnuSalesCenters.Enabled = False
                mnuSalesDiscount.Enabled = True
                If TransactionType = SalesType.Invoice Then
                    cboPayment.Enabled = blnReceiptsEnabled
                    cmdReceiptAcct.Enabled = True
                    cboPayment.Visible = True
                    lblPayment.Visible = True
                    ' The receipt account fields are hidden when the first payment option (index
                    ' 0) is selected and shown for any other choice.
                    If cboPayment.SelectedIndex = 0 Then
                        txtAcctNumber.Visible = False
                        txtAcctDesc.Visible = False
                        cmdReceiptAcct.Visible = False
                    Else
                        txtAcctNumber.Visible = True
                        txtAcctDesc.Visible = True
                        cmdReceiptAcct.Visible = True
                    End If
                End If

                If TransactionType = SalesType.Invoice Then
                    ' Fetches the invoice's own journal ID so the next query can ignore payments
                    ' posted in that same journal. If no row comes back, CLng(Nothing) yields 0.
                    Dim lngInvJournalNum As Long = 0
                    Dim cmdSQLInvDocFind As New SqlClient.SqlCommand("SELECT lngJourID FROM tblInvoiceDoc WHERE strInvDocID = @SQDocID", cn)
                    cmdSQLInvDocFind.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    lngInvJournalNum = CLng(cmdSQLInvDocFind.ExecuteScalar)
                    ' Any payment detail that is not reversed and belongs to a different journal
                    ' blocks the adjustment. The journal number of the first such row is shown in
                    ' the error.
                    Dim cmdSQLInvFind As New SqlClient.SqlCommand("SELECT tblCustPay.lngJourID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE (tblCustTrans.strInvDocID = @SQDocID) AND (tblCustPay.bitReversed = 0) AND (tblCustTransDT.bitReversed = 0) AND (tblCustPay.lngJourID <> @SQJourID)", cn)
                    cmdSQLInvFind.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdSQLInvFind.Parameters.AddWithValue("@SQJourID", lngInvJournalNum)
                    Using rdrPayments As SqlClient.SqlDataReader = cmdSQLInvFind.ExecuteReader
                        If rdrPayments.HasRows Then
                            rdrPayments.Read()
                            Dim lngJournal As Long = CLng(rdrPayments.Item(0))
                            Throw New InvalidUserOperationException("The transaction you are trying to adjust contains payment documents. Please reverse all payment documents and then adjust the transaction. Journal Number: " & lngJournal)
                        End If
                        ' Throwing inside the Using block still disposes the reader before the
                        ' Catch runs.
                        rdrPayments.Close()
                    End Using

                    ' A reversed detail line under the invoice's own journal also blocks the
                    ' adjustment, and the user is told to handle it manually.
                    Dim cmdSQLInvFind2 As New SqlClient.SqlCommand("SELECT tblCustPay.lngJourID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustPay ON tblCustTransDT.lngCustPayID = tblCustPay.lngCustPayID WHERE (tblCustTrans.strInvDocID = @SQDocID) AND (tblCustTransDT.bitReversed = 1) AND (tblCustPay.lngJourID = @SQJourID)", cn)
                    cmdSQLInvFind2.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdSQLInvFind2.Parameters.AddWithValue("@SQJourID", lngInvJournalNum)
                    Using rdrReversed As SqlClient.SqlDataReader = cmdSQLInvFind2.ExecuteReader
                        If rdrReversed.HasRows Then
                            rdrReversed.Read()
                            Dim lngJournal As Long = CLng(rdrReversed.Item(0))
                            Throw New InvalidUserOperationException("The transaction you are trying to adjust has had its payment transaction reversed in payments. This transaction must be manually credited / adjusted.")
                        End If
                        rdrReversed.Close()
                    End Using
                ElseIf TransactionType = SalesType.SalesOrder Then
                    ' For sales orders, counts the invoices created from this order. If there are
                    ' any, the user must confirm; cancelling clears the form and exits, and the
                    ' Finally block still restores redraw and closes the connection.
                    Dim cmdSQLInvList As New SqlClient.SqlCommand("SELECT COUNT(strInvDocID) FROM tblInvoiceDoc WHERE strOrdDocID = @SQOrdID", cn)
                    cmdSQLInvList.Parameters.AddWithValue("@SQOrdID", txtDocNumber.Text)
                    Dim intInvoiceCount As Integer = CInt(cmdSQLInvList.ExecuteScalar())
                    If intInvoiceCount > 0 Then
                        If MessageBox.Show("Warning: This Sales Order has " & intInvoiceCount & " invoice(s) generated from it. The Sales Order quantity may be adjusted, as long as the quantity does not get changed to below the invoiced quantity. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Information) = Windows.Forms.DialogResult.OK Then
                            'Do Nothing
                        Else
                            ClearForm(True)
                            Exit Sub
                        End If
                    End If
                End If

                ' Row 0 is the header. Rows with an empty part number are skipped entirely.
                For intRowLoop As Integer = 1 To flxSales.Rows.Count - 1
                    If Len(flxSales.Item(intRowLoop, COL_SZPART)) > 0 Then
                        flxSales.Item(intRowLoop, 0) = ""
                        ' Refreshes each part's item type and price-change permission from
                        ' inventory. A missing part throws, and the Catch clears the form, so a
                        ' partly rewritten grid is never left editable.
                        Dim cmdInvDetails As New SqlClient.SqlCommand("SELECT intType,bitAllowPriceChg FROM tblInv WHERE strPartNumber = @SQPart", cn)
                        cmdInvDetails.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(intRowLoop, COL_SZPART))).SqlDbType = SqlDbType.NVarChar
                        ' Read is called before HasRows is checked; HasRows reflects whether the
                        ' query returned a row, regardless of what Read returned.
                        Using rdrInv As SqlClient.SqlDataReader = cmdInvDetails.ExecuteReader(CommandBehavior.SingleRow)
                            rdrInv.Read()
                            If rdrInv.HasRows Then
                                flxSales.Item(intRowLoop, COL_ITEMTYPE) = CInt(rdrInv.Item(0))
                                flxSales.Item(intRowLoop, COL_PRICECHGOK) = CBool(rdrInv.Item(1))
                            Else
                                Throw New InventoryNotFoundException("Item Not Found: " & CStr(flxSales.Item(intRowLoop, COL_SZPART)))
                            End If
                            rdrInv.Close()
                        End Using

                        'FIX THE TAX
                        If Not oTaxCodes.TaxNotSetup Then
                            ' An existing tax object is reused, and its total tax overwrites
                            ' COL_TOTAL unless the line is flagged invalid.
                            If flxSales.Item(intRowLoop, COL_TAXOBJ) IsNot Nothing Then 'Tax line exists
                                Dim oTaxLine As clTaxLine = CType(flxSales.Item(intRowLoop, COL_TAXOBJ), clTaxLine)
                                If Not oTaxLine.LineNotValid Then flxSales.Item(intRowLoop, COL_TOTAL) = oTaxLine.ReturnTotalTax
                            Else
                                ' Otherwise a new tax line is built from three inputs: the part's
                                ' exemptions from tblInvEx, the customer exemptions, and the row's
                                ' tax code and pre-tax amount. The new line is stored back in the
                                ' row.
                                Dim oTaxExemption As New clTaxExemptions
                                Dim cmdTaxFinder As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                cmdTaxFinder.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(intRowLoop, COL_SZPART)))
                                Using rdrTax As SqlClient.SqlDataReader = cmdTaxFinder.ExecuteReader
                                    Do While rdrTax.Read
                                        oTaxExemption.Add(CStr(rdrTax.Item(0)))
                                    Loop
                                    rdrTax.Close()
                                End Using
                                Dim oTaxLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxExemption)
                                oTaxLine.InputTaxCode = CStr(flxSales.Item(intRowLoop, COL_SZTAXCODE))
                                oTaxLine.InputLineAmount = CDec(flxSales.Item(intRowLoop, COL_TOTRICEWOTAX))
                                flxSales.Item(intRowLoop, COL_TAXOBJ) = oTaxLine
                                ' With exactly one tax detail and a nonzero stored total, the
                                ' stored figure is entered as that detail's tax amount instead of
                                ' being recomputed. For example, a stored 7.50 is entered, and
                                ' COL_TOTAL is then reread from the line.
                                If oTaxLine.Count = 1 And CDec(flxSales.Item(intRowLoop, COL_TOTAL)) <> 0D Then
                                    oTaxLine.DetailLine(0).EnterTaxAmount = CDec(flxSales.Item(intRowLoop, COL_TOTAL))
                                    flxSales.Item(intRowLoop, COL_TOTAL) = oTaxLine.ReturnTotalTax
                                Else
                                    flxSales.Item(intRowLoop, COL_TOTAL) = oTaxLine.ReturnTotalTax
                                End If
                            End If
                        Else
                            ' When taxes are not set up, each row's tax code is blanked.
                            flxSales.Item(intRowLoop, COL_SZTAXCODE) = ""
                        End If
                    End If
                Next
            Catch ex As Exception
                ' Any failure clears the form rather than leaving it half unlocked.
                ErrorDialog.Show(ex, Me)
                ClearForm(True)
                Exit Sub
            Finally
                flxSales.Redraw = True
                Try
                    ' Errors while closing are swallowed so they cannot replace the outcome
                    ' reported above.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            ' Customer settings and locations are reloaded after the connection is closed. If
            ' blnTaxCodeChanged ends up set, every row is run through FlxAfterEdit for column 4.
            RetrieveCustomerSettings()
            RetrieveCustomerLocations()
            If blnTaxCodeChanged Then
                For intRowLoop As Integer = 1 To flxSales.Rows.Count - 1
                    FlxAfterEdit(4, intRowLoop, False)
                Next
            End If
            ValidateGridAddNewIfNeeded()
            ' blnAdjustingInv is set for invoices and blnAdjusting for other types, before
            ' CalcTotals runs.
            If TransactionType = SalesType.Invoice Then blnAdjustingInv = True Else blnAdjusting = True
            CalcTotals()
            flxSales.AutoSizeRows()
        End If
    End Sub

    Private Sub btnAdjust_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdjust.EnabledChanged
        ' Keeps the menu item's enabled state in step with the button.
        mnuEditAdjust.Enabled = btnAdjust.Enabled
    End Sub

    ''' <summary>
    ''' Proceeds only if ClearForm(False) returns True. Invoices can be created from quotes or sales
    ''' orders, and sales orders from quotes; quotes and any other type exit before a picker is
    ''' created.
    ''' </summary>
    Private Sub mnuFileConvert_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConvert.Click, mnuFileConvert.Click 'Convert from Quote to SO or Quote/SO to Invoice
        blnFixDocNumber = False
        If Me.ClearForm(False) = True Then
            ' The picker variable is assigned only in the Invoice and SalesOrder cases, because
            ' every other case exits first.
            Dim newFrmDocPicker As frmSalesDocPicker
            Select Case TransactionType
                Case SalesType.Invoice
                    newFrmDocPicker = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.QuotesAndSalesOrders)
                Case SalesType.Quote
                    Exit Sub
                Case SalesType.SalesOrder
                    newFrmDocPicker = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.Quotes)
                Case Else
                    Exit Sub
            End Select
            Try
                If newFrmDocPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    Select Case TransactionType
                        Case SalesType.Quote
                            Exit Sub
                        Case SalesType.SalesOrder
                            ' The source quote number and the conversion flag are stored before
                            ' the quote is loaded into the form.
                            strExistingQuoteNumber = newFrmDocPicker.strPickedDocNumber
                            blnQuoteToSo = True
                            LoadDocumentForConversion(newFrmDocPicker.strPickedDocNumber)
                        Case SalesType.Invoice
                            Dim strPickedDocNumber As String = newFrmDocPicker.strPickedDocNumber
                            ' The source type is decided by the first two characters of the picked
                            ' number: "SO" takes the sales order path (e.g. "SO1042"), "QU" takes
                            ' the quote path, and anything else shows a message and loads nothing.
                            If Mid(strPickedDocNumber, 1, 2) = "SO" Then 'SO
                                strExistingSoNumber = newFrmDocPicker.strPickedDocNumber
                                blnSoToInvoice = True
                                LoadDocumentForConversion(strPickedDocNumber)
                            ElseIf Mid(strPickedDocNumber, 1, 2) = "QU" Then 'Q
                                strExistingQuoteNumber = newFrmDocPicker.strPickedDocNumber
                                blnQuoteToInvoice = True
                                LoadDocumentForConversion(strPickedDocNumber)
                            Else
                                MessageBox.Show("Unknown document type.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            End If
                    End Select
                End If
            Finally
                ' The picker is disposed on every path, including the early Exit Sub for quotes.
                newFrmDocPicker.Dispose()
            End Try
        End If
    End Sub

    Private Sub btnConvert_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnConvert.EnabledChanged
        ' Mirrors the convert button's enabled state onto its menu item.
        mnuFileConvert.Enabled = btnConvert.Enabled
    End Sub
End Class
