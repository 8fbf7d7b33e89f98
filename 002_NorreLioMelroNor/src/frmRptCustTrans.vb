' Builds a customer transaction statement and shows it in a Crystal Reports viewer, using a setup
' dialog that supplies the selected customer names and a date range. On load the viewer is styled
' and RefreshForm runs. When there is no setup yet, RefreshForm clicks the redo button, which
' shows the dialog and, on OK, stores it and calls RefreshForm again. RefreshForm queries the
' shared connection once per customer and fills the first table of a typed dataset with an opening
' balance row, one row per transaction with a running balance, and a closing row. It then binds
' that data, the company name and the dates to a new report. The redo, close and export handlers
' all act on the report currently in the viewer.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings
Public Class frmRptCustTrans
    ''' <summary>
    ''' Setup dialog kept between runs, so redo reopens it with the previous customer selection and
    ''' dates. It is Nothing until the first OK, and RefreshForm uses that to decide whether to ask
    ''' for options first.
    ''' </summary>
    Private OptionsForm As frmRptCustTransSetup
    ''' <summary>
    ''' Report built by the latest RefreshForm. It can differ from the viewer's source when that run
    ''' failed before binding, which is why redo compares the two before closing either.
    ''' </summary>
    Private cReport As crCustTran

    ''' <summary>
    ''' Releases the report and viewer and forces a collection when the form closes. Errors are
    ''' swallowed so closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If cReport IsNot Nothing Then cReport.Close()
            Me.CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main form if it is minimised and brings it forward, while leaving this report
    ''' window open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog, reusing the stored one when present so earlier choices carry over,
    ''' then either rebuilds the report or backs out.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim SetupForm As frmRptCustTransSetup
        If OptionsForm Is Nothing Then
            SetupForm = New frmRptCustTransSetup
        Else
            SetupForm = OptionsForm
        End If
        If SetupForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            'EXIT 
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                ' Cancelling before any successful setup, or with nothing displayed, closes this
                ' form, since it would have no report to show. Otherwise the current report stays
                ' on screen.
                Me.Close()
            End If
            Return
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
            'make sure after rpt reload so that resources are realesed
            Try
                ' A previous report not on screen is closed before a new one is built, so its
                ' resources are released.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close()
                ' Finalizers run before the collection so report resources freed by Close are
                ' actually released before a new report is built.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Stored before RefreshForm because RefreshForm reads the dialog's selections. With
            ' OptionsForm still Nothing, it would click redo again instead of building.
            OptionsForm = SetupForm
            Me.RefreshForm()
            ' The old report is closed only if RefreshForm replaced the viewer's source. If the
            ' run failed, the old report is still displayed and must stay open.
            If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Styles the viewer, then runs the first refresh, which opens the setup dialog because no
    ''' options exist yet.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.CrystalReportViewer1.ShowLogo = False
            'dirty hack to change viewer background color
            For Each vwrctrl As Control In Me.CrystalReportViewer1.Controls
                ' Only toolstrip children of the viewer are recoloured. Failures here are ignored
                ' so styling never stops the report from loading.
                If TypeOf vwrctrl Is ToolStrip Then vwrctrl.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
            Next
        Catch
        End Try
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the statement from the stored setup. On any error it shows the error dialog and
    ''' reopens setup through redo, which can lead back here.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            Dim dBalance As Decimal = Decimal.Zero
            ' The shared connection is opened here only if needed and is closed in the Finally
            ' block, so both adapters below run on an already open connection.
            If Not mSystemVariables.cn.State = ConnectionState.Open Then mSystemVariables.cn.Open()
            cReport = New crCustTran
            Dim dsGetData As New dsCustTran
            '############### Retrieve whats for each customer
            Dim strSQL As String = String.Empty
            ' Each selected customer adds its own opening, transaction and closing rows to the
            ' same table, tagged with the customer name for grouping in the report.
            For Each lvwItem As ListViewItem In OptionsForm.lvwNames.SelectedItems
                'clear variable defore next loop
                strSQL = String.Empty
                Dim dtRows As New DataTable
                Dim dtTemp As New DataTable
                Dim strName As String = lvwItem.Text.Trim
                ' The start is set to midnight and the end to 23:59:59, so BETWEEN covers both
                ' whole days of the chosen range.
                Dim strDateFrom As String = OptionsForm.dtpFrom.Value.ToString("yyyy-MM-dd 00:00:00")
                Dim strDateTo As String = OptionsForm.dtpTo.Value.ToString("yyyy-MM-dd 23:59:59")
                ' The first branch takes invoice-side detail lines not linked to a payment. The
                ' second rebuilds payment lines from tblCustPay, summing amounts per source, date,
                ' header type, detail type and payment. This way a payment split over several
                ' invoices is counted once per type rather than once per invoice line. ORDER BY
                ' sorts the combined result by date, then document.
                strSQL = "SELECT T1.strInvDepNumber AS strInvDepNumber, ISNULL(T1.strInvDocID, '') AS invoice, " & _
                    "T2.dteJournalDate AS DTTransDate,  T1.intTransType AS TransType, T2.intTransType, T2.decAmount, " & _
                    "T1.dteJournalDate AS dteDueDate, T2.lngCustPayID " & _
                    " FROM tblCustTrans T1 " & _
                    " INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID " & _
                    " WHERE T1.strCustName = @CustName " & _
                    " AND T2.bitReversed = 0 " & _
                    " AND ISNULL(T2.lngCustPayID,0) = 0 " & _
                    " AND T1.dteJournalDate BETWEEN @DateFrom AND @DateTo " & _
                    " UNION ALL " & _
                    " SELECT '' AS strInvDepNumber, ISNULL(T3.strSource, '') AS invoice, " & _
                    "T3.dteJournalDate AS DTTransDate,  ISNULL(T5.intTransType, 0) AS TransType, ISNULL(T4.intTransType, 0) AS intTransType, " & _
                    " SUM(ISNULL(T4.decAmount,0)) AS decAmount, T3.dteJournalDate AS dteDueDate, T3.lngCustPayID " & _
                    " FROM tblCustPay T3 " & _
                    " INNER JOIN tblCustTransDT T4 ON T3.lngCustPayID = T4.lngCustPayID " & _
                    " INNER JOIN tblCustTrans T5 ON T4.lngCustTrID = T5.lngCustTrID " & _
                    " WHERE T3.strCustName = @CustName " & _
                    " AND T3.bitReversed = 0 " & _
                    " AND T3.dteJournalDate BETWEEN @DateFrom AND @DateTo " & _
                    " GROUP BY T3.strSource, T3.dteJournalDate, T5.intTransType, T4.intTransType, T3.lngCustPayID " & _
                    " ORDER BY DTTransDate, invoice"
                Dim dtadapter As New SqlDataAdapter(strSQL, mSystemVariables.cn)
                dtadapter.SelectCommand.Parameters.AddWithValue("@CustName", strName)
                dtadapter.SelectCommand.Parameters.AddWithValue("@DateFrom", strDateFrom)
                dtadapter.SelectCommand.Parameters.AddWithValue("@DateTo", strDateTo)
                dtadapter.Fill(dtRows)
                dtadapter.Dispose()
                ' Rows added to dtTemp go into the dataset's first table, which is the table later
                ' handed to the report.
                dtTemp = dsGetData.Tables(0) 'Creating a Temp Table
                Dim strSQLARB As String = String.Empty
                Dim dtRowsARB As New DataTable
                ' ########## Caluculate Opening Balance ##########
                strSQLARB = " SELECT CASE ISNULL(T3.strSource,'') WHEN '' THEN T1.strInvDepNumber ELSE T3.strSource END AS strInvDepNumber, " & _
                    "  CASE ISNULL(T3.strSource,'') WHEN '' THEN ISNULL(T1.strInvDocID, '') ELSE T3.strSource END AS invoice, " & _
                    "T2.dteJournalDate AS DTTransDate,  T1.intTransType AS TransType, " & _
                    "T2.intTransType, T2.decAmount, T1.dteJournalDate AS dteDueDate " & _
                    " FROM tblCustTrans T1 " & _
                    " INNER JOIN tblCustTransDT T2 ON T1.lngCustTrID = T2.lngCustTrID " & _
                    " LEFT JOIN tblCustPay T3 ON T2.lngCustPayID = T3.lngCustPayID " & _
                    " WHERE T1.strCustName = @CustName " & _
                    " AND T2.bitReversed = 0 " & _
                    " AND T2.dteJournalDate < @DateFrom" & _
                    " ORDER BY T1.dteJournalDate, invoice"
                Dim dtadapterARB As New SqlDataAdapter(strSQLARB, mSystemVariables.cn)
                dtadapterARB.SelectCommand.Parameters.AddWithValue("@CustName", strName)
                dtadapterARB.SelectCommand.Parameters.AddWithValue("@DateFrom", strDateFrom)
                dtadapterARB.Fill(dtRowsARB)
                dtadapterARB.Dispose()
                Dim BOpeningBalance As Decimal = 0
                For Each row As DataRow In dtRowsARB.Rows
                    BOpeningBalance = BOpeningBalance + CDec(row.Item("decAmount"))
                Next
                ' Either sign produces the same row: the start date, the label and the signed
                ' balance, with no debit or credit amount.
                If BOpeningBalance < 0 Then

                    ' if negative, should be a credit receipt...which is a postive for BOpeningBalance
                    'display DEBt column with debit balance, cr column with credit balance in viewer
                    'Place Opeing Balance in Table
                    Dim DRow As DataRow = dtTemp.NewRow
                    DRow("Date") = Format(OptionsForm.dtpFrom.Value.ToString, "SHORT DATE")
                    DRow("Transaction") = "Opening Balance"
                    DRow("Balance") = Format(BOpeningBalance, "#,#0.00")
                    ' An opening row is added for every selected customer even without activity,
                    ' so the table is empty only when no customer was selected.
                    DRow("Customername") = lvwItem.Text.Trim
                    dtTemp.Rows.Add(DRow)
                Else
                    '' if is a positive should be customer balance, so really creditor balance
                    'Place Opeing Balance in Table
                    Dim DRow As DataRow = dtTemp.NewRow
                    DRow("Date") = Format(OptionsForm.dtpFrom.Value.ToString, "SHORT DATE")
                    DRow("Transaction") = "Opening Balance"
                    DRow("Balance") = Format(BOpeningBalance, "#,#0.00")
                    DRow("Customername") = lvwItem.Text.Trim
                    dtTemp.Rows.Add(DRow)
                End If
                Dim dClosingBalance As Decimal = 0
                dClosingBalance = BOpeningBalance   'Calculation did not work as independently.
                ' With no activity in the period, the closing row repeats the opening balance and
                ' is dated at the period start.
                If dtRows.Rows.Count = 0 Then
                    'Place Closing Balance in Table
                    Dim DRow As DataRow = dtTemp.NewRow
                    DRow("Date") = Format(OptionsForm.dtpFrom.Value.ToString, "SHORT DATE")
                    DRow("Transaction") = "Closing Balance"
                    DRow("Balance") = Format(BOpeningBalance, "#,#0.00")
                    DRow("Customername") = lvwItem.Text.Trim
                    dtTemp.Rows.Add(DRow)
                Else
                    For i As Integer = 0 To dtRows.Rows.Count - 1
                        Dim DRow As DataRow = dtTemp.NewRow
                        DRow("Date") = Format(dtRows.Rows(i).Item("DTTransDate").ToString, "SHORT DATE")
                        DRow("Document") = dtRows.Rows(i).Item("invoice").ToString
                        DRow("Reference") = dtRows.Rows(i).Item("strInvDepNumber").ToString
                        'Get Transaction Type
                        Dim intTrType As PL_VendTransType = dtRows.Rows(i).Item("TransType")
                        Dim intTrDTType As PL_VendTransDTType = dtRows.Rows(i).Item("intTransType")
                        Dim decAmount As Decimal = dtRows.Rows(i).Item("decAmount")
                        Dim dteDueDate As DateTime = dtRows.Rows(i).Item("dteDueDate")
                        Dim TransType As String = ""
                        ' Header type and detail type together choose the label. For header 1 with
                        ' detail 1, the amount's sign separates invoices from credit notes. Any
                        ' other combination shows UNKNOWN rather than failing.
                        If intTrType = 1 And intTrDTType = 1 And decAmount >= 0 Then
                            TransType = "Invoice"
                        ElseIf intTrType = 1 And intTrDTType = 1 And decAmount < 0 Then
                            TransType = "Credit Note"
                        ElseIf intTrType = 1 And intTrDTType = 2 Then
                            TransType = "Receipt"
                        ElseIf intTrType = 1 And intTrDTType = 3 Then
                            TransType = "Discount"
                        ElseIf intTrType = 2 And intTrDTType = 1 Then
                            TransType = "Deposit"
                        ElseIf intTrType = 2 And intTrDTType = 2 Then
                            TransType = "Applied"
                        Else
                            TransType = "UNKNOWN"
                        End If
                        DRow("Transaction") = TransType
                        ' Running balance example: opening 100.00, then an invoice of 50 gives
                        ' Debit 50.00 and Balance 150.00. A receipt of -30 then gives Credit 30.00
                        ' and Balance 120.00, and the closing row shows 120.00.
                        dClosingBalance = dClosingBalance + decAmount
                        ' Only positive amounts count as debits. A zero amount falls through to
                        ' the credit column as 0.00.
                        If decAmount > 0 Then
                            DRow("Debit") = Format(decAmount, "#,#0.00")
                            DRow("Balance") = Format(dClosingBalance, "#,#0.00")
                        Else
                            DRow("Credit") = Format(decAmount * -1, "#,#0.00")
                            DRow("Balance") = Format(dClosingBalance, "#,#0.00")
                        End If
                        DRow("Customername") = lvwItem.Text.Trim
                        dtTemp.Rows.Add(DRow)
                        dtTemp.AcceptChanges()
                        'do it agaim for closing balance
                        If i = dtRows.Rows.Count - 1 Then
                            If dClosingBalance < 0 Then
                                DRow = dtTemp.NewRow
                                DRow("Date") = Format(dtRows.Rows(i).Item("DTTransDate").ToString, "SHORT DATE")
                                DRow("Transaction") = "Closing Balance"
                                DRow("Balance") = Format(dClosingBalance, "#,#0.00")
                                DRow("Customername") = lvwItem.Text.Trim
                                dtTemp.Rows.Add(DRow)
                            Else
                                DRow = dtTemp.NewRow
                                DRow("Date") = Format(dtRows.Rows(i).Item("DTTransDate").ToString, "SHORT DATE")
                                DRow("Transaction") = "Closing Balance"
                                DRow("Balance") = Format(dClosingBalance, "#,#0.00")
                                DRow("Customername") = lvwItem.Text.Trim
                                dtTemp.Rows.Add(DRow)
                            End If
                        End If
                    Next
                End If

            Next
            ' Given the opening rows above, this is reached only when no customer was selected. It
            ' ends up in the Catch, which reopens setup.
            If dsGetData.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            ' Report parameters are set after the data source is assigned, and the viewer is bound
            ' last. An error anywhere above therefore leaves the previous report displayed.
            cReport.SetDataSource(dsGetData)
            Dim paramFields_CoName As New ParameterValues
            paramFields_CoName.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = paramFields_CoName

            'param fields - date range
            Dim paramFields_dtpFrom As New ParameterValues
            paramFields_dtpFrom.AddValue(OptionsForm.dtpFrom.Value)
            cReport.ParameterFields("StartDate").CurrentValues = paramFields_dtpFrom

            Dim paramFields_dtpTo As New ParameterValues
            paramFields_dtpTo.AddValue(OptionsForm.dtpTo.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = paramFields_dtpTo

            Me.CrystalReportViewer1.ReportSource = cReport
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' State is tested as a number, so any state other than Closed (zero) closes the
                ' shared connection. Errors on close are ignored.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Email and export handlers differ only in the third argument, True for email and False for
    ''' export. Each uses the company name and this form's caption as the title, applied to whatever
    ''' report the viewer currently shows.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                    CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                    CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                     CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                    CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                    CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                                     CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
