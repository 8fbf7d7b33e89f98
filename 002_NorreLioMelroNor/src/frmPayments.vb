' Records a vendor payment: it validates the payment grid and totals, optionally adjusts tax on a
' matched discount, then posts a journal and payment rows in a single database transaction. The
' grid rows (amount owing in column 5, discount in column 7, payment in column 8, vendor
' transaction ID in column 9, row type in column 10) drive the checks, the A/P and discount sums,
' and the per-line detail inserts. A first Try block only validates and can abort with nothing
' opened. A second Try block opens the connection, builds the journal through clGLEntry, and uses
' its journal number in the payment header and tax rows. It then inserts payment, prepayment,
' detail and tax rows, recomputes the vendor balance and commits. Any exception rolls everything
' back, and the connection is closed on every path.
Option Explicit On

Imports NorreLio.Obberen
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings

Partial Public Class frmPayments

    ''' <summary>
    ''' Validation and prompts come first, so the user can cancel with nothing written; after that,
    ''' every write shares oTrans so that they all commit or none does.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' Commits any cell still being edited, so the grid reads below see the value just typed.
        flxPayments.FinishEditing()

        ' Stays Nothing until BeginTransaction, so the outer Catch can tell whether there is
        ' anything to roll back.
        Dim oTrans As SqlClient.SqlTransaction

        Dim lngJrnID As Long
        Dim lngVendPayID As Long
        Dim lngVendTransID As Long

        'Do some input testing here

        Try
            ' Each check throws an InvalidUserOperationException; the first Catch shows it and
            ' leaves before the connection is opened.
            If Len(txtVendName.Text) = 0 Then Throw New Common.Settings.InvalidUserOperationException("Please select a vendor to continue.")
            If Len(txtAcct1.Text) = 0 Then Throw New Common.Settings.InvalidUserOperationException("Please select a Bank (FROM) Account to continue.")
            ' The document date may fall within 7 days either side of the session date without a
            ' prompt; outside that window the user must confirm with OK or the record is
            ' abandoned.
            If dtpDocDate.Value > DateAdd(DateInterval.Day, 7, mSysVariables.dteSessionDate) Then
                If MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
            End If
            If dtpDocDate.Value < DateAdd(DateInterval.Day, -7, mSysVariables.dteSessionDate) Then
                If MessageBox.Show("The transaction date you have selected is more than 7 days before your session date. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
            End If
            If Len(txtSource.Text) = 0 Then Throw New Common.Settings.InvalidUserOperationException("Please enter a source to continue.")

            ' CalcIT runs before the checks below compare nudDiscAmt, nudPayAmt, nudDiscMatched,
            ' nudTotal and nudPrePayment.
            Call CalcIT()

            ' A zero discount entry skips this prompt; it only appears when a discount was typed
            ' and differs from the matched discount.
            If Not nudDiscAmt.Value = 0 AndAlso Not nudDiscAmt.Value = nudDiscMatched.Value Then
                If MessageBox.Show("A discount value was entered but does not match the allocated discount. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
            End If

            If Not nudPayAmt.Value = 0 AndAlso Not nudPayAmt.Value = nudTotal.Value Then
                Dim dValue As Decimal
                Dim dFinalPrePayment As Decimal

                ' Example: pay amount 500, allocated total 450 and prepayment 0 give dValue 50 and
                ' dFinalPrePayment 50, so the user is offered Yes to move 50 into prepayments. A
                ' pay amount of 400 gives -50, which only allows OK or Cancel.
                dValue = nudPayAmt.Value - nudTotal.Value
                dFinalPrePayment = nudPrePayment.Value + dValue

                If dFinalPrePayment > 0 Then
                    Select Case MessageBox.Show("A payment value was entered but does not match the allocated payments. Apply the balance to prepayments?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Case Windows.Forms.DialogResult.Yes
                            ' The new prepayment value is what the journal, the payment header and
                            ' the deposit rows use later.
                            nudPrePayment.Value = dFinalPrePayment
                        Case Windows.Forms.DialogResult.No
                            'continue
                        Case Windows.Forms.DialogResult.Cancel
                            Exit Sub
                    End Select
                Else
                    If MessageBox.Show("A payment value was entered but does not match the allocated payments. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
                End If
            End If

            ' Checked after the possible adjustment above, because dFinalPrePayment can only be
            ' applied when it is positive, while a typed value could still be negative.
            If nudPrePayment.Value < 0 Then Throw New Common.Settings.InvalidUserOperationException("Prepayments can never be a negative value.")

            ' With no prepayment, at least one grid row must carry a nonzero discount plus
            ' payment. Row 0 is the header, so rows start at 1.
            If nudPrePayment.Value = 0 Then
                'Validate that there are items in the grid (or prepayment) to process
                Dim lngTrans As Integer = 0
                For i As Integer = 1 To flxPayments.Rows.Count - 1
                    If CDec(flxPayments(i, 7)) + CDec(flxPayments(i, 8)) <> 0 Then lngTrans += 1
                Next

                If lngTrans = 0 Then Throw New Common.Settings.InvalidUserOperationException("Can't process payment transaction where no payment items and no prepayment are present.")
            End If

            'Make sure that the payment + disc is = or < to what is owing


            For i As Integer = 1 To flxPayments.Rows.Count - 1
                Dim decValue As Decimal

                ' The sign of the discount plus payment must match the sign of the amount owing
                ' and must not exceed it. Example: owing 100, discount 2, payment 98 gives 100,
                ' which passes. Owing -50 on a credit memo with payment -60 gives -60, below -50,
                ' which fails.
                decValue = CDec(flxPayments(i, 7)) + CDec(flxPayments(i, 8))

                ' And is used rather than AndAlso; both sides are plain comparisons, so evaluating
                ' both changes nothing.
                If (CDec(flxPayments(i, 5)) > 0) And (decValue > 0) Then
                    If decValue > CDec(flxPayments(i, 5)) Then
                        Throw New Common.Settings.InvalidUserOperationException("Payment Amount + Discount can't exceed amount owing. Line: " & i)
                    End If
                ElseIf (CDec(flxPayments(i, 5)) < 0) And (decValue < 0) Then
                    If decValue < CDec(flxPayments(i, 5)) Then
                        Throw New Common.Settings.InvalidUserOperationException("Payment Amount + Discount can't exceed amount owing. Line: " & i)
                    End If
                Else
                    ' Reached when the amount owing is zero or the signs differ; any nonzero
                    ' allocation on such a row is rejected.
                    If decValue <> 0 Then
                        Throw New Common.Settings.InvalidUserOperationException("Payment Amount + Discount can't exceed amount owing. Line: " & i)
                    End If
                End If

                'Check if we have a discount without a payment here
                If (CDec(flxPayments(i, 7)) <> 0) And (CDec(flxPayments(i, 8)) = 0) Then
                    'Warn that the discount on line i will still be processed without a payment. OK/Cancel
                    If MessageBox.Show("Line no " & i & " has a discount without payment. This discount will still be processed. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
                End If


            Next

            'Check if the transaction amount is negative here
            If nudTotal.Value < 0 Then
                If MessageBox.Show("Processing a negative value payment means that the vendor has refunded you in cash. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
            End If


        Catch ex As Exception
            ' Only validation errors reach here; no connection or transaction exists yet, so
            ' leaving is enough.
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        ' Reset so a failure before BeginTransaction skips the rollback in the outer Catch.
        oTrans = Nothing

        Try

            ' Opened only when not already open; the Finally below closes it on every exit from
            ' this block.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Process Discounts
            'First check if your setup to charge discounts and the tax code



            Dim taxCodesToUse As New Common.Tax.clTaxCodes(Common.Tax.modTxFunctions.PL_TaxType.Purchases, cn)
            Dim strVendorTaxCode As String = ""
            Dim taxLine As Common.Tax.clTaxLine = Nothing

            ' The tax adjustment on discounts runs only when a discount was matched and purchase
            ' tax is set up. The same condition guards the purchase-discount split, the tax
            ' journal lines and the tblTax inserts below, so taxLine is only used when it was
            ' built here.
            If nudDiscMatched.Value <> 0 AndAlso taxCodesToUse.TaxNotSetup = False Then
                'We have a discount taken and we have tax setup and used for discounts.

                'Find out the vendor's default tax code. If it isn't set; bitch and quit.
                Dim cmdVendor1 As New SqlClient.SqlCommand("SELECT strTaxCode FROM tblVendors WHERE strVendName = @SQVendID", cn)
                ' The vendor is looked up by name, the same key used for every vendor-specific
                ' query and update in this method.
                cmdVendor1.Parameters.AddWithValue("@SQVendID", txtVendName.Text)
                Using rdrVendor As SqlClient.SqlDataReader = cmdVendor1.ExecuteReader
                    If rdrVendor.HasRows = False Then Throw New Exception("Vendor Not Found.")

                    rdrVendor.Read()
                    ' A null tax code stops the record. The error reaches the outer Catch, but no
                    ' transaction has started yet, so nothing is rolled back.
                    If rdrVendor.IsDBNull(0) = False Then
                        strVendorTaxCode = CStr(rdrVendor(0))
                    Else
                        Throw New Common.Settings.InvalidUserOperationException("Vendor has no default tax code. Unable to reclaim taxes for discount. Please correct this under the taxes tab in the Vendor record.")
                    End If
                    rdrVendor.Close()
                End Using

                ' Collects the vendor's tax exemption names, one per row, for the tax line to
                ' apply.
                Dim taxExempt As New Common.Tax.clTaxExemptions()
                Dim cmdVendor2 As New SqlClient.SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)
                cmdVendor2.Parameters.AddWithValue("@SQVendName", txtVendName.Text)
                Using rdrVendor As SqlClient.SqlDataReader = cmdVendor2.ExecuteReader
                    While rdrVendor.Read()
                        taxExempt.Add(CStr(rdrVendor(0)))
                    End While
                End Using

                'Doing it this way saves me from having to explicitly null the tax exemptions parameter.
                With taxCodesToUse
                    ' The third argument is passed as Nothing; the tax codes and the vendor
                    ' exemptions are the inputs that matter here.
                    taxLine = New Common.Tax.clTaxLine(taxCodesToUse, taxExempt, Nothing)
                    taxLine.InputTaxCode = strVendorTaxCode
                    ' The matched discount goes in negated, so the tax is computed on a reduction.
                    ' For example, a discount of 20 becomes an input of -20.
                    taxLine.InputLineAmount = nudDiscMatched.Value * -1
                    For i As Integer = 0 To taxLine.Count - 1
                        taxLine.DetailLine(i).Included = True
                    Next

                    ' Every detail line is marked as included before display. The dialog starts
                    ' from the computed total, and its grid gets one added row per detail line, in
                    ' the same order.
                    Using frmTaxAdjWindow As New frmTaxLine(taxLine.ReturnTotal)
                    frmTaxAdjWindow.Text = "Tax Adjustment on Discounts..."
                    'Stream the tax line into the grid for display and editing

                    For i As Integer = 0 To taxLine.Count - 1
                        With taxLine.DetailLine(i)
                            Dim taxRow As C1.Win.C1FlexGrid.Row = frmTaxAdjWindow.flxTaxLine.Rows.Add
                            taxRow.Item(0) = .DefinitionName
                            ' A status outside these three cases leaves column 1 empty.
                            Select Case .Status
                                Case Common.Tax.modTxFunctions.PL_TaxStatus.Exempt
                                    taxRow.Item(1) = "Exempt"
                                Case Common.Tax.modTxFunctions.PL_TaxStatus.NonTaxable
                                    taxRow.Item(1) = "Non Taxable"
                                Case Common.Tax.modTxFunctions.PL_TaxStatus.Taxable
                                    taxRow.Item(1) = "Taxable"
                            End Select
                            taxRow.Item(2) = .Rate
                            taxRow.Item(3) = .Included
                            taxRow.Item(4) = .ItemIsExempt
                            taxRow.Item(5) = .SourceIsExempt
                            taxRow.Item(6) = .ReturnTaxAmount
                        End With
                    Next

                    ' Cancelling leaves the method before BeginTransaction, so nothing is written.
                    ' The Finally still closes the connection.
                    If frmTaxAdjWindow.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                    'Retrieve new amounts
                    'Read these from grid
                    For i As Integer = 0 To taxLine.Count - 1
                        ' Grid row i + 1 is read for detail line i, because the rows were appended
                        ' after the grid's header row. The edited tax amount in column 6 replaces
                        ' each line's computed amount.
                        taxLine.DetailLine(i).EnterTaxAmount = CDec(frmTaxAdjWindow.flxTaxLine(i + 1, 6))
                    Next
                    End Using


                    ' After the user's edits, the subtotal and the total must not have opposite
                    ' signs; otherwise the record stops before any write.
                    If (taxLine.ReturnSubTotal > 0) And (taxLine.ReturnTotal < 0) Then
                        Throw New Common.Settings.InvalidUserOperationException("Subtotal can't be greater than zero when total is positive. Please check your tax codes and amounts.")
                    ElseIf (taxLine.ReturnSubTotal < 0) And (taxLine.ReturnTotal > 0) Then
                        Throw New Common.Settings.InvalidUserOperationException("Subtotal can't be less than zero when total is positive. Please check your tax codes and amounts.")
                    End If

                End With
            End If

            '2 change here for the credit of discounts. We will S-T the discounts and use the corrected subtotal for the journal change to purchase discounts
            '2 by the way, if taxes available and the discount <> to total discount..this will break!
            Dim decDisc As Decimal
            ' decDisc sums the payment column of rows whose type in column 10 is 2, and decAp sums
            ' the payment column of all other rows.
            Dim decAp As Decimal
            For i As Integer = 1 To flxPayments.Rows.Count - 1
                With flxPayments
                    If CInt(.Item(i, 10)) = 2 Then  'Is a discount...
                        decDisc += CDec(.Item(i, 8))
                    Else
                        decAp += CDec(.Item(i, 8))
                    End If
                End With
            Next


            ' Every write from here on is enlisted in this transaction. The commit is the last
            ' database step, and any exception rolls back all of it.
            oTrans = cn.BeginTransaction

            Dim clsGL As clGLEntry
            ' The journal is dated with the document date and uses the same transaction as the
            ' payment rows, so a failure in a later insert also undoes the journal.
            clsGL = New clGLEntry(oTrans, dtpDocDate.Value, False)
            With clsGL
                .CallingModule = clGLEntry.JournalModule.aecjm_VendorsAndPurchases
                .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Payments
                .BankReconType = clGLEntry.BankReconTransModuleTypes.Vendor
                .CustVendGenInvID = txtVendName.Text
                .EntryType = clGLEntry.JournalEntryType.aecjet_Payments
                .PayType = clGLEntry.JournalEntryPayType.InvoicePayment
                .Comment = txtVendName.Text
                .Source = txtSource.Text


                ' Negated before posting, so a discount-type row total of 50 reaches the
                ' Prepayments entry as -50.
                decDisc = decDisc * (-1)
                'Bank Account
                If nudTotal.Value > 0 Then
                    ' The amount is made positive and the boolean flag flipped instead. A total of
                    ' -30 posts 30 with False; a total of exactly zero posts no bank entry.
                    .AddEntry(CInt(txtAcct1.Text), nudTotal.Value, True, txtComment.Text)
                ElseIf nudTotal.Value < 0 Then 'Discount taken was so much that there was actually a negative value processed. A refund.
                    .AddEntry(CInt(txtAcct1.Text), nudTotal.Value * -1, False, txtComment.Text)
                End If
                'Credit A/P or prepayments
                .AddEntry(.LinkedAccounts.Prepayments, decDisc, True, txtComment.Text)

                'Credit A/P
                decAp += nudDiscMatched.Value
                ' The matched discount is added to the payment sum first. Example: payments 98
                ' plus a discount of 2 give an A/P amount of 100. A negative sum is posted as its
                ' absolute value with the flag flipped.
                If decAp > 0 Then
                    .AddEntry(.LinkedAccounts.AP, decAp, False, txtComment.Text)
                ElseIf decAp < 0 Then  'There was negative vendor debit memos rebate and positive vendor credit memos and invoices
                    .AddEntry(.LinkedAccounts.AP, decAp * -1, True, txtComment.Text)
                End If
                'Debit Purchase Discounts
                '3
                Dim decPurchaseDisc As Decimal
                If (nudDiscMatched.Value <> 0) And (taxCodesToUse.TaxNotSetup = False) Then
                    ' With tax set up, the tax total is added back to the discount. Example:
                    ' discount 20 and a total tax of -2.5 give 20 - 2.5 = 17.5 to purchase
                    ' discounts. Without tax, the full matched discount is used.
                    decPurchaseDisc = nudDiscMatched.Value - (taxLine.ReturnTotalTax * -1)
                ElseIf nudDiscMatched.Value <> 0 Then
                    decPurchaseDisc = nudDiscMatched.Value
                End If

                ' Zero posts nothing; a negative value posts its absolute value with the flag
                ' flipped, as for the bank and A/P entries.
                If decPurchaseDisc > 0 Then
                    .AddEntry(.LinkedAccounts.PurchaseDiscount, decPurchaseDisc, True, txtComment.Text)
                ElseIf decPurchaseDisc < 0 Then  'There was negative vendor debit memos rebate and positive vendor credit memos and invoices
                    .AddEntry(.LinkedAccounts.PurchaseDiscount, decPurchaseDisc * -1, False, txtComment.Text)
                End If


                'Credit Deposit account
                .AddEntry(.LinkedAccounts.Prepayments, nudPrePayment.Value, False, txtComment.Text)

                '3
                'if we have taxes set up
                If (nudDiscMatched.Value <> 0) And (taxCodesToUse.TaxNotSetup = False) Then
                    ' Each tax detail line posts to its own linked account. Positive amounts post
                    ' with False, negative ones as their absolute value with True, and zero lines
                    ' are skipped.
                    For i2 As Integer = 0 To taxLine.Count - 1
                        Dim decTaxLineAmount As Decimal

                        decTaxLineAmount = taxLine.DetailLine(i2).ReturnTaxAmount()
                        If decTaxLineAmount > 0 Then
                            .AddEntry(taxLine.DetailLine(i2).LinkedAccount, decTaxLineAmount, False, txtComment.Text)
                        ElseIf decTaxLineAmount < 0 Then
                            .AddEntry(taxLine.DetailLine(i2).LinkedAccount, decTaxLineAmount * -1, True, txtComment.Text)
                        End If
                    Next
                End If

                ' The journal number is read after uCommit, and that number links the payment
                ' header and the tax header to this journal.
                .uCommit()

                lngJrnID = .RETURNTransJournalNumber
            End With

            'Gen lngVendPayID
            lngVendPayID = CLng(New System.Data.SqlClient.SqlCommand("SELECT ISNULL(MAX(lngVendPayID),0) + 1 FROM tblVendPay WITH (UPDLOCK, HOLDLOCK)", cn, oTrans).ExecuteScalar)

            'Insert Vend Pay Header
            With New SqlClient.SqlCommand("INSERT INTO tblVendPay VALUES " & _
                                          "(@lngVendPayID, @dteSystemDate, @dteJournalDate, @strUserName, @lngJourID, @strVendName, @strSource, @intBankAcct, @decAmount, @bitReversed, @bitReversal, @bitFromOtherPayment, @SQstrComment, @SQintPayBy, @SQdecDeposit)", cn, oTrans)
                ' The ID is MAX + 1 read with UPDLOCK and HOLDLOCK inside the transaction, so the
                ' locks are held until commit and a concurrent recording cannot take the same
                ' number. The VALUES list has no column names, so it depends on the table's column
                ' order. The payment method is stored as the combo box index.
                .Parameters.AddWithValue("@lngVendPayID", lngVendPayID)
                .Parameters.AddWithValue("@dteSystemDate", Date.Today)
                .Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                .Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                .Parameters.AddWithValue("@lngJourID", lngJrnID)
                .Parameters.AddWithValue("@strVendName", txtVendName.Text)
                .Parameters.AddWithValue("@strSource", txtSource.Text)
                .Parameters.AddWithValue("@intBankAcct", CInt(txtAcct1.Text))
                .Parameters.AddWithValue("@decAmount", nudTotal.Value)
                .Parameters.AddWithValue("@bitReversed", False)
                .Parameters.AddWithValue("@bitReversal", False)
                .Parameters.AddWithValue("@bitFromOtherPayment", False)
                .Parameters.AddWithValue("@SQstrComment", txtComment.Text)
                .Parameters.AddWithValue("@SQintPayBy", cboPaidBy.SelectedIndex)
                .Parameters.AddWithValue("@SQdecDeposit", nudPrePayment.Value)
                .ExecuteNonQuery()
            End With


            '4
            'Insert Vend Trans Header for PrePayment
            If nudPrePayment.Value <> 0 Then
                'Gen lngVendTRID for the Deposit
                lngVendTransID = CLng(New System.Data.SqlClient.SqlCommand("SELECT ISNULL(MAX(lngVendTrID),0) + 1 FROM tblVendTrans WITH (UPDLOCK, HOLDLOCK)", cn, oTrans).ExecuteScalar)

                ' Only a nonzero prepayment creates a deposit transaction. Its ID comes from the
                ' same MAX + 1 locked read, and this insert also relies on the table's column
                ' order.
                With New SqlClient.SqlCommand("INSERT INTO tblVendTrans VALUES " & _
                " (@lngVendTrID,@strVendName,@dteSystemDate,@dteJournalDate,@strUserName,@strInvPDocID,@strInvDepNumber,@strPoNumber,@intTransType,@decInvAmount,@decDiscAvail,@intDiscDaysFrmInv)", cn, oTrans)
                    .Parameters.AddWithValue("@lngVendTrID", lngVendTransID)
                    .Parameters.AddWithValue("@strVendName", txtVendName.Text)
                    .Parameters.AddWithValue("@dteSystemDate", Date.Today)
                    .Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                    .Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                    ' A deposit has no invoice document ID. The comment text doubles as its
                    ' document number, with "Prepayment" used when the comment is empty.
                    .Parameters.AddWithValue("@strInvPDocID", DBNull.Value)
                    If Len(txtComment.Text) = 0 Then
                        .Parameters.AddWithValue("@strInvDepNumber", "Prepayment")
                    Else
                        .Parameters.AddWithValue("@strInvDepNumber", txtComment.Text)
                    End If
                    .Parameters.AddWithValue("@strPoNumber", "")
                    .Parameters.AddWithValue("@intTransType", mEnums.PL_VendTransType.Deposit)
                    ' The deposit is stored negated, so a prepayment of 50 becomes -50, the same
                    ' sign used for payments in the detail rows.
                    .Parameters.AddWithValue("@decInvAmount", CDec(nudPrePayment.Value * (-1)))
                    .Parameters.AddWithValue("@decDiscAvail", CDec(0))
                    .Parameters.AddWithValue("@intDiscDaysFrmInv", CDec(0))
                    .ExecuteNonQuery()
                End With


                'Insert Vend Trans DT for Deposit
                With New SqlClient.SqlCommand("INSERT INTO tblVendTransDT " & _
                                              "(dteSystemDate,dteJournalDate,strUserName,lngVendTrID,lngVendPayID,decAmount,intTransType,lngBankAcctID,decAmtOwingAtTime,bitReversed)" & _
                                              " VALUES " & _
                                              "(@dteSystemDate,@dteJournalDate,@strUserName,@lngVendTrID,@lngVendPayID,@decAmount,@intTransType,@lngBankAcctID,@decAmtOwingAtTime,@bitReversed)", cn, oTrans)
                    ' This detail row ties the deposit to this payment through lngVendPayID, and
                    ' its -50-style amount feeds the balance recalculation below.
                    .Parameters.AddWithValue("@dteSystemDate", Date.Today)
                    .Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                    .Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                    .Parameters.AddWithValue("@lngVendTrID", lngVendTransID)
                    .Parameters.AddWithValue("@lngVendPayID", lngVendPayID)
                    .Parameters.AddWithValue("@decAmount", CDec(nudPrePayment.Value * (-1)))
                    .Parameters.AddWithValue("@intTransType", mEnums.PL_VendTransDTType.Deposit)
                    .Parameters.AddWithValue("@lngBankAcctID", CInt(txtAcct1.Text))
                    .Parameters.AddWithValue("@decAmtOwingAtTime", CDec(0))
                    .Parameters.AddWithValue("@bitReversed", False)
                    .ExecuteNonQuery()
                End With
            End If




            '2
            For i As Integer = 1 To flxPayments.Rows.Count - 1
                ' Column 9 holds the vendor transaction each row pays against; every detail row
                ' and discount update for the row uses it.
                lngVendTransID = CLng(flxPayments(i, 9))

                Dim decPayment As Decimal
                Dim decLineDisc As Decimal

                ' Column 8 is the payment and column 7 the discount. Each becomes its own detail
                ' row, and only when it is nonzero.
                decPayment = CDec(flxPayments.Item(i, 8))
                decLineDisc = CDec(flxPayments.Item(i, 7))

                'Insert Vend Trans DT
                If decPayment <> 0 Then
                    With New SqlClient.SqlCommand("INSERT INTO tblVendTransDT " & _
                                                  "(dteSystemDate,dteJournalDate,strUserName,lngVendTrID,lngVendPayID,decAmount,intTransType,lngBankAcctID,decAmtOwingAtTime,bitReversed)" & _
                                                  " VALUES " & _
                                                  "(@dteSystemDate,@dteJournalDate,@strUserName,@lngVendTrID,@lngVendPayID,@decAmount,@intTransType,@lngBankAcctID,@decAmtOwingAtTime,@bitReversed)", cn, oTrans)
                        .Parameters.AddWithValue("@dteSystemDate", Date.Today)
                        .Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                        .Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                        .Parameters.AddWithValue("@lngVendTrID", lngVendTransID)
                        .Parameters.AddWithValue("@lngVendPayID", lngVendPayID)
                        ' Stored negated. Example: a payment of 98 is written as -98, which
                        ' reduces the sum that becomes the vendor balance.
                        .Parameters.AddWithValue("@decAmount", CDec(decPayment * (-1)))
                        .Parameters.AddWithValue("@intTransType", mEnums.PL_VendTransDTType.PartialPayment)
                        .Parameters.AddWithValue("@lngBankAcctID", CInt(txtAcct1.Text))
                        ' Keeps the amount owing from column 5 as it stood before this payment.
                        .Parameters.AddWithValue("@decAmtOwingAtTime", CDec(flxPayments.Item(i, 5)))
                        .Parameters.AddWithValue("@bitReversed", False)
                        .ExecuteNonQuery()
                    End With
                End If

                ' A discount adds a DiscountTaken detail row and also lowers the discount still
                ' available on that vendor transaction.
                If decLineDisc <> 0 Then

                    With New SqlClient.SqlCommand("INSERT INTO tblVendTransDT " & _
                                                  "(dteSystemDate,dteJournalDate,strUserName,lngVendTrID,lngVendPayID,decAmount,intTransType,lngBankAcctID,decAmtOwingAtTime,bitReversed)" & _
                                                  " VALUES " & _
                                                  "(@dteSystemDate,@dteJournalDate,@strUserName,@lngVendTrID,@lngVendPayID,@decAmount,@intTransType,@lngBankAcctID,@decAmtOwingAtTime,@bitReversed)", cn, oTrans)
                        .Parameters.AddWithValue("@dteSystemDate", Date.Today)
                        .Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                        .Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                        .Parameters.AddWithValue("@lngVendTrID", lngVendTransID)
                        .Parameters.AddWithValue("@lngVendPayID", lngVendPayID)
                        .Parameters.AddWithValue("@decAmount", CDec(decLineDisc * (-1)))
                        .Parameters.AddWithValue("@intTransType", mEnums.PL_VendTransDTType.DiscountTaken)
                        .Parameters.AddWithValue("@lngBankAcctID", CInt(txtAcct1.Text))
                        .Parameters.AddWithValue("@decAmtOwingAtTime", CDec(flxPayments.Item(i, 5)))
                        .Parameters.AddWithValue("@bitReversed", False)
                        .ExecuteNonQuery()
                    End With

                    'Decrement the DiscAvailable field by the amount taken. We put negative signs because in case a credit memo is used as disc, use this; otherwise its reversed!
                    With New SqlClient.SqlCommand("UPDATE tblVendTrans SET decDiscAvail = decDiscAvail - @SQAmt WHERE lngVendTrID = @SQVendTransID", cn, oTrans)
                        ' Example: decDiscAvail 2 with a discount of 2 taken leaves 0. On a credit
                        ' memo both values are negative, so the subtraction moves it toward zero
                        ' from below.
                        .Parameters.AddWithValue("@SQAmt", decLineDisc)
                        .Parameters.AddWithValue("@SQVendTransID", lngVendTransID)
                        .ExecuteNonQuery()
                    End With

                End If

            Next


            '8
            'This SQL statement was missed throughout build and released to clients.
            'set DiscAvail to zero if ran into a debit memo from the C/M or if an invoice was matched and C/M had too much to reduce it by, for example: invoice 10000 CM 8000, payment of 1000, discount of 200. 
            With New SqlClient.SqlCommand("UPDATE tblVendTrans SET decDiscAvail = 0 WHERE (decDiscAvail < 0 AND decInvAmount > 0) OR (decDiscAvail > 0 AND decInvAmount < 0)", cn, oTrans)
                ' Runs over every row of tblVendTrans, not just this vendor's, and clears any
                ' available discount whose sign is opposite to the transaction amount. Example:
                ' decInvAmount 100 and decDiscAvail 2 with 3 taken leaves -1, which is reset to 0.
                .ExecuteNonQuery()
            End With
            '8


            '3
            '1
            If (nudDiscMatched.Value <> 0) And (taxCodesToUse.TaxNotSetup = False) Then
                'Credit tax paid for the transaction
                Dim lngTaxID As Long = CLng(New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngTaxID),0) + 1 FROM tblTax WITH (UPDLOCK, HOLDLOCK)", cn, oTrans).ExecuteScalar)
                ' The tax header ID uses the same locked MAX + 1 read. The header is tied to both
                ' the payment ID, stored as text, and the journal number.
                With New SqlClient.SqlCommand("INSERT INTO tblTax VALUES" & _
                    " (@SQlngTaxID,@SQdteSystemDate,@SQdteJournalDate,@SQstrUserName,@SQstrInvOrPayID,@SQlngJournalID,@SQstrVendCustName,@SQstrDocNumber,@SQdecAmount,@SQdecVAT,@SQdecTotal,@SQintModule,@SQintType)", cn, oTrans)
                    .Parameters.AddWithValue("@SQlngTaxID", lngTaxID)
                    .Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                    .Parameters.AddWithValue("@SQdteJournalDate", dtpDocDate.Value)
                    .Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                    .Parameters.AddWithValue("@SQstrInvOrPayID", CStr(lngVendPayID))
                    .Parameters.AddWithValue("@SQlngJournalID", lngJrnID)
                    .Parameters.AddWithValue("@SQstrVendCustName", txtVendName.Text)
                    .Parameters.AddWithValue("@SQstrDocNumber", "Discount Adj")
                    ' Amounts come from the tax line after the dialog's edits, so they match the
                    ' tax journal lines posted above.
                    .Parameters.AddWithValue("@SQdecAmount", taxLine.ReturnSubTotal)
                    .Parameters.AddWithValue("@SQdecVAT", taxLine.ReturnTotalTax)
                    .Parameters.AddWithValue("@SQdecTotal", taxLine.ReturnTotal)
                    .Parameters.AddWithValue("@SQintModule", Common.Tax.modTxFunctions.PL_TaxModule.Purchases)
                    .Parameters.AddWithValue("@SQintType", Common.Tax.modTxFunctions.PL_TaxType.Purchases)
                    .ExecuteNonQuery()
                End With

                '10
                For i2 As Integer = 0 To taxLine.Count - 1
                    ' One detail row per tax line. intLine is zero-based and matches the order of
                    ' DetailLine, and each row carries the vendor's default tax code.
                    With New SqlClient.SqlCommand("INSERT INTO tblTaxDT (lngTaxID,intLine,strTaxCode,strTaxName,intStatus,decRate,bitRefundable,intType,decAmtSubTax,decTaxAmt,decTotOthTax)" & _
                                                  " VALUES" & _
                                                  " (@SQlngTaxID,@SQintLine,@SQstrTaxCode,@SQstrTaxName,@SQintStatus,@SQdecRate,@SQbitRefundable,@SQintType,@SQdecAmtSubTax,@SQdecTaxAmt,@SQdecTotOthTax)", cn, oTrans)
                        .Parameters.AddWithValue("@SQlngTaxID", lngTaxID)
                        .Parameters.AddWithValue("@SQintLine", i2)
                        .Parameters.AddWithValue("@SQstrTaxCode", strVendorTaxCode)
                        .Parameters.AddWithValue("@SQstrTaxName", taxLine.DetailLine(i2).DefinitionName)
                        .Parameters.AddWithValue("@SQintStatus", taxLine.DetailLine(i2).Status)
                        .Parameters.AddWithValue("@SQdecRate", taxLine.DetailLine(i2).Rate)
                        .Parameters.AddWithValue("@SQbitRefundable", taxLine.DetailLine(i2).Refundable)
                        .Parameters.AddWithValue("@SQintType", Common.Tax.modTxFunctions.PL_TaxType.Purchases)
                        .Parameters.AddWithValue("@SQdecAmtSubTax", taxLine.DetailLine(i2).ReturnAmountSubjectToTax)
                        .Parameters.AddWithValue("@SQdecTaxAmt", taxLine.DetailLine(i2).ReturnTaxAmount)
                        ' Other-tax is the total tax minus this line's tax. Example: total tax 3
                        ' with this line at 2 stores 1.
                        .Parameters.AddWithValue("@SQdecTotOthTax", taxLine.ReturnTotalTax - taxLine.DetailLine(i2).ReturnTaxAmount)
                        .ExecuteNonQuery()
                    End With
                Next
            End If


            '11
            With New SqlClient.SqlCommand("UPDATE tblVendors SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strVendName = @SQVendor", cn, oTrans)
                ' The balance due is rebuilt from all of the vendor's non-reversed detail rows,
                ' including the negated rows just inserted. YTD purchases count non-history
                ' invoice totals dated on or after the start of the current year.
                .Parameters.AddWithValue("@SQVendor", txtVendName.Text)
                .Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                .ExecuteNonQuery()
            End With

            ' Only index 1 of the payment-method combo updates the stored check number.
            If cboPaidBy.SelectedIndex = 1 Then 'Paid by check
                Try

                    'New check number here
                    With New SqlClient.SqlCommand("UPDATE tblLastIDs SET lngCHNumber = @SQNum", cn, oTrans)
                        ' lngNextCheque is written as it stands. Any error here is swallowed by
                        ' the inner Catch, so the payment still commits without a new check
                        ' number.
                        .Parameters.AddWithValue("@SQNum", lngNextCheque)
                        .ExecuteNonQuery()
                    End With
                Catch
                    'Reusing Global Mod Var lngNextCheck.
                    'could not set a new check number if this fails.

                End Try
            End If

            ' Nothing is saved until this commit; every insert and update above either lands
            ' together or is rolled back.
            oTrans.Commit()

            ' The form keeps the new payment ID, and the lockdown below runs only on a successful
            ' commit.
            lngPayIDLoaded = lngVendPayID

        Catch ex As Exception
            Try
                ' The rollback is wrapped in its own Try, so an error during rollback does not
                ' replace the original exception shown below.
                If Not oTrans Is Nothing Then oTrans.Rollback()
            Catch
            End Try

            ' The Exit Sub after this skips the lockdown and refresh, but the Finally still runs
            ' first.
            ErrorDialog.Show(ex, Me)

            Exit Sub
        Finally
            Try
                ' Any state other than Closed, which is zero, is treated as true, so the
                ' connection is closed on success and on failure.
                If cn.State Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Reached only after a successful commit. The form is then locked and every open form is
        ' refreshed to show the new balances.
        LockDownAfterRecord()

        mSystemVariables.MainForm.RefreshAllForms()
    End Sub

End Class
