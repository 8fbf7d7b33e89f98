' Loads a posted vendor payment into the grid and header controls so it can be viewed, and
' reverses it as a unit. LoadPY stores the payment ID and the posted flag that btnReverse_Click
' later checks. It fills one grid row per vendor transaction, then the header, the bank account
' description, the recalculated totals and the locked state. Reversal checks its preconditions and
' asks for confirmation first, and may collect discount tax through a dialog. Only then does it
' open a single SQL transaction that posts an offsetting GL entry, inserts a reversal payment
' record, flags the originals as reversed, restores discounts, removes tax rows and recomputes
' vendor balances; any failure rolls all of it back.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Tax.modTxFunctions
Imports NorreLio.Obberen.Common.Tax
Imports NorreLio.Obberen.Common.Settings
Imports CrystalDecisions.Shared
Partial Public Class frmPayments
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set True by LoadPY before anything is read; together with lngPayIDLoaded it gates whether
    ''' btnReverse_Click does anything at all.
    ''' </summary>
    Dim blnPosted As Boolean ' This notes if the loaded transaction is posted.
    ''' <summary>
    ''' Zero means no payment is loaded, and the reverse handler then does nothing; every query in
    ''' the file keys on this value.
    ''' </summary>
    Dim lngPayIDLoaded As Long

    ''' <summary>
    ''' Payment total shown on the form; the reversal posts it to the bank account and stores it
    ''' negated on the reversal record.
    ''' </summary>
    Friend WithEvents nudTotal As System.Windows.Forms.NumericUpDown
    ''' <summary>
    ''' Header prepayment (decDeposit) amount; a nonzero value triggers the allocated-prepayment
    ''' check before reversal.
    ''' </summary>
    Friend WithEvents nudPrePayment As System.Windows.Forms.NumericUpDown


#Region " Open225 "

    ' Opens by selecting invoice from frmOpen.
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click
        ' The picker is shown only when ClearForm(False) returns True, and nothing is loaded
        ' unless the picker returns OK.
        If ClearForm(False) Then
            Dim frmPic As New frmPaymentPicker
            If frmPic.ShowDialog(Me) = DialogResult.OK Then
                LoadPY(frmPic.lngPickedVendPayID)
            End If
        End If
    End Sub

#End Region

#Region " Load225 "

    ''' <summary>
    ''' Grid columns filled here are 0 invoice number, 1 vendor doc, 2 date, 3 PO, 4 invoice amount,
    ''' 5 owing at the time, 7 discount, 8 amount paid, 9 vendor transaction ID and 10 transaction
    ''' type; btnReverse_Click reads columns 7 to 10 back by index, so their order must stay fixed.
    ''' </summary>
    Friend Sub LoadPY(ByVal PayID As Long)

        lngPayIDLoaded = PayID
        ' Style used to colour rows whose vendor transaction is type 2 in red.
        Dim backColor As CellStyle = flxPayments.Styles.Add("Deposits")
        backColor.Font = New Font(Me.Font, FontStyle.Regular)
        backColor.ForeColor = Color.Red
        blnPosted = True

        ' Keeps only the fixed header row, so rows from a previously loaded payment are dropped
        ' before the new ones are added.
        flxPayments.Rows.Count = 1

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()


            '''''''''' FILL INVOICES AMTS ''''''''''''

            ' In order to calculate the paid amount correctly, you need to exclude any invoices that may have partial prepayments at the header and not be trying to include those in the payment.
            Dim cmdGetInv As New SqlCommand("SELECT tblVendTrans.strInvDepNumber, tblVendTrans.strInvPDocID, tblVendTrans.dteJournalDate, tblVendTrans.strPoNumber, tblVendTrans.decInvAmount, tblVendTransDT.decAmtOwingAtTime, SUM(CASE tblVendTransDT.intTransType WHEN 3 THEN tblVendTransDT.decAmount ELSE 0 END), SUM(CASE tblVendTransDT.intTransType WHEN 2 THEN tblVendTransDT.decAmount ELSE 0 END), tblVendTrans.lngVendTrID, tblVendTrans.intTransType FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE (tblVendTransDT.lngVendPayID = @SQPayID) AND (tblVendTransDT.lngVendTrID NOT IN (SELECT lngVendTrID FROM tblVendTransDT WHERE lngVendPayID = @SQPayID AND intTransType = 1)) GROUP BY tblVendTrans.strInvDepNumber, tblVendTrans.strInvPDocID, tblVendTrans.dteJournalDate, tblVendTrans.strPoNumber, tblVendTrans.decInvAmount, tblVendTransDT.decAmtOwingAtTime, tblVendTrans.lngVendTrID, tblVendTrans.intTransType ORDER BY tblVendTrans.intTransType,tblVendTrans.strInvDepNumber", cn)
            cmdGetInv.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)

            Using rdr As SqlDataReader = cmdGetInv.ExecuteReader
                Dim row As Row
                Do While rdr.Read
                    row = flxPayments.Rows.Add
                    row.Item(0) = CStr(rdr.Item(0)) ' Invoice String #
                    If rdr.IsDBNull(1) Then
                        row.Item(1) = ""
                    Else
                        row.Item(1) = CStr(rdr.Item(1)) ' Vendor doc #
                    End If
                    row.Item(2) = CDate(rdr.Item(2)) ' Invoice date
                    row.Item(3) = CStr(rdr.Item(3)) ' PO
                    row.Item(4) = CDec(rdr.Item(4)) ' InvoiceAmount
                    row.Item(5) = CDec(rdr.Item(5)) ' AmountOwing AtTime
                    ' The discount cell is filled only when nonzero. Both sums are negated for
                    ' display, so a detail amount of -150 shows as 150.
                    If (CDec(rdr.Item(6)) <> 0) Then
                        row.Item(7) = CDec(rdr.Item(6)) * -1 ' Discount
                    End If
                    row.Item(8) = CDec(rdr.Item(7)) * -1 ' Amount paid.
                    row.Item(9) = CLng(rdr.Item(8)) ' Vendor transaction ID
                    row.Item(10) = CInt(rdr.Item(9)) ' This stores the transaction type
                    ' Rows are coloured by the vendor transaction's own type (column 10), not by
                    ' the detail line types.
                    If (CInt(rdr.Item(9)) = 2) Then row.Style = backColor
                Loop
                rdr.Close()
            End Using

            ' Load the header data.
            Dim cmdGetHeader As New SqlCommand("SELECT dteJournalDate, strVendName, strSource, intBankAcct, strComment, intPayBy, decDeposit FROM tblVendPay WHERE lngVendPayID = @SQPayID", cn)
            cmdGetHeader.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
            Using rdr As SqlDataReader = cmdGetHeader.ExecuteReader
                Dim StartYr As Date
                ' The header row is assumed to exist; the item reads below throw if it does not,
                ' and the Catch then clears the form.
                rdr.Read()
                ' sets a variable and then sets it back so it will allow operation.
                StartYr = New Date(1990, 1, 1)
                ' MinDate is lowered before MaxDate is raised. A picker pinned to a previous
                ' payment's date would otherwise throw, either when a limit crosses the other or
                ' when Value falls outside the range.
                dtpDocDate.MinDate = StartYr
                StartYr = New Date(2030, 1, 1)
                dtpDocDate.MaxDate = StartYr
                dtpDocDate.Value = CDate(rdr.Item(0))
                ' Pinning both limits to the loaded date stops the user from changing the journal
                ' date that the reversal is posted under.
                dtpDocDate.MinDate = dtpDocDate.Value
                dtpDocDate.MaxDate = dtpDocDate.Value
                txtVendName.Text = CStr(rdr.Item(1))
                txtSource.Text = CStr(rdr.Item(2))
                txtAcct1.Text = CStr(rdr.Item(3))
                txtComment.Text = CStr(rdr.Item(4))
                ' The stored intPayBy is used directly as the combo index.
                cboPaidBy.SelectedIndex = CInt(rdr.Item(5))
                nudPrePayment.Value = CDec(rdr.Item(6))
                rdr.Close()
            End Using

            ' Here is where the description combo is set.
            Dim cmdGetDesc As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
            ' The bank account number from the header is parsed from the text box to look up its
            ' GL description.
            cmdGetDesc.Parameters.AddWithValue("@SQNumber", CInt(txtAcct1.Text))
            txtDesc1.Text = CStr(cmdGetDesc.ExecuteScalar())


        Catch ex As Exception
            ' On any failure the form is cleared and the method returns before CalcIT and
            ' LockDownAfterRecord run.
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
            Exit Sub
        Finally
            Try
                ' The Finally block closes the shared connection on every path, including the
                ' early Exit Sub; errors from Close are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try


        ' Recalculate the total in case the db totals in header are off. Temporary
        CalcIT()
        ' Runs after the connection is closed and only on a successful load.
        LockDownAfterRecord()

    End Sub

#End Region

#Region " Reverse225 "

    ''' <summary>
    ''' Keeps the menu item's enabled state in step with the button, since both run the same
    ''' handler.
    ''' </summary>
    Private Sub btnReverse_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReverse.EnabledChanged
        mnuEditReverse.Enabled = btnReverse.Enabled
    End Sub

    ''' <summary>
    ''' Runs in two phases on the shared connection. The validation phase closes the connection
    ''' before the confirmation prompt. The posting phase reopens it, and no SQL transaction is
    ''' started until every dialog has been answered.
    ''' </summary>
    Private Sub btnReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReverse.Click, mnuEditReverse.Click

        ' Runs validation to deny the reversal of invoices that have prepayments attached to them. This is not handled at the DB level as it is not suitable for all failures to block db access to update these tables (cursors that call a reverse applied in one statement)
        If lngPayIDLoaded <> 0 AndAlso blnPosted = True Then
            ' This first Try only reads, so its failures need no rollback.
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Checks for prepayment documents in db that have been applied as payment on other documents. This must be reversed before the payment.
                If nudPrePayment.Value <> 0 Then ' If the Prepayment field is 0 then no reason to run this check.
                    ' Finds other payments that are neither reversed nor reversals and that
                    ' reference a vendor transaction this payment holds as an unreversed type 1
                    ' detail line. Only the first journal number found is reported.
                    Dim cmdChkPrepByPays As New SqlCommand("SELECT lngJourID FROM tblVendPay WHERE lngVendPayID IN (SELECT lngVendPayID FROM tblVendTransDT WHERE lngVendPayID <> @SQPayID AND lngVendTrID IN (SELECT lngVendTrID FROM tblVendTransDT WHERE lngVendPayID = @SQPayID AND bitReversed = 0 AND intTransType = 1)  AND bitReversed = 0) AND bitReversed = 0 AND bitReversal = 0", cn)
                    cmdChkPrepByPays.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
                    Using rdr As SqlDataReader = cmdChkPrepByPays.ExecuteReader
                        Dim lngJournString As Long
                        If rdr.HasRows Then
                            rdr.Read()
                            lngJournString = CLng(rdr.Item(0))
                            Throw New InvalidUserOperationException("This transaction contains prepayment amounts that have been allocated on other payment transactions. Please reverse all payment documents attached to this prepayment and then reverse the transaction. Journal Number: " & lngJournString)
                        End If
                        rdr.Close()
                    End Using
                End If
                '''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''

                ' Checks for Earliest Allowed Date
                If dtpDocDate.Value < mSysVariables.dteEarliestAllowed Then Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be reversed.")

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try

            ' The prompt comes after validation, so the user is asked only about a reversal that
            ' passed the checks.
            If MessageBox.Show("Reverse Transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Dim Trans As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' A date is rejected only when it falls before both the current year start and the
                ' last year start.
                If dtpDocDate.Value < mSysVariables.dteCurrentYearBegan AndAlso dtpDocDate.Value < mSysVariables.dteLYStarted Then Throw New InvalidUserOperationException("Cannot adjust transactions that took place in historical periods.")

                ' Add up the total for the journal entry
                Dim decVendTrans As Decimal = 0
                Dim decPrepays As Decimal = 0
                Dim decDisc As Decimal = 0
                ' Row 0 is the fixed header row. The discount is summed over every row, while paid
                ' amounts split by type: for example an invoice paid 100 with discount 2 plus a
                ' type 2 row paid 50 gives decDisc 2, decVendTrans 100 and decPrepays 50.
                For RowCount As Integer = 1 To flxPayments.Rows.Count - 1
                    decDisc = decDisc + CDec(flxPayments(RowCount, 7))
                    If CInt(flxPayments(RowCount, 10)) = 2 Then
                        decPrepays = decPrepays + CDec(flxPayments(RowCount, 8))
                    Else
                        decVendTrans = decVendTrans + CDec(flxPayments(RowCount, 8))
                    End If
                Next
                ' Purchase tax setup; when TaxNotSetup is True the discount dialog is skipped and
                ' the full discount goes to the discount account.
                Dim tCodeObj As New clTaxCodes(PL_TaxType.Purchases, cn)
                Dim StrTaxCode As String = "" ' Invoice Tax Code
                Dim frmTax As frmTaxLine = Nothing
                Dim taxLine As clTaxLine = Nothing
                ' The vendor's tax code and exemptions are read only when there is a discount to
                ' tax.
                If decDisc <> 0 AndAlso tCodeObj.TaxNotSetup = False Then
                    ' Get the vendor's tax code.
                    Dim cmdVendInfo As New SqlCommand("SELECT strTaxCode FROM tblVendors WHERE strVendName = @SQVendID", cn)
                    cmdVendInfo.Parameters.AddWithValue("@SQVendID", txtVendName.Text)
                    Using rdr As SqlDataReader = cmdVendInfo.ExecuteReader()
                        ' A vendor name with no row in tblVendors stops the reversal before any
                        ' transaction exists.
                        If rdr.HasRows = False Then Throw New Exception("Vendor Not Found.")
                        rdr.Read()
                        If rdr.IsDBNull(0) = False Then StrTaxCode = CStr(rdr.Item(0)) Else StrTaxCode = ""
                        rdr.Close()
                    End Using
                    Dim tExempt As New clTaxExemptions
                    Dim cmdGetVendorExempts As New SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)
                    cmdGetVendorExempts.Parameters.AddWithValue("@SQVendName", txtVendName.Text)
                    Using rdr As SqlDataReader = cmdGetVendorExempts.ExecuteReader
                        Do While rdr.Read
                            tExempt.Add(CStr(rdr.Item(0)))
                        Loop
                    End Using
                    taxLine = New clTaxLine(tCodeObj, tExempt, Nothing)
                    ' Now show the frmTaxLine for the discount tax.
                    taxLine.InputTaxCode = StrTaxCode
                    taxLine.InputLineAmount = decDisc
                    ' Every tax detail line is marked Included before the dialog's total is
                    ' calculated and the rows are built.
                    For TaxCount As Integer = 0 To taxLine.Count - 1
                        taxLine.DetailLine(TaxCount).Included = True
                    Next
                    frmTax = New frmTaxLine(taxLine.ReturnTotal)
                    frmTax.Text = "Tax Adjustment on Discounts..."
                    For TaxCount As Integer = 0 To taxLine.Count - 1
                        ' One dialog row per tax detail line, in the same order, so grid row
                        ' LineCount + 1 maps back to detail line LineCount below.
                        Dim row As Row = frmTax.flxTaxLine.Rows.Add
                        row(0) = taxLine.DetailLine(TaxCount).DefinitionName
                        Select Case taxLine.DetailLine(TaxCount).Status
                            Case PL_TaxStatus.Exempt : row(1) = "Exempt"
                            Case PL_TaxStatus.NonTaxable : row(1) = "Non Taxable"
                            Case PL_TaxStatus.Taxable : row(1) = "Taxable"
                        End Select
                        row(2) = taxLine.DetailLine(TaxCount).Rate
                        row(3) = taxLine.DetailLine(TaxCount).Included
                        row(4) = taxLine.DetailLine(TaxCount).ItemIsExempt
                        row(5) = taxLine.DetailLine(TaxCount).SourceIsExempt
                        row(6) = taxLine.DetailLine(TaxCount).ReturnTaxAmount()
                    Next
                    ' Amounts edited in column 6 replace the calculated tax. Cancelling leaves
                    ' Trans as Nothing, so nothing is posted and the Finally block just closes the
                    ' connection.
                    If frmTax.ShowDialog(Me) = DialogResult.OK Then
                        For LineCount As Integer = 0 To taxLine.Count - 1
                            taxLine.DetailLine(LineCount).EnterTaxAmount = CDec(frmTax.flxTaxLine(LineCount + 1, 6))
                        Next
                        ' Rejects a tax result whose subtotal and total have opposite signs.
                        If (taxLine.ReturnSubTotal() > 0) And (taxLine.ReturnTotal < 0) Then
                            Throw New InvalidUserOperationException("Subtotal can't be greater than zero when total is positive. Please check your tax codes and amounts.")
                        ElseIf (taxLine.ReturnSubTotal() < 0) And (taxLine.ReturnTotal > 0) Then
                            Throw New InvalidUserOperationException("Subtotal can't be less than zero when total is positive. Please check your tax codes and amounts.")
                        End If
                    Else
                        Exit Sub
                    End If
                End If

                ' Every write from here to the Commit shares this transaction.
                Trans = cn.BeginTransaction
                ' The GL entry is bound to the transaction and dated at the original payment's
                ' journal date.
                Dim cGL As New clGLEntry(Trans, dtpDocDate.Value, False)
                cGL.CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases
                cGL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Payments
                cGL.BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor
                cGL.CustVendGenInvID = txtVendName.Text
                cGL.EntryType = clGLEntry.JournalEntryType.aecjet_Payments
                cGL.PayType = clGLEntry.JournalEntryPayType.InvoicePayment
                cGL.Comment = txtVendName.Text
                cGL.Source = txtSource.Text
                ' Prepayment amounts are shown positive in the grid, so they are negated before
                ' being posted as a line with flag False.
                decPrepays = decPrepays * -1
                ' The bank line uses the total's absolute value and the flag carries the sign: a
                ' positive total posts with False, a negative one with True, and a zero total
                ' posts no line.
                If nudTotal.Value > 0 Then
                    cGL.AddEntry(CInt(txtAcct1.Text), nudTotal.Value, False, txtComment.Text)
                ElseIf nudTotal.Value < 0 Then
                    cGL.AddEntry(CInt(txtAcct1.Text), nudTotal.Value * -1, True, txtComment.Text) ' Refund
                End If
                cGL.AddEntry(cGL.LinkedAccounts.Prepayments, decPrepays, False, txtComment.Text)
                ' The discount also cleared invoice balances, so it is added to the AP amount:
                ' paid 100 with discount 2 posts 102 to AP with flag True.
                decVendTrans = decVendTrans + decDisc
                If decVendTrans > 0 Then
                    cGL.AddEntry(cGL.LinkedAccounts.AP, decVendTrans, True, txtComment.Text)
                ElseIf decVendTrans < 0 Then
                    cGL.AddEntry(cGL.LinkedAccounts.AP, decVendTrans * -1, False, txtComment.Text)
                End If

                ' Records the reversal of the aggregated amount to the purchase discount account in the gl. The reversal of the tax amounts against the invoices is recorded in tblvendtransdt and applied using the cursor on tblvendtransdt.
                Dim decDiscForGL As Decimal = 0
                ' With taxes set up, only the discount net of tax goes to the discount account: a
                ' discount of 10 with 0.5 tax posts 9.5, and the tax detail lines below post the
                ' 0.5.
                If decDisc <> 0 And tCodeObj.TaxNotSetup = False Then
                    decDiscForGL = decDisc - taxLine.ReturnTotalTax
                ElseIf decDisc <> 0 Then ' No tax setup
                    decDiscForGL = decDisc
                End If
                If decDiscForGL > 0 Then 'This entry is being reversed
                    cGL.AddEntry(cGL.LinkedAccounts.PurchaseDiscount, decDiscForGL, False, txtComment.Text)
                ElseIf decDiscForGL < 0 Then
                    cGL.AddEntry(cGL.LinkedAccounts.PurchaseDiscount, decDiscForGL * -1, True, txtComment.Text)
                End If
                ' Posts the header prepayment amount with flag True.
                cGL.AddEntry(cGL.LinkedAccounts.Prepayments, nudPrePayment.Value, True, txtComment.Text)
                ' Each tax amount is negated; positive results post with flag True, negative ones
                ' post their absolute value with flag False, and zero posts no line.
                If decDiscForGL <> 0 And tCodeObj.TaxNotSetup = False Then
                    Dim decAmount As Decimal = 0
                    For TaxCount As Integer = 0 To taxLine.Count - 1
                        decAmount = taxLine.DetailLine(TaxCount).ReturnTaxAmount * -1
                        If decAmount > 0 Then
                            cGL.AddEntry(taxLine.DetailLine(TaxCount).LinkedAccount, decAmount, True, txtComment.Text)
                        ElseIf decAmount < 0 Then
                            cGL.AddEntry(taxLine.DetailLine(TaxCount).LinkedAccount, decAmount * -1, False, txtComment.Text)
                        End If
                    Next
                End If

                ' Commits the GL lines inside the SQL transaction; the journal number is read
                ' afterwards and stored on the reversal record.
                cGL.uCommit()

                Dim lngJournID As Long = cGL.RETURNTransJournalNumber

                ' UPDLOCK and HOLDLOCK keep the range locked until commit, so a concurrent
                ' reversal cannot take the same next ID. On an empty table ISNULL makes the first
                ' ID 1.
                Dim lngPayID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngVendPayID),0) + 1 FROM tblVendPay WITH (UPDLOCK, HOLDLOCK)", cn, Trans).ExecuteScalar)

                ' A positional INSERT, so the parameter order must match tblVendPay's column
                ' order. The new row is flagged as a reversal, and its amount and deposit are the
                ' loaded values negated.
                Dim cmdBacklinkVP As New SqlCommand("INSERT INTO tblVendPay VALUES (@lngVendPayID, @dteSystemDate, @dteJournalDate, @strUserName, @lngJourID, @strVendName, @strSource, @intBankAcct, @decAmount, @bitReversed, @bitReversal, @bitFromOtherPayment, @SQstrComment, @SQintPayBy, @SQdecDeposit)", cn, Trans)
                cmdBacklinkVP.Parameters.AddWithValue("@lngVendPayID", lngPayID)
                cmdBacklinkVP.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                cmdBacklinkVP.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                cmdBacklinkVP.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
                cmdBacklinkVP.Parameters.AddWithValue("@lngJourID", lngJournID)
                cmdBacklinkVP.Parameters.AddWithValue("@strVendName", txtVendName.Text)
                cmdBacklinkVP.Parameters.AddWithValue("@strSource", txtSource.Text)
                cmdBacklinkVP.Parameters.AddWithValue("@intBankAcct", CInt(txtAcct1.Text))
                cmdBacklinkVP.Parameters.AddWithValue("@decAmount", nudTotal.Value * -1)
                cmdBacklinkVP.Parameters.AddWithValue("@bitReversed", False)
                cmdBacklinkVP.Parameters.AddWithValue("@bitReversal", True)
                cmdBacklinkVP.Parameters.AddWithValue("@bitFromOtherPayment", False)
                cmdBacklinkVP.Parameters.AddWithValue("@SQstrComment", txtComment.Text)
                cmdBacklinkVP.Parameters.AddWithValue("@SQintPayBy", cboPaidBy.SelectedIndex)
                cmdBacklinkVP.Parameters.AddWithValue("@SQdecDeposit", nudPrePayment.Value * -1)
                cmdBacklinkVP.ExecuteNonQuery()

                ' Marks Vendor Pay as Reversed

                Dim cmpMarkVRevP As New SqlCommand("UPDATE tblVendPay SET bitReversed = 1 WHERE lngVendPayID = @SQPayID", cn, Trans)
                ' Flags the original header as reversed; the prepayment check above skips payments
                ' with this flag set.
                cmpMarkVRevP.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
                cmpMarkVRevP.ExecuteNonQuery()
                ' Marks detail records as Reversed.
                Dim cmpMarkVDTRev As New SqlCommand("UPDATE tblVendTransDT SET bitReversed = 1 WHERE lngVendPayID = @SQPayID", cn, Trans)
                ' Flags every detail line of the original payment. These lines then drop out of
                ' the balance sum recomputed below.
                cmpMarkVDTRev.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
                cmpMarkVDTRev.ExecuteNonQuery()

                ' Unwind Discount Avail
                For RowCount As Integer = 1 To flxPayments.Rows.Count - 1
                    ' Column 9 holds the vendor transaction ID; each nonzero grid discount is
                    ' added back to that transaction's available discount.
                    Dim lngTransJournID As Long = CLng(flxPayments(RowCount, 9))
                    Dim dcDisc As Decimal = CDec(flxPayments(RowCount, 7))
                    If (dcDisc <> 0) Then
                        ' Increases the discount available.
                        Dim cmdReverseDA As New SqlCommand("UPDATE tblVendTrans SET decDiscAvail = decDiscAvail + @SQAmt WHERE lngVendTrID = @SQVendTransID", cn, Trans)
                        cmdReverseDA.Parameters.AddWithValue("@SQAmt", dcDisc)
                        cmdReverseDA.Parameters.AddWithValue("@SQVendTransID", lngTransJournID)
                        cmdReverseDA.ExecuteNonQuery()
                    End If
                Next
                ' Here the tax amounts of this payment are removed from tblTax.

                ' First we pull up the original journal ID of this transaction.
                Dim lngJourID As Long = 0
                ' The original payment's journal ID selects the tax rows it created.
                Dim cmpGetJDate As New SqlCommand("SELECT lngJourID FROM tblVendPay WHERE lngVendPayID = @SQPayID", cn, Trans)
                cmpGetJDate.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
                lngJourID = CLng(cmpGetJDate.ExecuteScalar)
                ' Deletes all AP tax entries for this paydocument.
                Dim cmdDelTax As New SqlCommand("DELETE FROM tblTax WHERE dteJournalDate = @SQDate AND lngJournalID = @SQJourID AND strInvOrPayID = @SQPayID", cn, Trans)
                ' Tax rows are matched on the journal date, the original journal ID and the
                ' payment ID stored as text.
                cmdDelTax.Parameters.AddWithValue("@SQDate", dtpDocDate.Value)
                cmdDelTax.Parameters.AddWithValue("@SQJourID", lngJourID)
                cmdDelTax.Parameters.AddWithValue("@SQPayID", CStr(lngPayIDLoaded))
                cmdDelTax.ExecuteNonQuery()          ' Executes the delete.
                ' Runs the update on tblVendor for decYTD and decBalDue.
                Dim cmdUpVendBal As New SqlCommand("UPDATE tblVendors SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strVendName = @SQVendor", cn, Trans)
                ' Add parameters
                cmdUpVendBal.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
                ' The balance due is recomputed from all of the vendor's unreversed detail lines
                ' rather than adjusted. YTD purchases are summed from non-history invoices dated
                ' on or after the current year start.
                cmdUpVendBal.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                'Execute non-query.
                cmdUpVendBal.ExecuteNonQuery()

                ' Only this commit makes the GL entry, the new payment row, the flags, the
                ' discounts, the tax deletion and the balances permanent together.
                Trans.Commit()

            Catch ex As Exception
                Try
                    ' Rollback errors are swallowed so that the original exception is the one
                    ' shown.
                    If Not Trans Is Nothing Then Trans.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try
            ' Open forms are refreshed and this form cleared only after a successful commit.
            MainForm.RefreshAllForms()
            ClearForm(True)
        End If
    End Sub

#End Region

End Class
