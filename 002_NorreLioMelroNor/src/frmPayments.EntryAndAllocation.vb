Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmPayments
    Inherits System.Windows.Forms.Form

#Region " Variables "

    ' Grid columns: 0 document, 1 our invoice number, 2 date, 3 order, 4 amount, 5 owing,
    ' 6 discount available, 7 discount taken, 8 paid, 9 lngVendTrID, 10 tblVendTrans.intTransType.

    ''' <summary>Set by frmCashBook: the form then works from the cash book's bank account.</summary>
    Friend blnOpenViaCashBook As Boolean = False
    ''' <summary>
    ''' When True, ClearForm fills the bank account boxes from intCBAccount and strCBAcctDesc
    ''' instead of the default bank from clLinkedAccounts. In the code here, blnOpenViaCashBook only
    ''' decides which form the Home button brings forward.
    ''' </summary>
    Friend blnUsingCashBook As Boolean = False
    ''' <summary>
    ''' Both are set from outside and read on every ClearForm. The number goes into txtAcct1 as text
    ''' and the description into txtDesc1.
    ''' </summary>
    Friend intCBAccount As Integer = 0
    Friend strCBAcctDesc As String = ""

    ''' <summary>The next cheque number (tblLastIDs.lngCHNumber + 1), stored back when a cheque is recorded.</summary>
    Private lngNextCheque As Long = 1

#End Region

#Region " Form "

    ''' <summary>
    ''' ClearForm(True) skips the discard prompt, because nothing has been entered yet when the form
    ''' first loads.
    ''' </summary>
    Private Sub frmPayments_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        tslCoName.Text = PL_CurrentCompanyName
        mnuFileFormsSetup.Enabled = PL_oCurrentUser.CompanySetup
        ClearForm(True)
    End Sub

    ''' <summary>
    ''' Empties the form for a new payment; False when the user keeps an allocation not yet
    ''' recorded. The bank account is the cash book's, else the default bank.
    ''' </summary>
    Private Function ClearForm(ByVal ForceClear As Boolean) As Boolean
        ' The prompt appears only when the clear is not forced, the payment is not yet recorded,
        ' and CalcIT has totalled some paid or discount amount on the lines. A recorded or opened
        ' payment (blnPosted True) therefore clears without asking, and so does an empty vendor
        ' list.
        If Not ForceClear AndAlso Not blnPosted AndAlso (nudPayment.Value <> 0 Or nudDiscMatched.Value <> 0) Then
            If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> DialogResult.OK Then Return False
        End If
        ' Resetting lngPayIDLoaded to 0 makes the journal and user-entered handlers exit at once
        ' until another payment is recorded or opened.
        blnPosted = False
        lngPayIDLoaded = 0
        ' One row is left, the fixed header row 0. Every loop here starts at row 1, so all of them
        ' see an empty allocation.
        flxPayments.Rows.Count = 1
        txtVendName.Clear()
        txtComment.Clear()
        nudPrePayment.Value = 0
        nudPayAmt.Value = 0
        nudDiscAmt.Value = 0
        ' The payment and discount amounts stay locked until cmdVendLookup_Click has loaded a
        ' vendor's open items.
        nudPayAmt.ReadOnly = True
        nudDiscAmt.ReadOnly = True
        dtpDocDate.MinDate = dteEarliestAllowed
        dtpDocDate.MaxDate = dteMaximumAllowed
        dtpDocDate.Value = dteSessionDate
        dtpDocDate.Enabled = True
        cmdVendLookup.Enabled = True
        cmdFind1.Enabled = True
        cboPaidBy.Enabled = True
        txtSource.ReadOnly = False
        txtComment.ReadOnly = False
        flxPayments.AllowEditing = True
        btnRecord.Enabled = True
        btnReverse.Enabled = False
        btnJournal.Enabled = False
        btnUserEntered.Enabled = False
        cmdAuto.Enabled = False
        cmdAutoAll.Enabled = False
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The cheque number is read again on every clear, as the highest stored lngCHNumber
            ' plus one. An empty tblLastIDs gives 1 through the ISNULL, and a stored 1045 gives
            ' 1046.
            lngNextCheque = CLng(New SqlCommand("SELECT ISNULL(MAX(lngCHNumber),0) + 1 FROM tblLastIDs", cn).ExecuteScalar)
            If blnUsingCashBook Then
                txtAcct1.Text = CStr(intCBAccount)
                txtDesc1.Text = strCBAcctDesc
            Else
                Dim oLinked As New clLinkedAccounts(dteSessionDate)
                ' A default bank of 0 leaves the account box blank rather than showing "0".
                txtAcct1.Text = If(oLinked.DefaultBank = 0, "", CStr(oLinked.DefaultBank))
                txtDesc1.Text = oLinked.DefaultBankDESC
            End If
        Catch ex As Exception
            ' A database error is shown, but the rest of the reset still runs, so the form is
            ' emptied even when the account lookup fails.
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Setting SelectedIndex to the value it already has raises no SelectedIndexChanged. In
        ' that case the handler is called directly so the source text picks up the new
        ' lngNextCheque. blnPosted was set to False above, so the handler does not exit early.
        If cboPaidBy.SelectedIndex = 1 Then
            cboPaidBy_SelectedIndexChanged(cboPaidBy, EventArgs.Empty)
        Else
            cboPaidBy.SelectedIndex = 1
        End If
        ' On the emptied grid this sets every total to 0. That is also what keeps the next
        ' ClearForm(False) from prompting.
        CalcIT()
        Return True
    End Function

    ''' <summary>
    ''' Locks a recorded or opened payment; it can then only be reversed, unless it is a reversal
    ''' itself or has been reversed already.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        ' With blnPosted True, grid edits are cancelled in BeforeEdit, both auto buttons and the
        ' paid-by handler do nothing, and RemittanceReport skips recording.
        blnPosted = True
        flxPayments.AllowEditing = False
        dtpDocDate.Enabled = False
        cmdVendLookup.Enabled = False
        cmdFind1.Enabled = False
        cboPaidBy.Enabled = False
        txtSource.ReadOnly = True
        txtComment.ReadOnly = True
        nudPayAmt.ReadOnly = True
        nudDiscAmt.ReadOnly = True
        cmdAuto.Enabled = False
        cmdAutoAll.Enabled = False
        btnRecord.Enabled = False
        btnJournal.Enabled = True
        btnUserEntered.Enabled = True
        Dim blnReversible As Boolean = False
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The payment counts as reversible only if its row exists with neither bitReversed nor
            ' bitReversal set. A count of 0, including the case where lngPayIDLoaded is 0, leaves
            ' blnReversible False.
            Dim cmdState As New SqlCommand("SELECT COUNT(*) FROM tblVendPay WHERE lngVendPayID = @SQPayID AND bitReversed = 0 AND bitReversal = 0", cn)
            cmdState.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
            blnReversible = CInt(cmdState.ExecuteScalar) > 0
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' The button is set after the Finally, so a failed query leaves Reverse disabled.
        btnReverse.Enabled = blnReversible
    End Sub

    ''' <summary>
    ''' Totals the allocation: paid and discount over the lines, the bank amount (paid plus
    ''' prepayment) and what of the entered payment amount is not yet matched.
    ''' </summary>
    Private Sub CalcIT()
        ' Column 8 holds the paid amount and column 7 the discount taken. Every data row is
        ' summed, whatever its transaction type.
        Dim decPaid As Decimal = 0, decDisc As Decimal = 0
        For intRow As Integer = 1 To flxPayments.Rows.Count - 1
            decPaid += CDec(flxPayments(intRow, 8))
            decDisc += CDec(flxPayments(intRow, 7))
        Next
        nudPayment.Value = decPaid
        nudDiscMatched.Value = decDisc
        ' The total is paid plus prepayment, and discount is not part of it. With a payment amount
        ' of 500, lines paid 420 and a prepayment of 30, the total is 450 and unmatched is 50.
        ' When no payment amount is entered, unmatched shows 0 rather than minus the total.
        nudTotal.Value = decPaid + nudPrePayment.Value
        nudPayUnmatched.Value = If(nudPayAmt.Value <> 0, nudPayAmt.Value - nudTotal.Value, 0D)
    End Sub

    ''' <summary>
    ''' The three EnabledChanged handlers keep the menu items in step with their buttons, so code
    ''' only needs to enable or disable the buttons.
    ''' </summary>
    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecord.EnabledChanged
        mnuFileRecord.Enabled = btnRecord.Enabled
    End Sub

    Private Sub btnJournal_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnJournal.EnabledChanged
        mnuReportJournalEntry.Enabled = btnJournal.Enabled
    End Sub

    Private Sub btnUserEntered_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnUserEntered.EnabledChanged
        mnuReportUserEntered.Enabled = btnUserEntered.Enabled
    End Sub

    ''' <summary>
    ''' Passing False means the user is asked before an unrecorded allocation is discarded.
    ''' </summary>
    Private Sub mnuFileNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileNew.Click, btnNew.Click
        ClearForm(False)
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click, mnuNavHome.Click
        ' When the form was opened through the cash book inside an MDI parent, Home brings back
        ' that parent; otherwise it brings back MainForm. A minimized window is restored first so
        ' that BringToFront has something visible to raise.
        Dim frmHome As Form = If(blnOpenViaCashBook AndAlso Me.MdiParent IsNot Nothing, Me.MdiParent, MainForm)
        If frmHome.WindowState = FormWindowState.Minimized Then frmHome.WindowState = FormWindowState.Normal
        frmHome.BringToFront()
    End Sub

    Private Sub mnuFileFormsSetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileFormsSetup.Click
        Dim frmSetup As New frmFormsSetup
        frmSetup.ShowDialog(Me)
    End Sub

    Private Sub dtpDocDate_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dtpDocDate.KeyUp
        ' Enter leaves the date for the next field, as Tab does.
        If e.KeyCode = Keys.Enter Then Me.SelectNextControl(dtpDocDate, True, True, True, True)
    End Sub

#End Region

#Region " Entry "

    ''' <summary>
    ''' Picks the vendor and lists every vendor transaction still open: invoices with what is owed
    ''' (prepayments show negative, in red) and the discount still available on the date.
    ''' </summary>
    Private Sub cmdVendLookup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdVendLookup.Click
        ' ClearForm returns False when the user keeps the current allocation, and then no picker
        ' is shown. If the picker itself is cancelled, the form has already been cleared.
        If Not ClearForm(False) Then Exit Sub
        Dim frmPick As New frmVendorPicker
        If frmPick.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        txtVendName.Text = frmPick.strVendNamePicked
        ' Rows of the Deposit transaction type get this red style when they are loaded.
        Dim styPrepay As CellStyle = flxPayments.Styles.Add("Deposits")
        styPrepay.ForeColor = Color.Red
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Each vendor transaction is joined to its unreversed detail rows, and their amounts
            ' are summed as what is still owing. HAVING drops only sums of exactly 0, so negative
            ' prepayment balances stay in the list. Rows come back by type, then journal date,
            ' then ID, and cmdAuto allocates in that same row order.
            Dim cmdOpen As New SqlCommand("SELECT tblVendTrans.strInvDepNumber, ISNULL(tblVendTrans.strInvPDocID,''), tblVendTrans.dteJournalDate, ISNULL(tblVendTrans.strPoNumber,''), tblVendTrans.decInvAmount, SUM(tblVendTransDT.decAmount), tblVendTrans.decDiscAvail, tblVendTrans.intDiscDaysFrmInv, tblVendTrans.lngVendTrID, tblVendTrans.intTransType FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0 GROUP BY tblVendTrans.strInvDepNumber, tblVendTrans.strInvPDocID, tblVendTrans.dteJournalDate, tblVendTrans.strPoNumber, tblVendTrans.decInvAmount, tblVendTrans.decDiscAvail, tblVendTrans.intDiscDaysFrmInv, tblVendTrans.lngVendTrID, tblVendTrans.intTransType HAVING SUM(tblVendTransDT.decAmount) <> 0 ORDER BY tblVendTrans.intTransType, tblVendTrans.dteJournalDate, tblVendTrans.lngVendTrID", cn)
            cmdOpen.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
            Using drOpen As SqlDataReader = cmdOpen.ExecuteReader
                While drOpen.Read
                    Dim rowOpen As Row = flxPayments.Rows.Add()
                    rowOpen(0) = CStr(drOpen(0))
                    rowOpen(1) = CStr(drOpen(1))
                    rowOpen(2) = CDate(drOpen(2))
                    rowOpen(3) = CStr(drOpen(3))
                    rowOpen(4) = CDec(drOpen(4))
                    rowOpen(5) = CDec(drOpen(5))
                    ' The discount is offered only within its days from the invoice date.
                    If DateAdd(DateInterval.Day, CInt(drOpen(7)), CDate(drOpen(2))) >= dtpDocDate.Value.Date Then rowOpen(6) = CDec(drOpen(6)) Else rowOpen(6) = 0D
                    ' Discount taken and paid start at 0, so a freshly loaded list totals to
                    ' nothing.
                    rowOpen(7) = 0D
                    rowOpen(8) = 0D
                    ' The reader's columns are offset here. Reader column 7 (discount days) is
                    ' used only in the test above, so the transaction ID and type go into grid
                    ' columns 9 and 10.
                    rowOpen(9) = CLng(drOpen(8))
                    rowOpen(10) = CInt(drOpen(9))
                    If CInt(drOpen(9)) = PL_VendTransType.Deposit Then rowOpen.Style = styPrepay
                End While
                drOpen.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' A failure part way through the read forces a clear. Any rows already added are
            ' removed, and the amount fields stay locked.
            ClearForm(True)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Amount entry and the auto buttons are opened only after a successful load.
        nudPayAmt.ReadOnly = False
        nudDiscAmt.ReadOnly = False
        cmdAuto.Enabled = True
        cmdAutoAll.Enabled = True
        CalcIT()
    End Sub

    Private Sub cmdFind1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdFind1.Click
        ' The picker is limited to bank accounts.
        Dim frmPick As New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, "")
        If frmPick.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
        txtAcct1.Text = CStr(frmPick.intPickedAccount)
        txtDesc1.Text = frmPick.strPickedAccountDesc
    End Sub

    ''' <summary>The source names the method; a cheque takes the next cheque number.</summary>
    Private Sub cboPaidBy_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboPaidBy.SelectedIndexChanged
        ' Once a payment is posted, the stored source is kept. An index of -1 means nothing is
        ' selected and changes nothing.
        If blnPosted OrElse cboPaidBy.SelectedIndex < 0 Then Exit Sub
        If cboPaidBy.SelectedIndex = 1 Then
            ' Index 1 is the cheque method. With lngNextCheque at 1046 the source becomes "Cheque
            ' 1046". Any other method uses the combo's own text as the source.
            txtSource.Text = "Cheque " & lngNextCheque
        Else
            txtSource.Text = cboPaidBy.Text
        End If
    End Sub

    Private Sub flxPayments_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPayments.BeforeEdit
        ' Only the discount and paid amounts are entered; prepayments take no discount.
        If blnPosted OrElse e.Row < 1 OrElse (e.Col <> 7 And e.Col <> 8) Then e.Cancel = True : Exit Sub
        ' The discount cell is cancelled for every transaction type other than Invoice, not just
        ' for deposits.
        If e.Col = 7 AndAlso CInt(flxPayments(e.Row, 10)) <> PL_VendTransType.Invoice Then e.Cancel = True
    End Sub

    Private Sub flxPayments_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPayments.AfterEdit
        If e.Row < 1 Then Exit Sub
        Try
            ' An entry is rounded to two places using the default banker's rounding, so 12.345
            ' becomes 12.34 and 12.355 becomes 12.36. An entry that cannot convert to Decimal is
            ' set to 0.
            flxPayments(e.Row, e.Col) = Math.Round(CDec(flxPayments(e.Row, e.Col)), 2)
        Catch
            flxPayments(e.Row, e.Col) = 0D
        End Try
        CalcIT()
    End Sub

    ''' <summary>
    ''' Any exception from CalcIT during grid changes is ignored, so no error dialog appears here.
    ''' Edits and the auto buttons recalculate on their own.
    ''' </summary>
    Private Sub flxPayments_GridChanged(ByVal sender As Object, ByVal e As GridChangedEventArgs) Handles flxPayments.GridChanged
        Try
            CalcIT()
        Catch
        End Try
    End Sub

    ''' <summary>Opens the purchase document of the line double clicked.</summary>
    Private Sub flxPayments_DoubleClick(ByVal sender As Object, ByVal e As EventArgs) Handles flxPayments.DoubleClick
        ' Row is below 1 for the header, or when no row is current.
        If flxPayments.Row < 1 Then Exit Sub
        Dim strDoc As String = CStr(flxPayments(flxPayments.Row, 1))
        ' Column 1 holds our purchase document number. Rows without one, where the query's ISNULL
        ' gave an empty string, open nothing.
        If Len(strDoc) = 0 Then Exit Sub
        Dim frmDoc As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice)
        ' The purchases form is shown before LoadPI is called for the document.
        frmDoc.Show()
        frmDoc.LoadPI(strDoc)
    End Sub

    ''' <summary>
    ''' This keeps the unmatched amount current as the payment amount is typed. It also runs when
    ''' cmdAutoAll sets the value.
    ''' </summary>
    Private Sub nudPayAmt_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles nudPayAmt.ValueChanged
        CalcIT()
    End Sub

    ''' <summary>Pays every invoice in full, less any discount entered on it.</summary>
    Private Sub cmdAutoAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAutoAll.Click
        If blnPosted Then Exit Sub
        For intRow As Integer = 1 To flxPayments.Rows.Count - 1
            ' Only invoices with a positive balance are paid. Prepayments and other types keep
            ' whatever is in their paid cell.
            If CInt(flxPayments(intRow, 10)) = PL_VendTransType.Invoice AndAlso CDec(flxPayments(intRow, 5)) > 0 Then
                ' For example, owing 200 with a discount of 4 entered gives a paid amount of 196.
                flxPayments(intRow, 8) = CDec(flxPayments(intRow, 5)) - CDec(flxPayments(intRow, 7))
            End If
        Next
        CalcIT()
        ' Setting the payment amount to the new total, prepayment included, brings the unmatched
        ' amount to 0 through nudPayAmt_ValueChanged.
        nudPayAmt.Value = nudTotal.Value
    End Sub

    ''' <summary>
    ''' Spreads the entered discount (up to what each invoice offers) and then the entered payment
    ''' over the invoices, oldest first.
    ''' </summary>
    Private Sub cmdAuto_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAuto.Click
        If blnPosted Then Exit Sub
        ' Both pools start from the amounts entered at the top. Every row is zeroed first, so an
        ' earlier allocation on any line, including a non-invoice line, is discarded.
        Dim decDiscLeft As Decimal = nudDiscAmt.Value
        Dim decPayLeft As Decimal = nudPayAmt.Value
        For intRow As Integer = 1 To flxPayments.Rows.Count - 1
            flxPayments(intRow, 7) = 0D
            flxPayments(intRow, 8) = 0D
            Dim decOwing As Decimal = CDec(flxPayments(intRow, 5))
            If CInt(flxPayments(intRow, 10)) <> PL_VendTransType.Invoice OrElse decOwing <= 0 Then Continue For
            ' The discount is the smallest of what is left, what the line offers and what is owed,
            ' and never below 0. Payment then covers what is owed less that discount. With 10
            ' discount and 500 payment to spread: an invoice owing 300 that offers 6 takes 6 and
            ' 294, leaving 4 and 206. A second invoice owing 400 that offers 8 takes 4 and 206.
            Dim decDisc As Decimal = Math.Max(Math.Min(Math.Min(decDiscLeft, CDec(flxPayments(intRow, 6))), decOwing), 0D)
            flxPayments(intRow, 7) = decDisc
            decDiscLeft -= decDisc
            Dim decPay As Decimal = Math.Max(Math.Min(decPayLeft, decOwing - decDisc), 0D)
            flxPayments(intRow, 8) = decPay
            decPayLeft -= decPay
        Next
        CalcIT()
    End Sub

#End Region

#Region " Reports "

    ''' <summary>The journal the loaded payment wrote, in the journal entry report.</summary>
    Private Sub btnJournal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
        ' This needs a recorded or opened payment. A null lngJourID is read as journal 0.
        If Not blnPosted OrElse lngPayIDLoaded = 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdJournal As New SqlCommand("SELECT ISNULL(lngJourID,0) FROM tblVendPay WHERE lngVendPayID = @SQPayID", cn)
            cmdJournal.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
            Dim lngJournal As Long = CLng(cmdJournal.ExecuteScalar)
            ' Building clFormJEReport with the journal, document date and source is all this
            ' handler does, and what appears comes from that class.
            Dim oReport As New clFormJEReport(lngJournal, dtpDocDate.Value, Me, txtSource.Text, False, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnUserEntered_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        If Not blnPosted OrElse lngPayIDLoaded = 0 Then Exit Sub
        Dim frmEntered As frmUserEntered
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdUser As New SqlCommand("SELECT dteSystemDate, strUserName FROM tblVendPay WHERE lngVendPayID = @SQPayID", cn)
            cmdUser.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
            Using drUser As SqlDataReader = cmdUser.ExecuteReader
                ' A missing payment row raises NoDataFoundException. The Catch shows it and exits,
                ' so frmEntered is always set when the dialog line is reached.
                If Not drUser.Read Then Throw New NoDataFoundException("User / Document not found.")
                frmEntered = New frmUserEntered(CStr(drUser(1)), CDate(drUser(0)))
                drUser.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' The dialog opens only after the connection is closed, so it holds no connection while it
        ' is open.
        frmEntered.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' The remittance advice (template RM of clFormsSets) for the recorded payment: the lines paid
    ''' with the company, vendor, source, date and total as parameters. An unrecorded payment is
    ''' recorded first.
    ''' </summary>
    Private Function RemittanceReport() As ReportDocument
        ' Recording goes through the Record button's own handler. blnPosted is checked again
        ' afterwards because that handler may leave the payment unrecorded, and Nothing tells each
        ' caller to stop.
        If Not blnPosted Then
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Return Nothing
            btnRecord.PerformClick()
            If Not blnPosted Then Return Nothing
        End If
        Dim dsRemit As New DataSet("dsRemittance")
        Dim tblLines As DataTable = dsRemit.Tables.Add("tblRemittance")
        For Each strColumn As String In New String() {"strInvDepNumber", "strInvPDocID", "dteJournalDate", "decInvAmount", "decOwing", "decDiscount", "decPayment"}
            ' Column types follow the name prefix: names starting with dec are Decimal, names
            ' starting with dte are Date, and the rest are String.
            tblLines.Columns.Add(strColumn, If(strColumn.StartsWith("dec"), GetType(Decimal), If(strColumn.StartsWith("dte"), GetType(Date), GetType(String))))
        Next
        For intRow As Integer = 1 To flxPayments.Rows.Count - 1
            ' Lines with neither a discount nor a payment are left off the advice.
            If CDec(flxPayments(intRow, 7)) = 0 And CDec(flxPayments(intRow, 8)) = 0 Then Continue For
            tblLines.Rows.Add(CStr(flxPayments(intRow, 0)), CStr(flxPayments(intRow, 1)), CDate(flxPayments(intRow, 2)), CDec(flxPayments(intRow, 4)), CDec(flxPayments(intRow, 5)), CDec(flxPayments(intRow, 7)), CDec(flxPayments(intRow, 8)))
        Next
        ' A prepayment becomes one extra line dated on the payment date, carrying only the payment
        ' amount.
        If nudPrePayment.Value <> 0 Then tblLines.Rows.Add("Prepayment", "", dtpDocDate.Value.Date, 0D, 0D, 0D, nudPrePayment.Value)
        ' The exception reaches the caller's Catch and is shown there as an error dialog.
        If tblLines.Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
        Dim oForms As New clFormsSets
        Dim rptRemit As New ReportDocument
        ' The template path comes from the RM property of clFormsSets, and the report is opened
        ' from a temporary copy of that file.
        rptRemit.Load(oForms.RM, OpenReportMethod.OpenReportByTempCopy)
        rptRemit.SetDataSource(dsRemit)
        ' Each pair is a parameter name followed by its value. Each one is set as the single
        ' current value of that report parameter.
        For Each objParam As Object() In New Object()() {New Object() {"CoName", PL_CurrentCompanyName}, New Object() {"VendName", txtVendName.Text}, New Object() {"Source", txtSource.Text}, New Object() {"PayDate", dtpDocDate.Value.Date}, New Object() {"Total", nudTotal.Value}}
            Dim pvValue As New ParameterValues
            pvValue.AddValue(objParam(1))
            rptRemit.ParameterFields(CStr(objParam(0))).CurrentValues = pvValue
        Next
        ' Closing the returned report is left to the caller, as the print, preview and e-mail
        ' handlers do.
        Return rptRemit
    End Function

    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFilePrint.Click, bmnuPrint.Click, bmnuPrintMain.ButtonClick
        Try
            Dim rptRemit As ReportDocument = RemittanceReport()
            If rptRemit Is Nothing Then Exit Sub
            ' This prints one collated copy. Start and end pages of 0 print the whole report.
            rptRemit.PrintToPrinter(1, True, 0, 0)
            rptRemit.Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub mnuFilePreview_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click
        Try
            Dim rptRemit As ReportDocument = RemittanceReport()
            If rptRemit Is Nothing Then Exit Sub
            Dim frmView As New frmCrystalViewer
            frmView.Text = Me.Text & " " & txtVendName.Text
            frmView.cvrReportView.ReportSource = rptRemit
            ' The viewer gets the vendor's attachment-password setting and the vendor name, the
            ' same two values the e-mail path passes to EncryptPDF.
            frmView.IsEncryptFile = PL_IsVendAttchEmailPassword
            frmView.straccNumber = txtVendName.Text
            frmView.ShowDialog(Me)
            rptRemit.Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>Mails the remittance as a PDF to the vendor's e-mail address.</summary>
    Private Sub mnuFileEmail_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileEmail.Click, bmnuEmail.Click
        Try
            Dim rptRemit As ReportDocument = RemittanceReport()
            If rptRemit Is Nothing Then Exit Sub
            Dim strEmail As String = ""
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdEmail As New SqlCommand("SELECT strEmail FROM tblVendors WHERE strVendName = @SQVendor", cn)
            cmdEmail.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
            Dim objEmail As Object = cmdEmail.ExecuteScalar
            ' strEmail stays empty when the vendor has no row or its address is null.
            If objEmail IsNot Nothing AndAlso Not IsDBNull(objEmail) Then strEmail = CStr(objEmail)
            ' The file name carries the payment ID, so payment 57 becomes "Remittance 57.pdf" in
            ' the user's temp folder.
            Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "Remittance " & lngPayIDLoaded & ".pdf")
            rptRemit.ExportToDisk(ExportFormatType.PortableDocFormat, strFile)
            rptRemit.Close()
            ' When the setting is on, the exported PDF goes through EncryptPDF with the vendor
            ' name before it is attached.
            If PL_IsVendAttchEmailPassword Then clExportReports.EncryptPDF(strFile, txtVendName.Text)
            Dim oEmail As New clEmail
            ' The message body is the PayablesEmail text from clFormsSets, and the PDF is attached
            ' as strFile.
            oEmail.SendMail(strEmail, "Remittance advice from " & PL_CurrentCompanyName, (New clFormsSets).PayablesEmail, strFile)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

End Class
