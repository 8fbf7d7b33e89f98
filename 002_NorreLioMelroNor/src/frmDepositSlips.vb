Imports System.Data.SqlClient

''' <summary>
''' Builds a bank deposit slip from the cash and cheque receipts (tblCustPay) already posted to a
''' bank account and not yet on a slip, with the cash counted by the denominations of Company
''' Options (tblDepositSlipsD). Recording stores the slip (tblDeposits, tblDepositsDT) and posts
''' no journal: the receipts themselves posted to the bank. Print hands the slip to crDeposits.
''' </summary>
Public Class frmDepositSlips

#Region "Variables"

    Friend blnOpenViaCashBook As Boolean = False
    ''' <summary>
    ''' Set by the cash book: the bank is its session bank (intCBAccount) and can't be changed.
    ''' </summary>
    Friend blnUsingCashBook As Boolean = False
    Friend intCBAccount As Integer
    Friend strCBAcctDesc As String

    ''' <summary>
    ''' The slip recorded last, which Print shows; 0 until one is recorded.
    ''' </summary>
    Private lngDepositID As Long = 0

    ''' <summary>
    ''' tblCustPay.intPayBy follows the receipt form's Paid By list; only cash and cheques are
    ''' paid in over the counter.
    ''' </summary>
    Private ReadOnly astrPayBy() As String = {"Cash", "Cheque", "EFT", "Credit Card"}

#End Region

#Region "Form"

    Private Sub frmDepositSlips_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        If blnUsingCashBook Then
            txtAcct1.Text = CStr(intCBAccount)
            txtDesc1.Text = strCBAcctDesc
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using rdr As SqlDataReader = New SqlCommand("SELECT txtDenomName, decDemon FROM tblDepositSlipsD ORDER BY decDemon DESC", cn).ExecuteReader
                While rdr.Read
                    dgvCash.Rows.Add(CStr(rdr(0)), CDec(rdr(1)), 0, 0D)
                End While
                rdr.Close()
            End Using
            ' Company Options promises an entry for miscellaneous coins with the denominations:
            ' its count is the amount in coins, so its value is 1.
            If dgvCash.Rows.Count > 0 Then dgvCash.Rows.Add("Misc. Coins", 1D, 0, 0D)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ClearForm()
    End Sub

    Private Sub frmDepositSlips_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If blnOpenViaCashBook Then Me.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' A new slip: today's session date, no counts, and the bank's undeposited receipts listed.
    ''' </summary>
    Private Sub ClearForm()
        dtpDate.MaxDate = #1/1/2079#
        dtpDate.MinDate = #1/1/1980#
        If mSysVariables.dteSessionDate >= mSysVariables.dteEarliestAllowed And mSysVariables.dteSessionDate <= mSysVariables.dteMaximumAllowed Then dtpDate.Value = mSysVariables.dteSessionDate
        dtpDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDate.MaxDate = mSysVariables.dteMaximumAllowed
        txtSource.Clear()
        txtComment.Clear()
        ' A decimal count, so the miscellaneous coins row takes an amount such as 1.50.
        For Each rowCash As DataGridViewRow In dgvCash.Rows
            rowCash.Cells(2).Value = 0D
        Next
        pnlHeader.Enabled = True
        lvwReceipts.Enabled = True
        dgvCash.Enabled = True
        btnRecord.Enabled = True
        btnPrint.Enabled = False
        cmdFind1.Enabled = Not blnUsingCashBook
        LoadReceipts()
    End Sub

    ''' <summary>
    ''' The bank's cash and cheque receipts up to the slip date that are on no slip and were not
    ''' reversed, oldest first.
    ''' </summary>
    Private Sub LoadReceipts()
        lvwReceipts.Items.Clear()
        If Len(txtAcct1.Text) > 0 Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdList As New SqlCommand("SELECT lngCustPayID, dteJournalDate, strCustName, strSource, intPayBy, decAmount FROM tblCustPay WHERE intBankAcct = @SQBank AND bitReversed = 0 AND bitReversal = 0 AND intPayBy IN (0,1) AND dteJournalDate <= @SQDate AND lngCustPayID NOT IN (SELECT lngCustPayID FROM tblDepositsDT) ORDER BY dteJournalDate, lngCustPayID", cn)
                cmdList.Parameters.AddWithValue("@SQBank", CInt(txtAcct1.Text))
                cmdList.Parameters.AddWithValue("@SQDate", dtpDate.Value)
                Using rdr As SqlDataReader = cmdList.ExecuteReader
                    While rdr.Read
                        Dim itmPay As ListViewItem = lvwReceipts.Items.Add(Format(CDate(rdr(1)), "SHORT DATE"))
                        itmPay.SubItems.Add(CStr(rdr(2)))
                        itmPay.SubItems.Add(CStr(rdr(3)))
                        itmPay.SubItems.Add(astrPayBy(CInt(rdr(4))))
                        itmPay.SubItems.Add(Format(CDec(rdr(5)), "#,##0.00"))
                        itmPay.Tag = New Object() {CLng(rdr(0)), CInt(rdr(4)), CDec(rdr(5))}
                        itmPay.Checked = True
                    End While
                    rdr.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
        CalcTotals()
    End Sub

    Private Sub CalcTotals()
        Dim decTotal As Decimal = 0
        For Each itmPay As ListViewItem In lvwReceipts.CheckedItems
            decTotal += CDec(CType(itmPay.Tag, Object())(2))
        Next
        Dim decCash As Decimal = 0
        For Each rowCash As DataGridViewRow In dgvCash.Rows
            rowCash.Cells(3).Value = CDec(rowCash.Cells(1).Value) * CDec(Val(rowCash.Cells(2).Value))
            decCash += CDec(rowCash.Cells(3).Value)
        Next
        nudTotal.Value = decTotal
        nudCash.Value = decCash
    End Sub

    ''' <summary>
    ''' The ticked cash receipts, which the counted cash must match when denominations are set up.
    ''' </summary>
    Private Function CashReceipts() As Decimal
        Dim decCash As Decimal = 0
        For Each itmPay As ListViewItem In lvwReceipts.CheckedItems
            If CInt(CType(itmPay.Tag, Object())(1)) = 0 Then decCash += CDec(CType(itmPay.Tag, Object())(2))
        Next
        Return decCash
    End Function

#End Region

#Region "Controls"

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ClearForm()
        tslStatus.Text = ""
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub cmdFind1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
        If blnUsingCashBook Then Exit Sub
        Dim dlgPick As New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, "")
        If dlgPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        txtAcct1.Text = CStr(dlgPick.intPickedAccount)
        txtDesc1.Text = dlgPick.strPickedAccountDesc
        LoadReceipts()
    End Sub

    Private Sub dtpDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        If btnRecord.Enabled Then LoadReceipts()
    End Sub

    Private Sub lvwReceipts_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwReceipts.ItemChecked
        CalcTotals()
    End Sub

    Private Sub dgvCash_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvCash.CellEndEdit
        CalcTotals()
    End Sub

    ''' <summary>
    ''' Stores the slip and its receipts in one transaction, then offers it for printing.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        CalcTotals()
        Dim trans As SqlTransaction = Nothing
        Try
            If Len(txtAcct1.Text) = 0 Then Throw New InvalidUserOperationException("Please select a bank account.")
            If lvwReceipts.CheckedItems.Count = 0 Then Throw New InvalidUserOperationException("Please tick the receipts to deposit.")
            If dgvCash.Rows.Count > 0 AndAlso nudCash.Value <> CashReceipts() Then Throw New InvalidUserOperationException("The cash counted (" & Format(nudCash.Value, "#,##0.00") & ") does not match the cash receipts ticked (" & Format(CashReceipts(), "#,##0.00") & ").")
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction
            Dim lngNew As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngDepositID),0) + 1 FROM tblDeposits", cn, trans).ExecuteScalar)
            Dim cmdHead As New SqlCommand("INSERT INTO tblDeposits (lngDepositID, intGLNumber, dteSystemDate, dteJournalDate, strUserName, strSource, strComment, decCash, decTotal) VALUES (@SQID, @SQBank, @SQSystem, @SQDate, @SQUser, @SQSource, @SQComment, @SQCash, @SQTotal)", cn, trans)
            cmdHead.Parameters.AddWithValue("@SQID", lngNew)
            cmdHead.Parameters.AddWithValue("@SQBank", CInt(txtAcct1.Text))
            cmdHead.Parameters.AddWithValue("@SQSystem", Date.Today)
            cmdHead.Parameters.AddWithValue("@SQDate", dtpDate.Value)
            cmdHead.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdHead.Parameters.AddWithValue("@SQSource", txtSource.Text)
            cmdHead.Parameters.AddWithValue("@SQComment", txtComment.Text)
            cmdHead.Parameters.AddWithValue("@SQCash", CashReceipts())
            cmdHead.Parameters.AddWithValue("@SQTotal", nudTotal.Value)
            cmdHead.ExecuteNonQuery()
            For Each itmPay As ListViewItem In lvwReceipts.CheckedItems
                Dim cmdLine As New SqlCommand("INSERT INTO tblDepositsDT (lngDepositID, lngCustPayID, decAmount) VALUES (@SQID, @SQPay, @SQAmount)", cn, trans)
                cmdLine.Parameters.AddWithValue("@SQID", lngNew)
                cmdLine.Parameters.AddWithValue("@SQPay", CLng(CType(itmPay.Tag, Object())(0)))
                cmdLine.Parameters.AddWithValue("@SQAmount", CDec(CType(itmPay.Tag, Object())(2)))
                cmdLine.ExecuteNonQuery()
            Next
            trans.Commit()
            lngDepositID = lngNew
        Catch ex As Exception
            Try
                If trans IsNot Nothing Then trans.Rollback()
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
        ' The recorded slip stays on screen, read-only, until New.
        pnlHeader.Enabled = False
        lvwReceipts.Enabled = False
        dgvCash.Enabled = False
        btnRecord.Enabled = False
        btnPrint.Enabled = True
        tslStatus.Text = "Deposit slip " & lngDepositID & " recorded."
    End Sub

    ''' <summary>
    ''' Shows the recorded slip through crDeposits: one row per receipt, then the cash count.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        If lngDepositID = 0 Then Exit Sub
        Dim dsSlip As New DataSet("dsDeposits")
        Dim dtLines As DataTable = dsSlip.Tables.Add("tblDeposits")
        For Each strCol As String In New String() {"lngDepositID", "strBank", "dteJournalDate", "strSource", "strCustName", "strReference", "strPayBy", "decAmount"}
            dtLines.Columns.Add(strCol, If(strCol.StartsWith("dec"), GetType(Decimal), If(strCol.StartsWith("dte"), GetType(Date), GetType(String))))
        Next
        For Each itmPay As ListViewItem In lvwReceipts.CheckedItems
            dtLines.Rows.Add(CStr(lngDepositID), txtDesc1.Text, dtpDate.Value, txtSource.Text, itmPay.SubItems(1).Text, itmPay.SubItems(2).Text, itmPay.SubItems(3).Text, CDec(CType(itmPay.Tag, Object())(2)))
        Next
        Dim dtCash As DataTable = dsSlip.Tables.Add("tblDepositsCash")
        dtCash.Columns.Add("strDenom")
        dtCash.Columns.Add("intCount", GetType(Integer))
        dtCash.Columns.Add("decTotal", GetType(Decimal))
        For Each rowCash As DataGridViewRow In dgvCash.Rows
            ' The miscellaneous coins row (the last) is counted as an amount: it prints no count.
            If CDec(rowCash.Cells(3).Value) <> 0 Then dtCash.Rows.Add(CStr(rowCash.Cells(0).Value), If(rowCash.Index = dgvCash.Rows.Count - 1, DBNull.Value, CObj(CInt(Val(rowCash.Cells(2).Value)))), CDec(rowCash.Cells(3).Value))
        Next
        Dim rptSlip As New crDeposits
        Dim frmView As New frmCrystalViewer
        Try
            rptSlip.SetDataSource(dsSlip)
            Dim pvCompany As New CrystalDecisions.Shared.ParameterValues
            pvCompany.AddValue(mSysVariables.PL_CurrentCompanyName)
            rptSlip.ParameterFields.Item("CoName").CurrentValues = pvCompany
            frmView.Text = "Deposit Slip: " & lngDepositID
            frmView.cvrReportView.ReportSource = rptSlip
            frmView.ShowDialog(Me)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

#End Region

End Class
