Imports NorreLio.Obberen

Public Class frmCashBook

    Private Sub frmMain_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' A minimized window stays minimized after BringToFront, so it is restored first.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub frmCashBook_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Me.tslCoName.Text = Common.Settings.mSysVariables.PL_CurrentCompanyName
        'Set tool strip permissions
        btnReceipts.Enabled = PL_oCurrentUser.ARReceipts
        mnuReceipts.Enabled = PL_oCurrentUser.ARReceipts
        btnPayments.Enabled = PL_oCurrentUser.APPayments
        mnuPayments.Enabled = PL_oCurrentUser.APPayments
        btnVATPayments.Enabled = PL_oCurrentUser.APPayTaxes
        mnuVATPayments.Enabled = PL_oCurrentUser.APPayTaxes
        btnBankTransfer.Enabled = PL_oCurrentUser.GLBankTrans
        mnuTransfer.Enabled = PL_oCurrentUser.GLBankTrans
        btnDeposits.Enabled = PL_oCurrentUser.GLDepositSlips
        mnuDeposit.Enabled = PL_oCurrentUser.GLDepositSlips
        btnRecon.Enabled = PL_oCurrentUser.GLRecon
        mnuRecon.Enabled = PL_oCurrentUser.GLRecon
        ' The account picker runs from Load, so the cash book window does not finish loading until
        ' a bank is chosen or the picker is cancelled.
        LoadForm()
    End Sub

#Region "Cash Book Account Form"

    Private intCBAccount As Integer
    Private strCBAccountDesc As String
    Private CashBookForm As frmCashBookAcct

    Private Sub LoadForm()
        'Prompt to select bank to work account
        Dim frmAccount As New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, "")
        frmAccount.Text = "Select Bank for Cash Book Session..."
        ' Cancelling the bank picker closes the whole cash book, because every child form depends
        ' on the picked account.
        If Not frmAccount.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Me.Close() : Exit Sub
        ' The account is chosen once per session and is never changed afterwards. Every child form
        ' opened below receives this same account.
        intCBAccount = frmAccount.intPickedAccount
        strCBAccountDesc = frmAccount.strPickedAccountDesc 'Presumed Bank account
        Me.lblCurrentAccount.Text = Common.Settings.mSysFunctions.GetAccountNumberForDisplay(intCBAccount) & " " & strCBAccountDesc
        'Build the form to show the account activity
        CashBookForm = New frmCashBookAcct
        CashBookForm.MdiParent = Me
        CashBookForm.Text = Common.Settings.mSysFunctions.GetAccountNumberForDisplay(intCBAccount) & " " & strCBAccountDesc
        CashBookForm.blnOpenViaCashBook = True
        ' The filter index is set only after this form exists. Setting it fires
        ' SelectedIndexChanged, which runs RefreshForm, and that writes into this form's grid.
        CashBookForm.Show()
        'Default filter to 3 months data display
        Me.cboFilter.SelectedIndex = 1
    End Sub

    Public Sub RefreshForm()
        'Purpose:  Loads the cash book account form 'flxCashBook' grid with appropriate data'
        'Rules:    Rows should be added for:
        '           Opening balance (running total)
        '           All GL activity against the subject account in the appropriate period (running total)
        'Data should include:
        '           Date
        '           Description
        '           Ref No 
        '           Total amount quoted as either;
        '               Bank debit (receipt) -ve
        '               Bank credit (payment) +ve

        'Get session selection and figure out required start date
        Dim dteStart As Date
        ' The earlier-entries query uses < start date and the activity query uses >= start date,
        ' so each entry is counted exactly once. Keep the two comparisons paired if either
        ' changes.
        Select Case Me.cboFilter.SelectedIndex
            Case 0 '1 month
                ' DateAdd clamps to the end of a shorter month. For example, a session date of 31
                ' May minus 3 months gives 28 Feb (29 in a leap year).
                dteStart = DateAdd(DateInterval.Month, -1, Common.Settings.mSysVariables.dteSessionDate)
            Case 1 '3 months
                dteStart = DateAdd(DateInterval.Month, -3, Common.Settings.mSysVariables.dteSessionDate)
            Case 2 '6 months
                dteStart = DateAdd(DateInterval.Month, -6, Common.Settings.mSysVariables.dteSessionDate)
            ' The "ALL" item still limits the view to 24 months before the session date. Anything
            ' older goes into the balance forward.
            Case 3 '24 months, 'All'
                dteStart = DateAdd(DateInterval.Month, -24, Common.Settings.mSysVariables.dteSessionDate)
            ' SelectedIndex is -1 until an item is chosen. Leaving here keeps the grid from
            ' filling before the account form exists.
            Case Else
                Exit Sub
        End Select

        'Set up data access objects
        Try
            ' The shared connection is opened only if needed. The Finally below closes it whatever
            ' state it was in before.
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Set up the flex grid
            Me.CashBookForm.flxCashBook.Rows.Count = 1
            'Prepare format for altering row style display
            Me.CashBookForm.flxCashBook.Redraw = False
            Dim altCellStyle As C1.Win.C1FlexGrid.CellStyle = Me.CashBookForm.flxCashBook.Styles.Add("AltColor")
            altCellStyle.BackColor = System.Drawing.Color.FromArgb(227, 235, 238)

            'Determine the bank account balance at the start of the period from current
            'opening balance in tblAccounts
            Dim cmdOpenBal As New SqlClient.SqlCommand("SELECT decOpenBalance FROM tblAccounts WHERE intGLNumber = @SQAcct", cn)
            cmdOpenBal.Parameters.AddWithValue("@SQAcct", intCBAccount)
            Dim decDBBalance As Decimal
            Using rdr As SqlClient.SqlDataReader = cmdOpenBal.ExecuteReader
                ' A missing account row ends the refresh here. The Catch below then resets the
                ' grid to its header row and shows the error.
                If rdr.HasRows = False Then
                    Throw New Common.Settings.AccountNotFoundException("Cash Book bank account was not found.")
                End If
                rdr.Read()
                decDBBalance = CDec(rdr(0))
                rdr.Close()
            End Using
            'Now calculate in the activities between the account opening and the data period
            'for this bank account from journal history
            Dim cmdDBHist As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate < @SQStart) AND (tblJournalEnt.intGLNumber = @SQAcct)", cn)
            cmdDBHist.Parameters.AddWithValue("@SQStart", dteStart)
            cmdDBHist.Parameters.AddWithValue("@SQAcct", intCBAccount)
            Dim decDBHist As Decimal
            ' ISNULL makes the sum 0 when no entries fall before the start date.
            decDBHist = CDec(cmdDBHist.ExecuteScalar)
            'And add both to create an opening balance for the Cash Book account
            Dim decRunningBalance As Decimal
            ' The balance forward is the stored opening balance plus every entry dated before the
            ' start date. For example, an opening balance of 1000 plus 250 of earlier entries
            ' gives 1250 on the first row.
            decRunningBalance = decDBBalance + decDBHist
            'Enter opening balance into grid
            Dim OpenRow As C1.Win.C1FlexGrid.Row
            OpenRow = Me.CashBookForm.flxCashBook.Rows.Add
            OpenRow(1) = "Balance Forward..."
            ' Column 6 holds the running balance. The opening row fills only the description and
            ' balance columns.
            OpenRow(6) = decRunningBalance

            'Get itemised bank statement lines...
            'Query SQL database and open live data reader
            Dim sqlGetDBActivity As String = "SELECT tblJournal.dteJournalDate, tblJournal.strComment, tblJournal.strSource, tblJournal.lngJourID, tblJournalEnt.decDebits, tblJournalEnt.decCredits, tblJournalEnt.decAmount FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber = @SQGlNumber AND tblJournal.dteJournalDate >= @SQStart ORDER BY tblJournal.dteJournalDate, tblJournal.lngJourID"
            ' Ordering by date and then journal ID keeps same-day entries in a fixed order, so the
            ' running balance reads the same on every refresh.
            Dim cmdGetDBActivity As New SqlClient.SqlCommand(sqlGetDBActivity, cn)
            cmdGetDBActivity.Parameters.AddWithValue("@SQGlNumber", intCBAccount)
            cmdGetDBActivity.Parameters.AddWithValue("@SQStart", dteStart)

            'Begin adding account ledger rows with data and a running total
            Using rdr As SqlClient.SqlDataReader = cmdGetDBActivity.ExecuteReader
                While rdr.Read
                    Dim oRow As C1.Win.C1FlexGrid.Row = Me.CashBookForm.flxCashBook.Rows.Add
                    'Set ledger columns
                    oRow(0) = CDate(rdr(0)) 'Date
                    oRow(1) = CStr(rdr(1)) 'Description
                    oRow(2) = CStr(rdr(2)) 'Reference
                    ' The journal ID is shown in column 3 alongside the source reference in column
                    ' 2.
                    oRow(3) = CLng(rdr(3)) 'Journal ID
                    oRow(4) = CDec(rdr(4)) 'Debit
                    oRow(5) = CDec(rdr(5)) 'Credit
                    'Calculate running balance for display
                    decRunningBalance += CDec(rdr(6))
                    oRow(6) = decRunningBalance
                End While
                rdr.Close()
            End Using

            'Extend list for spacing
            Me.CashBookForm.flxCashBook.Rows.Add(3)
            'Shade every second row with 'AltCellStyle'
            For intRowCounter As Integer = 2 To Me.CashBookForm.flxCashBook.Rows.Count - 1 Step 2
                Me.CashBookForm.flxCashBook.Rows(intRowCounter).Style = altCellStyle
            Next


        Catch ex As Exception
            ' After any failure only the header row is left, so a half-built ledger with a wrong
            ' running balance is never shown.
            Me.CashBookForm.flxCashBook.Rows.Count = 1
            ' The error is shown over this window rather than the account form.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' Redraw is restored in Finally because it was switched off before the grid was
            ' filled. Left off, the grid would stop painting after an error.
            Me.CashBookForm.flxCashBook.Redraw = True
            Try
                ' Errors while closing are ignored so they cannot hide the error already shown or
                ' stop the last row from scrolling into view.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

        'Bring last row into visibility
        Me.CashBookForm.flxCashBook.ShowCell(Me.CashBookForm.flxCashBook.Rows.Count - 1, 0)
    End Sub

    Private Sub btnShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShow.Click
        Me.CashBookForm.BringToFront()
    End Sub

    Private Sub cboFilter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFilter.SelectedIndexChanged
        RefreshForm()
    End Sub

    Private Sub mnuCloseAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCloseAll.Click
        'Purpose:  Close all Cash Book transaction forms - just leave the account overview
        'Rules:    If the userform is not a toolForm (ToolWindow) it will always close - if
        '          it is a toolForm with sizing controls (SizableToolWindow border style),
        '          then it will persist.
        Try
            Dim fMdiChildForm As Form
            For Each fMdiChildForm In Me.MdiChildren
                ' Any child with a SizableToolWindow border survives Close All. Every other child
                ' is closed.
                If fMdiChildForm.FormBorderStyle = Windows.Forms.FormBorderStyle.SizableToolWindow Then Continue For
                fMdiChildForm.Close()
            Next
        Catch

        End Try
    End Sub

    Private Sub mnuArrange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuArrange.Click
        Try
            Me.LayoutMdi(MdiLayout.Cascade)
        Catch

        End Try
    End Sub

#Region "Receipts"

    Private Sub mnuReceipts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuReceipts.Click
        'If already open, switch to it - allow only one concurrent form
        For Each fMdiChildForm As Form In Me.MdiChildren
            ' Only one form of each type is open at a time. An existing one is brought forward and
            ' maximized without being re-initialised, which is consistent because the session
            ' account never changes.
            If TypeOf fMdiChildForm Is frmReceipts Then
                fMdiChildForm.BringToFront()
                fMdiChildForm.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next
        'Existing form not found, spawn a new form
        Dim frmCashBookReceipts As New frmReceipts()
        frmCashBookReceipts.cmdFind1.Visible = False
        frmCashBookReceipts.blnUsingCashBook = True
        frmCashBookReceipts.intCBAccount = intCBAccount
        frmCashBookReceipts.strCBAcctDesc = strCBAccountDesc
        frmCashBookReceipts.MdiParent = Me
        frmCashBookReceipts.blnOpenViaCashBook = True
        frmCashBookReceipts.Show()
    End Sub

    Private Sub btnReceipts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReceipts.Click
        ' The button routes through the menu item so both share one handler and the same enabled
        ' state.
        mnuReceipts.PerformClick()
    End Sub

#End Region

#Region "Payments"

    Private Sub mnuPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPayments.Click
        'If already open, switch to it - allow only one concurrent form
        For Each fMdiChildForm As Form In Me.MdiChildren
            If TypeOf fMdiChildForm Is frmPayments Then
                fMdiChildForm.BringToFront()
                fMdiChildForm.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next
        'Existing form not found, spawn a new form
        Dim frmCashBookPayments As New frmPayments()
        frmCashBookPayments.cmdFind1.Visible = False
        frmCashBookPayments.blnUsingCashBook = True
        frmCashBookPayments.intCBAccount = intCBAccount
        frmCashBookPayments.strCBAcctDesc = strCBAccountDesc
        frmCashBookPayments.MdiParent = Me
        frmCashBookPayments.blnOpenViaCashBook = True
        frmCashBookPayments.Show()
    End Sub

    Private Sub btnPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPayments.Click
        mnuPayments.PerformClick()
    End Sub

#End Region

#Region "VAT Payments"

    Private Sub mnuVATPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuVATPayments.Click
        'If already open, switch to it - allow only one concurrent form
        For Each fMdiChildForm As Form In Me.MdiChildren
            If TypeOf fMdiChildForm Is frmPaymentsVAT Then
                fMdiChildForm.BringToFront()
                fMdiChildForm.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next
        'Existing form not found, spawn a new form
        Dim frmCashBookVAT As New frmPaymentsVAT()
        frmCashBookVAT.cmdFindFrom.Visible = False
        frmCashBookVAT.txtAcctFrom.Text = CStr(intCBAccount)
        frmCashBookVAT.txtDescFrom.Text = strCBAccountDesc
        frmCashBookVAT.blnDontClearFromOnNew = True
        frmCashBookVAT.MdiParent = Me
        frmCashBookVAT.blnOpenViaCashBook = True
        frmCashBookVAT.Show()
    End Sub

    Private Sub btnVATPayments_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVATPayments.Click
        mnuVATPayments.PerformClick()
    End Sub

#End Region

#Region "Bank Transfer"

    Private Sub mnuTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuTransfer.Click
        'If already open, switch to it - allow only one concurrent form
        For Each fMdiChildForm As Form In Me.MdiChildren
            If TypeOf fMdiChildForm Is frmBankTransfer Then
                fMdiChildForm.BringToFront()
                fMdiChildForm.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next
        'Existing form not found, spawn a new form
        Dim frmCashBookTransfer As New frmBankTransfer()
        frmCashBookTransfer.cmdFindFrom.Visible = False
        frmCashBookTransfer.txtAcctFrom.Text = CStr(intCBAccount)
        frmCashBookTransfer.txtDescFrom.Text = strCBAccountDesc
        frmCashBookTransfer.blnDontClearFromOnNew = True
        frmCashBookTransfer.MdiParent = Me
        frmCashBookTransfer.blnOpenViaCashBook = True
        frmCashBookTransfer.Show()
    End Sub

    Private Sub btnBankTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBankTransfer.Click
        mnuTransfer.PerformClick()
    End Sub

#End Region

#Region "Reconciliation"

    Private Sub mnuRecon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecon.Click
        'Verify account is enabled for recon checking (not all banks are recon-able)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdGetRecFlag As New SqlClient.SqlCommand("SELECT bitRecon FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
            cmdGetRecFlag.Parameters.AddWithValue("@SQNumber", intCBAccount)
            ' When no account row is found, ExecuteScalar returns Nothing and CBool turns it into
            ' False, so a missing account is reported as not set up for reconciliation.
            If CBool(cmdGetRecFlag.ExecuteScalar) = False Then Throw New Common.Settings.InvalidUserOperationException("Account " & Common.Settings.mSysFunctions.GetAccountNumberForDisplay(intCBAccount) & " is not setup for reconciliation.")
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Exit Sub inside the Catch still runs the Finally, so the connection is closed before
            ' leaving.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
        'If already open, switch to it - allow only one concurrent form
        For Each fMdiChildForm As Form In Me.MdiChildren
            If TypeOf fMdiChildForm Is frmBankRecon Then
                fMdiChildForm.BringToFront()
                fMdiChildForm.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next
        'Existing form not found, spawn a new form
        Dim frmCashBookRecon As New frmBankRecon()
        frmCashBookRecon.cmdFind1.Visible = False
        frmCashBookRecon.MdiParent = Me
        frmCashBookRecon.blnOpenViaCashBook = True
        frmCashBookRecon.Show()
        ' The account fields are filled after Show and before SetupForm, so SetupForm sees the
        ' session account.
        frmCashBookRecon.txtAcct1.Text = CStr(intCBAccount)
        frmCashBookRecon.txtDesc1.Text = strCBAccountDesc
        frmCashBookRecon.SetupForm()
    End Sub

    Private Sub btnRecon_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecon.Click
        mnuRecon.PerformClick()
    End Sub

#End Region

#Region "Deposits"

    Private Sub mnuDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeposit.Click
        'If already open, switch to it - allow only one concurrent form
        For Each fMdiChildForm As Form In Me.MdiChildren
            If TypeOf fMdiChildForm Is frmDepositSlips Then
                fMdiChildForm.BringToFront()
                fMdiChildForm.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next
        'Existing form not found, spawn a new form
        Dim frmCashBookDeposit As New frmDepositSlips()
        frmCashBookDeposit.cmdFind1.Visible = False
        frmCashBookDeposit.blnUsingCashBook = True
        frmCashBookDeposit.intCBAccount = intCBAccount
        frmCashBookDeposit.strCBAcctDesc = strCBAccountDesc
        frmCashBookDeposit.MdiParent = Me
        frmCashBookDeposit.blnOpenViaCashBook = True
        frmCashBookDeposit.Show()
    End Sub

    Private Sub btnDeposits_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeposits.Click
        mnuDeposit.PerformClick()
    End Sub

#End Region

#Region "Receipt / Payments Journal"

    Private Sub btnRecPayJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecPayJournal.Click
        mnuRecPayJournal.PerformClick()
    End Sub

    Private Sub mnuRecPayJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuRecPayJournal.Click
        'If already open, switch to it - allow only one concurrent form
        For Each fMdiChildForm As Form In Me.MdiChildren
            If TypeOf fMdiChildForm Is frmCashBookBatch Then
                fMdiChildForm.BringToFront()
                fMdiChildForm.WindowState = FormWindowState.Maximized
                Exit Sub
            End If
        Next
        'Existing form not found, spawn a new form
        Dim frmRecPayJournal As New frmCashBookBatch()
        frmRecPayJournal.cmdFind1.Visible = False
        frmRecPayJournal.blnUsingCashBook = True
        frmRecPayJournal.intCBAccount = intCBAccount
        frmRecPayJournal.strCBAcctDesc = strCBAccountDesc
        frmRecPayJournal.MdiParent = Me
        frmRecPayJournal.blnOpenViaCashBook = True
        frmRecPayJournal.Show()
    End Sub

#End Region

#End Region

End Class
