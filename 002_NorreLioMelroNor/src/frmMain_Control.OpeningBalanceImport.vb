' Imports opening balances from an Excel sheet, covering both inventory items and customer
' invoices, and includes a small phone-prefix test. Both import routines follow the same pattern.
' Each opens the shared connection cn, starts one transaction, loads the workbook whose path is in
' the form's txtCoLoc box into an off-screen C1FlexGrid, and walks its rows from 1 while a
' progress dialog counts them. Inventory rows go through clInvOpenBal. Customer rows are written
' directly as an invoice document, a customer transaction, a detail row and a recomputed customer
' balance. Commit happens only after the loop ends; any exception rolls everything back, shows the
' error, and the Finally block closes the dialog and the connection.
Option Strict On
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient


Partial Public Class frmMain_Control
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads columns 1 to 4 as item number, location, value and quantity; a row whose first cell is
    ''' empty is skipped without being counted.
    ''' </summary>
    Private Sub ImportOpeningInventory(ByVal SimplyExcelForm As frmImportOpeningBalances)
        ' Starts as Nothing so the Catch block can tell whether the transaction had been begun
        ' before the failure.
        Dim SQtran As SqlTransaction = Nothing
        Dim fProgress As frmProgressDialog = New frmProgressDialog
        Try
            ' The connection is opened only when it is not already open, but the Finally block
            ' closes it either way.
            If cn.State <> ConnectionState.Open Then cn.Open()
            SQtran = cn.BeginTransaction()

            Dim xlFG As New C1.Win.C1FlexGrid.C1FlexGrid
            With xlFG
                .LoadExcel(SimplyExcelForm.txtCoLoc.Text, C1.Win.C1FlexGrid.FileFlags.AsDisplayed)
                ' Maximum counts every grid row, including row 0 which the loop never reads. A
                ' header plus ten items shows "of (11)" while the counter reaches at most 10.
                fProgress.proStatusBar.Maximum = .Rows.Count
                fProgress.Show()
            End With

            ' The transaction is handed to clInvOpenBal so its writes commit or roll back together
            ' with the rest of the import.
            Dim myOpeningBal As clInvOpenBal = New clInvOpenBal(SQtran)
            ' Row 0 is treated as the header and never imported.
            For myRow As Integer = 1 To xlFG.Rows.Count - 1
                If xlFG(myRow, 1) IsNot Nothing Then
                    'lets do some math and work out the qty for each line:
                    fProgress.proStatusBar.Value += 1
                    fProgress.lblStatus.Text = "Importing Item (" & fProgress.proStatusBar.Value & ") of (" & fProgress.proStatusBar.Maximum & ")"
                    ' Lets the dialog repaint during a long import; other queued UI events can
                    ' also run while the transaction is open.
                    Application.DoEvents()
                    Dim strItemNum As String = CStr(xlFG(myRow, 1))
                    Dim strLocNum As String = CStr(xlFG(myRow, 2))
                    ' A blank cell converts to 0, while text that is not a number throws and rolls
                    ' back the whole import. Math.Round uses banker's rounding, so 12.345 becomes
                    ' 12.34 and 12.355 becomes 12.36.
                    Dim decRand As Decimal = Math.Round(CDec(xlFG(myRow, 3)), 2)
                    Dim decQty As Decimal = Math.Round(CDec(xlFG(myRow, 4)), 2)

                    ' One negative quantity aborts the entire import, not just that row.
                    If decQty < 0 Then
                        'throw exception when its less than zero
                        Throw New ImportArgumentException("Item Number " & strItemNum & " has a negative value. Negative values are not allowed.")

                    End If

                    ' A row with value 0 and quantity 5 stops the import here. A row with both
                    ' values at 0 passes and is then skipped by the value check below.
                    If decRand = 0 And decQty <> 0 Then
                        Throw New ImportArgumentException("Item Number " & strItemNum & " has a value but no quantity.")
                    End If


                    'Insert Open Bal
                    If Len(strItemNum) > 0 Then
                        ' Only rows with a non-zero value are recorded; value 100 with quantity 0
                        ' is still passed to DoOpenBalance.
                        If decRand <> 0 Then
                            myOpeningBal.DoOpenBalance(strItemNum, strLocNum, decRand, decQty)
                        End If

                    End If

                End If
            Next 'loop at bottom of flex - NEXT

            'all done commit:
            SQtran.Commit()

            ' Closing before RefreshAllForms removes the dialog while other forms reload; the
            ' Finally block closes it again on every path.
            fProgress.Close()

            'rtn the forms:
            MainForm.RefreshAllForms()

        Catch ex As Exception
            fProgress.Close()

            ' The rollback has its own Try so that a failing rollback, for example on a broken
            ' connection, cannot hide the original exception shown next.
            Try
                If SQtran IsNot Nothing Then SQtran.Rollback()
            Catch
            End Try

            ErrorDialog.Show(ex, Me)

        Finally
            'try to release these:
            fProgress.Close()
            ' Errors while closing are swallowed so the Finally block cannot replace an exception
            ' already reported.
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try

        End Try
    End Sub
    ''' <summary>
    ''' Reads columns 1 to 5 as customer name, invoice number, journal date, deposit number and
    ''' amount. For each known customer it writes, in order, the invoice header, a customer
    ''' transaction, a detail row and the recalculated balance.
    ''' </summary>
    Private Sub ImportOpeningCustomer(ByVal SimplyExcelForm As frmImportOpeningBalances)
        Dim SQtran As SqlTransaction = Nothing
        ' Same dialog, transaction and cleanup handling as the inventory import above.
        Dim fProgress As frmProgressDialog = New frmProgressDialog
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            SQtran = cn.BeginTransaction()


            Dim xlFG As New C1.Win.C1FlexGrid.C1FlexGrid
            With xlFG
                .LoadExcel(SimplyExcelForm.txtCoLoc.Text, C1.Win.C1FlexGrid.FileFlags.AsDisplayed)
                fProgress.proStatusBar.Maximum = .Rows.Count
                fProgress.Show()
            End With

            ' Row 0 is never read here, as in the inventory import.
            For myRow As Integer = 1 To xlFG.Rows.Count - 1
                If xlFG(myRow, 1) IsNot Nothing Then
                    fProgress.proStatusBar.Value += 1
                    fProgress.lblStatus.Text = "Importing Item (" & fProgress.proStatusBar.Value & ") of (" & fProgress.proStatusBar.Maximum & ")"
                    Application.DoEvents()
                    Dim strCustName As String = CStr(xlFG(myRow, 1))
                    Dim strInvNum As String = CStr(xlFG(myRow, 2))
                    ' Text that cannot be read as a date throws and rolls back the import.
                    Dim JournalDate As Date = CDate(xlFG(myRow, 3))
                    ' CStr of an empty cell gives Nothing, which is replaced by an empty string so
                    ' the deposit parameter below always has a value.
                    Dim DepNumber As String = If(CStr(xlFG(myRow, 4)), "")
                    Dim decBalanceAmount As Decimal = CDec(xlFG(myRow, 5))

                    ' A missing name with a non-zero amount aborts the import. A missing name with
                    ' amount 0 is skipped silently by the next check.
                    If Len(strCustName) = 0 And decBalanceAmount <> 0 Then
                        Throw New ImportArgumentException("Customer name missing but amount specified, please check import sheet.")
                    End If

                    If Len(strCustName) > 0 Then
                        'look for customer in table:
                        Dim SQadCust As SqlCommand = New SqlCommand("SELECT COUNT(strCustName) FROM tblCustomers " & _
                                                                       "WHERE strCustName = @SQCustName", cn, SQtran)
                        ' The lookup runs inside the transaction, so it sees rows this import has
                        ' already written.
                        SQadCust.Parameters.AddWithValue("@SQCustName", strCustName)
                        ' A name that is not found aborts the whole import rather than skipping
                        ' the row.
                        If CInt(SQadCust.ExecuteScalar) = 0 Then
                            Throw New ImportArgumentException("Customer name not found: " & strCustName)

                        Else

                            ' Next customer transaction id, taken as MAX+1 under UPDLOCK and
                            ' HOLDLOCK. The locks are held until commit, so concurrent writers
                            ' wait instead of taking the same id. An empty table gives 1 and a
                            ' maximum of 41 gives 42.
                            Dim lngtranID As Long

                            'if we've got here then the Customer Exists:

                            'Enter the Invoice Document:
                            Try

                                'the invoice is below
                                Dim SQinsInvHead As SqlCommand = New SqlCommand("INSERT INTO tblInvoiceDoc VALUES " & _
                                                    "(@SQstrInvDocID,@SQlngInvTrackID,@SQlngJourID,@SQdteSystemDate," & _
                                                    "@SQdteJournalDate,@SQdteRequired,@SQstrUserName,@SQstrCustName," & _
                                                    "@SQstrSoldTo,@SQstrShipTo,@SQstrReference,@SQdecSubTotal,@SQdecVAT," & _
                                                    "@SQdecTotal,@SQbitFromSO,@SQstrOrdDocID,@SQbitHistoryTrans,@SQstrNotes," & _
                                                    "@SQbitPrinted,@SQbitEmailed,@SQintPaidBy,@SQintAccount,@SQstrSalesName,@SQstrAddInfo,0)", cn, SQtran)
                                ' The VALUES list has no column names, so it depends on
                                ' tblInvoiceDoc having exactly these 25 columns in this order, the
                                ' last one filled by the literal 0.
                                SQinsInvHead.Parameters.AddWithValue("@SQstrInvDocID", strInvNum)
                                SQinsInvHead.Parameters.AddWithValue("@SQlngInvTrackID", DBNull.Value)
                                SQinsInvHead.Parameters.AddWithValue("@SQlngJourID", DBNull.Value)
                                SQinsInvHead.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                                SQinsInvHead.Parameters.AddWithValue("@SQdteJournalDate", JournalDate)
                                ' The required date is set equal to the journal date.
                                SQinsInvHead.Parameters.AddWithValue("@SQdteRequired", JournalDate)
                                SQinsInvHead.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                                SQinsInvHead.Parameters.AddWithValue("@SQstrCustName", strCustName)
                                SQinsInvHead.Parameters.AddWithValue("@SQstrSoldTo", "")
                                SQinsInvHead.Parameters.AddWithValue("@SQstrShipTo", "")
                                SQinsInvHead.Parameters.AddWithValue("@SQstrReference", "")
                                ' Subtotal and total both carry the balance and VAT is 0, so an
                                ' amount of 250 gives 250, 0 and 250.
                                SQinsInvHead.Parameters.AddWithValue("@SQdecSubTotal", decBalanceAmount)
                                SQinsInvHead.Parameters.AddWithValue("@SQdecVAT", 0D)
                                SQinsInvHead.Parameters.AddWithValue("@SQdecTotal", decBalanceAmount)
                                SQinsInvHead.Parameters.AddWithValue("@SQbitFromSO", False)
                                SQinsInvHead.Parameters.AddWithValue("@SQstrOrdDocID", DBNull.Value)
                                ' Marking the invoice as a history transaction keeps it out of the
                                ' decYTDPurch sum below, which counts only rows with
                                ' bitHistoryTrans = 0.
                                SQinsInvHead.Parameters.AddWithValue("@SQbitHistoryTrans", True)
                                SQinsInvHead.Parameters.AddWithValue("@SQstrNotes", "History Transaction")
                                ' Printed and emailed are both set, presumably so the imported
                                ' invoice is not picked up for sending.
                                SQinsInvHead.Parameters.AddWithValue("@SQbitPrinted", True)
                                SQinsInvHead.Parameters.AddWithValue("@SQbitEmailed", True)
                                SQinsInvHead.Parameters.AddWithValue("@SQintPaidBy", 0)
                                SQinsInvHead.Parameters.AddWithValue("@SQintAccount", DBNull.Value)
                                SQinsInvHead.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value)
                                SQinsInvHead.Parameters.AddWithValue("@SQstrAddInfo", "")

                                SQinsInvHead.ExecuteNonQuery()

                            Catch ex As SqlException When ex.Number = 2627

                                ' SQL Server error 2627 is a unique-key violation, here an invoice
                                ' number already present in tblInvoiceDoc or repeated earlier in
                                ' the sheet.
                                Throw New ImportArgumentException("Customer Invoice Number: " & strInvNum & " is not unique in the list.")

                            Catch ex As Exception
                                Throw ex
                            End Try

                            'get the max tran ID:
                            lngtranID = CLng(New SqlCommand("SELECT ISNULL(MAX(lngCustTrID),0) + 1 FROM tblCustTrans WITH (UPDLOCK, HOLDLOCK)", cn, SQtran).ExecuteScalar)

                            ' Positional insert into tblCustTrans. The second value is the
                            ' customer name, which the balance query below matches through
                            ' tblCustTrans.strCustName.
                            Dim SQinsSalesHd As SqlCommand = New SqlCommand("INSERT INTO tblCustTrans VALUES " & _
                                                      "(@lngCustTrID,@strCustID,@dteSystemDate,@dteJournalDate,@strUserName," & _
                                                      "@strInvDocID,@strInvDepNumber,@strSoNumber,@intTransType,@decInvAmount," & _
                                                      "@decDiscAvail,@intDiscDaysFrmInv)", cn, SQtran)
                            SQinsSalesHd.Parameters.AddWithValue("@lngCustTrID", lngtranID)
                            SQinsSalesHd.Parameters.AddWithValue("@strCustID", strCustName)
                            SQinsSalesHd.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                            SQinsSalesHd.Parameters.AddWithValue("@dteJournalDate", JournalDate)
                            SQinsSalesHd.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                            SQinsSalesHd.Parameters.AddWithValue("@strInvDocID", strInvNum)
                            SQinsSalesHd.Parameters.AddWithValue("@strInvDepNumber", DepNumber)
                            SQinsSalesHd.Parameters.AddWithValue("@strSoNumber", "")
                            ' Recorded as an invoice-type transaction with no discount available.
                            SQinsSalesHd.Parameters.AddWithValue("@intTransType", PL_CustTransType.Invoice)
                            SQinsSalesHd.Parameters.AddWithValue("@decInvAmount", decBalanceAmount)
                            SQinsSalesHd.Parameters.AddWithValue("@decDiscAvail", 0D)
                            SQinsSalesHd.Parameters.AddWithValue("@intDiscDaysFrmInv", 0)
                            SQinsSalesHd.ExecuteNonQuery()

                            ' The detail row links to the header through lngCustTrID; dteIntDate
                            ' is written as NULL.
                            Dim SQinsSalesDt As SqlCommand = New SqlCommand("INSERT INTO tblCustTransDT " & _
                                            "(dteSystemDate,dteJournalDate,strUserName,lngCustTrID,lngCustPayID,decAmount," & _
                                            "intTransType,lngBankAcctID,decAmtOwingAtTime,bitReversed,dteIntDate) " & _
                                            "VALUES (@dteSystemDate,@dteJournalDate,@strUserName,@lngCustTrID,@lngCustPayID," & _
                                            "@decAmount,@intTransType,@lngBankAcctID,@decAmtOwingAtTime,@bitReversed,NULL)", cn, SQtran)
                            SQinsSalesDt.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                            SQinsSalesDt.Parameters.AddWithValue("@dteJournalDate", JournalDate)
                            SQinsSalesDt.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                            SQinsSalesDt.Parameters.AddWithValue("@lngCustTrID", lngtranID)
                            SQinsSalesDt.Parameters.AddWithValue("@lngCustPayID", DBNull.Value)
                            ' This amount is what the balance query sums into decBalDue.
                            SQinsSalesDt.Parameters.AddWithValue("@decAmount", decBalanceAmount)
                            SQinsSalesDt.Parameters.AddWithValue("@intTransType", PL_CustTransDTType.CustomerInvoice)
                            SQinsSalesDt.Parameters.AddWithValue("@lngBankAcctID", 0L)
                            SQinsSalesDt.Parameters.AddWithValue("@decAmtOwingAtTime", 0D)
                            ' Not reversed, so the balance query counts it.
                            SQinsSalesDt.Parameters.AddWithValue("@bitReversed", False)
                            SQinsSalesDt.ExecuteNonQuery()

                            'ive updated the balance due from the customer tran:
                            Dim SQupBalDue As SqlCommand = New SqlCommand("UPDATE tblCustomers SET decBalDue = " &
                                "(SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT" & _
                                " ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = " & _
                                "@SQCustomer AND tblCustTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) " & _
                                "FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND bitHistoryTrans = 0 AND " & _
                                "dteJournalDate >= @SQCurrentYrStarts) WHERE strCustName = @SQCustomer", cn, SQtran)
                            ' decBalDue is recomputed from all non-reversed detail rows for the
                            ' customer, including the one just inserted in this transaction. An
                            ' existing 100 plus an imported 250 gives 350. decYTDPurch counts only
                            ' non-history invoices from the year start, so this import leaves it
                            ' unchanged.
                            SQupBalDue.Parameters.AddWithValue("@SQCustomer", strCustName)
                            ' The start of the current year bounds the YTD purchases sum.
                            SQupBalDue.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                            SQupBalDue.ExecuteNonQuery()

                        End If

                    End If

                End If
            Next 'loop at bottom of flex - NEXT

            'all done commit:
            SQtran.Commit()

            ' Reached only when every row has been written and committed.
            fProgress.Close()

            'rtn the forms:
            MainForm.RefreshAllForms()

        Catch ex As Exception
            fProgress.Close()

            Try
                ' As in the inventory import, rollback failures are swallowed so the original
                ' error reaches the dialog.
                If SQtran IsNot Nothing Then SQtran.Rollback()
            Catch
            End Try

            ErrorDialog.Show(ex, Me)
        Finally
            'try to release these:
            fProgress.Close()
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try

        End Try
    End Sub

    ''' <summary>
    ''' Takes the first two characters and accepts "07" or "08". "0821234" returns True, while
    ''' "+2782..." or " 0712" with a leading space returns False, and a one-character string never
    ''' matches.
    ''' </summary>
    Private Function IsCellPhonePrefix(ByVal Number As String) As Boolean
        Dim strCellPrefix As String = Mid(Number, 1, 2)
        If StrComp("07", strCellPrefix, CompareMethod.Text) = 0 Then
            Return True
        ElseIf StrComp("08", strCellPrefix, CompareMethod.Text) = 0 Then
            Return True
        Else
            Return False
        End If
    End Function

End Class
