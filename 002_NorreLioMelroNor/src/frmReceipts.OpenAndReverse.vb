' Opens a posted customer receipt for viewing and reverses it. The Open button goes through
' ClearForm and a picker dialog to LoadRC. LoadRC fills the grid from detail rows and the header
' controls from the payment record, then locks the form. LoadRC stores the payment ID in
' lngPayIDLoaded, sets blnPosted, and fills grid columns 7 to 10, and btnReverse_Click depends on
' all of these. The reversal validates on a short-lived connection, asks for confirmation and may
' collect a tax adjustment. It then posts a journal and rewrites payment, detail, discount, tax
' and balance data inside one SQL transaction.
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings

Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' ID of the payment that LoadRC last loaded; the reversal reads it and does nothing while it
    ''' is still zero.
    ''' </summary>
    Private lngPayIDLoaded As Long

    ''' <summary>
    ''' The reversal reads this as the receipt total: its sign decides how the bank account line is
    ''' posted, and its negation is stored as the reversal's amount.
    ''' </summary>
    Friend WithEvents nudTotal As System.Windows.Forms.NumericUpDown

#Region "Open Existing Transaction"
    ''' <summary>
    ''' A False result from ClearForm stops the open before the picker is shown; only an OK result
    ''' from the picker loads a payment.
    ''' </summary>
    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click

        If ClearForm(False) = False Then Exit Sub

        Dim pickReceipt As New frmReceiptPicker

        If pickReceipt.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            LoadRC(pickReceipt.lngPickedCustPayID)

        End If

    End Sub
    ''' <summary>
    ''' Fills the form from the payment with the given ID by reading transaction lines, the payment
    ''' header and the bank account description over the shared connection. It runs CalcIT and
    ''' LockDownAfterRecord only when every read succeeds.
    ''' </summary>
    Friend Sub LoadRC(ByVal PayID As Long)

        lngPayIDLoaded = PayID

        Dim DepositStyle As C1.Win.C1FlexGrid.CellStyle
        ' Rows whose transaction type is 2 are drawn in this red style so they stand apart from
        ' the other lines.
        DepositStyle = flxReceipts.Styles.Add("Deposits")

        DepositStyle.Font = New Font(Me.Font, FontStyle.Regular)
        DepositStyle.ForeColor = Color.Red

        ' Marks the form as showing a posted record; btnReverse_Click exits unless this is True.
        blnPosted = True
        ' Leaves only the fixed header row, so lines from a previously shown payment are removed
        ' before new ones are added.
        flxReceipts.Rows.Count = 1

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Returns one row per customer transaction touched by this payment, skipping any
            ' transaction that has a type-1 detail row for the same payment. Column 6 sums the
            ' type-3 detail amounts and column 7 sums the type-2 amounts, and rows are ordered by
            ' transaction type and then by number.
            Dim cmdEnter As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT tblCustTrans.strInvDepNumber, tblCustTrans.strInvDocID, tblCustTrans.dteJournalDate, tblCustTrans.strSoNumber, tblCustTrans.decInvAmount, tblCustTransDT.decAmtOwingAtTime, SUM(CASE tblCustTransDT.intTransType WHEN 3 THEN tblCustTransDT.decAmount ELSE 0 END), SUM(CASE tblCustTransDT.intTransType WHEN 2 THEN tblCustTransDT.decAmount ELSE 0 END), tblCustTrans.lngCustTrID, tblCustTrans.intTransType FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE (tblCustTransDT.lngCustPayID = @SQPayID) AND (tblCustTransDT.lngCustTrID NOT IN (SELECT lngCustTrID FROM tblCustTransDT WHERE lngCustPayID = @SQPayID AND intTransType = 1)) GROUP BY tblCustTrans.strInvDepNumber, tblCustTrans.strInvDocID, tblCustTrans.dteJournalDate, tblCustTrans.strSoNumber, tblCustTrans.decInvAmount, tblCustTransDT.decAmtOwingAtTime, tblCustTrans.lngCustTrID, tblCustTrans.intTransType ORDER BY tblCustTrans.intTransType,tblCustTrans.strInvDepNumber", cn)
            cmdEnter.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)

            Using rdrEnter As SqlClient.SqlDataReader = cmdEnter.ExecuteReader()

                Do While rdrEnter.Read()

                    Dim rowTemp As C1.Win.C1FlexGrid.Row = flxReceipts.Rows.Add()

                    ' Grid columns: 0 number, 1 document ID, 2 journal date, 3 SO number, 4
                    ' invoice amount, 5 amount owing at the time, 7 and 8 the negated sums, 9
                    ' transaction ID, 10 transaction type; column 6 is not filled here.
                    rowTemp(0) = CStr(rdrEnter.Item(0))

                    If Not rdrEnter.IsDBNull(1) Then
                        rowTemp(1) = CStr(rdrEnter.Item(1))
                    Else
                        rowTemp(1) = ""
                    End If

                    rowTemp(2) = CDate(rdrEnter.Item(2))
                    rowTemp(3) = CStr(rdrEnter.Item(3))
                    rowTemp(4) = CDec(rdrEnter.Item(4))
                    rowTemp(5) = CDec(rdrEnter.Item(5))

                    ' Column 7 stays empty when the type-3 sum is zero; a sum of 12.50 is stored
                    ' as -12.50, and the reversal later reads it as its tax and discount amount.
                    If CDec(rdrEnter.Item(6)) <> 0 Then
                        rowTemp(7) = CDec(rdrEnter.Item(6)) * -1
                    End If

                    ' Unlike column 7, column 8 is always written, even when it is zero, because
                    ' the reversal sums it into the AR or discount total.
                    rowTemp(8) = CDec(rdrEnter.Item(7)) * -1
                    rowTemp(9) = CLng(rdrEnter.Item(8))
                    rowTemp(10) = CInt(rdrEnter.Item(9))

                    ' Type-2 rows also decide where the reversal routes column 8: into the
                    ' Deposits total rather than the discount total.
                    If CInt(rdrEnter.Item(9)) = 2 Then
                        rowTemp.Style = DepositStyle
                    End If

                Loop

                rdrEnter.Close()

            End Using

            Dim cmdInit As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT dteJournalDate, strCustName, strSource, intBankAcct, strComment, intPayBy, decDeposit FROM tblCustPay WHERE lngCustPayID = @SQPayID", cn)
            cmdInit.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)

            Using rdrInit As SqlClient.SqlDataReader = cmdInit.ExecuteReader

                ' Header fields are taken from the single tblCustPay row matching the payment ID.
                rdrInit.Read()

                ' The range is widened first so that assigning the stored date does not throw when
                ' it falls outside a range pinned to a previous record's date. Min and Max are
                ' then both set to that date so the user cannot change it.
                dtpDocDate.MinDate = New Date(1990, 1, 1)
                dtpDocDate.MaxDate = New Date(2030, 1, 1)

                dtpDocDate.Value = CDate(rdrInit.Item(0))

                dtpDocDate.MinDate = dtpDocDate.Value
                dtpDocDate.MaxDate = dtpDocDate.Value

                txtCustName.Text = CStr(rdrInit.Item(1))
                txtSourceDoc.Text = CStr(rdrInit.Item(2))
                txtAcct1.Text = CStr(rdrInit.Item(3))
                txtComment.Text = CStr(rdrInit.Item(4))
                ' The stored intPayBy value is used directly as the combo index.
                cboPaidBy.SelectedIndex = CInt(rdrInit.Item(5))
                nudDeposit.Value = CDec(rdrInit.Item(6))

                rdrInit.Close()

            End Using

            ' The description is looked up by the GL number parsed from txtAcct1; a non-numeric
            ' value throws in CInt and is handled by the Catch below.
            Dim cmdInit2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
            cmdInit2.Parameters.AddWithValue("@SQNumber", CInt(txtAcct1.Text))

            txtDesc1.Text = CStr(cmdInit2.ExecuteScalar)

        Catch ex As Exception
            ' Any failure shows the error, clears the form and returns before CalcIT and
            ' LockDownAfterRecord run.
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
            Exit Sub
        Finally
            Try
                ' The connection is closed on both success and failure, and errors raised while
                ' closing are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        CalcIT()
        LockDownAfterRecord()

    End Sub

    ''' <summary>
    ''' Keeps the Edit menu item enabled in step with the Reverse button.
    ''' </summary>
    Private Sub btnReverse_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReverse.EnabledChanged
        mnuEditReverse.Enabled = btnReverse.Enabled
    End Sub

    ''' <summary>
    ''' Reverses the loaded receipt in two phases. The first is a read-only check of deposit
    ''' allocations and period dates on its own connection use, followed by a confirmation. The
    ''' second runs inside one SQL transaction: it posts an offsetting journal, inserts a mirror
    ''' payment row, flags the original and restores related data.
    ''' </summary>
    Private Sub btnReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReverse.Click, mnuEditReverse.Click

        ' A Long compared with Nothing is compared with 0, so this exits while no payment has been
        ' loaded.
        If lngPayIDLoaded = Nothing Then Exit Sub
        If blnPosted = False Then Exit Sub

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Only receipts that carry a deposit are checked. The query looks for other payments
            ' that are neither reversed nor reversals and that have active detail rows against
            ' transactions this payment has a type-1 detail for. If any exist, the first journal
            ' number found is reported and the reversal stops.
            If nudDeposit.Value <> 0 Then

                Dim cmdChk As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT lngJourID FROM tblCustPay WHERE lngCustPayID IN (SELECT lngCustPayID FROM tblCustTransDT WHERE lngCustPayID <> @SQPayID AND lngCustTrID IN (SELECT lngCustTrID FROM tblCustTransDT WHERE lngCustPayID = @SQPayID AND bitReversed = 0 AND intTransType = 1)  AND bitReversed = 0) AND bitReversed = 0 AND bitReversal = 0", cn)
                cmdChk.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)

                Using rdrChk As SqlClient.SqlDataReader = cmdChk.ExecuteReader

                    If rdrChk.HasRows = True Then
                        Dim lngJournalID As Long

                        rdrChk.Read()
                        lngJournalID = CLng(rdrChk.Item(0))

                        Throw New InvalidUserOperationException("This transaction contains deposit amounts that have been allocated on other receipt transactions. Please reverse all receipt documents attached to this deposit and then reverse the transaction. Journal Number: " & CStr(lngJournalID))
                    End If

                    rdrChk.Close()

                End Using

            End If

            ' Documents dated before the earliest allowed date cannot be reversed.
            If dtpDocDate.Value < mSysVariables.dteEarliestAllowed Then
                Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be reversed.")
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Confirmation is asked only after validation passes and the connection has been closed,
        ' so no connection is held open while the message box waits.
        If MessageBox.Show("Reverse Transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim sqlTrx As SqlClient.SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' This blocks the reversal only when the date is before both the current-year start
            ' and last year's start.
            If dtpDocDate.Value < mSysVariables.dteCurrentYearBegan AndAlso dtpDocDate.Value < mSysVariables.dteLYStarted Then
                Throw New InvalidUserOperationException("Cannot adjust transactions that took place in historical periods.")
            End If

            Dim dblARTotal As Decimal
            Dim dblDiscTotal As Decimal
            Dim dblTaxTotal As Decimal

            ' Sums the grid lines. Column 7 goes into the tax total for every row. Column 8 goes
            ' to the AR total for type-2 rows and to the discount total otherwise, and empty cells
            ' convert to zero. Example: a type-1 row with -100 and a type-2 row with -40 give a
            ' discount total of -100 and an AR total of -40.
            For iLine As Integer = 1 To flxReceipts.Rows.Count - 1
                dblTaxTotal = dblTaxTotal + CDec(flxReceipts.Item(iLine, 7))
                If CInt(flxReceipts.Item(iLine, 10)) = 2 Then
                    dblARTotal = dblARTotal + CDec(flxReceipts.Item(iLine, 8))
                Else
                    dblDiscTotal = dblDiscTotal + CDec(flxReceipts.Item(iLine, 8))
                End If
            Next

            Dim clTax As New Tax.clTaxCodes(Tax.modTxFunctions.PL_TaxType.Sales, cn)

            Dim strTaxCustCode As String = ""

            Dim clLine As Tax.clTaxLine = Nothing

            ' The tax dialog appears only when there is a tax amount and taxes are set up;
            ' otherwise clLine stays Nothing.
            If dblTaxTotal <> 0 AndAlso clTax.TaxNotSetup = False Then

                Dim cmdTaxCode As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strTaxCode FROM tblCustomers WHERE strCustName = @SQCustID", cn)
                cmdTaxCode.Parameters.AddWithValue("@SQCustID", txtCustName.Text)

                Using getCust As SqlClient.SqlDataReader = cmdTaxCode.ExecuteReader()

                    ' A missing customer throws before any transaction has begun, so nothing needs
                    ' rolling back.
                    If getCust.HasRows = False Then Throw New Exception("Customer Not Found.")

                    getCust.Read()

                    If getCust.IsDBNull(0) = False Then
                        strTaxCustCode = CStr(getCust.Item(0))
                    Else
                        strTaxCustCode = ""
                    End If

                    getCust.Close()

                End Using

                Dim colExempts As New Tax.clTaxExemptions

                Dim cmdGetExempts As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", cn)
                cmdGetExempts.Parameters.AddWithValue("@SQCustName", txtCustName.Text)

                Using rdrExempt As SqlClient.SqlDataReader = cmdGetExempts.ExecuteReader

                    Do While rdrExempt.Read = True
                        colExempts.Add(CStr(rdrExempt.Item(0)))
                    Loop

                    rdrExempt.Close()

                End Using

                ' The tax line is built from the customer's exemptions and tax code, with the
                ' whole tax total as the line amount, and every detail line is marked as included.
                clLine = New Tax.clTaxLine(clTax, colExempts, Nothing)
                clLine.InputTaxCode = strTaxCustCode
                clLine.InputLineAmount = dblTaxTotal

                For i As Integer = 0 To clLine.Count - 1
                    clLine.DetailLine(i).Included = True
                Next

                ' The dialog lists one grid row per tax detail line: name, status text, rate,
                ' included, item exempt, source exempt and amount.
                Dim frmTax As New frmTaxLine(clLine.ReturnTotal)
                frmTax.Text = "Tax Adjustment on Discounts..."

                For i As Integer = 0 To clLine.Count - 1

                    Dim newRow As C1.Win.C1FlexGrid.Row = frmTax.flxTaxLine.Rows.Add()

                    newRow(0) = clLine.DetailLine(i).DefinitionName
                    Select Case clLine.DetailLine(i).Status
                        Case Tax.modTxFunctions.PL_TaxStatus.Exempt
                            newRow(1) = "Exempt"
                        Case Tax.modTxFunctions.PL_TaxStatus.NonTaxable
                            newRow(1) = "Non Taxable"
                        Case Tax.modTxFunctions.PL_TaxStatus.Taxable
                            newRow(1) = "Taxable"
                    End Select
                    newRow(2) = clLine.DetailLine(i).Rate
                    newRow(3) = clLine.DetailLine(i).Included
                    newRow(4) = clLine.DetailLine(i).ItemIsExempt
                    newRow(5) = clLine.DetailLine(i).SourceIsExempt
                    newRow(6) = clLine.DetailLine(i).ReturnTaxAmount

                Next

                ' Cancelling leaves before any transaction starts; the Finally block still closes
                ' the connection.
                If frmTax.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If

                ' Grid row i + 1 matches detail line i because row 0 is the header; the amounts
                ' edited in column 6 replace the computed ones.
                For i As Integer = 0 To clLine.Count - 1
                    clLine.DetailLine(i).EnterTaxAmount = CDec(frmTax.flxTaxLine.Item(i + 1, 6))
                Next

                ' Rejects a tax line whose subtotal and total have opposite signs.
                If clLine.ReturnSubTotal > 0 And clLine.ReturnTotal < 0 Then
                    Throw New InvalidUserOperationException("Subtotal can't be greater than zero when total is positive. Please check your tax codes and amounts.")
                ElseIf clLine.ReturnSubTotal < 0 And clLine.ReturnTotal > 0 Then
                    Throw New InvalidUserOperationException("Subtotal can't be less than zero when total is positive. Please check your tax codes and amounts.")
                End If

            End If

            ' The transaction starts only after every prompt, so all writes below either commit
            ' together or roll back together.
            sqlTrx = cn.BeginTransaction

            ' The journal entry is bound to the transaction and dated on the document date.
            Dim clGL As clGLEntry = New clGLEntry(sqlTrx, dtpDocDate.Value, False)
            clGL.CallingModule = clGLEntry.JournalModule.aecjm_CustomersAndSales
            clGL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Receipts
            clGL.BankReconType = clGLEntry.BankReconTransModuleTypes.Customer
            clGL.CustVendGenInvID = txtCustName.Text
            clGL.EntryType = clGLEntry.JournalEntryType.aecjet_Receipts
            clGL.PayType = clGLEntry.JournalEntryPayType.InvoicePayment
            clGL.Comment = txtCustName.Text
            clGL.Source = txtSourceDoc.Text

            ' Column 8 held the negated type-2 sum, so negating again restores its sign: a type-2
            ' sum of 40 is stored as -40 and becomes 40 here.
            dblARTotal = dblARTotal * -1

            ' A positive total posts to the bank account with the True flag, and a negative total
            ' posts its absolute value with False. A zero total adds no bank line.
            If nudTotal.Value > 0 Then
                clGL.AddEntry(CInt(txtAcct1.Text), nudTotal.Value, True, txtComment.Text)
            ElseIf nudTotal.Value < 0 Then
                clGL.AddEntry(CInt(txtAcct1.Text), nudTotal.Value * -1, False, txtComment.Text)
            End If

            clGL.AddEntry(clGL.LinkedAccounts.Deposits, dblARTotal, True, txtComment.Text)

            ' The tax total is folded into the discount total before posting to AR. The sign
            ' chooses the flag so that AddEntry always receives a positive amount, and a zero
            ' total adds no line.
            dblDiscTotal = dblDiscTotal + dblTaxTotal

            If dblDiscTotal > 0 Then
                clGL.AddEntry(clGL.LinkedAccounts.AR, dblDiscTotal, False, txtComment.Text)
            ElseIf dblDiscTotal < 0 Then
                clGL.AddEntry(clGL.LinkedAccounts.AR, dblDiscTotal * -1, True, txtComment.Text)
            End If

            ' The part of the tax total not covered by computed tax goes to Sales Discount.
            ' Example: a tax total of 10 with ReturnTotalTax 1.30 posts 8.70 with True. Without
            ' tax setup the whole tax total is posted there.
            Dim decDisc As Decimal

            If dblTaxTotal <> 0 And clTax.TaxNotSetup = False Then
                decDisc = dblTaxTotal - clLine.ReturnTotalTax
            ElseIf dblTaxTotal <> 0 Then
                decDisc = dblTaxTotal
            End If

            If decDisc > 0 Then
                clGL.AddEntry(clGL.LinkedAccounts.SalesDiscount, decDisc, True, txtComment.Text)
            ElseIf decDisc < 0 Then
                clGL.AddEntry(clGL.LinkedAccounts.SalesDiscount, decDisc * -1, False, txtComment.Text)
            End If

            ' The receipt's deposit value is posted against the Deposits account with the False
            ' flag.
            clGL.AddEntry(clGL.LinkedAccounts.Deposits, nudDeposit.Value, False, txtComment.Text)

            ' This matches the condition under which clLine was built above, so clLine is not
            ' Nothing here.
            If dblTaxTotal <> 0 And clTax.TaxNotSetup = False Then
                ' Each tax detail amount is negated, and its sign chooses the flag; zero amounts
                ' add no line.
                For i As Integer = 0 To clLine.Count - 1
                    Dim curAmt As Decimal = clLine.DetailLine(i).ReturnTaxAmount * -1
                    If curAmt > 0 Then
                        clGL.AddEntry(clLine.DetailLine(i).LinkedAccount, curAmt, False, txtComment.Text)
                    ElseIf curAmt < 0 Then
                        clGL.AddEntry(clLine.DetailLine(i).LinkedAccount, curAmt * -1, True, txtComment.Text)
                    End If
                Next
            End If

            ' Writes the journal inside sqlTrx; its journal number becomes available only after
            ' this call and is stored on the new payment row.
            clGL.uCommit()

            Dim lngReverseJournal As Long = clGL.RETURNTransJournalNumber

            'When Reversing a Payment Simply copy it with a different Payment ID, set Reversed Flag and Reversal Flag
            Dim cmdGetPayNum As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngCustPayID),0) + 1 FROM tblCustPay WITH (UPDLOCK, HOLDLOCK)", cn, sqlTrx)

            ' MAX + 1 is read under UPDLOCK and HOLDLOCK inside the transaction, so the lock is
            ' held until commit and concurrent reversals cannot take the same number; an empty
            ' table gives 1.
            Dim lngPayNum As Long = CLng(cmdGetPayNum.ExecuteScalar())

            ' The positional VALUES list depends on the column order of tblCustPay. The amount and
            ' the deposit are negated, and the new row is flagged as a reversal but not as
            ' reversed.
            Dim cmdReverse As SqlClient.SqlCommand = New SqlClient.SqlCommand("INSERT INTO tblCustPay VALUES (@lngCustPayID, @dteSystemDate, @dteJournalDate, @strUserName, @lngJourID, @strCustID, @strSource, @intBankAcct, @decAmount, @bitReversed, @bitReversal, @SQstrComment, @SQintPayBy, @SQdecDeposit)", cn, sqlTrx)
            cmdReverse.Parameters.AddWithValue("@lngCustPayID", lngPayNum)
            cmdReverse.Parameters.AddWithValue("@dteSystemDate", Today)
            cmdReverse.Parameters.AddWithValue("@dteJournalDate", dtpDocDate.Value)
            cmdReverse.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
            cmdReverse.Parameters.AddWithValue("@lngJourID", lngReverseJournal)
            cmdReverse.Parameters.AddWithValue("@strCustID", txtCustName.Text)
            cmdReverse.Parameters.AddWithValue("@strSource", txtSourceDoc.Text)
            cmdReverse.Parameters.AddWithValue("@intBankAcct", CInt(txtAcct1.Text))
            cmdReverse.Parameters.AddWithValue("@decAmount", (nudTotal.Value * -1))
            cmdReverse.Parameters.AddWithValue("@bitReversed", False)
            cmdReverse.Parameters.AddWithValue("@bitReversal", True)
            cmdReverse.Parameters.AddWithValue("@SQstrComment", txtComment.Text)
            cmdReverse.Parameters.AddWithValue("@SQintPayBy", cboPaidBy.SelectedIndex)
            cmdReverse.Parameters.AddWithValue("@SQdecDeposit", (nudDeposit.Value * -1))

            cmdReverse.ExecuteNonQuery()

            'Update the original document to Reversed
            Dim cmdUpdate2 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCustPay SET bitReversed = 1 WHERE lngCustPayID = @SQPayID", cn, sqlTrx)
            cmdUpdate2.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)

            cmdUpdate2.ExecuteNonQuery()

            ' Flagging the original detail rows removes them from the balance recomputation below.
            Dim cmdUpdate3 As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCustTransDT SET bitReversed = 1 WHERE lngCustPayID = @SQPayID", cn, sqlTrx)
            cmdUpdate3.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)

            cmdUpdate3.ExecuteNonQuery()

            'Adjust for Discount Available
            For intLine As Integer = 1 To flxReceipts.Rows.Count - 1

                ' Adds column 7 back to each transaction's discount available. Column 7 holds the
                ' negated type-3 sum, so a sum of 5 lowers decDiscAvail by 5. Empty or zero cells
                ' are skipped.
                Dim lngTRID As Long = CLng(flxReceipts.Item(intLine, 9))
                Dim decDiscAmount As Decimal = CDec(flxReceipts.Item(intLine, 7))

                If decDiscAmount <> 0 Then
                    Dim cmdUpdateDisc As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCustTrans SET decDiscAvail = decDiscAvail + @SQAmt WHERE lngCustTrID = @SQCustTransID", cn, sqlTrx)
                    cmdUpdateDisc.Parameters.AddWithValue("@SQAmt", decDiscAmount)
                    cmdUpdateDisc.Parameters.AddWithValue("@SQCustTransID", lngTRID)

                    cmdUpdateDisc.ExecuteNonQuery()
                End If
            Next

            Dim lngJourID As Long = Nothing

            ' Reads the original payment's journal ID, which identifies its tax rows.
            Dim cmdLockLast As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT lngJourID FROM tblCustPay WHERE lngCustPayID = @SQPayID", cn, sqlTrx)
            cmdLockLast.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)

            lngJourID = CLng(cmdLockLast.ExecuteScalar)

            'Delete any tax detail.
            Dim cmdDelTax As SqlClient.SqlCommand = New SqlClient.SqlCommand("DELETE FROM tblTax WHERE dteJournalDate = @SQDate AND lngJournalID = @SQJourID AND strInvOrPayID = @SQPayID", cn, sqlTrx)
            ' Tax rows are matched on date, journal ID and the payment ID converted to a string.
            cmdDelTax.Parameters.AddWithValue("@SQDate", dtpDocDate.Value)
            cmdDelTax.Parameters.AddWithValue("@SQJourID", lngJourID)
            cmdDelTax.Parameters.AddWithValue("@SQPayID", CStr(lngPayIDLoaded))

            cmdDelTax.ExecuteNonQuery()

            ' Recomputes the balance due from every non-reversed detail row for the customer. It
            ' also recomputes year-to-date purchases from non-history invoices dated on or after
            ' the current year start.
            Dim cmdUpdateBalDueReverseReceipt As SqlClient.SqlCommand = New SqlClient.SqlCommand("UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = @SQCustomer AND tblCustTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strCustName = @SQCustomer", cn, sqlTrx)
            cmdUpdateBalDueReverseReceipt.Parameters.AddWithValue("@SQCustomer", txtCustName.Text)
            cmdUpdateBalDueReverseReceipt.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)

            cmdUpdateBalDueReverseReceipt.ExecuteNonQuery()

            sqlTrx.Commit()

        Catch ex As Exception
            ' Rolls back only when the transaction was started; a failed rollback is ignored so
            ' the original error is still shown.
            Try
                If sqlTrx IsNot Nothing Then
                    sqlTrx.Rollback()
                End If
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

        ' Other forms are refreshed and this form is cleared only after a successful commit.
        MainForm.RefreshAllForms()

        ClearForm(True)

    End Sub
#End Region

End Class
