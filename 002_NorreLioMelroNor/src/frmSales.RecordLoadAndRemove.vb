' These are the navigation, record, load and remove handlers of the sales form, working on
' invoices, sales orders and quotes according to TransactionType. Previous and Next look up the
' neighbouring document ID for the current type, clear the form and hand the ID to LoadInv or
' LoadDocument. Record runs a series of validations and prompts, prunes blank grid rows and then
' passes the document to ProcessDocument or ProcessInvoice. Remove marks a sales order or quote as
' cleared instead of deleting it. Every database step shares the form-level connection cn, opening
' it only when needed and closing it in a Finally block.
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Tax


Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

	'================
	' OBJECTS/CLASSES
	'================

	'==================
	' MODULE-LEVEL VARS
	'==================

    Private Sub mnuNavPreviousNumber_Click(ByVal sender As Object, _
                                           ByVal e As System.EventArgs) Handles btnPrev.Click, _
                                                                                mnuNavPreviousNumber.Click
        Try

            ' cn is opened only if it is not already open. LoadDocument closes the same connection
            ' in its own Finally block, so the closing check below usually finds it already
            ' closed.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'GETTING LAST DOCUMENT NUMBER FROM DATABASE 
            Select Case TransactionType
                ' Only invoices with bitHistoryTrans = 0 take part in navigation.
                Case SalesType.Invoice
                    ' The IDs are compared as strings under the column's collation, so they sort
                    ' in numeric order only when they share a fixed width. For example, '9' sorts
                    ' after '10'.
                    Dim sqDocNumber As New SqlClient.SqlCommand("SELECT MAX(strInvDocID) FROM tblInvoiceDoc WHERE strInvDocID < @SQDocNumber AND bitHistoryTrans = 0", cn)
                    sqDocNumber.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    Dim DocNumber As String

                    ' The lookup runs before ClearForm. When no earlier document exists, the
                    ' failing conversion therefore fires while the current document is still on
                    ' screen, and nothing is cleared.
                    DocNumber = sqDocNumber.ExecuteScalar()
                    ' If ClearForm(False) reports False, nothing is loaded and
                    ' RetrieveCustomerSettings is skipped.
                    If Not ClearForm(False) Then Exit Sub
                    LoadInv(DocNumber)
                ' Sales orders and quotes share tblOrderDoc and are told apart by intDocType, 1
                ' for orders and 2 for quotes. Documents already removed (bitCleared = 1) are
                ' stepped over.
                Case SalesType.SalesOrder
                    Dim sqDocNumber As New SqlClient.SqlCommand("SELECT MAX(strOrdDocID) FROM tblOrderDoc WHERE strOrdDocID < @SQDocNumber AND intDocType = 1 and bitCleared = 0", cn)
                    sqDocNumber.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    Dim DocNumber As String

                    DocNumber = sqDocNumber.ExecuteScalar()
                    If Not ClearForm(False) Then Exit Sub
                    LoadDocument(DocNumber)
                Case SalesType.Quote
                    Dim sqDocNumber As New SqlClient.SqlCommand("SELECT MAX(strOrdDocID) FROM tblOrderDoc WHERE strOrdDocID < @SQDocNumber AND intDocType = 2 and bitCleared = 0", cn)

                    sqDocNumber.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    Dim DocNumber As String

                    DocNumber = sqDocNumber.ExecuteScalar()
                    If Not ClearForm(False) Then Exit Sub
                    LoadDocument(DocNumber)
            End Select
            ' Runs only after a successful load, so the customer-dependent settings match the
            ' document now shown.
            RetrieveCustomerSettings()

        Catch ex As InvalidCastException
            ' Running off either end leaves a NULL that cannot be assigned to a String, which
            ' ends up at this message.
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' This mirrors the Previous handler but takes the smallest ID above the current one. When
    ''' txtDocNumber is blank, every stored ID compares greater than the empty string, so Next lands
    ''' on the lowest ID of that type.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(ByVal sender As System.Object, _
                                       ByVal e As System.EventArgs) Handles btnNext.Click, _
                                                                            mnuNavNextNumber.Click
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'GETTING FIRST DOCUMENT NUMBER AFTER CURRENT ONE FROM DATABASE
            Select Case TransactionType
                Case SalesType.Invoice
                    Dim sqDocNumber As New SqlClient.SqlCommand("SELECT MIN(strInvDocID) FROM tblInvoiceDoc WHERE strInvDocID > @SQDocNumber AND bitHistoryTrans = 0", cn)
                    sqDocNumber.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    Dim DocNumber As String

                    DocNumber = sqDocNumber.ExecuteScalar()
                    If Not ClearForm(False) Then Exit Sub
                    LoadInv(DocNumber)
                Case SalesType.SalesOrder
                    Dim sqDocNumber As New SqlClient.SqlCommand("SELECT MIN(strOrdDocID) FROM tblOrderDoc WHERE strOrdDocID > @SQDocNumber AND intDocType = 1 and bitCleared = 0", cn)
                    sqDocNumber.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    Dim DocNumber As String

                    DocNumber = sqDocNumber.ExecuteScalar()
                    If Not ClearForm(False) Then Exit Sub
                    LoadDocument(DocNumber)
                Case SalesType.Quote
                    Dim sqDocNumber As New SqlClient.SqlCommand("SELECT MIN(strOrdDocID) FROM tblOrderDoc WHERE strOrdDocID > @SQDocNumber AND intDocType = 2 and bitCleared = 0", cn)
                    sqDocNumber.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                    Dim DocNumber As String

                    DocNumber = sqDocNumber.ExecuteScalar()
                    If Not ClearForm(False) Then Exit Sub
                    LoadDocument(DocNumber)
            End Select

            RetrieveCustomerSettings()

        Catch ex As InvalidCastException
            ' MIN returns NULL when no higher ID qualifies, and this is the message that results.
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuFileRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRecord.Click, btnRecord.Click
        ' Commits any cell still being edited, so the grid checks below read the value the user
        ' typed.
        flxSales.FinishEditing()

        Try
            ' All checks in this block throw. The Catch shows the first failure and leaves before
            ' any prompt or database work.
            If Len(txtCustName.Text) = 0 Then
                Throw New InvalidUserOperationException("Please select a Customer to continue.")
            End If

            If blnCreditHold And TransactionType <> SalesType.Quote Then
                Throw New InvalidUserOperationException("Customer is on credit hold. No further sales can be made to this customer.")
            End If

            If Len(txtDocNumber.Text) = 0 Then
                Throw New Exception("Can't Process Without Doc Number.")
            End If
            ' Example: a subtotal of -5 with a total of 3 is rejected here. A zero on either side
            ' passes both sign checks.
            If nudSubTotal.Value < 0 And nudTotal.Value > 0 Then
                Throw New InvalidUserOperationException("Subtotal can't be less than zero when total is positive. Please check your tax codes and amounts.")
            End If
            If nudSubTotal.Value > 0 And nudTotal.Value < 0 Then
                Throw New InvalidUserOperationException("Subtotal can't be greater than zero when total is less than zero. Please check your tax codes and amounts.")
            End If


            If TransactionType = SalesType.Invoice Then
                ' An invoice needs a payment method. Only index 0 is exempt from choosing a GL
                ' account.
                If cboPayment.SelectedIndex < 0 Then
                    Throw New InvalidUserOperationException("Please select a payment method to continue.")
                End If

                If cboPayment.SelectedIndex <> 0 Then 'Not account credit
                    If Len(txtAcctNumber.Text) = 0 Then
                        Throw New InvalidUserOperationException("Please select a GL Account to process Receipt to.")
                    End If
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        'CHECK FOR DOCUMENT DATES
        If dtpDocDate.Value > DateAdd(DateInterval.Day, 7, mSysVariables.dteSessionDate) Then
            ' With a session date of the 10th, a document date after the 17th prompts here, and
            ' one before the 3rd prompts below. Only OK continues.
            If MessageBox.Show("The transaction date you have selected is more than 7 days beyond your session date. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End If
        If dtpDocDate.Value < DateAdd(DateInterval.Day, -7, mSysVariables.dteSessionDate) Then
            If MessageBox.Show("The transaction date you have selected is more than 7 days before your session date. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
        End If


        'CHECKING FOR REFERENCE NUMBERS FROM CUSTOMER DEFAULTS
        '1- ALERT IF ONE IS NOT SUPPLIED
        '2- ALERT IF IT ALREADY EXISTS

#Region "Checking Reference Numbers"
        ' Trim makes a whitespace-only reference count as blank. Alert lets the user choose,
        ' Enforce blocks, and any other setting lets a blank reference through.
        If Len(Trim(txtReference.Text)) = 0 Then
            If ReferenceNumberRequired = PL_RefReq.Alert Then
                If MessageBox.Show("Reference Number is Blank. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
            ElseIf ReferenceNumberRequired = PL_RefReq.Enforce Then
                MessageBox.Show("Your system administrator has determined that reference numbers cannot be left blank. Please add the appropriate reference number and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
        End If

        ' This test does not trim, so a whitespace-only reference still goes through the duplicate
        ' check.
        If Len(txtReference.Text) > 0 Then
            ' Quotes are never checked for duplicates, and a ReferenceCheckEnforced value of 0
            ' turns the check off.
            If ReferenceCheckEnforced <> 0 And TransactionType <> SalesType.Quote Then
                Try
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    ' The reference is matched for the same customer across all invoices and sales
                    ' orders, cleared or not. Quotes are not searched. Each parameter is supplied
                    ' twice because every placeholder name is used only once in the query text.
                    Dim CommandRefCheck As New SqlClient.SqlCommand("SELECT strInvDocID FROM tblInvoiceDoc WHERE (strReference = @SQRef1) AND (strCustName = @SQCustName1) UNION ALL SELECT strOrdDocID FROM tblOrderDoc WHERE (strReference = @SQRef2) AND (intDocType = 1) AND (strCustName = @SQCustName2)", cn)

                    Dim ExistingRef As String = ""
                    CommandRefCheck.Parameters.AddWithValue("@SQRef1", txtReference.Text)
                    CommandRefCheck.Parameters.AddWithValue("@SQRef2", txtReference.Text)
                    CommandRefCheck.Parameters.AddWithValue("@SQCustName1", txtCustName.Text)
                    CommandRefCheck.Parameters.AddWithValue("@SQCustName2", txtCustName.Text)

                    Using DR As SqlClient.SqlDataReader = CommandRefCheck.ExecuteReader
                        If DR.HasRows = True Then
                            While DR.Read = True
                                ' Matching IDs are joined with spaces to be listed in the prompt.
                                ExistingRef += CStr(DR(0)) & " "
                            End While
                            DR.Close()
                        Else
                            ' With no matches, Exit Try jumps to the Finally block, which closes
                            ' cn. Record then carries on to the grid checks instead of leaving.
                            Exit Try
                        End If
                    End Using

                    ' A nonzero setting other than Alert or Enforce lets a duplicate through
                    ' without a prompt.
                    If ReferenceCheckEnforced = PL_RefCheck.Alert Then
                        If MessageBox.Show("Reference Number is also in the following documents: " & ExistingRef & ". Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                            Exit Sub
                        End If
                    ElseIf ReferenceCheckEnforced = PL_RefCheck.Enforce Then
                        MessageBox.Show("Your system administrator has determined that reference numbers cannot be used twice. This reference number also appears in: " & ExistingRef & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Exit Sub
                    End If
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me)
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End Try
            End If
        End If

#End Region

        '1. DONT ALLOW SAVE IF GRID IS EMPTY OR ITEMS ARE ENTERED WITH 0 QTY
        '2 if taxes are set up at all and tax code field is empty
        '3 FILTER THE GRID AND REMOVE ALL EMPTY LINES
        '4 TOTALS MUST BALANCE NUD.TOTAL AND NUD.SUB+NUD.VAT

        'Filter Grid and remove empty lines
        'THEN check if there aren't empty lines or tax codes set up
        Try
            Dim blnEnteredLine As Boolean = False

            ' The loop runs backwards so that removing a row does not shift rows not yet visited;
            ' row 0 is never examined. Example: with rows 1 to 3 and row 2 lacking a part, i=3 is
            ' kept, i=2 is removed and i=1 is kept.
            For i As Integer = flxSales.Rows.Count - 1 To 1 Step -1
                If Len(CStr(flxSales(i, COL_SZPART))) > 0 Then
                    blnEnteredLine = True
                Else
                    flxSales.Rows.Remove(i)
                End If
            Next

            ' blnEnteredLine is set only when at least one row has a part, so a grid with only
            ' blank rows ends up here after being emptied.
            If Not blnEnteredLine Then
                Throw New InvalidUserOperationException("Please Enter at Least 1 Valid Line to Continue.")
            End If

            ' Line numbers in the messages are row indices taken after the pruning, so they match
            ' the rows the user now sees.
            For i As Integer = 1 To flxSales.Rows.Count - 1
                If CDec(flxSales(i, COL_DBLQTY)) = 0 Then
                    Throw New InvalidUserOperationException("Line #" & i & " Does Not Have a Quantity.")
                End If
                ' A missing tax code matters only when oTaxCodes reports that taxes are set up.
                If Len(CStr(flxSales(i, COL_SZTAXCODE))) = 0 And Not oTaxCodes.TaxNotSetup Then
                    Throw New InvalidUserOperationException("Line #" & i & " does not have a tax code.")
                End If
            Next

            ' This is an exact decimal comparison. For example, a subtotal of 100.00 with VAT of
            ' 15.00 requires a total of exactly 115.00.
            If nudTotal.Value <> (nudSubTotal.Value + nudVAT.Value) Then
                Throw New InvalidUserOperationException("Document Totals do not balance. Transaction cancelled.")
            End If


            If flxSales.Rows.Count = 1 Then
                Throw New InvalidUserOperationException("Transaction cancelled. No valid items were found to process.")
            End If


        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Blank rows may already have been removed when a check fails, so the grid is passed
            ' to ValidateGridAddNewIfNeeded before leaving.
            ValidateGridAddNewIfNeeded()
            Exit Sub
        End Try

        'PROCESS TRANSACTION:


        Select Case TransactionType
            ' Quotes and sales orders share ProcessDocument; invoices go to ProcessInvoice.
            Case SalesType.Quote
                ProcessDocument()
            Case SalesType.SalesOrder
                ProcessDocument()
            Case SalesType.Invoice
                ProcessInvoice()
            Case Else
                MessageBox.Show("Transaction type could not be determined. This is a serious error.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select

        ' Clears the flag that LoadDocument raises when a loaded line has no stored tax object.
        If blnTaxCodeChanged = True Then
            blnTaxCodeChanged = False
        End If

    End Sub

    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.EnabledChanged
        ' Keeps the menu item's enabled state in step with the Record button.
        mnuFileRecord.Enabled = btnRecord.Enabled
    End Sub


    ''' <summary>
    ''' Loads a tblOrderDoc header and its lines into the form. On any failure it shows the error
    ''' and clears the form, and it always restores grid redraw and closes cn.
    ''' </summary>
    Friend Sub LoadDocument(ByVal DocNumber As String)
        'LOADING EXISTING TRANSACTION:

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ResetDateCombo() 'RESETTING DATE COMBO SO SELECTED TEXT DOESNT AFFECT LOADED DATES

            ' blnDontCalcTotals is set before the grid is filled. It is set back to False only in
            ' the Catch block, so after a successful load it stays True.
            blnDontCalcTotals = True
            ' blnPosted marks the form as holding a loaded document, which mnuFileRemove requires
            ' before it will offer removal.
            blnPosted = True
            ' Cutting the row count to 1 leaves only row 0 and drops any previous lines.
            flxSales.Rows.Count = 1

            ' Header and detail fields are read by ordinal position from SELECT *, so they depend
            ' on the column order of tblOrderDoc and tblOrderDocDT.
            Dim sqHeaders As New SqlClient.SqlCommand("SELECT * FROM tblOrderDoc WHERE strOrdDocID = @SQDocNumber", cn)
            Dim sqDetail As New SqlClient.SqlCommand("SELECT * FROM tblOrderDocDT WHERE strOrdDocID = @SQDocNumber ORDER BY intLineNo", cn)
            sqHeaders.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            sqDetail.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            Using drHeaders As SqlClient.SqlDataReader = sqHeaders.ExecuteReader
                ' The result of Read is not tested. For an ID with no header row, reading
                ' drHeaders(0) throws, which leads to the Catch and a cleared form.
                drHeaders.Read()
                txtDocNumber.Text = drHeaders(0)
                dtpDocDate.Value = drHeaders(3)
                dtpReqDate.Value = drHeaders(4)
                txtCustName.Text = drHeaders(6)
                txtCustomerInfo.Text = drHeaders(7)
                txtShipTo.Text = drHeaders(8)
                txtReference.Text = drHeaders(9)
                nudSubTotal.Value = drHeaders(10)
                nudVAT.Value = drHeaders(11)
                nudTotal.Value = drHeaders(12)
                txtNotes.Text = drHeaders(13)
                If Not drHeaders.IsDBNull(17) Then
                    ' The salesperson is matched by prefix with FindString. A name absent from the
                    ' list gives -1, which leaves no selection.
                    cboSalesPerson.SelectedIndex = cboSalesPerson.FindString(drHeaders(17))
                Else
                    cboSalesPerson.SelectedIndex = -1
                End If
                txtAddInfo.Text = drHeaders(18)
                drHeaders.Close()
            End Using

            ' Redraw is turned off while the rows are added. The Finally block turns it back on
            ' even if loading fails.
            flxSales.Redraw = False
            Using drDetail As SqlClient.SqlDataReader = sqDetail.ExecuteReader
                While drDetail.Read
                    Dim r As C1.Win.C1FlexGrid.Row = flxSales.Rows.Add

                    ' Detail fields map by ordinal to grid columns by number, not through the COL_
                    ' constants that Record uses.
                    r(1) = CStr(drDetail(2))
                    r(2) = CStr(drDetail(3))
                    r(3) = CStr(drDetail(4))
                    r(4) = CDec(drDetail(5))

                    ' Detail field 5 is written to grid column 4 above and to column 13 here.
                    r(13) = CDec(drDetail(5))
                    r(14) = CDec(drDetail(6))

                    r(5) = CStr(drDetail(7))
                    r(11) = CInt(drDetail(8))
                    r(8) = CDec(drDetail(11))
                    r(6) = CDec(drDetail(9))
                    r(9) = CDec(drDetail(10))
                    If Not drDetail.IsDBNull(14) Then
                        r(7) = CStr(drDetail(14))
                    Else
                        r(7) = ""
                    End If

                    ' A line with no stored tax object raises blnTaxCodeChanged whenever taxes are
                    ' set up; Record clears the flag after processing.
                    If oTaxCodes.TaxNotSetup = False And IsDBNull(drDetail(15)) = True Then
                        If blnTaxCodeChanged = False Then
                            blnTaxCodeChanged = True
                        End If
                    End If

                    If Not drDetail.IsDBNull(15) Then
                        Try
                            ' Field 15 holds a serialized tax object. A SerializationException is
                            ' ignored, leaving column 10 empty for that line, while any other
                            ' error is rethrown to the outer Catch.
                            r(10) = modTxFunctions.TaxObjectDeserialize(CType(drDetail(15), Byte()))
                        Catch ex As System.Runtime.Serialization.SerializationException
                        Catch ex As Exception
                            Throw ex
                        End Try
                    End If
                End While
                drDetail.Close()
            End Using
            ' Runs only when the header and every line loaded without error.
            LockDownAfterRecord()
            txtNotes.Focus()

        Catch ex As Exception
            ' On failure the totals flag is released and the form is cleared, discarding any
            ' partly loaded lines.
            blnDontCalcTotals = False
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        Finally
            flxSales.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' These steps run after the Try, so they happen whether the load succeeded or the form was
        ' cleared.
        RetrieveCustomerSettings()
        flxSales.AutoSizeRows()

    End Sub


    Private Sub mnuFileRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRemove.Click
        ' Removal is offered only for a loaded sales order or quote; invoices are ignored here.
        If blnPosted = True And TransactionType <> SalesType.Invoice Then
            If MessageBox.Show("Are you sure you wish to remove this document?" & vbCrLf & _
                        "Your user ID will be logged as part of this transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If
            Select Case TransactionType
                Case SalesType.SalesOrder
                    RemoveDocument()
                Case SalesType.Quote
                    RemoveDocument()
            End Select
        End If
    End Sub

    Private Sub RemoveDocument()
        ' RemoveDocument refuses invoices itself, whatever the caller checked.
        If TransactionType = SalesType.Invoice Then Exit Sub 'JUST IN CASE
        Dim sqTran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' The header update, the allocation sync and the open-orders total below succeed or
            ' fail together in one transaction.
            sqTran = cn.BeginTransaction()

            ' The document is marked as cleared, not deleted, with the removing user and today's
            ' date. The navigation queries then skip it because they require bitCleared = 0.
            Dim MyCommand As New SqlClient.SqlCommand("UPDATE tblOrderDoc SET dteSystemDate = @SQDate, strUserName = @SQUser, bitCleared = 1 WHERE strOrdDocID = @SQDocNumber", cn, sqTran)
            MyCommand.Parameters.AddWithValue("@SQDate", Date.Today)
            MyCommand.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            MyCommand.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)

            MyCommand.ExecuteNonQuery()
            If TransactionType = SalesType.SalesOrder Then


                Dim oAllocated As New clInvAllocated
                ' Only sales orders have their allocations synced, and this runs inside the same
                ' transaction.
                oAllocated.SyncAllocated(sqTran, False, txtDocNumber.Text, Nothing)

                ' The customer's open-orders figure is recomputed from every uncleared sales
                ' order. Because bitCleared was set above, this document is already excluded.
                ' Example: open orders of 100 and 250, with the 250 one being removed, give 100;
                ' ISNULL gives 0 when none remain.
                Dim MyDecUpdate As New SqlClient.SqlCommand("UPDATE tblCustomers SET decOpenOrders = " & _
                             "(SELECT ISNULL(SUM(decTotal),0) FROM tblOrderDoc WHERE strCustName = @SQCust1 AND bitCleared = 0 AND intDocType = 1) " & _
                             "WHERE strCustName = @SQCust2", cn, sqTran)
                MyDecUpdate.Parameters.AddWithValue("@SQCust1", txtCustName.Text)
                MyDecUpdate.Parameters.AddWithValue("@SQCust2", txtCustName.Text)
                MyDecUpdate.ExecuteNonQuery()
            End If

            sqTran.Commit()

        Catch ex As Exception
            ' A failed rollback is ignored so that the original error is still shown.
            Try
                If Not sqTran Is Nothing Then
                    sqTran.Rollback()
                End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ' On failure the form keeps the document, and no other forms are refreshed.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Other open forms are refreshed only after a successful commit, and then the form is
        ' cleared.
        MainForm.RefreshAllForms()
        ClearForm(True)
    End Sub

End Class
