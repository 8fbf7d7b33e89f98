' Records a customer receipt from the form as a ledger journal plus payment, transaction-detail
' and tax rows in the database. The record handler runs in two stages. The first reads the form
' and the receipt grid, asks for confirmations, and exits without touching the database on any
' refusal or error. The second opens the shared connection, optionally collects a tax adjustment
' for a matched discount, and writes everything inside one SqlTransaction. Grid columns are read
' by index throughout, so the amount owing, discount, receipt, transaction id and deposit marker
' must stay in columns 5, 7, 8, 9 and 10.
Option Explicit On
Option Strict On
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings

Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared by the Record button and the File menu item. Pending cell edits are finished first,
    ''' so every grid value checked and posted below matches what the user last typed.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click

        'used to complete edit.
        flxReceipts.FinishEditing()
        'Buffer Checks for data requirements
        Dim sqlTrans As SqlClient.SqlTransaction
        Try
            'check for customer/vendor
            If Len(txtCustName.Text) = 0 Then
                ' Validation failures are thrown rather than shown here, so the single Catch of
                ' this block reports them through ErrorDialog and leaves the sub before any
                ' database work.
                Throw New InvalidUserOperationException( _
                    "Please select a Customer to continue.")
            End If

            'check for Bank Account (TO)
            If Len(txtAcct1.Text) = 0 Then
                Throw New InvalidUserOperationException( _
                    "Please select a Bank (TO) Account to continue.")
            End If

            'date check
            If dtpDocDate.Value > DateAdd(DateInterval.Day, 7, mSysVariables.dteSessionDate) AndAlso _
                MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            ' Both date checks allow seven days either side of the session date, and outside that
            ' window the user must confirm. With a session date of the 10th, a document dated the
            ' 18th or the 2nd prompts, while the 17th or the 3rd passes silently. Cancelling only
            ' exits, since nothing has been changed yet.
            If dtpDocDate.Value < DateAdd(DateInterval.Day, -7, mSysVariables.dteSessionDate) AndAlso _
                MessageBox.Show("The transaction date you have selected is more than 7 days before your session date. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            'Document Check
            If Len(txtSourceDoc.Text) = 0 Then
                ' Unlike the other checks this throws ArgumentException, which the same Catch
                ' still reports. Once posting starts, the text is replaced by the generated
                ' document number.
                Throw New ArgumentException("Receipt Document number is missing.")
            End If

            'remove the need to press the calculate button...
            Call CalcIT()

            'Discount Mismatch
            If nudDiscAmt.Value <> 0 AndAlso nudDiscAmt.Value <> nudDiscMatched.Value AndAlso _
                MessageBox.Show("A discount value was entered but does not match the allocated discount. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                ' A discount field of zero never prompts, whatever the grid has matched, because
                ' the first test short-circuits. Both mismatch checks read totals recomputed by
                ' CalcIT just above.
                Exit Sub
            End If

            'Receipt Amount Mismatch
            If nudReceiptAmt.Value <> 0 AndAlso nudReceiptAmt.Value <> nudTotal.Value Then
                'allow the user to automatically refund the customer.
                Dim decBalance As Decimal = nudReceiptAmt.Value - nudTotal.Value
                ' The balance is the entered receipt minus the amount the grid allocates, and it
                ' is added to the current deposit. Entered 100, allocated 80, deposit 0: balance
                ' 20 and new deposit 20, so a Yes/No/Cancel prompt can move the excess into
                ' deposits. Entered 70, allocated 80: new deposit -10, so only an OK/Cancel prompt
                ' is offered.
                Dim decNewDeposit As Decimal = nudDeposit.Value + decBalance
                If decNewDeposit > 0 Then
                    Select Case MessageBox.Show("A receipt value was entered but does not match the allocated receipts. Apply the balance to deposits?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                        Case Windows.Forms.DialogResult.No
                            'do nothing
                        Case Windows.Forms.DialogResult.Yes
                            ' Yes rewrites the deposit control itself, so the negative-deposit
                            ' check, the no-items check and the posted deposit all use the new
                            ' value. No keeps the mismatch and carries on.
                            nudDeposit.Value = decNewDeposit
                        Case Windows.Forms.DialogResult.Cancel
                            Exit Sub
                    End Select
                Else
                    If MessageBox.Show("A receipt value was entered but does not match the allocated receipts. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                End If
            End If
            'no deposits can be a negative value...
            If nudDeposit.Value < 0 Then
                Throw New InvalidUserOperationException( _
                    "Deposits can never be a negative value.")
            End If
            'no receipt items and no deposit...
            If nudDeposit.Value = 0 Then
                ' Counts rows whose discount plus receipt is not zero, and a recording with no
                ' deposit needs at least one such row. A row with discount 5 and receipt -5 sums
                ' to zero and is not counted. Row 0 is skipped here and in every grid loop below.
                Dim i As Integer = 0
                For A As Integer = 1 To flxReceipts.Rows.Count - 1
                    If CDec(flxReceipts.Item(A, 7)) + CDec(flxReceipts.Item(A, 8)) <> 0 Then
                        i += 1
                    End If
                Next
                If i = 0 Then
                    Throw New InvalidUserOperationException("Can't process receipt transaction where no receipt items and no deposit are present.")
                End If
            End If
            'Check receipt and discount rules
            For A As Integer = 1 To flxReceipts.Rows.Count - 1
                Dim decTemp As Decimal = CDec(flxReceipts.Item(A, 7)) + CDec(flxReceipts.Item(A, 8))
                ' Per row, discount plus receipt must share the sign of the amount owing and must
                ' not exceed it in size. Owing 50 with discount 5 and receipt 46 gives 51 and
                ' fails, and owing -30 with a sum of -35 fails. When the amount owing is 0, or the
                ' sum's sign differs from it, any nonzero sum fails.
                If CDec(flxReceipts.Item(A, 5)) > 0 And decTemp > 0 Then
                    'regular receipt...
                    If decTemp > CDec(flxReceipts.Item(A, 5)) Then
                        Throw New InvalidUserOperationException("Receipt Amount + Discount can't exceed amount owing. Line: " & A)
                    End If
                ElseIf CDec(flxReceipts.Item(A, 5)) < 0 And decTemp < 0 Then
                    'negative receipt
                    If decTemp < CDec(flxReceipts.Item(A, 5)) Then
                        Throw New InvalidUserOperationException("Receipt Amount + Discount can't exceed amount owing. Line: " & A)
                    End If
                Else
                    If decTemp <> 0 Then
                        Throw New InvalidUserOperationException("Receipt Amount + Discount can't exceed amount owing. Line: " & A)
                    End If
                End If
                'warn about a discount without receipt
                If CDec(flxReceipts.Item(A, 7)) <> 0 And CDec(flxReceipts.Item(A, 8)) = 0 Then
                    ' Column 7 holds the discount and column 8 the receipt. Each row with a
                    ' discount but no receipt prompts separately, and cancelling any one stops
                    ' recording.
                    If MessageBox.Show("Line no " & A & " has a discount without receipt. This discount will still be processed. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                        Exit Sub
                    End If
                End If
            Next
            'Negative receipt check
            If nudTotal.Value < 0 Then
                ' A total below zero is later posted to the bank account as its absolute value
                ' with the opposite flag from a positive total.
                If MessageBox.Show("Processing a negative value receipt means that you have refunded the Customer in cash. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            ' Any exception raised during the checks ends here, and the sub returns before the
            ' connection is touched.
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        'Prepare Temporary Objects
        sqlTrans = Nothing

        Try
            'Open Database
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                ' The connection is shared through mSystemVariables and is opened only if needed.
                ' The Finally below closes it on every exit from this stage, including the Exit
                ' Sub after the tax dialog.
                mSystemVariables.cn.Open()
            End If

            'check the status of the tax setup...
            Dim clsTxCodes As New Tax.clTaxCodes(Tax.modTxFunctions.PL_TaxType.Sales, mSystemVariables.cn)
            Dim strTxCode As String = ""
            Dim clsTxLinea As Tax.clTaxLine = Nothing
            'The data entry may be required.
            If nudDiscMatched.Value <> 0 AndAlso clsTxCodes.TaxNotSetup = False Then
                'Tax Data entry may be required...
                'get the customer's default tax code.
                Dim cmdCommand As New SqlClient.SqlCommand("SELECT strTaxCode FROM tblCustomers WHERE strCustName = @SQCustID", mSystemVariables.cn)
                ' The customer is looked up by the name in the text box. A missing row or a null
                ' tax code aborts before any transaction starts.
                cmdCommand.Parameters.AddWithValue("@SQCustID", txtCustName.Text)
                Using rsRS As SqlClient.SqlDataReader = cmdCommand.ExecuteReader()
                    If rsRS.HasRows Then
                        rsRS.Read()
                        If Not rsRS.IsDBNull(0) Then
                            strTxCode = CStr(rsRS(0))
                        Else
                            Throw New InvalidUserOperationException( _
                                "Customer has no default tax code. Unable to reclaim taxes for discount. Please correct this under the taxes tab in the Customer record.")
                        End If
                    Else
                        Throw New Exception("Customer Not Found.")
                    End If
                    rsRS.Close() 'close the reader
                End Using
                'get the exemptions this customer has.
                Dim clsTxExemp As New Tax.clTaxExemptions
                Dim cmdCommand2 As New SqlClient.SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", mSystemVariables.cn)
                cmdCommand2.Parameters.AddWithValue("@SQCustName", txtCustName.Text)
                Using rsRS2 As SqlClient.SqlDataReader = cmdCommand2.ExecuteReader
                    Do While rsRS2.Read
                        ' Each exemption name recorded for the customer is added; no rows just
                        ' leaves the list empty.
                        clsTxExemp.Add(CStr(rsRS2(0)))
                    Loop
                End Using
                '=========================================================
                'Build the tax line for this customer
                Dim clsDefaultItemExemp As Tax.clTaxExemptions = Nothing
                ' No item exemptions are supplied, only the customer's.
                clsTxLinea = New Tax.clTaxLine(clsTxCodes, clsTxExemp, clsDefaultItemExemp)
                clsTxLinea.InputTaxCode = strTxCode
                ' The line amount is the matched discount negated, so a 10.00 discount enters the
                ' tax line as -10.00.
                clsTxLinea.InputLineAmount = nudDiscMatched.Value * -1
                For A As Integer = 0 To clsTxLinea.Count - 1
                    ' Every detail line is switched on before display, so the dialog starts with
                    ' all taxes included.
                    clsTxLinea.DetailLine(A).Included = True
                Next
                'display the form
                Using frmTaxLinea As frmTaxLine = New frmTaxLine(clsTxLinea.ReturnTotal)
                ' The dialog gets the tax line's total and one grid row per detail line. Columns 0
                ' to 6 hold the name, status text, rate, three flags and the computed tax amount.
                ' A status outside the three listed cases leaves column 1 blank.
                frmTaxLinea.Text = "Tax Adjustment on Discounts..."
                For A As Integer = 0 To clsTxLinea.Count - 1
                    Dim rRow As Row = frmTaxLinea.flxTaxLine.Rows.Add
                    rRow.Item(0) = clsTxLinea.DetailLine(A).DefinitionName
                    Select Case clsTxLinea.DetailLine(A).Status
                        Case Tax.modTxFunctions.PL_TaxStatus.Exempt
                            rRow.Item(1) = "Exempt"
                        Case Tax.modTxFunctions.PL_TaxStatus.NonTaxable
                            rRow.Item(1) = "Non Taxable"
                        Case Tax.modTxFunctions.PL_TaxStatus.Taxable
                            rRow.Item(1) = "Taxable"
                    End Select
                    rRow.Item(2) = clsTxLinea.DetailLine(A).Rate
                    rRow.Item(3) = clsTxLinea.DetailLine(A).Included
                    rRow.Item(4) = clsTxLinea.DetailLine(A).ItemIsExempt
                    rRow.Item(5) = clsTxLinea.DetailLine(A).SourceIsExempt
                    rRow.Item(6) = clsTxLinea.DetailLine(A).ReturnTaxAmount
                Next
                If frmTaxLinea.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    ' Any result other than OK abandons recording. No transaction exists yet, and
                    ' the Finally still closes the connection.
                    Exit Sub
                End If
                'once completed, save each tax amount.
                For A As Integer = 0 To clsTxLinea.Count - 1
                    ' Tax amounts are read back from column 6 while the dialog still exists. Row A
                    ' + 1 matches rows appended after a single leading row. This is how values
                    ' edited in the dialog reach the tax line before it is posted and stored.
                    clsTxLinea.DetailLine(A).EnterTaxAmount = CDec(frmTaxLinea.flxTaxLine.Item(A + 1, 6))
                Next
                End Using
                '=========================================================
                'compare and balance.
                If clsTxLinea.ReturnSubTotal > 0 And clsTxLinea.ReturnTotal < 0 Then
                    ' Subtotal and total must not have opposite signs once the user's amounts are
                    ' in; for example, a subtotal of -10.00 with a total of 0.50 is rejected.
                    Throw New InvalidUserOperationException( _
                        "Subtotal can't be greater than zero when total is positive. Please check your tax codes and amounts.")
                ElseIf clsTxLinea.ReturnSubTotal < 0 And clsTxLinea.ReturnTotal > 0 Then
                    Throw New InvalidUserOperationException( _
                        "Subtotal can't be less than zero when total is positive. Please check your tax codes and amounts.")
                End If
            End If

            'pre-determine the deposits and the like...
            Dim decDeposits As Decimal = 0
            Dim decARTotal As Decimal = 0
            ' Rows whose column 10 holds 2 add their receipt to decDeposits, and all other rows
            ' add to decARTotal. Receipts of 60 on one row and 20 on a marked row give an AR total
            ' of 60 and deposits of 20. Discounts are not part of either sum here.
            For A As Integer = 1 To flxReceipts.Rows.Count - 1
                If CInt(flxReceipts.Item(A, 10)) = 2 Then
                    decDeposits += CDec(flxReceipts.Item(A, 8))
                Else
                    decARTotal += CDec(flxReceipts.Item(A, 8))
                End If
            Next

            'GET NEXT RC NUMBER
            Dim cmdCommand3 As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngRCNumber), 0) + 1 FROM tblLastIDs", mSystemVariables.cn)
            ' The next receipt number is the highest stored value plus one, or 1 when the table is
            ' empty. It is kept in the form field and written back to tblLastIDs just before
            ' commit.
            Using rsRS3 As SqlClient.SqlDataReader = cmdCommand3.ExecuteReader
                rsRS3.Read()
                lngNextRCNumber = CLng(rsRS3.Item(0))
                rsRS3.Close()
            End Using
            'now that we have the number set, change the source doc into this number
            txtSourceDoc.Text = Me.GetNextDocNumber(0)
            'Start Transaction
            sqlTrans = mSystemVariables.cn.BeginTransaction
            'Create Entry Class
            Dim clsEntry As New clGLEntry(sqlTrans, dtpDocDate.Value, False)
            ' The journal object gets the transaction begun just above, so its postings commit or
            ' roll back with the rows written below. Its properties tag the entry as a customer
            ' receipt for the journal and for bank reconciliation, with the customer name as
            ' comment and the new document number as source.
            clsEntry.CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales
            clsEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Receipts
            clsEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.Customer
            clsEntry.CustVendGenInvID = txtCustName.Text
            clsEntry.EntryType = clGLEntry.JournalEntryType.aecjet_Receipts
            clsEntry.PayType = clGLEntry.JournalEntryPayType.InvoicePayment
            clsEntry.Comment = txtCustName.Text
            clsEntry.Source = txtSourceDoc.Text
            'Post the transaction
            '============================================================================
            'Now, we start to build each transaction
            decDeposits = decDeposits * -1
            ' decDeposits is negated first, so the marked rows' receipts reach the Deposits
            ' account with the False flag as a negative amount. The bank line takes the absolute
            ' total with its flag chosen by sign, and a zero total adds no bank line.
            If nudTotal.Value > 0 Then
                'new: determine if this is a payment or a receipt...
                    'This is for a Receipt...
                clsEntry.AddEntry(CInt(txtAcct1.Text), nudTotal.Value, False, txtComment.Text)
            ElseIf nudTotal.Value < 0 Then
                'This is a payment transaction...
                clsEntry.AddEntry(CInt(txtAcct1.Text), nudTotal.Value * -1, True, txtComment.Text)
            End If
            'deposits
            clsEntry.AddEntry(clsEntry.LinkedAccounts.Deposits, decDeposits, False, txtComment.Text)
            'accounts receivable
            decARTotal += nudDiscMatched.Value
            ' AR is relieved by the receipts and the matched discount together. Receipts of 90
            ' plus a discount of 10 post 100 with True; a negative sum posts its absolute value
            ' with False, and zero posts nothing.
            If decARTotal > 0 Then
                clsEntry.AddEntry(clsEntry.LinkedAccounts.AR, decARTotal, True, txtComment.Text)
            ElseIf decARTotal < 0 Then
                clsEntry.AddEntry(clsEntry.LinkedAccounts.AR, decARTotal * -1, False, txtComment.Text)
            End If
            'new: Once for the discount
            Dim decDiscAmt As Decimal = 0
            If nudDiscMatched.Value <> 0 And clsTxCodes.TaxNotSetup = False Then
                ' With tax set up, the discount account takes the matched discount plus the total
                ' tax, because subtracting the negated tax adds it. A 10.00 discount with total
                ' tax of -0.50 gives 9.50, and the 0.50 tax line then posts with False below.
                ' Without tax setup, the whole discount goes to the discount account.
                decDiscAmt = nudDiscMatched.Value - (clsTxLinea.ReturnTotalTax * -1)
            ElseIf nudDiscMatched.Value <> 0 Then
                'The tax code "standards" are not setup.
                decDiscAmt = nudDiscMatched.Value
            End If
            ' The discount follows the reverse flag rule of AR: positive posts with False,
            ' negative posts its absolute value with True. After it, the deposit control's amount
            ' is posted to Deposits with True.
            If decDiscAmt > 0 Then
                clsEntry.AddEntry(clsEntry.LinkedAccounts.SalesDiscount, decDiscAmt, False, txtComment.Text)
            ElseIf decDiscAmt < 0 Then
                clsEntry.AddEntry(clsEntry.LinkedAccounts.SalesDiscount, decDiscAmt * -1, True, txtComment.Text)
            End If
            'new: Last: once for the sales tax...
            clsEntry.AddEntry(clsEntry.LinkedAccounts.Deposits, nudDeposit.Value, True, txtComment.Text)
            ' Each tax detail line posts to its own linked account with the same sign rule as AR,
            ' skipping zero amounts. The guard repeats the one under which clsTxLinea was built.
            If nudDiscMatched.Value <> 0 And clsTxCodes.TaxNotSetup = False Then
                For A As Integer = 0 To clsTxLinea.Count - 1
                    Dim decLineTax As Decimal = clsTxLinea.DetailLine(A).ReturnTaxAmount
                    If decLineTax > 0 Then
                        clsEntry.AddEntry(clsTxLinea.DetailLine(A).LinkedAccount, decLineTax, True, txtComment.Text)
                    ElseIf decLineTax < 0 Then
                        clsEntry.AddEntry(clsTxLinea.DetailLine(A).LinkedAccount, decLineTax * -1, False, txtComment.Text)
                    End If
                Next
            End If
            'commit the journal entry
            clsEntry.uCommit()
            ' The journal number is read after uCommit and stored on the payment and tax rows. The
            ' payment id is the table maximum plus one, read with UPDLOCK and HOLDLOCK inside the
            ' transaction. The lock is therefore held until commit or rollback, and another
            ' recording reading the same maximum waits.
            Dim lngJourID As Long = clsEntry.RETURNTransJournalNumber
            'this is easy...
            Dim lngPayID As Long = CLng((New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngCustPayID),0) + 1 FROM tblCustPay WITH (UPDLOCK, HOLDLOCK)", mSystemVariables.cn, sqlTrans)).ExecuteScalar)

            'Insert the main CustPay record
            Dim cmdCustPay2 As New SqlClient.SqlCommand( _
                "INSERT INTO tblCustPay VALUES (@lngCustPayID, @dteSystemDate, @dteJournalDate, @strUserName, " + _
                "@lngJourID, @strCustID, @strSource, @intBankAcct, @decAmount, @bitReversed, @bitReversal, " + _
                "@SQstrComment, @SQintPayBy, @SQdecDeposit)" _
                , mSystemVariables.cn, sqlTrans)
            'set the parameters
            cmdCustPay2.Parameters.AddWithValue("@lngCustPayID", lngPayID)
            ' tblCustPay is inserted without a column list, so these parameters must stay in the
            ' table's column order. The amount is the signed grid total, and both reversal flags
            ' start False.
            cmdCustPay2.Parameters.AddWithValue("@dteSystemDate", Date.Today)
            cmdCustPay2.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
            cmdCustPay2.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
            cmdCustPay2.Parameters.AddWithValue("@lngJourID", lngJourID)
            cmdCustPay2.Parameters.AddWithValue("@strCustID", txtCustName.Text)
            cmdCustPay2.Parameters.AddWithValue("@strSource", txtSourceDoc.Text)
            cmdCustPay2.Parameters.AddWithValue("@intBankAcct", CInt(txtAcct1.Text))
            cmdCustPay2.Parameters.AddWithValue("@decAmount", nudTotal.Value)
            cmdCustPay2.Parameters.AddWithValue("@bitReversed", False)
            cmdCustPay2.Parameters.AddWithValue("@bitReversal", False)
            cmdCustPay2.Parameters.AddWithValue("@SQstrComment", txtComment.Text)
            ' The paid-by value is the combo box position, which is -1 when nothing is selected.
            cmdCustPay2.Parameters.AddWithValue("@SQintPayBy", cboPaidBy.SelectedIndex)
            cmdCustPay2.Parameters.AddWithValue("@SQdecDeposit", nudDeposit.Value)
            cmdCustPay2.ExecuteNonQuery()

            'if the deposit is not zero, then a deposit record locks the receipt into the 
            'system
            If nudDeposit.Value <> 0 Then
                'deposit transaction...
                Dim lngAcctTransID As Long = CLng((New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngCustTrID),0) + 1 FROM tblCustTrans WITH (UPDLOCK, HOLDLOCK)", mSystemVariables.cn, sqlTrans)).ExecuteScalar)
                'tblCustTrans
                Dim cmdCommand As New SqlClient.SqlCommand( _
                    "INSERT INTO tblCustTrans VALUES (" + _
                    "@lngCustTrID,@strCustID,@dteSystemDate,@dteJournalDate,@strUserName,@strInvDocID,@strInvDepNumber,@strSoNumber,@intTransType,@decInvAmount,@decDiscAvail,@intDiscDaysFrmInv" + _
                    ")", mSystemVariables.cn, sqlTrans)
                ' Only a nonzero deposit creates its own tblCustTrans row. That row is typed as a
                ' deposit with no discount and has one detail row linking it to this payment, so
                ' the deposit is carried on the customer's account as a transaction of its own.
                cmdCommand.Parameters.AddWithValue("@lngCustTrID", lngAcctTransID)
                cmdCommand.Parameters.AddWithValue("@strCustID", txtCustName.Text)
                cmdCommand.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                cmdCommand.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                cmdCommand.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
                cmdCommand.Parameters.AddWithValue("@strInvDocID", DBNull.Value)
                ' An empty comment stores the word Deposit as the row's document text.
                If Len(txtComment.Text) = 0 Then
                    cmdCommand.Parameters.AddWithValue("@strInvDepNumber", "Deposit")
                Else
                    cmdCommand.Parameters.AddWithValue("@strInvDepNumber", txtComment.Text)
                End If
                cmdCommand.Parameters.AddWithValue("@strSoNumber", "")
                cmdCommand.Parameters.AddWithValue("@intTransType", Settings.mEnums.PL_CustTransType.aectt_Deposit)
                ' The deposit is stored negated in both the transaction and its detail row, so a
                ' 20.00 deposit appears as -20.00.
                cmdCommand.Parameters.AddWithValue("@decInvAmount", nudDeposit.Value * -1)
                cmdCommand.Parameters.AddWithValue("@decDiscAvail", 0D)
                cmdCommand.Parameters.AddWithValue("@intDiscDaysFrmInv", 0D)
                cmdCommand.ExecuteNonQuery()
                'now, create the tblCustTransDT
                Dim cmdCustPay As New SqlClient.SqlCommand( _
                    "INSERT INTO tblCustTransDT " + _
                    "(dteSystemDate,dteJournalDate,strUserName,lngCustTrID,lngCustPayID,decAmount,intTransType,lngBankAcctID,decAmtOwingAtTime,bitReversed,dteIntDate) " + _
                        "VALUES (@dteSystemDate,@dteJournalDate,@strUserName,@lngCustTrID,@lngCustPayID,@decAmount,@intTransType,@lngBankAcctID,@decAmtOwingAtTime,@bitReversed,NULL)" _
                    , mSystemVariables.cn, sqlTrans)
                cmdCustPay.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                cmdCustPay.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                cmdCustPay.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
                cmdCustPay.Parameters.AddWithValue("@lngCustTrID", lngAcctTransID)
                cmdCustPay.Parameters.AddWithValue("@lngCustPayID", lngPayID)
                cmdCustPay.Parameters.AddWithValue("@decAmount", nudDeposit.Value * -1)
                cmdCustPay.Parameters.AddWithValue("@intTransType", Settings.mEnums.PL_CustTransDTType.aectdt_Deposit)
                cmdCustPay.Parameters.AddWithValue("@lngBankAcctID", CInt(txtAcct1.Text))
                cmdCustPay.Parameters.AddWithValue("@decAmtOwingAtTime", 0D)
                cmdCustPay.Parameters.AddWithValue("@bitReversed", False)
                cmdCustPay.ExecuteNonQuery()
            End If

            'Insert rows for each transaction
            'Before I start, we need the line items to control the following...
            For A As Integer = 1 To flxReceipts.Rows.Count - 1
                ' Each grid row yields up to two detail rows against the transaction id in column
                ' 9. Both amounts are negated, and both record column 5 as the amount owing at the
                ' time. A receipt of 46 and a discount of 4 on 50 owing write -46 as a payment and
                ' -4 as a discount. A row with both zero writes nothing.
                Dim lngAcctTransID As Long = CLng(flxReceipts.Item(A, 9))
                Dim decReceipt As Decimal = CDec(flxReceipts.Item(A, 8))
                Dim decDiscount As Decimal = CDec(flxReceipts.Item(A, 7))
                'Insert Payment For Account
                If decReceipt <> 0 Then
                    Dim cmdCustPay As New SqlClient.SqlCommand( _
                        "INSERT INTO tblCustTransDT " + _
                        "(dteSystemDate,dteJournalDate,strUserName,lngCustTrID,lngCustPayID,decAmount,intTransType,lngBankAcctID,decAmtOwingAtTime,bitReversed,dteIntDate) " + _
                            "VALUES (@dteSystemDate,@dteJournalDate,@strUserName,@lngCustTrID,@lngCustPayID,@decAmount,@intTransType,@lngBankAcctID,@decAmtOwingAtTime,@bitReversed,NULL)" _
                        , mSystemVariables.cn, sqlTrans)
                    cmdCustPay.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                    cmdCustPay.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                    cmdCustPay.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    cmdCustPay.Parameters.AddWithValue("@lngCustTrID", lngAcctTransID)
                    cmdCustPay.Parameters.AddWithValue("@lngCustPayID", lngPayID)
                    cmdCustPay.Parameters.AddWithValue("@decAmount", decReceipt * -1)
                    cmdCustPay.Parameters.AddWithValue("@intTransType", Settings.mEnums.PL_CustTransDTType.aectdt_Payment)
                    cmdCustPay.Parameters.AddWithValue("@lngBankAcctID", CInt(txtAcct1.Text))
                    cmdCustPay.Parameters.AddWithValue("@decAmtOwingAtTime", CDec(flxReceipts.Item(A, 5)))
                    cmdCustPay.Parameters.AddWithValue("@bitReversed", False)
                    cmdCustPay.ExecuteNonQuery()
                End If
                If decDiscount <> 0 Then
                    Dim cmdCustPay As New SqlClient.SqlCommand( _
                        "INSERT INTO tblCustTransDT " + _
                        "(dteSystemDate,dteJournalDate,strUserName,lngCustTrID,lngCustPayID,decAmount,intTransType,lngBankAcctID,decAmtOwingAtTime,bitReversed,dteIntDate) " + _
                            "VALUES (@dteSystemDate,@dteJournalDate,@strUserName,@lngCustTrID,@lngCustPayID,@decAmount,@intTransType,@lngBankAcctID,@decAmtOwingAtTime,@bitReversed,NULL)" _
                        , mSystemVariables.cn, sqlTrans)
                    cmdCustPay.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                    cmdCustPay.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
                    cmdCustPay.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName)
                    cmdCustPay.Parameters.AddWithValue("@lngCustTrID", lngAcctTransID)
                    cmdCustPay.Parameters.AddWithValue("@lngCustPayID", lngPayID)
                    cmdCustPay.Parameters.AddWithValue("@decAmount", decDiscount * -1)
                    cmdCustPay.Parameters.AddWithValue("@intTransType", Settings.mEnums.PL_CustTransDTType.aectdt_Discount)
                    cmdCustPay.Parameters.AddWithValue("@lngBankAcctID", CInt(txtAcct1.Text))
                    cmdCustPay.Parameters.AddWithValue("@decAmtOwingAtTime", CDec(flxReceipts.Item(A, 5)))
                    cmdCustPay.Parameters.AddWithValue("@bitReversed", False)
                    cmdCustPay.ExecuteNonQuery()
                    'new: reduce the discount still available on the transaction
                    Dim cmdCommand As New SqlClient.SqlCommand( _
                        "UPDATE tblCustTrans SET decDiscAvail = decDiscAvail - @SQAmt WHERE lngCustTrID = @SQVendTransID", mSystemVariables.cn, sqlTrans)
                    ' The discount taken is also subtracted from the transaction's remaining
                    ' available discount; for example, 5.00 available less 4.00 leaves 1.00.
                    cmdCommand.Parameters.AddWithValue("@SQAmt", decDiscount)
                    cmdCommand.Parameters.AddWithValue("@SQVendTransID", lngAcctTransID)
                    cmdCommand.ExecuteNonQuery()
                End If
            Next

            'new: post update each transaction for the discount against the customer's discount
            Dim cmdCommandB As New SqlClient.SqlCommand( _
                "UPDATE tblCustTrans SET decDiscAvail = 0 WHERE (decDiscAvail < 0 AND decInvAmount > 0) OR (decDiscAvail > 0 AND decInvAmount < 0)", mSystemVariables.cn, sqlTrans)
            ' Clears any available discount whose sign has crossed that of its invoice amount,
            ' such as 5.00 available less 6.00 taken. The statement has no customer filter, so it
            ' covers every row of tblCustTrans.
            cmdCommandB.ExecuteNonQuery()

            If nudDiscMatched.Value <> 0 And clsTxCodes.TaxNotSetup = False Then
                'new: change the sales tax records...
                'Now, if the transaction has sales tax, then the following code will add it for us.
                Dim lngTaxMasterID As Long = CLng((New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngTaxID),0) + 1 FROM tblTax WITH (UPDLOCK, HOLDLOCK)", mSystemVariables.cn, sqlTrans)).ExecuteScalar)
                ' One tax header is written per recording, keyed by a locked maximum plus one like
                ' the payment id. It holds the payment id as text, the journal number, and the tax
                ' line's subtotal, tax and total. One detail row per tax line follows, numbered
                ' from 0.
                Dim cmdCommandC As New SqlClient.SqlCommand( _
                    "INSERT INTO tblTax VALUES (@SQlngTaxID,@SQdteSystemDate,@SQdteJournalDate,@SQstrUserName," + _
                    "@SQstrInvOrPayID,@SQlngJournalID,@SQstrVendCustName,@SQstrDocNumber,@SQdecAmount," + _
                    "@SQdecVAT,@SQdecTotal,@SQintModule,@SQintType)", mSystemVariables.cn, sqlTrans)
                cmdCommandC.Parameters.AddWithValue("@SQlngTaxID", lngTaxMasterID)
                cmdCommandC.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                cmdCommandC.Parameters.AddWithValue("@SQdteJournalDate", dtpDocDate.Value)
                cmdCommandC.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
                cmdCommandC.Parameters.AddWithValue("@SQstrInvOrPayID", CStr(lngPayID))
                cmdCommandC.Parameters.AddWithValue("@SQlngJournalID", lngJourID)
                cmdCommandC.Parameters.AddWithValue("@SQstrVendCustName", txtCustName.Text)
                cmdCommandC.Parameters.AddWithValue("@SQstrDocNumber", "Discount Adj")
                cmdCommandC.Parameters.AddWithValue("@SQdecAmount", clsTxLinea.ReturnSubTotal)
                cmdCommandC.Parameters.AddWithValue("@SQdecVAT", clsTxLinea.ReturnTotalTax)
                cmdCommandC.Parameters.AddWithValue("@SQdecTotal", clsTxLinea.ReturnTotal)
                cmdCommandC.Parameters.AddWithValue("@SQintModule", Tax.modTxFunctions.PL_TaxModule.Sales)
                cmdCommandC.Parameters.AddWithValue("@SQintType", Tax.modTxFunctions.PL_TaxType.Sales)
                cmdCommandC.ExecuteNonQuery()
                'each line detail...
                For A As Integer = 0 To clsTxLinea.Count - 1
                    Dim cmdCommandD As New SqlClient.SqlCommand( _
                        "INSERT INTO tblTaxDT (lngTaxID,intLine,strTaxCode,strTaxName,intStatus,decRate,bitRefundable,intType,decAmtSubTax,decTaxAmt,decTotOthTax)" + _
                        " VALUES (@SQlngTaxID,@SQintLine,@SQstrTaxCode,@SQstrTaxName,@SQintStatus,@SQdecRate,@SQbitRefundable,@SQintType,@SQdecAmtSubTax,@SQdecTaxAmt,@SQdecTotOthTax)", mSystemVariables.cn, sqlTrans)
                    cmdCommandD.Parameters.AddWithValue("@SQlngTaxID", lngTaxMasterID)
                    cmdCommandD.Parameters.AddWithValue("@SQintLine", A)
                    cmdCommandD.Parameters.AddWithValue("@SQstrTaxCode", strTxCode)
                    cmdCommandD.Parameters.AddWithValue("@SQstrTaxName", clsTxLinea.DetailLine(A).DefinitionName)
                    cmdCommandD.Parameters.AddWithValue("@SQintStatus", clsTxLinea.DetailLine(A).Status)
                    cmdCommandD.Parameters.AddWithValue("@SQdecRate", clsTxLinea.DetailLine(A).Rate)
                    cmdCommandD.Parameters.AddWithValue("@SQbitRefundable", clsTxLinea.DetailLine(A).Refundable)
                    cmdCommandD.Parameters.AddWithValue("@SQintType", Tax.modTxFunctions.PL_TaxType.Sales)
                    cmdCommandD.Parameters.AddWithValue("@SQdecAmtSubTax", clsTxLinea.DetailLine(A).ReturnAmountSubjectToTax)
                    cmdCommandD.Parameters.AddWithValue("@SQdecTaxAmt", clsTxLinea.DetailLine(A).ReturnTaxAmount)
                    ' Each detail row also stores the tax of the other lines: a total tax of -0.80
                    ' with this line at -0.50 stores -0.30.
                    cmdCommandD.Parameters.AddWithValue("@SQdecTotOthTax", clsTxLinea.ReturnTotalTax - clsTxLinea.DetailLine(A).ReturnTaxAmount)
                    cmdCommandD.ExecuteNonQuery()
                Next
            End If

            'Add: Update Customer Total Balance
            Dim cmdCommandZ As New SqlClient.SqlCommand( _
             "UPDATE tblCustomers SET decBalDue = " + _
             "(SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" + _
             " WHERE tblCustTrans.strCustName = @SQCustomer AND tblCustTransDT.bitReversed = 0), " + _
             "decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strCustName = @SQCustomer", mSystemVariables.cn, sqlTrans)
            ' The balance due is recomputed from every non-reversed detail row of the customer's
            ' transactions. Because it runs inside the same transaction, it already includes the
            ' rows inserted above. Year-to-date purchases come from non-history invoices dated on
            ' or after the current year start.
            cmdCommandZ.Parameters.AddWithValue("@SQCustomer", txtCustName.Text)
            cmdCommandZ.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
            cmdCommandZ.ExecuteNonQuery()

            'Increment the Next Number
            Try
                Dim cmdCommand45 As New SqlClient.SqlCommand( _
                    "UPDATE tblLastIDs SET lngRCNumber = @SQNum", mSystemVariables.cn, sqlTrans)
                ' The stored receipt number is overwritten with the value read before the
                ' transaction began. The statement has no WHERE clause, so every row of tblLastIDs
                ' gets it. The surrounding Catch rethrows unchanged, sending failures to the
                ' rollback below.
                cmdCommand45.Parameters.AddWithValue("@SQNum", lngNextRCNumber)
                cmdCommand45.ExecuteNonQuery()
            Catch ex As Exception
                Throw
            End Try

            'Commit Transaction
            sqlTrans.Commit()

            'Set value
            lngPayIDLoaded = lngPayID

        Catch ex As Exception
            Try
                ' A failed rollback is ignored, so the original exception is the one reported.
                ' sqlTrans is Nothing when the failure came before BeginTransaction, and then
                ' nothing is rolled back. The Exit Sub leaves the form unlocked, and
                ' lngPayIDLoaded is set only after a successful commit.
                If sqlTrans IsNot Nothing Then
                    sqlTrans.Rollback()
                End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            'Close Database
            Try
                ' Closing runs on every exit from the posting stage, and any close error is
                ' swallowed. The lock-down and form refresh after this block run only when neither
                ' the Catch nor the tax dialog exited the sub.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

        'Setup the form is complete
        Me.LockDownAfterRecord()
        'Refresh other forms
        mSystemVariables.MainForm.RefreshAllForms()

    End Sub

End Class
