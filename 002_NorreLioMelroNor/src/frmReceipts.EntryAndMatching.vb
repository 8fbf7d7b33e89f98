Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

''' <summary>
''' The receipt screen's set-up and entry: a new receipt, the customer's open documents in the
''' grid (document, invoice, date, reference, amount, owing, discount available, discount,
''' receipt, transaction id, transaction type), matching the receipt to them, and the commands
''' the designer wires that no other piece handles.
''' </summary>
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

#Region " Variables "
    ''' <summary>Set by the cash book: the receipt goes to its bank account, which cannot be changed.</summary>
    Friend blnOpenViaCashBook As Boolean = False
    Friend blnUsingCashBook As Boolean = False
    Friend intCBAccount As Integer = 0
    Friend strCBAcctDesc As String = ""

    ''' <summary>The next receipt number, read from tblLastIDs when the form clears and again when recording.</summary>
    Private lngNextRCNumber As Long = 0
#End Region

#Region " Form "
    ''' <summary>
    ''' The designer piece carries no DesignerGenerated mark, so nothing builds the controls
    ''' unless this constructor does.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmReceipts_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ClearForm(True)
    End Sub

    ''' <summary>
    ''' Empties the form for a new receipt. Unless forced, an unrecorded receipt with amounts asks
    ''' first, and False comes back when the user keeps it.
    ''' </summary>
    Private Function ClearForm(ByVal ForceClear As Boolean) As Boolean
        If Not ForceClear AndAlso Not blnPosted AndAlso (nudReceipt.Value <> 0 OrElse nudDeposit.Value <> 0 OrElse nudDiscMatched.Value <> 0) Then
            If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then Return False
        End If
        blnPosted = False
        lngPayIDLoaded = 0
        txtCustName.Clear()
        txtComment.Clear()
        txtComment.ReadOnly = False
        flxReceipts.Rows.Count = 1
        flxReceipts.AllowEditing = True
        For Each nudX As NumericUpDown In New NumericUpDown() {nudDiscAmt, nudReceiptAmt, nudDeposit}
            nudX.ReadOnly = False
            nudX.Increment = 1
            nudX.Value = 0
        Next
        For Each ctlX As Control In New Control() {lblUnmatched, lblRecAmount, lblDiscAmt, nudReceiptUnmatched, nudReceiptAmt, nudDiscAmt, cmdAuto, cmdAutoAll}
            ctlX.Visible = True
        Next
        cmdCustLookup.Enabled = True
        cmdFind1.Enabled = Not blnUsingCashBook
        cboPaidBy.Enabled = True
        cboPaidBy.SelectedIndex = 0
        btnRecord.Enabled = True
        btnReverse.Enabled = False

        ' The widest range first, so the session limits can be set in any order.
        dtpDocDate.Enabled = True
        dtpDocDate.MaxDate = DateTimePicker.MaximumDateTime
        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDocDate.Value = mSysVariables.dteSessionDate
        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lngNextRCNumber = CLng(New SqlCommand("SELECT ISNULL(MAX(lngRCNumber), 0) + 1 FROM tblLastIDs", cn).ExecuteScalar)
            txtSourceDoc.Text = GetNextDocNumber()
            If blnUsingCashBook Then
                txtAcct1.Text = CStr(intCBAccount)
                txtDesc1.Text = strCBAcctDesc
            ElseIf Len(txtAcct1.Text) = 0 Then
                ' Without a linked default bank the account is left for the user to pick.
                Dim oLinked As New clLinkedAccounts(mSysVariables.dteSessionDate, Nothing)
                Try
                    txtAcct1.Text = CStr(oLinked.DefaultBank)
                    txtDesc1.Text = oLinked.DefaultBankDESC
                Catch exBank As LinkedAccountsNotSetupException
                End Try
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        CalcIT()
        Return True
    End Function

    ''' <summary>Receipt numbers are RC- and nine digits, e.g. RC-000000042.</summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        lngNextRCNumber += AddIncrement
        Return "RC-" & Format(lngNextRCNumber, "000000000")
    End Function

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ClearForm(False)
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub mnuFileFormsSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileFormsSetup.Click
        Call New frmFormsSetup().ShowDialog(Me)
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>Enter in the date moves on to the grid, where the amounts are typed.</summary>
    Private Sub dtpDocDate_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles dtpDocDate.KeyUp
        If e.KeyCode = Keys.Enter Then flxReceipts.Focus()
    End Sub
#End Region

#Region " Customer and bank "
    Private Sub cmdCustLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCustLookup.Click
        If Not ClearForm(False) Then Exit Sub
        Dim frmPicker As New frmCustomerPicker
        If frmPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        txtCustName.Text = frmPicker.strCustNamePicked
        LoadOpenTransactions()
    End Sub

    ''' <summary>
    ''' Lists the customer's documents that still have an amount owing, oldest first; unapplied
    ''' deposits (owing a negative amount) come last, in red, so they can be applied as well. The
    ''' discount available counts only while the document's discount days have not run out.
    ''' </summary>
    Private Sub LoadOpenTransactions()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdOpen As New SqlCommand("SELECT T.strInvDepNumber, T.strInvDocID, T.dteJournalDate, T.strSoNumber, T.decInvAmount, SUM(DT.decAmount), T.decDiscAvail, T.intDiscDaysFrmInv, T.lngCustTrID, T.intTransType " & _
                "FROM tblCustTrans T INNER JOIN tblCustTransDT DT ON T.lngCustTrID = DT.lngCustTrID WHERE T.strCustName = @SQCust AND DT.bitReversed = 0 " & _
                "GROUP BY T.strInvDepNumber, T.strInvDocID, T.dteJournalDate, T.strSoNumber, T.decInvAmount, T.decDiscAvail, T.intDiscDaysFrmInv, T.lngCustTrID, T.intTransType " & _
                "HAVING SUM(DT.decAmount) <> 0 ORDER BY T.intTransType, T.dteJournalDate, T.lngCustTrID", cn)
            cmdOpen.Parameters.AddWithValue("@SQCust", txtCustName.Text)
            Dim styDeposit As CellStyle = flxReceipts.Styles.Add("Deposits")
            styDeposit.ForeColor = Color.Red
            flxReceipts.Rows.Count = 1
            Using rdrOpen As SqlDataReader = cmdOpen.ExecuteReader
                While rdrOpen.Read
                    Dim r As Row = flxReceipts.Rows.Add()
                    r(0) = If(IsDBNull(rdrOpen(0)), "", CStr(rdrOpen(0)))
                    r(1) = If(IsDBNull(rdrOpen(1)), "", CStr(rdrOpen(1)))
                    r(2) = CDate(rdrOpen(2))
                    r(3) = If(IsDBNull(rdrOpen(3)), "", CStr(rdrOpen(3)))
                    r(4) = CDec(rdrOpen(4))
                    r(5) = CDec(rdrOpen(5))
                    Dim blnInTime As Boolean = DateAdd(DateInterval.Day, CInt(rdrOpen(7)), CDate(rdrOpen(2))) >= dtpDocDate.Value.Date
                    r(6) = If(blnInTime, CDec(rdrOpen(6)), 0D)
                    r(7) = 0D
                    r(8) = 0D
                    r(9) = CLng(rdrOpen(8))
                    r(10) = CInt(rdrOpen(9))
                    If CInt(rdrOpen(9)) = PL_CustTransType.aectt_Deposit Then r.Style = styDeposit
                End While
                rdrOpen.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        CalcIT()
    End Sub

    Private Sub cmdFind1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
        Dim frmPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.Receipts, False, "")
        If frmPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcct1.Text = CStr(frmPicker.intPickedAccount)
            txtDesc1.Text = frmPicker.strPickedAccountDesc
        End If
    End Sub
#End Region

#Region " Matching "
    ''' <summary>
    ''' Totals the grid: discounts matched (column 7), receipts (column 8), the receipt total with
    ''' the new deposit, and what the entered receipt amount leaves unmatched.
    ''' </summary>
    Private Sub CalcIT()
        Dim decDisc As Decimal = 0, decReceipt As Decimal = 0
        For intRow As Integer = 1 To flxReceipts.Rows.Count - 1
            decDisc += CDec(flxReceipts(intRow, 7))
            decReceipt += CDec(flxReceipts(intRow, 8))
        Next
        SetNud(nudDiscMatched, decDisc)
        SetNud(nudReceipt, decReceipt)
        SetNud(nudTotal, decReceipt + nudDeposit.Value)
        SetNud(nudReceiptUnmatched, If(nudReceiptAmt.Value = 0, 0D, nudReceiptAmt.Value - nudTotal.Value))
    End Sub

    Private Shared Sub SetNud(ByVal nudX As NumericUpDown, ByVal Value As Decimal)
        nudX.Value = Math.Min(Math.Max(Value, nudX.Minimum), nudX.Maximum)
    End Sub

    Private Sub nudAmounts_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDeposit.ValueChanged, nudReceiptAmt.ValueChanged
        CalcIT()
    End Sub

    ''' <summary>Only the discount and receipt of an unrecorded receipt can be typed; deposits take no discount.</summary>
    Private Sub flxReceipts_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxReceipts.BeforeEdit
        If blnPosted OrElse e.Row < 1 OrElse (e.Col <> 7 AndAlso e.Col <> 8) Then e.Cancel = True : Exit Sub
        If e.Col = 7 AndAlso CInt(flxReceipts(e.Row, 10)) = PL_CustTransType.aectt_Deposit Then e.Cancel = True
    End Sub

    ''' <summary>An amount that is not a number becomes zero; amounts keep two decimals.</summary>
    Private Sub flxReceipts_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxReceipts.AfterEdit
        If e.Col = 7 OrElse e.Col = 8 Then
            flxReceipts(e.Row, e.Col) = If(IsNumeric(flxReceipts(e.Row, e.Col)), Math.Round(CDec(flxReceipts(e.Row, e.Col)), 2), 0D)
        End If
        CalcIT()
    End Sub

    Private Sub flxReceipts_GridChanged(ByVal sender As Object, ByVal e As GridChangedEventArgs) Handles flxReceipts.GridChanged
        If Not blnPosted Then CalcIT()
    End Sub

    ''' <summary>Double-clicking a line opens the invoice it pays.</summary>
    Private Sub flxReceipts_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxReceipts.DoubleClick
        If flxReceipts.Row < 1 Then Exit Sub
        Dim strDoc As String = CStr(flxReceipts(flxReceipts.Row, 1))
        If Len(strDoc) = 0 Then Exit Sub
        Dim frmDoc As New frmSales(frmSales.SalesType.Invoice)
        frmDoc.Show()
        frmDoc.LoadInv(strDoc)
    End Sub

    ''' <summary>
    ''' Spreads the receipt amount entered over the documents, oldest first, each taking its
    ''' available discount; what is left over becomes a deposit.
    ''' </summary>
    Private Sub cmdAuto_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAuto.Click
        If blnPosted Then Exit Sub
        Dim decLeft As Decimal = nudReceiptAmt.Value
        For intRow As Integer = 1 To flxReceipts.Rows.Count - 1
            flxReceipts(intRow, 7) = 0D
            flxReceipts(intRow, 8) = 0D
            Dim decOwing As Decimal = CDec(flxReceipts(intRow, 5))
            If decOwing <= 0 OrElse decLeft <= 0 Then Continue For
            Dim decDisc As Decimal = Math.Min(CDec(flxReceipts(intRow, 6)), decOwing)
            Dim decPay As Decimal = Math.Min(decOwing - decDisc, decLeft)
            If decPay = decOwing - decDisc Then flxReceipts(intRow, 7) = decDisc
            flxReceipts(intRow, 8) = decPay
            decLeft -= decPay
        Next
        nudDeposit.Value = Math.Max(decLeft, 0D)
        CalcIT()
    End Sub

    ''' <summary>Pays every document in full, less the discount it still earns.</summary>
    Private Sub cmdAutoAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAutoAll.Click
        If blnPosted Then Exit Sub
        For intRow As Integer = 1 To flxReceipts.Rows.Count - 1
            Dim decOwing As Decimal = CDec(flxReceipts(intRow, 5))
            If decOwing <= 0 Then Continue For
            Dim decDisc As Decimal = Math.Min(CDec(flxReceipts(intRow, 6)), decOwing)
            flxReceipts(intRow, 7) = decDisc
            flxReceipts(intRow, 8) = decOwing - decDisc
        Next
        CalcIT()
    End Sub
#End Region

#Region " Reports "
    ''' <summary>The journal the recorded receipt posted.</summary>
    Private Sub btnJournal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
        If Not blnPosted OrElse lngPayIDLoaded = 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdJour As New SqlCommand("SELECT lngJourID FROM tblCustPay WHERE lngCustPayID = @SQPayID", cn)
            cmdJour.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
            Dim lngJourID As Long = CLng(cmdJour.ExecuteScalar)
            Dim oReport As New clFormJEReport(lngJourID, dtpDocDate.Value, Me, txtSourceDoc.Text, False, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>Who recorded the receipt and when.</summary>
    Private Sub btnUserEntered_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        If Not blnPosted OrElse lngPayIDLoaded = 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdUser As New SqlCommand("SELECT strUserName, dteSystemDate FROM tblCustPay WHERE lngCustPayID = @SQPayID", cn)
            cmdUser.Parameters.AddWithValue("@SQPayID", lngPayIDLoaded)
            Dim strUser As String, dteEntered As Date
            Using rdrUser As SqlDataReader = cmdUser.ExecuteReader
                If Not rdrUser.Read Then Exit Sub
                strUser = CStr(rdrUser(0)) : dteEntered = CDate(rdrUser(1))
                rdrUser.Close()
            End Using
            cn.Close()
            Call New frmUserEntered(strUser, dteEntered).ShowDialog(Me)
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
