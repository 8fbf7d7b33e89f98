' Builds and shows a customer sales report in one of three layouts, chosen along with the
' customers in a modal options dialog. Loading the form calls RefreshForm. When no options have
' been accepted yet, RefreshForm opens that dialog through btnRedo. Accepting stores the dialog in
' OptionsForm and runs RefreshForm again, while cancelling closes the form if nothing is on
' screen. RefreshForm queries non-history invoices between mSysVariables.dteLYStarted and
' dteCurrentYearEnds for each chosen customer, fills a typed dataset, sets the CoName and Period
' parameters and hands the report to the viewer. The report fields are closed on redo and on
' closing, and the menu handlers export or email whatever the viewer currently shows.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptSalesTrendsC

    ''' <summary>
    ''' The last accepted options dialog; it is reused on each redo so earlier choices reappear, and
    ''' RefreshForm reads every setting from it.
    ''' </summary>
    Private OptionsForm As frmRptSalesTrendsCSet
    ''' <summary>
    ''' Each of these holds the most recent report built in its layout, so it can be closed when a
    ''' new run replaces it or when the form closes.
    ''' </summary>
    Private cReport As crSalesTrendsCa
    Private cReportG As crSalesTrendsG
    Private cReportR As crSalesTrendsR

#Region "Form"
    ''' <summary>
    ''' Releases the report documents and the viewer when the form closes, then forces a collection;
    ''' any error is swallowed so a failed cleanup never stops the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If cReport IsNot Nothing Then cReport.Close()
            If cReportG IsNot Nothing Then cReportG.Close()
            If cReportR IsNot Nothing Then cReportR.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Returns the user to the main window, restoring it first if it is minimized; this report form
    ''' stays open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the options dialog and, on OK, rebuilds the report. RefreshForm also clicks this
    ''' button itself when no options exist yet or a run fails, so this is the path by which
    ''' OptionsForm gets set.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim getOptions As frmRptSalesTrendsCSet

        ' Reusing the stored dialog keeps the user's previous selections; a new one is made only
        ' on the first run.
        If OptionsForm Is Nothing Then
            getOptions = New frmRptSalesTrendsCSet
        Else
            getOptions = OptionsForm
        End If

        ' The dialog is modal to this form, and any result other than OK is handled as a cancel.
        Select Case getOptions.ShowDialog(Me)
            Case Windows.Forms.DialogResult.OK
                Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                Try
                    ' Previous reports not on screen are closed before RefreshForm replaces them;
                    ' the one on screen is closed once a new one replaces it, so a failed run that
                    ' is cancelled leaves it showing. Errors are ignored so a failed close never
                    ' blocks the new report.
                    If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                    If cReportG IsNot Nothing AndAlso cReportG IsNot oldReport Then cReportG.Close()
                    If cReportR IsNot Nothing AndAlso cReportR IsNot oldReport Then cReportR.Close()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch : End Try

                ' The dialog must be stored before RefreshForm runs, since RefreshForm reads every
                ' option from it and would click this button again if it were still Nothing.
                Me.OptionsForm = getOptions
                Me.RefreshForm()
                ' Closes the report that was on screen only when RefreshForm put a different one
                ' in its place; if the new run failed and was cancelled, the viewer still holds
                ' the old one and it stays open.
                If oldReport IsNot Nothing AndAlso oldReport IsNot Me.CrystalReportViewer1.ReportSource Then oldReport.Close()
            Case Else
                ' Cancelling leaves an existing report showing; the form closes only when no
                ' options were ever accepted or nothing is on screen, so it never sits empty.
                If OptionsForm Is Nothing Or Me.CrystalReportViewer1.ReportSource Is Nothing Then
                    Me.Close()
                    Exit Sub
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Hides the viewer logo and tints its toolstrip, ignoring any failure so theming never stops
    ''' the report from loading, then starts the first run.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False

            'recolor the toolstrip to synch with the obberen theme.
            For Each ctl As Control In Me.CrystalReportViewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next

        Catch : End Try
        ' On first load OptionsForm is Nothing, so this opens the options dialog rather than
        ' querying.
        RefreshForm()
    End Sub


    ''' <summary>
    ''' Builds the report for the layout chosen in OptionsForm: optFormatC, optFormatG, or otherwise
    ''' the R layout. Each branch runs its queries per chosen customer and throws
    ''' NoDataFoundException when the dataset's first table is empty. It then sets the CoName and
    ''' Period parameters, whose names must match those in the report. Any failure shows ErrorDialog
    ''' and reopens the options, and Finally closes the connection, including after Exit Sub.
    ''' </summary>
    Public Sub RefreshForm()
        If Me.OptionsForm Is Nothing Then Me.btnRedo.PerformClick() : Exit Sub
        Try

            ' The shared connection may already be open, for example when a failed run clicks redo
            ' and this method re-enters before the outer Finally has closed it.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()


            If OptionsForm.optFormatC.Checked Then

                ' Total of all non-history invoices in the whole date window, across every
                ' customer; it is fetched once and copied into each customer's tblTotalSales row.
                ' ISNULL makes an empty window return 0 instead of DBNull, which could not convert
                ' to Decimal.
                Dim GetLyCustSalesTotalCMD As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decSubTotal),0) AS TotalSales FROM tblInvoiceDoc " & _
                                                                        "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0)", cn)

                GetLyCustSalesTotalCMD.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                GetLyCustSalesTotalCMD.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                Dim TotalLYCustSales As Decimal = GetLyCustSalesTotalCMD.ExecuteScalar()

                cReport = New crSalesTrendsCa
                Dim dsX As New dsSalesTrendsC

                ' Returns one row per year and month in which the customer has invoices, in date
                ' order; months with no sales give no row. The command is built once and reused
                ' for every customer.
                Dim GetCustMonthly As New SqlClient.SqlCommand("SELECT DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) AS Month, ISNULL(SUM(decSubTotal),0) AS TotalSales FROM tblInvoiceDoc " & _
                                                               "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0) AND (strCustName = @SQCust) " & _
                                                               "GROUP BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) ORDER BY " & _
                                                               "DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate)", cn)

                Dim GetCustomerCMD As SqlClient.SqlCommand
                Dim GetCustomerDT As SqlClient.SqlDataAdapter

                For Each LVI As ListViewItem In OptionsForm.lvwNames.Items
                    ' With optAll checked every listed customer is included, otherwise only
                    ' selected ones; if none qualify the dataset stays empty and the no-data check
                    ' below cancels the run.
                    If LVI.Selected Or OptionsForm.optAll.Checked Then
                        '----> Get Customer Details
                        GetCustomerCMD = New SqlClient.SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", cn)
                        GetCustomerCMD.Parameters.AddWithValue("@SQCustName", LVI.Text).SqlDbType = SqlDbType.NVarChar
                        GetCustomerDT = New SqlClient.SqlDataAdapter(GetCustomerCMD)
                        GetCustomerDT.Fill(dsX, "tblCustomers")

                        ' The reused command still holds the previous customer's parameters, so
                        ' clearing them first avoids adding the same names twice.
                        GetCustMonthly.Parameters.Clear()
                        GetCustMonthly.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                        GetCustMonthly.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                        GetCustMonthly.Parameters.AddWithValue("@SQCust", LVI.Text)
                        ' The Using block disposes the reader even if a row fails, and the reader
                        ' must be finished before the next command runs on the same connection.
                        Using CustMonthlyDR As SqlClient.SqlDataReader = GetCustMonthly.ExecuteReader
                            Do While CustMonthlyDR.Read

                                Dim DR As DataRow
                                DR = dsX.tblSalesTrendsC.Rows.Add()
                                DR.Item(0) = LVI.Text
                                ' Each month is pinned to its last day, so month 4 gives day 30
                                ' and February of a leap year gives day 29, and the date is always
                                ' valid. It is then stored as text: the abbreviated month, a comma
                                ' and the four-digit year.
                                Dim SalesMonth As Date = New Date(CustMonthlyDR.Item(0), CustMonthlyDR.Item(1), Date.DaysInMonth(CustMonthlyDR.Item(0), CustMonthlyDR.Item(1)))

                                DR.Item(1) = Format(SalesMonth, "MMM, yyyy")
                                DR.Item(2) = CDec(CustMonthlyDR.Item(2))

                            Loop
                            CustMonthlyDR.Close()
                        End Using

                        ' This customer's own total over the same window and filter, so each
                        ' tblTotalSales row holds the name, the overall total and this customer's
                        ' total.
                        Dim GetCustSalesTotalCMD As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decSubTotal),0) AS TotalSales FROM tblInvoiceDoc " & _
                                    "WHERE (strCustName = @SQCust) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0)", cn)

                        GetCustSalesTotalCMD.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                        GetCustSalesTotalCMD.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                        GetCustSalesTotalCMD.Parameters.AddWithValue("@SQCust", LVI.Text)
                        Dim TotalCustSales As Decimal = GetCustSalesTotalCMD.ExecuteScalar

                        Dim DR2 = dsX.tblTotalSales.Rows.Add
                        DR2(0) = LVI.Text
                        DR2(1) = TotalLYCustSales
                        DR2(2) = TotalCustSales

                    End If
                Next

                ' Thrown into the Catch below, which shows the message and reopens the options
                ' instead of showing a blank report.
                If dsX.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReport.SetDataSource(dsX)
                Dim pCompanyName As New CrystalDecisions.Shared.ParameterValues
                pCompanyName.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = pCompanyName

                ' Title depends only on which filter option is checked: the three increased
                ' options share one title and the three decreased options another. If none is
                ' checked, Period gets an empty string.
                Dim Title As String = ""
                If Me.OptionsForm.optNoFilter.Checked = True Then
                    Title = "Customer Sales Trends"
                ElseIf Me.OptionsForm.optIYTD.Checked = True Then
                    Title = "Customer Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI90.Checked = True Then
                    Title = "Customer Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI180.Checked = True Then
                    Title = "Customer Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optDYTD.Checked = True Then
                    Title = "Customer Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD90.Checked = True Then
                    Title = "Customer Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD180.Checked = True Then
                    Title = "Customer Sales Trends (Decreased Sales)"
                End If

                Dim pParameterValues As New CrystalDecisions.Shared.ParameterValues
                pParameterValues.AddValue(Title)
                Me.cReport.ParameterFields("Period").CurrentValues = pParameterValues


                ' Assigning the source displays the report; btnRedo compares against this value to
                ' decide whether to close the previous report.
                Me.CrystalReportViewer1.ReportSource = cReport


            ElseIf OptionsForm.optFormatG.Checked Then
                ' Uses the same per-customer monthly query as layout C, but without the customer
                ' records and totals tables.
                cReportG = New crSalesTrendsG
                Dim dsX As New dsSalesTrendsG

                Dim GetCustMonthly As New SqlClient.SqlCommand("SELECT DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) AS Month, ISNULL(SUM(decSubTotal),0) AS TotalSales FROM tblInvoiceDoc " & _
                                                                "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0) AND (strCustName = @SQCust) " & _
                                                                "GROUP BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) ORDER BY " & _
                                                                "DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate)", cn)


                For Each LVI As ListViewItem In OptionsForm.lvwNames.Items
                    If LVI.Selected Or OptionsForm.optAll.Checked Then

                        GetCustMonthly.Parameters.Clear()
                        GetCustMonthly.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                        GetCustMonthly.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                        GetCustMonthly.Parameters.AddWithValue("@SQCust", LVI.Text)
                        Using CustMonthlyDR As SqlClient.SqlDataReader = GetCustMonthly.ExecuteReader
                            Do While CustMonthlyDR.Read

                                Dim DR As DataRow
                                DR = dsX.tblSalesTrendsG.Rows.Add()
                                DR.Item(0) = LVI.Text
                                Dim SalesMonth As DateTime = New Date(CustMonthlyDR.Item(0), CustMonthlyDR.Item(1), Date.DaysInMonth(CustMonthlyDR.Item(0), CustMonthlyDR.Item(1)))
                                ' The month-end date is stored as a Date value here, where layout
                                ' C stores formatted text.
                                DR.Item(1) = SalesMonth
                                DR.Item(2) = CDec(CustMonthlyDR.Item(2))

                            Loop
                            CustMonthlyDR.Close()
                        End Using
                    End If
                Next

                If dsX.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReportG.SetDataSource(dsX)
                Dim pCompanyName As New CrystalDecisions.Shared.ParameterValues
                pCompanyName.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportG.ParameterFields("CoName").CurrentValues = pCompanyName

                Dim Title As String = ""
                If Me.OptionsForm.optNoFilter.Checked = True Then
                    Title = "Customer Sales Trends"
                ElseIf Me.OptionsForm.optIYTD.Checked = True Then
                    Title = "Customer Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI90.Checked = True Then
                    Title = "Customer Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI180.Checked = True Then
                    Title = "Customer Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optDYTD.Checked = True Then
                    Title = "Customer Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD90.Checked = True Then
                    Title = "Customer Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD180.Checked = True Then
                    Title = "Customer Sales Trends (Decreased Sales)"
                End If

                Dim pParameterValues As New CrystalDecisions.Shared.ParameterValues
                pParameterValues.AddValue(Title)
                Me.cReportG.ParameterFields("Period").CurrentValues = pParameterValues


                Me.CrystalReportViewer1.ReportSource = cReportG

            Else

                cReportR = New crSalesTrendsR
                Dim dsX As New dsSalesTrendsR

                ' The inner join with the invoice filter gives one row per customer per distinct
                ' set of contact details, with the latest journal date and the subtotal sum in the
                ' window; customers without qualifying invoices give no row.
                Dim GetCustMonthly As New SqlClient.SqlCommand(
                    "SELECT tblCustomers.strCustName, tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, tblCustomers.strEmail, " &
                    "MAX(tblInvoiceDoc.dteJournalDate), SUM(tblInvoiceDoc.decSubTotal) " &
                    "FROM tblCustomers INNER JOIN " &
                    "tblInvoiceDoc ON tblCustomers.strCustName = tblInvoiceDoc.strCustName " &
                    "WHERE (tblCustomers.strCustName = @SQCust) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND " &
                    "(tblInvoiceDoc.bitHistoryTrans = 0) " &
                    "GROUP BY tblCustomers.strCustName, tblCustomers.strPhone, tblCustomers.strCellPhone, tblCustomers.strFax, tblCustomers.strEmail", cn)


                For Each LVI As ListViewItem In OptionsForm.lvwNames.Items
                    If LVI.Selected Or OptionsForm.optAll.Checked Then

                        GetCustMonthly.Parameters.Clear()
                        GetCustMonthly.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                        GetCustMonthly.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                        GetCustMonthly.Parameters.AddWithValue("@SQCust", LVI.Text)
                        Using CustMonthlyDR As SqlClient.SqlDataReader = GetCustMonthly.ExecuteReader
                            Do While CustMonthlyDR.Read

                                Dim DR As DataRow
                                DR = dsX.tblSalesTrendsR.Rows.Add()
                                DR.Item(0) = LVI.Text

                                ' Reader columns 1 to 4 are phone, cell phone, fax and email.
                                ' Convert.ToString turns a database null into an empty string, so
                                ' missing contact details still fill the row.
                                For i = 1 To 4
                                    DR.Item(i) = Convert.ToString(CustMonthlyDR.Item(i))
                                Next

                                ' Reader columns 5 and 6, the latest journal date and the summed
                                ' subtotal, go to the same dataset columns after conversion.
                                DR.Item(5) = CDate(CustMonthlyDR.Item(5))
                                DR.Item(6) = CDec(CustMonthlyDR.Item(6))
                            Loop
                            CustMonthlyDR.Close()
                        End Using
                    End If
                Next

                If dsX.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReportR.SetDataSource(dsX)
                Dim pCompanyName As New CrystalDecisions.Shared.ParameterValues
                pCompanyName.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportR.ParameterFields("CoName").CurrentValues = pCompanyName

                Dim Title As String = ""
                If Me.OptionsForm.optNoFilter.Checked = True Then
                    Title = "Customer Sales Trends"
                ElseIf Me.OptionsForm.optIYTD.Checked = True Then
                    Title = "Customer Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI90.Checked = True Then
                    Title = "Customer Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optI180.Checked = True Then
                    Title = "Customer Sales Trends (Increased Sales)"
                ElseIf Me.OptionsForm.optDYTD.Checked = True Then
                    Title = "Customer Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD90.Checked = True Then
                    Title = "Customer Sales Trends (Decreased Sales)"
                ElseIf Me.OptionsForm.optD180.Checked = True Then
                    Title = "Customer Sales Trends (Decreased Sales)"
                End If

                Dim pParameterValues As New CrystalDecisions.Shared.ParameterValues
                pParameterValues.AddValue(Title)
                Me.cReportR.ParameterFields("Period").CurrentValues = pParameterValues


                Me.CrystalReportViewer1.ReportSource = cReportR


            End If

            Exit Sub
        Catch ex As Exception
            ' Reports the error and reopens the options dialog; if the user cancels there, btnRedo
            ' closes the form unless a report is still showing.
            ErrorDialog.Show(ex, Me)
            Me.btnRedo.PerformClick()
            Exit Sub
        Finally
            Try
                ' Closes the shared connection after every run, successful or not; a nested run
                ' started from the Catch may already have closed it, hence the state check.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub

#End Region

    ''' <summary>
    ''' The name passed is the company name and this form's caption, and the report is whatever the
    ''' viewer currently shows. The email items pass True as the third argument and the matching
    ''' export items pass False.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Same as the matching email handler except for False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

End Class
