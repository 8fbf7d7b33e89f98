' Sets up the sales form for an invoice, sales order or quote, resets it between transactions and
' locks it once a document is recorded. LoadTheForm reads the next document numbers, sales
' persons, company options and tax setup over the shared connection cn. It then picks the entry
' mode and ends by calling ClearForm(True). ClearForm returns the controls and the many form-level
' flags to a blank state and asks GetNextDocNumber for the number to show. LockDownAfterRecord
' sets blnPosted, which later lets ClearForm skip its discard prompt. The SalesType in
' TransactionType decides which controls are visible or enabled at each step.
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Settings.mSysFunctions
Imports NorreLio.Obberen.Common.Settings.mDateFunctions
Imports NorreLio.Obberen.Common.Settings.mCompanyFunctions
Imports NorreLio.Obberen.Common.Dashboards.mBizOpDashboards
Imports NorreLio.Obberen.Common.Masters.mDocNumberFunctions

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region " Form / Control Events "

    ''' <summary>
    ''' The outer Try/Finally closes cn whether loading succeeds or fails. Any failure in the inner
    ''' block is shown to the user and closes the form. ClearForm(True) is still called after the
    ''' Finally on both paths.
    ''' </summary>
    Private Sub LoadTheForm()

        Try

            Dim linkACCTS As clLinkedAccounts

            Try
                ' Opens the shared connection only if it is not already open, so a connection the
                ' caller left open is reused rather than opened twice.
                If cn.State <> ConnectionState.Open Then cn.Open()

                Try

                    ' This block has its own Try, so a spell checker failure is reported but the
                    ' rest of the form still loads.
                    If PL_CurrentSpellCheckDictionary <> PL_SpellCheckMode.None Then
                        'make the spellchecker work on the notes field

                        C1SpellChecker1.SetActiveSpellChecking(txtNotes, True)

                        'set the allowable dictionary
                        C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & GetCurrentDictionaryFileName()

                        'set the custom user dictionary location
                        C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"

                    End If

                Catch ex As Exception
                    'problems? presumably the spellcheck isn't installed
                    ErrorDialog.Show(ex, Me)
                End Try

                tslCoName.Text = PL_CurrentCompanyName

                txtNoCopies.Text = PL_UserSettings.NoSalesCopies

                ' The forms setup menu follows the current user's CompanySetup right.
                mnuFileFormsSetup.Enabled = PL_oCurrentUser.CompanySetup

                'get the document forms
                cboDocForm.Items.Add("Original")
                cboDocForm.Items.Add("Copy")
                ' Me.Text set here is reused at the end of loading as the upper-case document type
                ' label.
                Select Case TransactionType
                    Case SalesType.Invoice
                        Me.Text = "Sales Invoice"
                    Case SalesType.SalesOrder
                        Me.Text = "Sales Order"
                        'sales orders cant be credited or assigned journals or centers
                        mnuEditCredit.Visible = False
                        btnCredit.Visible = False
                        mnuReportJournalEntry.Visible = False
                        btnJournal.Visible = False
                        mnuSalesCenters.Visible = False
                        btnCenters.Visible = False
                    Case SalesType.Quote
                        Me.Text = "Sales Quote"
                        'quotes can't be assigned journals or centers or converted or credited
                        mnuFileConvert.Visible = False
                        btnConvert.Visible = False
                        mnuEditCredit.Visible = False
                        btnCredit.Visible = False
                        mnuReportJournalEntry.Visible = False
                        btnJournal.Visible = False
                        mnuSalesCenters.Visible = False
                        btnCenters.Visible = False
                End Select

                ' Each column is the highest stored number plus one, and ISNULL turns an empty
                ' table or NULL column into 0, so the first document of each kind gets 1. Because
                ' the query only uses aggregates it returns exactly one row, which is why Read is
                ' called without checking its result.
                Dim cmdGetLastNumbers As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngInvNumber), 0) + 1,ISNULL(MAX(lngSONumber), 0) + 1,ISNULL(MAX(lngQuoteNumber), 0) + 1,ISNULL(MAX(lngCNNumber), 0) + 1 FROM tblLastIDs", cn)
                Using drGetLastNumbers As SqlClient.SqlDataReader = cmdGetLastNumbers.ExecuteReader
                    drGetLastNumbers.Read()

                    ' These counters are only formatted by GetNextDocNumber and move forward only
                    ' when it is called with a non-zero increment.
                    lngNextInvoiceNumber = drGetLastNumbers(0)
                    lngNextSONumber = drGetLastNumbers(1)
                    lngNextQuoteNumber = drGetLastNumbers(2)
                    lngNextCNNumber = drGetLastNumbers(3)

                    drGetLastNumbers.Close()
                End Using

                'get sales persons
                Dim cmdGetSalesPersons As New SqlClient.SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 ORDER BY strSalesName", cn)
                Using drGetSalesPersons As SqlClient.SqlDataReader = cmdGetSalesPersons.ExecuteReader
                    While drGetSalesPersons.Read
                        cboSalesPerson.Items.Add(CStr(drGetSalesPersons(0)))
                    End While
                End Using

                ' After Original (index 0) and Copy (index 1), extra forms are appended only when
                ' their setup string is non-empty. The index saved in SalesDocForm therefore means
                ' a different form if the configured set changes.
                Dim clFormsSetup As New clFormsSets

                If Len(clFormsSetup.INVDUPLICATE) > 0 Then cboDocForm.Items.Add("Duplicate")
                If Len(clFormsSetup.INVCARBON) > 0 Then cboDocForm.Items.Add("Carbon Copy")
                If Len(clFormsSetup.INVOTHER) > 0 Then cboDocForm.Items.Add("Other")

                Try

                    ' Columns 0 to 17 are read by position below, so this column list and those
                    ' ordinals must stay in the same order. If several rows come back, the last
                    ' one's values remain. If none come back, the fields keep whatever they held
                    ' before.
                    Dim cmdOptions As New SqlClient.SqlCommand("SELECT strAutoINV, strAutoSO, strAutoQU, intReqRec, butAutoSMSQu, strAutoSMSQu, bitAutoSMSSO, strAutoSMSSO, bitAutoSMSInv, strAutoSMSInv, bitInvRec, intRefChk, intRefReq, bitPCSales, bitInvAdjAdmn, bitInvCNAdmin, bitInvSessOnly, intProcessDocs, bitIsCustAttchEmailPassword, bitIsVendAttchEmailPassword FROM tblCoOpts", cn)
                    Using drOptions As SqlClient.SqlDataReader = cmdOptions.ExecuteReader
                        While drOptions.Read
                            strAutoInv = drOptions(0)
                            strAutoSO = drOptions(1)
                            strAutoQu = drOptions(2)
                            intReqDays = drOptions(3)
                            blnAutoSMSQuote = drOptions(4)
                            strAutoSMSQuote = drOptions(5)
                            blnAutoSMSSO = drOptions(6)
                            strAutoSMSSO = drOptions(7)
                            blnAutoSMSInv = drOptions(8)
                            strAutoSMSInv = drOptions(9)
                            blnReceiptsEnabled = drOptions(10)

                            ReferenceCheckEnforced = drOptions(11)
                            ReferenceNumberRequired = drOptions(12)
                            blnAutoCenters = drOptions(13)
                            blnAdminAdjustmentOnly = drOptions(14)
                            blnAdminCNOnly = drOptions(15)
                            blnLockToSessionDate = drOptions(16)
                            ReferenceProcessDocsSales = drOptions(17)
                            ' The last two options are read by column name, so their position in
                            ' the SELECT does not matter.
                            PL_IsVendAttchEmailPassword = drOptions("bitIsVendAttchEmailPassword")
                            PL_IsCustAttchEmailPassword = drOptions("bitIsCustAttchEmailPassword")
                        End While
                        drOptions.Close()
                    End Using

                Catch ex As Exception
                    ' Options that fail to load are not left at defaults. The outer handler
                    ' reports the error and closes the form.
                    Throw
                End Try

                'get the default tax account
                oTaxCodes = New Obberen.Common.Tax.clTaxCodes(Obberen.Common.Tax.PL_TaxType.Sales, cn)

                ' When no sales tax is set up, grid columns 7 and 8 are hidden.
                If oTaxCodes.TaxNotSetup Then
                    flxSales.Cols(7).Visible = False
                    flxSales.Cols(8).Visible = False
                End If

                ' Linked accounts are resolved for the session date and supply the default bank
                ' shown as the receipt account.
                linkACCTS = New clLinkedAccounts(dteSessionDate, Nothing)

                'get customer payment info
                txtAcctNumber.Text = linkACCTS.DefaultBank
                txtAcctDesc.Text = linkACCTS.DefaultBankDESC

                ' FindStringExact returns -1 when the saved payment choice is not in the list,
                ' which leaves nothing selected. cboPayment_SelectedIndexChanged ignores -1.
                ' Without receipts the combo is forced to index 0, the choice that hides the
                ' account fields, and then disabled.
                If blnReceiptsEnabled Then
                    cboPayment.SelectedIndex = cboPayment.FindStringExact(PL_UserSettings.SalesPayVia)
                Else
                    cboPayment.SelectedIndex = 0
                    cboPayment.Enabled = False
                    toolPayment.Visible = False
                End If

                ' Setting an index beyond the items added above throws. The Catch falls back to 0
                ' (Original), for example when index 4 was saved but only Original and Copy exist.
                Try
                    cboDocForm.SelectedIndex = PL_UserSettings.SalesDocForm
                Catch
                    cboDocForm.SelectedIndex = 0
                End Try

                ' Setting Checked and SelectedIndex here fires their change handlers. Those write
                ' the same values straight back to the user settings.
                chkDocFormAll.Checked = PL_UserSettings.SalesDocFormAll

                strDefaultInvLocation = PL_oCurrentUser.DefaultInvLocation

                'SETUP THE DISPLAY BASED ON WHAT HAS BEEN SELECTED AS ENTRY MODE

                Select Case PL_UserSettings.SalesEntryMode

                    ' PerformClick routes through the toolbar buttons' own click handlers, so the
                    ' grid is set up exactly as when the user picks the mode.
                    Case PL_PurchSalesModeType.Inventory
                        tsbInventory.PerformClick()

                    Case PL_PurchSalesModeType.Services
                        tsbServices.PerformClick()

                    Case PL_PurchSalesModeType.Journal
                        tsbJournal.PerformClick()

                    Case Else
                        tsbAllCombined.PerformClick()

                End Select

                ' Runs after the entry mode is chosen, so the payment tool's final visibility is
                ' decided here by document type.
                Select Case TransactionType
                    'no receipts for sales orders
                    Case SalesType.Invoice
                        toolPayment.Visible = True
                    Case SalesType.SalesOrder
                        toolPayment.Visible = False
                    Case SalesType.Quote
                        toolPayment.Visible = False
                End Select

                ' The label mirrors the title, e.g. "Sales Quote" becomes "SALES QUOTE".
                lblDocType.Text = UCase(Me.Text)

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                Close()
            End Try

        Finally

            Try
                ' A state of 0 is ConnectionState.Closed. Errors on close are swallowed so they
                ' cannot hide the original outcome.
                If Not cn.State = 0 Then cn.Close()
            Catch
            End Try

        End Try

        ' The True argument skips the discard prompt, since there is nothing to discard on first
        ' load.
        ClearForm(True)

    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click

        'if minimised when the user pressed home - normalise the view BEFORE bringing
        'it to the front to allow the user to see the window
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal

        'bring the home screen window to the front
        MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Empty, non-numeric (Int throws) and zero or negative entries all become "1" before the value
    ''' is stored. This also covers text that reached the box without going through KeyPress.
    ''' </summary>
    Private Sub txtNoCopies_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoCopies.Leave

        If Len(txtNoCopies.Text) = 0 Then txtNoCopies.Text = "1"

        Try
            If Int(txtNoCopies.Text) <= 0 Then txtNoCopies.Text = "1"
        Catch
            txtNoCopies.Text = "1"
        End Try

        'record the value in the system
        PL_UserSettings.NoSalesCopies = txtNoCopies.Text

    End Sub

    Private Sub txtNoCopies_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNoCopies.KeyPress
        ' Only characters Char.IsNumber accepts, plus backspace, reach the box. Minus signs and
        ' decimal points are blocked as they are typed.
        If Not Char.IsNumber(e.KeyChar) Then
            'stops any other keypress but numbers and backspace
            If Not e.KeyChar = ChrW(Keys.Back) Then e.Handled = True
        End If
    End Sub

    Private Sub chkDocFormAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDocFormAll.CheckedChanged
        Try
            PL_UserSettings.SalesDocFormAll = chkDocFormAll.Checked
            ' When every form is printed, the single-form choice is disabled.
            cboDocForm.Enabled = Not chkDocFormAll.Checked
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub cboDocForm_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDocForm.SelectedIndexChanged
        Try
            ' Stores the position, not the form name, so the saved value depends on the item order
            ' built in LoadTheForm.
            PL_UserSettings.SalesDocForm = cboDocForm.SelectedIndex
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Friend Function ClearForm(Optional ByVal ForceClear As Boolean = False) As Boolean

        'used programmatically when a transaction is saved and the form is reset
        'and used when the file new menu option is clicked.

        'false is only returned if the file new menu option is clicked and the
        'user says No in the dialogue box

        If blnPosted = False And ForceClear = False Then
            ' Row 0 is the grid header, so data rows start at 1. The prompt appears once, at the
            ' first row whose part column holds text. A grid with no parts is cleared without
            ' asking.
            For Row As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales(Row, COL_SZPART))) > 0 Then
                    'ask if you are really sure...
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                        Return False
                    End If
                    Exit For
                End If
            Next
        End If

        ' Every transaction flag and customer-derived value is reset here, so nothing from the
        ' previous document or customer carries over to the next one.
        strREName = ""

        blnDontCalcTotals = False
        blnQuoteToSo = False
        blnQuoteToInvoice = False
        blnSoToInvoice = False
        blnAdjusting = False

        blnAdjustingInv = False
        blnTaxCodeChanged = False
        strExistingQuoteNumber = ""
        strExistingSoNumber = ""
        txtReference.Clear()
        txtReference.ReadOnly = False
        ' An unposted document with a fixed number keeps both the number and its highlight. In
        ' that case GetNextDocNumber returns the existing invoice text instead of a new number.
        If blnPosted = True Or blnFixDocNumber = False Then
            blnFixDocNumber = False
            txtDocNumber.BackColor = Color.FromKnownColor(KnownColor.Control)
        End If
        blnPosted = False
        blnCreditBtnSelected = False
        strOrigDocNumber = ""
        strCustVATID = ""
        strCustomerPricelist = ""
        ' Credit checking and credit hold start switched on, with a zero limit, until a customer's
        ' own values are loaded.
        blnUseCreditLimit = True
        decCreditLimitAmount = 0
        blnCreditHold = True
        decDiscPct = 0
        intDiscDays = 0
        intDeliveryMethod = PL_DelMethod.None

        strTaxCode = ""

        cboDelLocations.SelectedIndex = -1
        txtShipTo.Clear()
        cboDelLocations.Enabled = False
        txtShipTo.ReadOnly = True
        txtCustName.Clear()
        txtCustomerInfo.Clear()
        mnuSalesCenters.Enabled = False

        mnuNavPrevious.Enabled = False
        mnuNavNext.Enabled = False
        mnuEditChangeReferenceNotes.Enabled = False
        mnuViewConvDoc.Enabled = False
        cboSalesPerson.Enabled = True
        cboSalesPerson.SelectedIndex = -1
        txtNotes.ReadOnly = False
        txtNotes.Clear()
        txtAddInfo.Clear()
        txtAddInfo.ReadOnly = False
        btnRecord.Enabled = True
        btnSave.Enabled = False
        btnAdjust.Enabled = False
        btnCredit.Enabled = False
        cmdCustLookup.Enabled = True
        ' The payment combo is enabled only when receipts are enabled, matching the rule applied
        ' in LoadTheForm.
        cboPayment.Enabled = blnReceiptsEnabled
        cmdReceiptAcct.Enabled = True

        mnuSalesDiscount.Enabled = True

        'clear the stats
        lblStatsCreditAvailable.Enabled = False
        txtStatsAccBalance.Clear()
        txtStatsOpenOrders.Clear()
        txtStatsOpenQuotes.Clear()
        txtStatsCreditAvailable.Clear()

        ' Each document type gets its own visible controls, and its notes are prefilled with the
        ' automatic text read from tblCoOpts.
        If TransactionType = SalesType.SalesOrder Then
            mnuFileDeliveryNote.Enabled = False
            btnConvert.Enabled = True
            mnuFileRemove.Enabled = False
            cboPayment.Visible = False
            txtAcctNumber.Visible = False
            txtAcctDesc.Visible = False
            cmdReceiptAcct.Visible = False
            lblPayment.Visible = False
            lblDocForm.Visible = False
            cboDocForm.Visible = False
            chkDocFormAll.Visible = False
            txtNotes.Text = strAutoSO
            mnuSalesReserve.Enabled = False
            mnuSalesUseReserve.Enabled = False
            btnRecall.Enabled = False
            btnRecallBulk.Enabled = False
            lblPayWarning.Visible = False
        ElseIf TransactionType = SalesType.Invoice Then
            mnuFileDeliveryNote.Enabled = True
            btnConvert.Enabled = True
            mnuFileRemove.Enabled = False
            cboPayment.Visible = True
            lblPayment.Visible = True
            ' The payment selection survives a clear, so for invoices the account fields follow
            ' the current choice. This uses the same index 0 rule as
            ' cboPayment_SelectedIndexChanged.
            If cboPayment.SelectedIndex = 0 Then
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdReceiptAcct.Visible = False
                lblPayWarning.Visible = False
            Else
                txtAcctNumber.Visible = True
                txtAcctDesc.Visible = True
                cmdReceiptAcct.Visible = True
                lblPayWarning.Visible = True
            End If
            lblDocForm.Visible = True
            cboDocForm.Visible = True
            chkDocFormAll.Visible = True
            txtNotes.Text = strAutoInv
            mnuSalesReserve.Enabled = True
            mnuSalesUseReserve.Enabled = True
            btnRecall.Enabled = True
            btnRecallBulk.Enabled = True
        ElseIf TransactionType = SalesType.Quote Then
            mnuFileDeliveryNote.Enabled = False
            btnConvert.Enabled = False
            mnuFileRemove.Enabled = False
            cboPayment.Visible = False
            txtAcctNumber.Visible = False
            txtAcctDesc.Visible = False
            cmdReceiptAcct.Visible = False
            lblPayment.Visible = False
            lblDocForm.Visible = False
            cboDocForm.Visible = False
            chkDocFormAll.Visible = False
            txtNotes.Text = strAutoQu
            mnuSalesReserve.Enabled = False
            mnuSalesUseReserve.Enabled = False
            btnRecall.Enabled = False
            btnRecallBulk.Enabled = False
            lblPayWarning.Visible = False
        End If

        dtpDocDate.Enabled = True
        dtpReqDate.Enabled = True
        ResetDateCombo()

        ' Setting MinDate and MaxDate both to the session date leaves that date as the only
        ' choice. Otherwise the system-wide allowed range applies.
        If blnLockToSessionDate Then
            dtpDocDate.MinDate = dteSessionDate
            dtpDocDate.MaxDate = dteSessionDate
        Else
            dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
            dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
        End If

        dtpDocDate.Value = dteSessionDate
        dtpReqDate.MinDate = mSysVariables.dteEarliestAllowed

        ' The required date is the session date plus the configured days. For example, 14 days
        ' gives a date two weeks after the session date.
        dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, dteSessionDate)


        flxSales.AllowEditing = False
        flxSales.AllowDelete = False


        ' Setting the count to 1 drops every data row and keeps the header. Setting it to 2 then
        ' adds one empty row for entry.
        flxSales.Rows.Count = 1
        flxSales.Rows.Count = 2

        flxSales.Select(1, 1, True)

        nudSubTotal.Value = 0
        nudVAT.Value = 0
        nudTotal.Value = 0

        ' No increment is passed, so the preloaded counter is only formatted, not advanced. The
        ' total was just set to 0, so an invoice gets an IN- number rather than a CN- number.
        txtDocNumber.Text = GetNextDocNumber()

        'set focus to customer lookup button
        cmdCustLookup.Focus()
        Return True

    End Function

    Private Sub mnuFileNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ClearForm(False)
    End Sub

    ''' <summary>
    ''' Called after a document is recorded. blnPosted makes the next ClearForm skip its discard
    ''' prompt, and blnDontCalcTotals stays set until ClearForm resets it.
    ''' </summary>
    Private Sub LockDownAfterRecord()

        blnPosted = True

        strREName = ""

        cboDelLocations.Enabled = False
        cboSalesPerson.Enabled = False
        txtAddInfo.ReadOnly = True
        txtShipTo.ReadOnly = True
        dtpDocDate.Enabled = False
        dtpReqDate.Enabled = False
        txtReference.ReadOnly = True

        flxSales.AllowEditing = False
        flxSales.AllowDelete = False

        txtNotes.ReadOnly = True

        txtStatsAccBalance.Clear()
        txtStatsOpenOrders.Clear()
        txtStatsOpenQuotes.Clear()
        txtStatsCreditAvailable.Clear()

        blnDontCalcTotals = True

        btnAdjust.Enabled = True

        ' Recorded quotes and sales orders can be removed but not saved or credited. Recorded
        ' invoices keep save, credit, recall and centers available.
        If Me.TransactionType = SalesType.Quote Then
            mnuFileRemove.Enabled = True
            mnuSalesCenters.Enabled = False
            btnRecall.Enabled = False
            btnRecallBulk.Enabled = False
            btnSave.Enabled = False
            btnCredit.Enabled = False
        ElseIf Me.TransactionType = SalesType.SalesOrder Then
            mnuFileRemove.Enabled = True
            mnuSalesCenters.Enabled = False
            btnRecall.Enabled = False
            btnRecallBulk.Enabled = False
            btnSave.Enabled = False
            btnCredit.Enabled = False
        ElseIf Me.TransactionType = SalesType.Invoice Then
            mnuFileRemove.Enabled = False
            mnuSalesCenters.Enabled = True
            btnRecall.Enabled = True
            btnRecallBulk.Enabled = True
            btnSave.Enabled = True
            btnCredit.Enabled = True
        End If

        btnRecord.Enabled = False
        cmdCustLookup.Enabled = False

        mnuEditChangeReferenceNotes.Enabled = True

        ' An invoice keeps showing its payment choice but can no longer change it. For other
        ' document types the payment controls are hidden.
        If Me.TransactionType = SalesType.Invoice Then
            cboPayment.Enabled = False
            cmdReceiptAcct.Enabled = False
        Else
            lblPayment.Visible = False
            cboPayment.Visible = False
            txtAcctNumber.Visible = False
            txtAcctDesc.Visible = False
            cmdReceiptAcct.Visible = False
        End If

        mnuSalesDiscount.Enabled = False

        ' Navigation between documents is enabled only once a document is recorded; ClearForm
        ' turns it off again.
        mnuNavPrevious.Enabled = True
        mnuNavNext.Enabled = True

    End Sub

    Private Sub cboPayment_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPayment.SelectedIndexChanged

        ' Index -1 (no selection) leaves visibility unchanged. Index 0 hides the receipt account
        ' fields, and any other index shows them with the payment warning.
        If cboPayment.SelectedIndex >= 0 Then
            If cboPayment.SelectedIndex = 0 Then
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdReceiptAcct.Visible = False
                lblPayWarning.Visible = False
            Else
                txtAcctNumber.Visible = True
                txtAcctDesc.Visible = True
                cmdReceiptAcct.Visible = True
                lblPayWarning.Visible = True
            End If

        End If

    End Sub

    Private Sub cmdReceiptAcct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReceiptAcct.Click
        ' The account fields change only on OK. Cancelling the picker keeps the current account.
        Dim fPickAcct As New frmAccountPicker(frmAccountPicker.AcctToFind.Receipts, False, "")
        If fPickAcct.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcctNumber.Text = fPickAcct.intPickedAccount
            txtAcctDesc.Text = fPickAcct.strPickedAccountDesc
        End If
    End Sub

    ''' <summary>
    ''' Pads the counter with zeros to nine digits after a two-letter prefix. For example, counter
    ''' 42 has length 2, so the loop adds 7 zeros and gives "IN-000000042". At nine or more digits
    ''' the loop does not run and no padding is added. A non-zero AddIncrement permanently advances
    ''' the counter before formatting.
    ''' </summary>
    Private Function GetNextDocNumber(Optional AddIncrement As Int64 = 0) As String

        Dim strNew As String = ""
        Dim strLeading As String
        Dim lNum As Integer

        Select Case Me.TransactionType
            Case SalesType.Invoice
                ' A fixed invoice number is returned unchanged unless an increment is requested.
                If blnFixDocNumber And AddIncrement = 0 Then
                    Return txtDocNumber.Text
                ElseIf nudTotal.Value >= 0 Then
                    lngNextInvoiceNumber += AddIncrement
                    strLeading = ""
                    For lNum = 1 To 9 - Len(CStr(lngNextInvoiceNumber))
                        strLeading = strLeading + "0"
                    Next
                    strNew = "IN-" & strLeading & lngNextInvoiceNumber
                    Return strNew
                Else
                    ' A negative invoice total draws from the separate credit note series with a
                    ' CN- prefix.
                    lngNextCNNumber += AddIncrement
                    strLeading = ""
                    For lNum = 1 To 9 - Len(CStr(lngNextCNNumber))
                        strLeading = strLeading + "0"
                    Next
                    strNew = "CN-" & strLeading & lngNextCNNumber
                    Return strNew
                End If

            Case SalesType.SalesOrder
                lngNextSONumber += AddIncrement
                strLeading = ""
                For lNum = 1 To 9 - Len(CStr(lngNextSONumber))
                    strLeading = strLeading + "0"
                Next
                strNew = "SO-" & strLeading & lngNextSONumber
                Return strNew

            Case SalesType.Quote
                lngNextQuoteNumber += AddIncrement
                strLeading = ""
                For lNum = 1 To 9 - Len(CStr(lngNextQuoteNumber))
                    strLeading = strLeading + "0"
                Next
                strNew = "QU-" & strLeading & lngNextQuoteNumber
                Return strNew

            Case Else
                ' An unrecognised transaction type gives an empty document number.
                Return ""
        End Select

    End Function

#End Region


    Private Sub cmdCustLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCustLookup.Click

        ' Clearing first can prompt to discard unsaved lines. Answering Cancel aborts the customer
        ' lookup and keeps the current document.
        If ClearForm(False) Then

            Dim fCustPicker As New frmCustomerPicker

            If fCustPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtCustName.Text = fCustPicker.strCustNamePicked
                SetCustomer(False)
                flxSales.Focus()
                ' The grid's last row, column 1, is selected before the processing mode decides
                ' how entry starts.
                flxSales.Select(flxSales.Rows.Count - 1, 1, True)
                If ReferenceProcessDocsSales = PL_Processing.SpreadsheetView Then
                    ' In spreadsheet view an Enter keystroke is sent to the focused grid at the
                    ' selected cell.
                    System.Windows.Forms.SendKeys.Send("{ENTER}")
                ElseIf ReferenceProcessDocsSales = PL_Processing.CardView Then
                    ' In card view the cell button handler is called directly for the selected
                    ' cell, with no sender.
                    Dim rowCol As New C1.Win.C1FlexGrid.RowColEventArgs(flxSales.Rows.Count - 1, 1)
                    flxSales_CellButtonClick(Nothing, rowCol)
                End If
            End If
        End If
    End Sub

End Class
