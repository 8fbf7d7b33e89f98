' Builds a vendor transaction statement in a Crystal Reports viewer for the vendors and date range
' chosen in a setup dialog. Loading the form runs RefreshForm, which opens the dialog through the
' Redo button when no options exist yet; Redo then stores the dialog and calls RefreshForm again.
' For each selected vendor, RefreshForm queries the database, computes an opening balance, walks
' the period's transactions with a running balance and adds a closing row. The viewer's report
' document is shared state that the closing, redo and export handlers all rely on.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Settings.mEnums
Imports NorreLio.Obberen.Common.Settings.mSysVariables
Imports NorreLio.Obberen.DAL.mDALFunctions
Public Class frmRptVendorTrans

    ''' <summary>
    ''' The setup dialog is kept after the first confirmed run so its choices carry into the next
    ''' Redo. RefreshForm reads the selected names and both date pickers from it, and treats Nothing
    ''' as meaning no run has been confirmed yet.
    ''' </summary>
    Private OptionsForm As frmRptVendorTransSetup
    ''' <summary>
    ''' The report document most recently built by RefreshForm. It may be the one on screen or one
    ''' left behind by a failed run, which is why the closing paths compare it with the viewer's
    ''' source.
    ''' </summary>
    Private cReport As crVendorTran

    ''' <summary>
    ''' Closes the report document and disposes the viewer before forcing a collection; any failure
    ''' is swallowed so closing the form never stops on cleanup.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not (cReport Is Nothing) Then cReport.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
            ''Ignore errors here - Let Garbage Collector (GC) Take care of it.
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main form forward, restoring it first if minimized, while this report stays open
    ''' behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Asks for report options and rebuilds the report. A fresh dialog is created only the first
    ''' time; later the stored one is shown again so earlier choices remain. Cancelling closes this
    ''' form when no options were ever confirmed or nothing is displayed, so an empty viewer is not
    ''' left open; otherwise the current report stays.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim frmParams As frmRptVendorTransSetup
        If OptionsForm Is Nothing Then
            frmParams = New frmRptVendorTransSetup
        Else
            frmParams = OptionsForm
        End If
        If frmParams.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If (OptionsForm Is Nothing) Or (CrystalReportViewer1.ReportSource Is Nothing) Then
                Me.Close()
            End If
            Exit Sub
        End If
        ' Captured before the rebuild so it can be compared with whatever source RefreshForm
        ' leaves in the viewer.
        Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
        Try
            ' A previous report document not on screen is closed before RefreshForm builds a new
            ' one; the one on screen is closed once a new one replaces it, so a failed run that is
            ' cancelled leaves it showing.
            If Not (cReport Is Nothing) AndAlso Not (cReport Is oldReport) Then cReport.Close()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
            ''Ignore errors here - Let Garbage Collector (GC) Take care of it.
        End Try
        ' Must be set before RefreshForm runs, because RefreshForm calls back into this handler
        ' whenever OptionsForm is Nothing.
        OptionsForm = frmParams
        RefreshForm()
        ' Closed only when the viewer now shows a different document; if the rebuild failed and
        ' the reopened dialog was cancelled, the old report is still on screen and stays open.
        If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
    End Sub

    ''' <summary>
    ''' Hides the viewer logo and tints its tool strip; styling errors are ignored so the report
    ''' still loads. On first show RefreshForm finds no options and opens the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each c As Control In CrystalReportViewer1.Controls
                If TypeOf c Is System.Windows.Forms.ToolStrip Then
                    c.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next
        Catch
        End Try
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds one dataset for all selected vendors, binds it to a new report and passes the company
    ''' name and date range as report parameters. Any failure reopens the setup dialog instead of
    ''' leaving a half-built report.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick() : Exit Sub
        End If
        Try
            Dim decTransOpenBalance As Decimal = 0

            ' Opened here if needed and closed again in Finally on every path, including failures.
            If cn.State <> ConnectionState.Open Then cn.Open()

            cReport = New crVendorTran

            Dim dsCustTrans As New dsCustTran

            ' Each selected name gets its own block of rows: an opening balance, one row per
            ' period transaction and a closing balance, appended in selection order.
            For Each lvw As ListViewItem In OptionsForm.lvwNames.SelectedItems
                Dim strSQL As String = String.Empty

                Dim SummaryTable As New DataTable
                Dim TransTable As New DataTable

                Dim strVendName As String
                strVendName = lvw.Text.Trim

                '''' GET ALL TRANSACTIONS POSTED WITHIN DATE RANGE
                strSQL = "SELECT T1.strInvDepNumber AS strInvDepNumber, " & _
                         "ISNULL(T1.strInvPDocID, '') AS invoice, T2.dteJournalDate AS DTTransDate, " & _
                            " T1.intTransType AS TransType, T2.intTransType, T2.decAmount, T1.dteJournalDate AS dteDueDate, T2.lngVendPayID " & _
                         " FROM tblVendTrans T1 " & _
                            " INNER JOIN tblVendTransDT T2 ON T1.lngVendTrID = T2.lngVendTrID " & _
                         " WHERE T1.strVendName = @VendName " & _
                         " AND T2.bitReversed = 0 " & _
                         " AND ISNULL(T2.lngVendPayID,0) = 0 " & _
                         " AND T1.dteJournalDate BETWEEN @DateFrom AND @DateTo " & _
                         " UNION ALL " & _
                         " SELECT '' AS strInvDepNumber, ISNULL(T3.strSource, '') AS invoice, T3.dteJournalDate AS DTTransDate, " & _
                             " ISNULL(T5.intTransType, 0) AS TransType, " & _
                             "ISNULL(T4.intTransType, 0) AS intTransType, " & _
                             " SUM(ISNULL(T4.decAmount,0)) AS decAmount, " & _
                             "T3.dteJournalDate AS dteDueDate, T3.lngVendPayID " & _
                         " FROM tblVendPay T3 " & _
                         " INNER JOIN tblVendTransDT T4 ON T3.lngVendPayID = T4.lngVendPayID " & _
                         " INNER JOIN tblVendTrans T5 ON T4.lngVendTrID = T5.lngVendTrID " & _
                         " WHERE T3.strVendName = @VendName " & _
                         " AND T3.bitReversed = 0 " & _
                         " AND T3.dteJournalDate BETWEEN @DateFrom AND @DateTo " & _
                         " GROUP BY T3.strSource, T3.dteJournalDate, T5.intTransType, T4.intTransType, T3.lngVendPayID " & _
                         " ORDER BY DTTransDate, invoice"

                ' The first half of the query returns detail lines not tied to a payment, dated by
                ' their parent transaction's journal date. The second half returns payments,
                ' summing their detail lines per payment and type pair, so each paid amount
                ' appears once through its payment. Rows come ordered by detail date, then
                ' document.
                Dim Adap2 As New sqlClient.SqlDataAdapter(strSQL, cn)
                Adap2.SelectCommand.Parameters.AddWithValue("@VendName", strVendName)
                ' Passed as text spanning whole days, from midnight of the start date to 23:59:59
                ' of the end date, so entries on either end day are included.
                Adap2.SelectCommand.Parameters.AddWithValue("@DateFrom", OptionsForm.dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))
                Adap2.SelectCommand.Parameters.AddWithValue("@DateTo", OptionsForm.dtpTo.Value.ToString("yyyy-MM-dd 23:59:59"))
                Adap2.Fill(SummaryTable)
                Adap2.Dispose()

                Dim VendTrans As DataTable = New DataTable
                ' Rows for every vendor go into the dataset's first table, which is what the
                ' report binds to.
                VendTrans = dsCustTrans.Tables(0)

                ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                ''MEASURE BALANCE BEFORE GIVEN TIME PERIOD
                ''''''''''''''''''''''''''''''''''''''''''''''''''''''
                Dim strAdodcPrevious As String = String.Empty

                ' The opening balance counts every unreversed detail line dated before the start
                ' date, payment lines included through the left join.
                Dim dtPrevious As DataTable = New DataTable
                'make sql statement 
                strAdodcPrevious = " SELECT CASE ISNULL(T3.strSource,'') WHEN '' THEN T1.strInvDepNumber ELSE T3.strSource END AS strInvDepNumber, " & _
                          "  CASE ISNULL(T3.strSource,'') WHEN '' THEN ISNULL(T1.strInvPDocID, '') ELSE T3.strSource END AS invoice, T2.dteJournalDate AS DTTransDate, " & _
                            " T1.intTransType AS TransType, T2.intTransType, T2.decAmount, T1.dteJournalDate AS dteDueDate " & _
                         " FROM tblVendTrans T1 " & _
                            " INNER JOIN tblVendTransDT T2 ON T1.lngVendTrID = T2.lngVendTrID " & _
                            " LEFT JOIN tblVendPay T3 ON T2.lngVendPayID = T3.lngVendPayID " & _
                         " WHERE T1.strVendName = @VendName " & _
                         " AND T2.bitReversed = 0 " & _
                         " AND T2.dteJournalDate < @DateFrom ORDER BY T1.dteJournalDate, invoice"

                'run query 
                Dim AdapPrevious As New sqlClient.SqlDataAdapter(strAdodcPrevious, cn)
                AdapPrevious.SelectCommand.Parameters.AddWithValue("@VendName", strVendName)
                AdapPrevious.SelectCommand.Parameters.AddWithValue("@DateFrom", OptionsForm.dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00"))
                AdapPrevious.Fill(dtPrevious)
                AdapPrevious.Dispose()

                'get sum of all amounts
                Dim decAmount As Decimal = 0
                ' Summed in code rather than in SQL; a vendor with no earlier lines gets an
                ' opening balance of zero.
                For Each row As DataRow In dtPrevious.Rows
                    decAmount = decAmount + CType(row("decAmount"), Decimal)
                Next

                ' Either sign produces the same opening row, dated at the start date.
                If decAmount < 0 Then
                    Dim drOpen As DataRow = VendTrans.NewRow
                    With drOpen
                        .Item("Date") = Format(OptionsForm.dtpFrom.Value.ToString, "SHORT DATE")
                        .Item("Transaction") = "Opening Balance"
                        .Item("Balance") = Format(decAmount, "#,#0.00")
                        .Item("Customername") = lvw.Text.Trim
                        VendTrans.Rows.Add(drOpen)
                    End With
                Else
                    Dim drOpen As DataRow = VendTrans.NewRow
                    With drOpen
                        .Item("Date") = Format(OptionsForm.dtpFrom.Value.ToString, "SHORT DATE")
                        .Item("Transaction") = "Opening Balance"
                        .Item("Balance") = Format(decAmount, "#,#0.00")
                        .Item("Customername") = lvw.Text.Trim
                        VendTrans.Rows.Add(drOpen)
                    End With
                End If

                ' The running balance restarts for each vendor from its own opening amount.
                decTransOpenBalance = decAmount

                '''''''''''''''''''''''''''''''''''
                '' POPULATE TRANSACTIONS
                If SummaryTable.Rows.Count = 0 Then
                    ' With no transactions in range, the closing row repeats the opening balance
                    ' and the start date, so the vendor still shows a complete block.
                    Dim drClose As DataRow = VendTrans.NewRow
                    With drClose
                        .Item("Date") = Format(OptionsForm.dtpFrom.Value.ToString, "SHORT DATE")
                        .Item("Transaction") = "Closing Balance"
                        .Item("Balance") = Format(decAmount, "#,#0.00")
                        .Item("Customername") = lvw.Text.Trim
                        VendTrans.Rows.Add(drClose)
                    End With

                Else

                    For inti = 0 To SummaryTable.Rows.Count - 1

                        Dim drTrans As DataRow = VendTrans.NewRow
                        With drTrans

                            .Item("Date") = Format(SummaryTable.Rows(inti)("DTTransDate").ToString, "SHORT DATE")
                            .Item("Document") = SummaryTable.Rows(inti)("invoice").ToString
                            .Item("Reference") = SummaryTable.Rows(inti)("strInvDepNumber").ToString

                            ' The label depends on both the parent transaction type and the detail
                            ' line type.
                            Dim TransType As mEnums.PL_VendTransType = CType(SummaryTable.Rows(inti)("TransType"), mEnums.PL_VendTransType)
                            Dim DTTransType As mEnums.PL_VendTransDTType = CType(SummaryTable.Rows(inti)("intTransType"), mEnums.PL_VendTransDTType)
                            Dim decTransAmount As Decimal = CType(SummaryTable.Rows(inti)("decAmount"), Decimal)
                            Dim DueDate As Date = CType(SummaryTable.Rows(inti)("dteDueDate"), Date)
                            Dim Trans As String = ""

                            ' An invoice header with an invoice line is split by sign: 250 becomes
                            ' Purchase Invoice and -40 becomes Debit Note. Type pairs not listed
                            ' here are labelled UNKNOWN.
                            If (TransType = mEnums.PL_VendTransType.eInvoice) And (DTTransType = mEnums.PL_VendTransDTType.eInvoice) And decTransAmount >= 0 Then
                                Trans = "Purchase Invoice"
                            ElseIf (TransType = mEnums.PL_VendTransType.eInvoice) And (DTTransType = mEnums.PL_VendTransDTType.eInvoice) And decTransAmount < 0 Then
                                Trans = "Debit Note"
                            ElseIf (TransType = mEnums.PL_VendTransType.eInvoice) And (DTTransType = mEnums.PL_VendTransDTType.ePayment) Then
                                Trans = "Payment"
                            ElseIf (TransType = mEnums.PL_VendTransType.ePrePayment) And (DTTransType = mEnums.PL_VendTransDTType.eInvoice) Then
                                Trans = "Prepayment"
                            Else
                                Trans = "UNKNOWN"
                            End If
                            .Item("Transaction") = Trans

                            ' Example: with an opening balance of -100, an invoice of 250 shows
                            ' Credit 250.00 and Balance 150.00; a following payment of -150 shows
                            ' Debit 150.00 and Balance 0.00.
                            decTransOpenBalance = decTransOpenBalance + decTransAmount

                            If decTransAmount > 0 Then
                                .Item("Credit") = Format(decTransAmount, "#,#0.00")
                                .Item("Balance") = Format(decTransOpenBalance, "#,#0.00")
                            Else
                                ' Zero and negative amounts land in Debit, shown as positive
                                ' numbers; a zero amount appears as 0.00.
                                .Item("Debit") = Format(decTransAmount * -1, "#,#0.00")
                                .Item("Balance") = Format(decTransOpenBalance, "#,#0.00")
                            End If
                            .Item("Customername") = lvw.Text.Trim
                            VendTrans.Rows.Add(drTrans)
                            VendTrans.AcceptChanges()
                        End With

                        '''''''''''''''''''''''''''''''''''
                        '' PRINT CLOSING BALANCE
                        If inti = SummaryTable.Rows.Count - 1 Then
                            ''''''''''''''''''''''''''''''
                            '' CLOSING
                            If decTransOpenBalance < 0 Then
                                ' The closing row follows the last transaction and takes that
                                ' transaction's date; both sign branches build it the same way.
                                drTrans = VendTrans.NewRow
                                With drTrans
                                    .Item("Date") = Format(SummaryTable.Rows(inti)("DTTransDate").ToString, "SHORT DATE")
                                    .Item("Transaction") = "Closing Balance"
                                    .Item("Balance") = Format(decTransOpenBalance, "#,#0.00")
                                    .Item("Customername") = lvw.Text.Trim
                                    VendTrans.Rows.Add(drTrans)
                                End With
                            Else
                                drTrans = VendTrans.NewRow
                                With drTrans
                                    .Item("Date") = Format(SummaryTable.Rows(inti)("DTTransDate").ToString, "SHORT DATE")
                                    .Item("Transaction") = "Closing Balance"
                                    .Item("Balance") = Format(decTransOpenBalance, "#,#0.00")
                                    .Item("Customername") = lvw.Text.Trim
                                    VendTrans.Rows.Add(drTrans)
                                End With
                            End If
                        End If
                    Next
                End If
            Next

            ' Every selected name adds at least an opening row, so this is reached only when no
            ' names were selected. The exception goes to the Catch below, which reopens the
            ' dialog.
            If dsCustTrans.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The parameter names must match those defined in the report. The dates passed are the
            ' pickers' full values, not the day-bounded text used in the queries.
            cReport.SetDataSource(dsCustTrans)
            Dim CoName As New ParameterValues
            CoName.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = CoName
            Dim StartDate As New ParameterValues
            StartDate.AddValue(OptionsForm.dtpFrom.Value)
            cReport.ParameterFields("StartDate").CurrentValues = StartDate
            Dim FinishDate As New ParameterValues
            FinishDate.AddValue(OptionsForm.dtpTo.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = FinishDate
            CrystalReportViewer1.ReportSource = cReport


        Catch ex As Exception
            ' After the error is shown, the dialog reopens; cancelling it then follows the Redo
            ' rules for closing this form.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing the connection are ignored so they cannot hide an earlier
                ' error or stop the form.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                ''Ignore errors here - Let Garbage Collector (GC) Take care of it.
            End Try
        End Try
    End Sub

#Region "Export & Email Buttons"

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Every export item titles the output with the current company name and this form's
        ' caption. The email items differ from the matching export items only in passing True as
        ' the third argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

#End Region

End Class
