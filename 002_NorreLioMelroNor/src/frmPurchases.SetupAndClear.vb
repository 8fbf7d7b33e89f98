' Sets up and resets the purchase entry form for invoices, orders and requisitions. LoadTheForm
' opens the shared connection and reads the next document and cheque numbers and the company
' options into form-level fields. It then shapes the controls for TransactionType and ends by
' calling ClearForm(True). ClearForm resets the flags, dates, payment source and grid, then shows
' the number from GetNextDocNumber; unless forced, it first asks before discarding an unposted
' grid. LockDownAfterRecord sets blnPosted and freezes editing after recording, so a later
' ClearForm skips that prompt, and vendor lookup clears, picks a vendor and reopens the grid.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports System.IO
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Marketing
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Tax
Imports NorreLio.Obberen.Payroll

Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs once while the form loads, filling form-level fields that ClearForm, GetNextDocNumber
    ''' and the payment handlers read later. Any error in the outer Try shows a dialog and closes
    ''' the form, but ClearForm(True) still runs after the Finally block.
    ''' </summary>
    Private Sub LoadTheForm()
        Dim LinkedAccounts As clLinkedAccounts
        Try
            ' Need to check connection state as it prevents the non vital cn.close in the finally from closing it.
            ' E.g. when this form is being loaded again during a document purchase invoice
            If cn.State <> ConnectionState.Open Then
                ' Opened only when not already open, so a connection already in use is not opened
                ' twice.
                cn.Open()
            End If
            Dim cmd As SqlCommand

            ' set up for spell checking only if not already set up
            Try
                ' Spell checking is skipped while the shared dictionary mode is
                ' ManagementReporter.
                If PL_CurrentSpellCheckDictionary <> PL_SpellCheckMode.ManagementReporter Then
                    C1SpellChecker1.SetActiveSpellChecking(txtNotes, True)
                    C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & GetCurrentDictionaryFileName()
                    ' set up custom dictionary file 
                    C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\" & "CustomDict.dct"
                End If
            Catch ex As Exception
                ' The inner Try keeps a spell-check setup failure from stopping the rest of the
                ' load; the error is shown and loading continues.
                ErrorDialog.Show(ex, Me)
            End Try

            tslCoName.Text = PL_CurrentCompanyName
            'Disable the menu item
            mnuFileFormsSetup.Enabled = PL_oCurrentUser.CompanySetup
            'Now set it to the current Document/Purchase type
            Select Case TransactionType
                ' Invoices keep every menu item and button; the other two types hide the actions
                ' that do not apply to them.
                Case PurchaseType.PurchaseInvoice
                    Me.Text = "Purchase Invoice"
                Case PurchaseType.PurchaseOrder
                    Me.Text = "Purchase Order"
                    mnuEditCredit.Visible = False 'No need for credit notes on a quote
                    btnCredit.Visible = False
                    mnuReportJournalEntry.Visible = False 'No need for journal entries on orders
                    btnJournal.Visible = False
                    mnuPurchasesCenters.Visible = False
                    btnCenters.Visible = False
                Case PurchaseType.Requisition
                    Me.Text = "Purchase Requisition"
                    ' Requisitions also lose Convert, which orders keep because they can become
                    ' invoices.
                    mnuFileConvert.Visible = False 'no conversion to any other document from a requisition
                    btnConvert.Visible = False
                    mnuEditCredit.Visible = False 'No need for credit notes on a requisition
                    btnCredit.Visible = False
                    mnuReportJournalEntry.Visible = False 'No need for journal entries on a requisition
                    btnJournal.Visible = False
                    mnuPurchasesCenters.Visible = False
                    btnCenters.Visible = False
            End Select

            'Fetch the next codes by peeking into the DB
            cmd = New SqlCommand("SELECT ISNULL(MAX(lngPINumber), 0) + 1," & _
                                 "ISNULL(MAX(lngPONumber), 0) + 1," & _
                                 "ISNULL(MAX(lngCHNumber), 0) + 1," & _
                                 "ISNULL(MAX(lngDNNumber), 0) + 1," & _
                                 "ISNULL(MAX(lngRQNumber), 0) + 1 " & _
                                 "FROM tblLastIDs", cn)
            ' run the command
            Using dr As SqlDataReader = cmd.ExecuteReader
                ' set form level variables
                dr.Read()
                ' An aggregate query with no GROUP BY always returns exactly one row, so this Read
                ' always has data. ISNULL makes an empty table yield 1 for each counter; a highest
                ' stored PI number of 41 yields 42.
                lngNextPINumber = dr.Item(0)
                lngNextPONumber = dr.Item(1)
                ' lngNextCheque is later shown as the payment source text, e.g. "Cheque 42", when
                ' Cheque is the chosen payment.
                lngNextCheque = dr.Item(2)
                lngNextDNNumber = dr.Item(3)
                lngNextRQNumber = dr.Item(4)
                dr.Close()
            End Using

            'Fill the delivery locations
            cboDelLocations.Items.Add("<< Default >>")
            ' Index 0 is the "<< Default >>" entry added just above, which ClearForm selects, so
            ' the real locations start at index 1 in name order.
            cmd = New SqlCommand("SELECT strLocName FROM tblCompanyLoc ORDER BY strLocName", cn)
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read()
                    cboDelLocations.Items.Add(CStr(dr.Item(0)))
                End While
                dr.Close()
            End Using

            'Now get the various Company Options
            Try
                ' If the options cannot be read, the error is reported below and the form closes,
                ' rather than working on default options.
                cmd = New SqlCommand("SELECT strAutoPI,strAutoPO,intReqPay,bitInvPay,strAutoRQ,bitPCPurch,intProcessDocsP,bitIsVendAttchEmailPassword FROM tblCoOpts", cn)
                ' If tblCoOpts has several rows the last one wins; if it has none, these fields
                ' keep whatever values they already held.
                Using dr As SqlDataReader = cmd.ExecuteReader
                    While dr.Read()
                        strAutoPI = dr.Item(0)
                        strAutoPO = dr.Item(1)
                        ' intReqDays is the number of days ClearForm adds to the session date to
                        ' get the default required date.
                        intReqDays = CInt(dr.Item(2))
                        blnPaymentsEnabled = CBool(dr.Item(3))
                        strAutoRQ = CStr(dr.Item(4))
                        blnAutoCenters = CBool(dr.Item(5))
                        ReferenceProcessDocsPurchases = CInt(dr.Item(6))
                        ' Read by column name rather than position, but it is the eighth column of
                        ' the same SELECT.
                        PL_IsVendAttchEmailPassword = CBool(dr.Item("bitIsVendAttchEmailPassword"))
                    End While
                    dr.Close()
                End Using
            Catch ex As Exception
                ' Rethrowing sends the failure to the outer Catch, which shows it and closes the
                ' form.
                Throw
            End Try
            ' Tax codes are loaded for the purchases side on the open connection and kept in
            ' oTaxCodes for later use.
            oTaxCodes = New clTaxCodes(modTxFunctions.PL_TaxType.Purchases, cn)
            If oTaxCodes.TaxNotSetup = True Then
                ' With no tax set up, the tax code and tax total grid columns are hidden instead
                ' of showing empty values.
                flxPurchases.Cols(C_PUTaxCode).Visible = False
                flxPurchases.Cols(C_PUTotalTax).Visible = False
            End If
            'Get the current default inventory location set for this user 
            strDefaultInvLocation = PL_oCurrentUser.DefaultInvLocation
            LinkedAccounts = New clLinkedAccounts(dteSessionDate)
            ' The default bank from the linked accounts fills the payment account boxes until the
            ' user picks another account with cmdPaymentAcct.
            txtAcctNumber.Text = CStr(LinkedAccounts.DefaultBank)
            txtAcctDesc.Text = LinkedAccounts.DefaultBankDESC
            'Get user stats like the payment method last used, no of copies to print, last entry type editing was done in
            txtNoCopies.Text = CStr(PL_UserSettings.NoPurchCopies)
            If blnPaymentsEnabled Then
                ' The payment method the user last used is selected by exact text; if it is not
                ' found, FindStringExact returns -1 and nothing is selected.
                cboPayment.SelectedIndex = cboPayment.FindStringExact(PL_UserSettings.PurchPayVia)
            Else
                'Payments method is not enabled
                cboPayment.SelectedIndex = 0 'Zer0 index here means None is selected
                cboPayment.Enabled = False
                toolPayment.Visible = False
            End If
            Select Case PL_UserSettings.PurchEntryMode
                Case PL_PurchSalesModeType.Inventory
                    ' PerformClick raises the toolbar button's own click handler, so the entry
                    ' mode the user last used is restored exactly as if they had clicked it.
                    tsbInventory.PerformClick()
                Case PL_PurchSalesModeType.Non_Inventory
                    tsbServices.PerformClick()
                Case PL_PurchSalesModeType.Journal
                    tsbJournal.PerformClick()
                Case Else
                    ' Any unrecognised saved mode falls back to the combined mode.
                    tsbAllCombined.PerformClick()
            End Select
            Select Case TransactionType
                Case PurchaseType.PurchaseInvoice
                    ' For invoices this shows toolPayment even when the payments-disabled branch
                    ' above hid it.
                    toolPayment.Visible = True
                Case PurchaseType.PurchaseOrder
                    toolPayment.Visible = False
                Case PurchaseType.Requisition
                    toolPayment.Visible = False
            End Select

            'Add the type of doc to the bottom
            lblDocType.Text = UCase(Me.Text)

        Catch exp As Exception
            ' A failure here leaves the form unusable, so it is closed after the error is shown.
            ErrorDialog.Show(exp, Me)
            Me.Close()
        Finally
            Try
                ' cn.State is tested as a number here, so any state other than Closed (0) counts
                ' as true and the connection is closed.
                If cn.State Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        ' Forced clear: no discard prompt, and it fills the dates, payment source, notes and
        ' document number from the values loaded above.
        ClearForm(True)
    End Sub

    Private Sub btnHome_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click
        ' Restores the main window if it is minimised before bringing it forward.
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Normalises the copy count when focus leaves and saves it as the user's purchase copy
    ''' setting. An empty box, "0" or text that Int cannot convert all become "1".
    ''' </summary>
    Private Sub txtNoCopies_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtNoCopies.Leave
        If Len(txtNoCopies.Text) = 0 Then txtNoCopies.Text = "1"
        Try
            ' Int throws on text it cannot convert, and the Catch maps that to 1 as well.
            If Int(CObj(txtNoCopies.Text)) <= 0 Then txtNoCopies.Text = "1"
        Catch ex As Exception
            txtNoCopies.Text = "1"
        End Try
        ' Only reached after the box holds a positive whole number, so CInt here receives a valid
        ' count.
        PL_UserSettings.NoPurchCopies = CInt(txtNoCopies.Text)
    End Sub

    ''' <summary>
    ''' Filters typing in the copies box to digits and backspace; other keys are marked handled and
    ''' never reach the box.
    ''' </summary>
    Private Sub txtNoCopies_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtNoCopies.KeyPress
        If Not Char.IsNumber(eventArgs.KeyChar) Then
            ' If not "Backspace" or "Numeric" key pressed...
            If eventArgs.KeyChar <> ChrW(8) Then
                ' ... Then ignore it...
                eventArgs.Handled = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resets the form for a new transaction and returns False only when the user declines to
    ''' discard unposted lines. ForceClear True skips the prompt; after LockDownAfterRecord,
    ''' blnPosted also skips it.
    ''' </summary>
    Private Function ClearForm(ByVal ForceClear As Boolean) As Boolean

        If blnPosted = False And ForceClear = False Then
            ' Row 0 is the grid header, so the search starts at row 1 and looks for the first row
            ' with anything in column 1.
            For i = 1 To flxPurchases.Rows.Count - 1
                If Len(CStr(flxPurchases(i, 1))) > 0 Then
                    ' OK leaves the loop and goes on clearing; Cancel falls through to Return
                    ' False, leaving the form untouched. Only the first filled row triggers the
                    ' prompt.
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> System.Windows.Forms.DialogResult.Cancel Then
                        Exit For
                    End If
                    Return False
                End If
            Next
        End If
        strREName = ""
        blnPosted = False
        blnDontCalcTotals = False
        blnAdjustingPO = False
        blnAdjustingRQ = False
        blnConvertingPO = False
        strConvertingDocNumber = ""
        blnConvertingRQ = False
        blnAdjustingInv = False
        blnTaxCodeChanged = False
        mnuEditChangeReferenceNotes.Enabled = False
        mnuViewConvDoc.Enabled = False


        'Reset the Date-Combo value, to the minimum accepted date
        'This is to overcome long standing dodgy-date issues by users, by resetting that date each time the form is cleared, for a new transation
        ResetDateCombo()
        ' Min and max are set before Value so the session date falls inside the allowed range when
        ' it is assigned.
        dtpDocDate.MinDate = dteEarliestAllowed
        dtpDocDate.MaxDate = dteMaximumAllowed
        dtpDocDate.Value = dteSessionDate
        dtpReqDate.MinDate = dteEarliestAllowed
        ' The default required date is the session date plus the company's required days; with
        ' intReqDays 14 it is two weeks after the session date.
        dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, dteSessionDate)
        cmdVendLookup.Enabled = True
        cboDelLocations.Enabled = True
        cboDelLocations.SelectedIndex = 0
        txtShipTo.ReadOnly = False
        txtVendInvNo.ReadOnly = False
        txtVendInvNo.Clear()
        txtNotes.Clear()
        ' Payment indexes are 0 none, 1 cash, 2 cheque, 3 EFT and 4 credit card. Only cheque shows
        ' its source text, and any payment shows the warning label.
        If TransactionType = PurchaseType.PurchaseInvoice Then
            Select Case cboPayment.SelectedIndex
                Case 1 'Is Cash
                    txtSource.Text = "Cash"
                    lblSource.Visible = False
                    txtSource.Visible = False
                    lblPayWarning.Visible = True
                Case 2 'Is Cheque
                    ' Uses the next cheque number read at load, e.g. lngNextCheque 42 gives
                    ' "Cheque 42".
                    txtSource.Text = "Cheque " & lngNextCheque
                    lblSource.Visible = True 'showing for clarity. Will be visible but not editable.
                    txtSource.Visible = True
                    lblPayWarning.Visible = True
                Case 4 'Is Credit Card
                    txtSource.Text = "Credit Card"
                    lblSource.Visible = False
                    txtSource.Visible = False
                    lblPayWarning.Visible = True
                Case 3 'is EFT
                    txtSource.Text = "EFT"
                    lblSource.Visible = False
                    txtSource.Visible = False
                    lblPayWarning.Visible = True
                Case Else
                    txtSource.Clear()
                    lblSource.Visible = False
                    txtSource.Visible = False
                    lblPayWarning.Visible = False
            End Select
        Else

            txtSource.Clear()
            lblSource.Visible = False
            txtSource.Visible = False
            lblPayWarning.Visible = False
        End If

        txtSource.ReadOnly = False
        dtpDocDate.Enabled = True
        dtpReqDate.Enabled = True
        txtNotes.ReadOnly = False
        btnRecord.Enabled = True
        btnSave.Enabled = False
        btnAdjust.Enabled = False
        btnCredit.Enabled = False

        mnuFileRemove.Enabled = False

        ' Payment selection is enabled only when the company allows payments on invoices.
        cboPayment.Enabled = blnPaymentsEnabled  'might or might not be re-enabled as below
        cmdPaymentAcct.Enabled = True
        mnuPurchaseDiscount.Enabled = True

        Select Case TransactionType
            Case PurchaseType.PurchaseInvoice
                btnOrderForm.Enabled = False
                mnuPurchaseOrderForm.Enabled = False
                btnConvert.Enabled = True 'ie Can convert to Cr Note
                txtVendInvNo.Visible = True
                lblRef.Visible = True
                cboPayment.Visible = True
                lblPayment.Visible = True

                'If no payment method is picked by the user, then dont bother with the account picker
                If cboPayment.SelectedIndex = 0 Then
                    txtAcctNumber.Visible = False
                    txtAcctDesc.Visible = False
                    cmdPaymentAcct.Visible = False
                Else
                    txtAcctNumber.Visible = True
                    txtAcctDesc.Visible = True
                    cmdPaymentAcct.Visible = True
                End If

                ' Notes start from the company's default text for this document type.
                txtNotes.Text = strAutoPI
                btnRecall.Enabled = True
            Case Else   ' OTHER than a Purchase Invoice Form, e.g Order, Requistion etc
                ' Orders can be converted, but requisitions cannot.
                If TransactionType = PurchaseType.PurchaseOrder Then btnConvert.Enabled = True 'Can olny be converted to a purchase invoice
                If TransactionType = PurchaseType.Requisition Then btnConvert.Enabled = False 'cannot be cnverted at all

                btnOrderForm.Enabled = True
                mnuPurchaseOrderForm.Enabled = True
                txtVendInvNo.Visible = False
                lblRef.Visible = False
                lblSource.Visible = False
                txtSource.Visible = False
                cboPayment.Visible = False
                lblPayment.Visible = False
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdPaymentAcct.Visible = False
                If TransactionType = PurchaseType.PurchaseOrder Then txtNotes.Text = strAutoPO
                If TransactionType = PurchaseType.Requisition Then txtNotes.Text = strAutoRQ
                btnRecall.Enabled = False
        End Select

        txtVendName.Clear()
        decDiscPct = CDec(0)
        intDiscDays = 0
        intDeliveryMethod = PL_DelMethod.CollectionByDepot
        strTaxCode = ""
        txtVendorInfo.Clear()
        txtVendInvNo.Clear()
        ' Setting the count to 1 drops every data row and keeps only the header; setting it to 2
        ' adds one empty entry row.
        flxPurchases.Rows.Count = 1
        flxPurchases.Rows.Count = 2
        flxPurchases.Select(1, 1, True)
        ' Editing stays off until a vendor is picked in cmdVendLookup_Click.
        flxPurchases.AllowEditing = False
        flxPurchases.AllowDelete = False
        ' Totals go to zero before GetNextDocNumber runs, so an invoice form always gets a PI
        ' number here and not a DN number.
        nudSubTotal.Value = 0
        nudVAT.Value = 0
        nudTotal.Value = 0
        mnuPurchasesCenters.Enabled = False
        btnAdditionalCosts.Enabled = False

        mnuNavPrevious.Enabled = False
        mnuNavNext.Enabled = False
        txtStatsAccBalance.Clear()
        txtStatsOpenOrders.Clear()
        txtStatsOpenQuotes.Clear()
        txtStatsCreditAvailable.Clear()
        'Get next doc number
        txtDocNumber.Text = GetNextDocNumber()

        ' Focus moves to vendor lookup because a vendor must be picked before lines can be
        ' entered.
        cmdVendLookup.Focus()
        Return True
    End Function

    Private Sub mnuFileNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ' Non-forced clear, so the user is asked before unposted lines are discarded.
        ClearForm(False)
    End Sub

    ''' <summary>
    ''' Called after a transaction is recorded. It sets blnPosted, which makes the next
    ''' ClearForm(False) skip the discard prompt, and makes the header, grid and notes read-only.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        'Resets a lot of things to finalize the transaction after recording. Or disables them

        blnPosted = True
        ' Cleared here as it is in ClearForm.
        strREName = ""
        cmdVendLookup.Enabled = False
        cboDelLocations.Enabled = False
        txtShipTo.ReadOnly = True
        dtpDocDate.Enabled = False
        dtpReqDate.Enabled = False
        txtVendInvNo.ReadOnly = True

        flxPurchases.AllowEditing = False
        flxPurchases.AllowDelete = False
        txtNotes.ReadOnly = True
        txtSource.ReadOnly = True
        mnuEditChangeReferenceNotes.Enabled = True


        ' Stops totals being recalculated on the recorded document while it is displayed.
        blnDontCalcTotals = True
        btnAdjust.Enabled = True
        ' Remove is offered for recorded orders and requisitions but not for invoices.
        If TransactionType <> PurchaseType.PurchaseInvoice Then mnuFileRemove.Enabled = True

        btnRecord.Enabled = False
        mnuPurchaseDiscount.Enabled = False
        ' Orders and requisitions hide the payment controls; invoices keep them visible but
        ' disabled, so the recorded payment method can still be seen.
        If TransactionType <> PurchaseType.PurchaseInvoice Then
            cboPayment.Visible = False
            txtAcctNumber.Visible = False
            txtAcctDesc.Visible = False
            cmdPaymentAcct.Visible = False
            lblPayment.Visible = False
            btnSave.Enabled = False
            btnRecall.Enabled = False
            btnCredit.Enabled = False
        Else
            cboPayment.Enabled = False
            cmdPaymentAcct.Enabled = False
            btnSave.Enabled = False
            ' The second assignment wins, so Save ends up enabled for recorded invoices.
            btnSave.Enabled = True
            btnRecall.Enabled = True
            btnCredit.Enabled = True
        End If

        If TransactionType = PurchaseType.PurchaseInvoice Then
            ' Centers and additional costs apply to a recorded invoice only.
            mnuPurchasesCenters.Enabled = True
            btnAdditionalCosts.Enabled = True
        End If
        mnuNavPrevious.Enabled = True
        mnuNavNext.Enabled = True

    End Sub

    ''' <summary>
    ''' Keeps the account picker and source text in step with the chosen payment method, using the
    ''' same index meanings as ClearForm.
    ''' </summary>
    Private Sub cboPayment_SelectedIndexChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cboPayment.SelectedIndexChanged
        ' SelectedIndex is -1 when nothing is selected, for example when FindStringExact finds no
        ' match at load, and nothing changes then.
        If cboPayment.SelectedIndex < 0 Then Exit Sub
        If cboPayment.SelectedIndex = 0 Then
            txtAcctNumber.Visible = False
            txtAcctDesc.Visible = False
            cmdPaymentAcct.Visible = False
            txtSource.Clear()
            lblSource.Visible = False
            txtSource.Visible = False
            lblPayWarning.Visible = False
        Else
            txtAcctNumber.Visible = True
            txtAcctDesc.Visible = True
            cmdPaymentAcct.Visible = True

            Select Case cboPayment.SelectedIndex
                Case 1 'Is Cash
                    txtSource.Text = "Cash"
                    lblSource.Visible = False
                    txtSource.Visible = False
                Case 2 'Is Cheque
                    ' Shows the cheque number loaded from tblLastIDs; it is the only source shown
                    ' to the user.
                    txtSource.Text = "Cheque " & lngNextCheque
                    lblSource.Visible = True 'showing for clarity. Will be visible but not editable.
                    txtSource.Visible = True
                Case 4 'Is Credit Card
                    txtSource.Text = "Credit Card"
                    lblSource.Visible = False
                    txtSource.Visible = False
                Case 3 'is EFT
                    txtSource.Text = "EFT"
                    lblSource.Visible = False
                    txtSource.Visible = False
                Case Else
                    txtSource.Clear()
                    lblSource.Visible = False
                    txtSource.Visible = False


            End Select
            ' The warning shows for every index other than 0, including unknown ones that clear
            ' the source.
            lblPayWarning.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the account picker for payment accounts; the boxes change only when the dialog returns
    ''' OK, so Cancel keeps the current account.
    ''' </summary>
    Private Sub cmdPaymentAcct_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdPaymentAcct.Click
        Dim FM As frmAccountPicker
        FM = New frmAccountPicker(frmAccountPicker.AcctToFind.Payments, False, "")
        If FM.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            txtAcctNumber.Text = CStr(FM.intPickedAccount)
            txtAcctDesc.Text = FM.strPickedAccountDesc
        End If

    End Sub

    'Determine Next Avail Document Number
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        ' Builds the display number as a prefix plus the counter padded with zeros to nine digits.
        ' AddIncrement is added to the form-level counter first, so the change persists into later
        ' calls.
        Dim strDocNum As String = ""
        Dim strZeros As String
        Select Case TransactionType
            Case PurchaseType.PurchaseOrder
                lngNextPONumber += AddIncrement
                strZeros = ""
                ' The loop runs 9 minus the digit count times; 42 has two digits, so seven zeros
                ' are added, giving "PO-000000042". At nine or more digits the loop does not run
                ' and no padding is added.
                For i = 1 To 9 - Len(CStr(lngNextPONumber))
                    strZeros = strZeros & "0"
                Next i
                strDocNum = "PO-" & strZeros & CStr(lngNextPONumber)
                GetNextDocNumber = strDocNum
            Case PurchaseType.Requisition
                lngNextRQNumber += AddIncrement
                strZeros = ""
                For i = 1 To 9 - Len(CStr(lngNextRQNumber))
                    strZeros = strZeros & "0"
                Next i
                strDocNum = "RQ-" & strZeros & CStr(lngNextRQNumber)
                GetNextDocNumber = strDocNum
            Case Else    ' Add a PI/DN depending on value of invoice
                ' On an invoice form a total of zero or more takes a PI number, and a negative
                ' total takes a DN number from its own counter, e.g. a total of -50 with
                ' lngNextDNNumber 7 gives "DN-000000007".
                If nudTotal.Value >= 0 Then
                    lngNextPINumber += AddIncrement
                    strZeros = ""
                    For i = 1 To 9 - Len(CStr(lngNextPINumber))
                        strZeros = strZeros & "0"
                    Next i
                    strDocNum = "PI-" & strZeros & CStr(lngNextPINumber)
                Else
                    lngNextDNNumber += AddIncrement
                    strZeros = ""
                    For i = 1 To 9 - Len(CStr(lngNextDNNumber))
                        strZeros = strZeros & "0"
                    Next i
                    strDocNum = "DN-" & strZeros & CStr(lngNextDNNumber)
                End If
                GetNextDocNumber = strDocNum

        End Select
    End Function

    ''' <summary>
    ''' Starts a new transaction for a chosen vendor. It clears the form with a prompt, shows the
    ''' vendor picker, loads the vendor's settings and opens the grid for entry. Cancelling the
    ''' discard prompt or the picker ends it early.
    ''' </summary>
    Private Sub cmdVendLookup_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdVendLookup.Click
        Dim strVendName As String
        Dim frmLookup As frmVendorPicker
        Dim numRowActual As Integer

        Try
            'returns true if no clearing of form is required
            ' So dont show the picker is false
            If ClearForm(False) = False Then Exit Sub

            ' Reached only after the form has been cleared, so a cancelled picker leaves an empty
            ' form.
            frmLookup = New frmVendorPicker()
            If frmLookup.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            Else
                strVendName = frmLookup.strVendNamePicked
            End If
            txtVendName.Text = strVendName

            RetrieveVendorSettings()
            txtShipTo.ReadOnly = False
            flxPurchases.Rows.Count = 1
            flxPurchases.Rows.Count = 2
            ' Editing is turned on only after a vendor has been chosen.
            flxPurchases.AllowEditing = True
            flxPurchases.AllowDelete = True
            ' Automatically add the expense item to the first line if one has been set
            ' Must modify strExpenseItem AFTER clearform() is called.
            If Len(strExpenseItem) > 0 Then
                ' After the reset the grid holds a single entry row, so this is row 1.
                numRowActual = flxPurchases.Rows.Count - 1
                flxPurchases.Rows(numRowActual).Clear(ClearFlags.All)
                flxPurchases(numRowActual, 1) = strExpenseItem
                ' Runs the grid's after-edit handling for the line, as though the user had typed
                ' the item.
                FlxAfterEdit(1, numRowActual, False)
            Else
                flxPurchases.Focus()
                flxPurchases.Select(flxPurchases.Rows.Count - 1, 1, True)
                ' Processing mode decides how the first line starts: eAuto sends an Enter key to
                ' the focused grid, and eProcess calls the cell button handler for the entry row's
                ' item column directly.
                If ReferenceProcessDocsPurchases = PL_Processing.eAuto Then
                    SendKeys.Send("{ENTER}")
                ElseIf ReferenceProcessDocsPurchases = PL_Processing.eProcess Then
                    Dim rwcl As New C1.Win.C1FlexGrid.RowColEventArgs(flxPurchases.Rows.Count - 1, 1)
                    flxPurchases_CellButtonClick(Nothing, rwcl)
                End If
            End If

        Catch ex As Exception
            ' Any failure during lookup or setup is shown and the form is force-cleared, so no
            ' partly loaded vendor stays on screen.
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        End Try
    End Sub

End Class
