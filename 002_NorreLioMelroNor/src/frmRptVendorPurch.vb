' Shows a vendor purchase report in a Crystal Reports viewer, either as a summary grouped by
' vendor and part or as a detail list of every invoice line. On load the viewer is styled and
' RefreshForm runs; with no options yet, it clicks btnRedo, which shows frmRptVendorPurchSetup,
' keeps the confirmed dialog in OptionsForm and calls RefreshForm again. RefreshForm opens
' mSystemVariables.cn, builds parameterised SQL from the dialog's selections, fills a typed
' dataset, binds it to a new report document and sets its parameters, then closes the connection
' in Finally. On any failure it shows the error and reopens the setup dialog. The export and email
' menu items pass whatever report is on screen to clExportReports.
Option Explicit On
Option Strict On

Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Settings.mSysVariables
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmRptVendorPurch
    ''' <summary>
    ''' The last confirmed setup dialog; RefreshForm reads its controls, and btnRedo shows it again
    ''' so earlier selections are kept.
    ''' </summary>
    Dim OptionsForm As frmRptVendorPurchSetup
    ''' <summary>
    ''' Report document for the summary layout; RefreshForm creates a new instance on each summary
    ''' run.
    ''' </summary>
    Dim cReport As crVendorPurchSummary
    ''' <summary>
    ''' Report document for the detail layout; RefreshForm creates a new instance on each detail
    ''' run.
    ''' </summary>
    Dim cReportDT As crVendorPurch

#Region "Form Events"
    ''' <summary>
    ''' Releases both report documents and the viewer when the form closes, then forces a garbage
    ''' collection; any error is swallowed so closing cannot be blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If cReport IsNot Nothing Then
                cReport.Close()
            End If

            If cReportDT IsNot Nothing Then
                cReportDT.Close()
            End If

            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub
#End Region

#Region "User Toolstrip"
    ''' <summary>
    ''' Restores the main form if it is minimised and brings it forward, leaving this report window
    ''' open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog, reusing the stored one when present, and rebuilds the report when
    ''' the user confirms.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim dlg As frmRptVendorPurchSetup

        If OptionsForm Is Nothing Then
            dlg = New frmRptVendorPurchSetup
        Else
            dlg = OptionsForm
        End If

        ' On cancel the form closes if no options were ever confirmed or nothing is on screen, so
        ' the viewer is never left empty; otherwise the current report stays.
        If dlg.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Close()
            End If
            Exit Sub
        End If

        ' Keeps the report currently on screen so it can be closed once, and only if, RefreshForm
        ' replaces it.
        Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
        Try
            ' The previous reports are closed only once new options are confirmed. Cancelling
            ' leaves the current report open. The one on screen is closed only once a new one
            ' replaces it, so a failed run that is cancelled leaves it open too.
            If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then
                cReport.Close()
            End If

            If cReportDT IsNot Nothing AndAlso cReportDT IsNot oldReport Then
                cReportDT.Close()
            End If

            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

        ' Stored before RefreshForm runs because RefreshForm reads every selection from
        ' OptionsForm.
        OptionsForm = dlg


        ' If RefreshForm fails, it reopens this dialog itself; a later cancel leaves the old
        ' report as ReportSource, so the check below does not close it.
        RefreshForm()
        If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
    End Sub
#End Region

    ''' <summary>
    ''' Hides the Crystal logo and recolours the viewer's toolstrips, then builds the first report;
    ''' with no options yet, that opens the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim ctl As Control

        Try
            CrystalReportViewer1.ShowLogo = False

            ' Only the viewer's direct child controls are checked; errors here are ignored so
            ' styling cannot stop the report from loading.
            For Each ctl In CrystalReportViewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If

            Next
        Catch
        End Try
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds the report chosen in OptionsForm and puts it in the viewer. Both branches follow the
    ''' same steps, so a change to a filter or column in one usually has to be repeated in the
    ''' other.
    ''' </summary>
    Public Sub RefreshForm()
        ' With no options, btnRedo shows the dialog and calls back into this method once the user
        ' confirms; Exit Sub keeps the report from being built twice.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' Opened only when not already open; the Finally block closes it again after every
            ' run, whether it succeeds or fails.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' optSummary selects the grouped summary report; any other choice builds the
            ' line-by-line detail report.
            If OptionsForm.optSummary.Checked = True Then

                ' A fresh document for each run; btnRedo closes the previous one.
                cReport = New crVendorPurchSummary
                Dim dsVendorPurchSummary As New dsVendorPurchSummary
                Dim SQLGSReport As New SqlClient.SqlCommand
                Dim sqlString As String
                Dim sqlCrit As Boolean = False
                Dim salesRow As DataRow
                Dim i As Integer

                With SQLGSReport
                    .Connection = mSystemVariables.cn

                    ' The ten columns are read back by position below, so their order must match
                    ' the tblVendorPurch columns. Column 8 is the average buy price, total value
                    ' over total quantity: lines of 2 units for 10 and 3 units for 20 give 30 / 5
                    ' = 6.
                    sqlString = "SELECT tblInvoiceDocP.strVendName, tblInvoiceDocPDT.strPartNumber, tblInvoiceDocPDT.strPartDesc, COUNT(tblInvoiceDocPDT.strPartNumber), SUM(tblInvoiceDocPDT.decBuyQty), tblInvoiceDocPDT.strBuyUnit, SUM(tblInvoiceDocPDT.decStockQty), tblInvoiceDocPDT.strStockUnit, SUM(tblInvoiceDocPDT.decLineTotExc) / SUM(tblInvoiceDocPDT.decBuyQty), SUM(tblInvoiceDocPDT.decLineTotExc) " & _
                    "FROM tblInvoiceDocP INNER JOIN tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID "

                    ' Item filter in one of three modes: by account set, by the asset GL account
                    ' of the part's account set, or by individual part numbers.
                    With OptionsForm
                        ' When every row of lvwItems is selected, LIKE '%%' stands in for the
                        ' list, keeping the brackets valid while matching any non-null value.
                        If .optAcctSets.Checked = True Then
                            sqlCrit = True
                            sqlString = sqlString & "WHERE (tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    ' Each parameter name ends in the row's Index, so names stay
                                    ' unique. Selecting rows 0 and 3 gives " strAcctSet =
                                    ' @SQAcctSet0 OR  strAcctSet = @SQAcctSet3 OR " before the
                                    ' trim below.
                                    sqlString = sqlString & " strAcctSet = @SQAcctSet" & item.Index & " OR "
                                    SQLGSReport.Parameters.AddWithValue("@SQAcctSet" & item.Index, item.Text)
                                Next
                                ' Removes the last four characters, the trailing " OR ", left by
                                ' the loop.
                                sqlString = Mid(sqlString, 1, Len(sqlString) - 4)
                            Else
                                sqlString = sqlString & " strAcctSet LIKE '%%'"
                            End If
                            ' Closes both the IN subquery and the WHERE bracket opened above.
                            sqlString = sqlString & ")) "
                        ElseIf .optAssets.Checked = True Then
                            sqlCrit = True
                            ' Matches parts whose account set posts to one of the chosen asset GL
                            ' accounts, found by joining tblInv, tblAccountSets and tblAccounts.
                            sqlString = sqlString & "WHERE (tblInvoiceDocPDT.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item2 As ListViewItem In .lvwItems.SelectedItems
                                    sqlString = sqlString & " tblAccounts.intGLNumber = @SQGLNumber" & item2.Index & " OR "
                                    SQLGSReport.Parameters.AddWithValue("@SQGLNumber" & item2.Index, item2.Text)
                                Next
                                sqlString = Mid(sqlString, 1, Len(sqlString) - 4)
                            Else
                                sqlString = sqlString & " tblAccounts.intGLNumber LIKE '%%'"
                            End If
                            sqlString = sqlString & ")) "
                        Else
                            ' Parts chosen directly, compared against the invoice line's part
                            ' number.
                            sqlCrit = True
                            sqlString = sqlString & "WHERE ("
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item3 As ListViewItem In .lvwItems.SelectedItems
                                    sqlString = sqlString & "tblInvoiceDocPDT.strPartNumber = @SQPartNumber" & item3.Index & " OR "
                                    SQLGSReport.Parameters.AddWithValue("@SQPartNumber" & item3.Index, item3.Text)
                                Next
                                sqlString = Mid(sqlString, 1, Len(sqlString) - 4)
                            Else
                                sqlString = sqlString & "tblInvoiceDocPDT.strPartNumber LIKE '%%'"
                            End If
                            sqlString = sqlString & ") "
                        End If

                        ' A vendor condition is added only when some vendors are left unselected;
                        ' with all of them selected, no vendor filter is applied. sqlCrit records
                        ' whether a WHERE has been written, so the next condition starts with AND
                        ' rather than WHERE.
                        If .lvwNames.Items.Count <> .lvwNames.SelectedItems.Count Then
                            If sqlCrit = True Then
                                sqlString = sqlString & "AND ("
                            Else
                                sqlString = sqlString & "WHERE ("
                            End If
                            sqlCrit = True
                            For Each item4 As ListViewItem In .lvwNames.SelectedItems
                                sqlString = sqlString & "tblInvoiceDocP.strVendName = @SQVendName" & item4.Index & " OR "
                                SQLGSReport.Parameters.AddWithValue("@SQVendName" & item4.Index, item4.Text)
                            Next
                            sqlString = Mid(sqlString, 1, Len(sqlString) - 4)
                            sqlString = sqlString & ") "
                        End If

                    End With

                    ' Every report leaves out history transactions and keeps journal dates in the
                    ' chosen range. BETWEEN includes both ends.
                    If sqlCrit = True Then
                        sqlString = sqlString & "AND "
                    Else
                        sqlString = sqlString & "WHERE "
                    End If

                    ' HAVING drops groups whose bought quantity sums to zero, the groups whose
                    ' average price in column 8 would have a zero divisor.
                    sqlString = sqlString & "(tblInvoiceDocP.bitHistoryTrans = 0) AND (tblInvoiceDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                    "GROUP BY tblInvoiceDocP.strVendName, tblInvoiceDocPDT.strPartNumber, tblInvoiceDocPDT.strPartDesc, tblInvoiceDocPDT.strBuyUnit, tblInvoiceDocPDT.strStockUnit HAVING SUM(tblInvoiceDocPDT.decBuyQty) <> 0 ORDER BY tblInvoiceDocP.strVendName, tblInvoiceDocPDT.strPartNumber"

                    .CommandText = sqlString

                    ' The date parameters are added after the text is built; the filter parameters
                    ' were added in the loops as their placeholders were written.
                    .Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    .Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                    ' Each reader row becomes one dataset row, converted column by column to the
                    ' table's types: columns 0 to 2 as strings, 3 as a count, 4 and 6 as
                    ' quantities, 5 and 7 as units, 8 and 9 as decimals.
                    Using sqlRead As SqlClient.SqlDataReader = .ExecuteReader
                        Do While sqlRead.Read()
                            salesRow = dsVendorPurchSummary.tblVendorPurch.Rows.Add()
                            i = 0
                            Do
                                salesRow.Item(i) = CStr(sqlRead(i))
                                i = i + 1
                            Loop While i <= 2
                            ' COUNT of part numbers, that is, the number of invoice lines in the
                            ' group.
                            salesRow.Item(3) = CLng(sqlRead(3))
                            salesRow.Item(4) = CDec(sqlRead(4))
                            salesRow.Item(5) = CStr(sqlRead(5))
                            salesRow.Item(6) = CDec(sqlRead(6))
                            salesRow.Item(7) = CStr(sqlRead(7))
                            i = 8
                            Do
                                salesRow.Item(i) = CDec(sqlRead(i))
                                i = i + 1
                            Loop While i <= 9
                        Loop
                        sqlRead.Close()
                    End Using


                End With

                ' An empty result is raised as an exception, so it takes the Catch path: the
                ' message is shown and the setup dialog reopens.
                If dsVendorPurchSummary.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The data is bound before the parameters are set; the names "CoName", "StartDate"
                ' and "FinishDate" must match parameter fields defined in the report.
                cReport.SetDataSource(dsVendorPurchSummary)

                Dim instanceCoNameValues As New ParameterValues
                instanceCoNameValues.AddValue(PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = instanceCoNameValues

                Dim instanceStartDate As New ParameterValues
                instanceStartDate.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = instanceStartDate

                Dim instanceEndDate As New ParameterValues
                instanceEndDate.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("FinishDate").CurrentValues = instanceEndDate


                ' Setting ReportSource is what btnRedo checks afterwards to decide whether the old
                ' report was replaced and can be closed.
                CrystalReportViewer1.ReportSource = cReport
            Else
                ' Detail report: one row per invoice line with no grouping, ordered by vendor,
                ' journal date and part.
                cReportDT = New crVendorPurch
                Dim dsVendorPurchDT As New dsVendorPurch
                Dim SQLGSReport As New SqlClient.SqlCommand
                Dim sqlString As String
                Dim sqlCrit As Boolean = False

                With SQLGSReport
                    .Connection = mSystemVariables.cn

                    ' Thirteen columns read back by position: 1 is the journal date, 6 the journal
                    ' ID as a Long, and 7, 9, 11 and 12 are decimals.
                    sqlString = "SELECT tblInvoiceDocP.strVendName, tblInvoiceDocP.dteJournalDate, tblInvoiceDocPDT.strPartNumber, tblInvoiceDocPDT.strPartDesc, tblInvoiceDocP.strInvPDocID, tblInvoiceDocP.strVendInvNo, tblInvoiceDocP.lngJourID, tblInvoiceDocPDT.decBuyQty, tblInvoiceDocPDT.strBuyUnit, tblInvoiceDocPDT.decStockQty, tblInvoiceDocPDT.strStockUnit, tblInvoiceDocPDT.decPriceEaExc, tblInvoiceDocPDT.decLineTotExc " & _
                    "FROM tblInvoiceDocP INNER JOIN tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID "

                    ' The same three item-filter modes and the same vendor filter as the summary
                    ' branch, using the same parameter naming.
                    With OptionsForm
                        If .optAcctSets.Checked = True Then
                            sqlCrit = True
                            sqlString = sqlString & "WHERE (tblInvoiceDocPDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item As ListViewItem In .lvwItems.SelectedItems
                                    sqlString = sqlString & " strAcctSet = @SQAcctSet" & item.Index & " OR "
                                    SQLGSReport.Parameters.AddWithValue("@SQAcctSet" & item.Index, item.Text)
                                Next
                                sqlString = Mid(sqlString, 1, Len(sqlString) - 4)
                            Else
                                sqlString = sqlString & " strAcctSet LIKE '%%'"
                            End If
                            sqlString = sqlString & ")) "
                        ElseIf .optAssets.Checked = True Then
                            sqlCrit = True
                            sqlString = sqlString & "WHERE (tblInvoiceDocPDT.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item2 As ListViewItem In .lvwItems.SelectedItems
                                    sqlString = sqlString & " tblAccounts.intGLNumber = @SQGLNumber" & item2.Index & " OR "
                                    SQLGSReport.Parameters.AddWithValue("@SQGLNumber" & item2.Index, item2.Text)
                                Next
                                sqlString = Mid(sqlString, 1, Len(sqlString) - 4)
                            Else
                                sqlString = sqlString & " tblAccounts.intGLNumber LIKE '%%'"
                            End If
                            sqlString = sqlString & ")) "
                        Else
                            sqlCrit = True
                            sqlString = sqlString & "WHERE ("
                            If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                                For Each item3 As ListViewItem In .lvwItems.SelectedItems
                                    sqlString = sqlString & "tblInvoiceDocPDT.strPartNumber = @SQPartNumber" & item3.Index & " OR "
                                    SQLGSReport.Parameters.AddWithValue("@SQPartNumber" & item3.Index, item3.Text)
                                Next
                                sqlString = Mid(sqlString, 1, Len(sqlString) - 4)
                            Else
                                sqlString = sqlString & "tblInvoiceDocPDT.strPartNumber LIKE '%%'"
                            End If
                            sqlString = sqlString & ") "
                        End If

                        If .lvwNames.Items.Count <> .lvwNames.SelectedItems.Count Then
                            If sqlCrit = True Then
                                sqlString = sqlString & "AND ("
                            Else
                                sqlString = sqlString & "WHERE ("
                            End If

                            sqlCrit = True
                            For Each item4 As ListViewItem In .lvwNames.SelectedItems
                                sqlString = sqlString & "tblInvoiceDocP.strVendName = @SQVendName" & item4.Index & " OR "
                                SQLGSReport.Parameters.AddWithValue("@SQVendName" & item4.Index, item4.Text)
                            Next
                            sqlString = Mid(sqlString, 1, Len(sqlString) - 4)
                            sqlString = sqlString & ") "
                        End If

                    End With

                    If sqlCrit = True Then
                        sqlString = sqlString & "AND "
                    Else
                        sqlString = sqlString & "WHERE "
                    End If

                    ' No GROUP BY or HAVING here, so lines with a zero quantity are kept.
                    sqlString = sqlString & "(tblInvoiceDocP.bitHistoryTrans = 0) AND (tblInvoiceDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                    "ORDER BY tblInvoiceDocP.strVendName, tblInvoiceDocP.dteJournalDate, tblInvoiceDocPDT.strPartNumber"

                    .CommandText = sqlString
                    .Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    .Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                    ' Maps each reader row onto tblVendorPurch by position, with conversions
                    ' matching the column types listed above the query.
                    Using sqlRead As SqlClient.SqlDataReader = .ExecuteReader
                        Do While sqlRead.Read()
                            Dim salesRow As DataRow = dsVendorPurchDT.tblVendorPurch.Rows.Add()
                            salesRow.Item(0) = CStr(sqlRead(0))
                            salesRow.Item(1) = CDate(sqlRead(1))
                            Dim i2 As Integer = 2
                            Do
                                salesRow.Item(i2) = CStr(sqlRead(i2))
                                i2 = i2 + 1
                            Loop While i2 <= 5
                            salesRow.Item(6) = CLng(sqlRead(6))
                            salesRow.Item(7) = CDec(sqlRead(7))
                            salesRow.Item(8) = CStr(sqlRead(8))
                            salesRow.Item(9) = CDec(sqlRead(9))
                            salesRow.Item(10) = CStr(sqlRead(10))
                            Dim i3 As Integer = 11
                            Do
                                salesRow.Item(i3) = CDec(sqlRead(i3))
                                i3 = i3 + 1
                            Loop While i3 <= 12
                        Loop
                        sqlRead.Close()
                    End Using


                End With

                ' As in the summary branch, an empty result goes through the Catch path instead of
                ' showing a blank report.
                If dsVendorPurchDT.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If

                ' The detail document gets the same three parameters as the summary one, so both
                ' layouts must define them.
                cReportDT.SetDataSource(dsVendorPurchDT)

                Dim instanceCoNameValues As New ParameterValues
                instanceCoNameValues.AddValue(PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = instanceCoNameValues

                Dim instanceStartDate As New ParameterValues
                instanceStartDate.AddValue(OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = instanceStartDate

                Dim instanceEndDate As New ParameterValues
                instanceEndDate.AddValue(OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("FinishDate").CurrentValues = instanceEndDate


                ' On success the detail report replaces whatever is on screen; btnRedo then closes
                ' the old one.
                CrystalReportViewer1.ReportSource = cReportDT
            End If

            ' Exit Sub inside Try still runs the Finally block, so the connection is closed on
            ' success too.
            Exit Sub
        Catch ex As Exception
            ' Any failure, including an empty result, is reported and the setup dialog reopens so
            ' the user can change the selections; if it is cancelled, btnRedo decides whether the
            ' form closes.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
            Exit Sub
        Finally
            ' Errors while closing the connection are ignored so they cannot hide the outcome of
            ' the run.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

#Region "Export and Email Options"
    ''' <summary>
    ''' Each export handler titles the output "company name - form caption" and passes the viewer's
    ''' current report; the email items pass True as the third argument and the export items pass
    ''' False.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' The Excel and Word calls cast ReportSource to ReportDocument, which gives Nothing when
        ' no report is shown.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, ReportDocument), True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, ReportDocument), True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same as the PDF email handler, but with False as the third argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ' Same cast to ReportDocument as the email version, with False as the third argument.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, ReportDocument), False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ' Word export with the same title and cast as the email version, with False as the third
        ' argument.
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, ReportDocument), False, "", False)
    End Sub

#End Region


End Class
