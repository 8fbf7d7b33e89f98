' Builds and shows a journal-entry report in a Crystal Reports viewer, using choices made on a
' setup dialog. Load styles the viewer and calls RefreshForm. With no accepted options yet,
' RefreshForm clicks Redo, which shows the dialog and, on OK, stores it and calls RefreshForm
' again. RefreshForm picks the current, previous or history tables, filters by date or journal-ID
' range and optionally by entry type, and copies the rows into a typed dataset. It then sets the
' report parameters and hands the report to the viewer. The shared connection cn is opened for
' each run and closed in its Finally.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Reporting


Public Class frmRptJournalEnt

    ''' <summary>
    ''' Setup dialog whose last accepted choices drive RefreshForm. It stays Nothing until the first
    ''' OK, which is how RefreshForm knows it must ask first; reusing it on Redo brings back the
    ''' previous choices.
    ''' </summary>
    Private OptionsForm As frmRptJournalEntSetup

    ''' <summary>
    ''' Report built by the latest RefreshForm run; it may be the one in the viewer or one whose run
    ''' failed before it was shown.
    ''' </summary>
    Dim cReport As crJournalEnt

    ''' <summary>
    ''' Closes the report and disposes the viewer; any error is swallowed so it can never stop the
    ''' form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If cReport IsNot Nothing Then cReport.Close()
            CrystalReportViewer1.Dispose()
            ' Runs pending finalizers and then collects, so objects released by the Close and
            ' Dispose above are reclaimed now.
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main form from minimized if needed and raises it, leaving this report window
    ''' open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog, reusing the stored one so earlier choices persist. On OK it rebuilds
    ''' the report; on cancel it keeps the current report or closes the form.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim NewOptionsForm As frmRptJournalEntSetup

        If OptionsForm Is Nothing Then
            NewOptionsForm = New frmRptJournalEntSetup
        Else
            NewOptionsForm = OptionsForm
        End If

        If NewOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' Closes the form when nothing was ever accepted or no report is on screen, so the
            ' window is never left with an empty viewer.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()

        Else
            ' Captured before RefreshForm so the replaced report can be closed afterwards; TryCast
            ' gives Nothing when the source is not a ReportDocument.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' A previous report not on screen is closed before RefreshForm replaces it with a
                ' new one; the one on screen is closed once a new one replaces it, so a failed run
                ' that is cancelled leaves it showing.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try
            ' Must be stored before RefreshForm, which reads every option from OptionsForm.
            OptionsForm = NewOptionsForm
            RefreshForm()
            ' Closes the old report only if RefreshForm actually put a different one in the
            ' viewer; after a failed run the viewer still points at it.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()

        End If

    End Sub

    ''' <summary>
    ''' Hides the viewer logo and recolours its toolstrips; failures here are cosmetic and swallowed
    ''' so the report is still built.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False

            ' Only direct children of the viewer are checked.
            For Each ctrl As Control In CrystalReportViewer1.Controls
                If TypeOf ctrl Is ToolStrip Then
                    ctrl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next

        Catch
        End Try
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Rebuilds cReport from the current options and shows it; on any failure it reports the error
    ''' and reopens the setup dialog instead of showing anything.
    ''' </summary>
    Public Sub RefreshForm()

        ' With no options yet, Redo shows the dialog and its OK path calls back into this method,
        ' so this call exits without building.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' Opened only if not already open; the Finally closes it whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' A fresh report each run; btnRedo closes the previous one.
            cReport = New crJournalEnt

            Dim ds As New dsJournalEnt

            '' select all the information required by the report
            Dim SQL As String = ""
            ' Three parallel queries differ only in table set: current, LY and Hist. If no year
            ' option is checked SQL stays empty and execution fails into the Catch.
            If OptionsForm.optCurrentYear.Checked Then
                SQL = "SELECT tblJournal.dteJournalDate, tblJournal.lngJourID, tblJournal.strSource, " _
                    & "tblJournalEnt.strComment, tblJournalEnt.intGLNumber, tblAccounts.strDesc, " _
                    & "tblJournalEnt.decDebits, tblJournalEnt.decCredits " _
                    & "FROM tblAccounts INNER JOIN tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber " _
                    & "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " _
                    & "WHERE"
                ' Both filters are inclusive. A journal range of 100 to 105 selects IDs 100
                ' through 105, and the entry-type test is appended with AND only when a specific
                ' type is chosen.
                If OptionsForm.optDateRange.Checked Then
                    SQL += " (tblJournal.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                Else
                    SQL += " (tblJournal.lngJourID >= @SQJourStart AND tblJournal.lngJourID <= @SQJourEnd)"
                End If
                If Not OptionsForm.optALL.Checked Then
                    SQL += " AND (tblJournal.intEntryType = @SQEntryType)"
                End If
                ' Orders by journal, then GL number, so the lines of each journal come out
                ' together.
                SQL += " ORDER BY tblJournal.lngJourID, tblJournalEnt.intGLNumber"

            ElseIf OptionsForm.optPreviousYear.Checked Then
                SQL = "SELECT tblJournalLY.dteJournalDate, tblJournalLY.lngJourID, tblJournalLY.strSource, " _
                    & "tblJournalEntLY.strComment, tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc, " _
                    & "tblJournalEntLY.decDebits, tblJournalEntLY.decCredits " _
                    & "FROM tblAccountsLY INNER JOIN tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber " _
                    & "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " _
                    & "WHERE"
                If OptionsForm.optDateRange.Checked Then
                    SQL += " (tblJournalLY.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                Else
                    SQL += " (tblJournalLY.lngJourID >= @SQJourStart AND tblJournalLY.lngJourID <= @SQJourEnd)"
                End If
                If Not OptionsForm.optALL.Checked Then
                    SQL += " AND (tblJournalLY.intEntryType = @SQEntryType)"
                End If
                SQL += " ORDER BY tblJournalLY.lngJourID, tblJournalEntLY.intGLNumber"

            ElseIf OptionsForm.optHistoryYear.Checked Then
                ' History rows carry uidYearID, so the joins also match on it and lines of one
                ' year are never paired with accounts or journals of another; the final clause
                ' then limits the result to the chosen year.
                SQL = "SELECT tblJournalHist.dteJournalDate, tblJournalHist.lngJourID, tblJournalHist.strSource, " _
                    & "tblJournalEntHist.strComment, tblJournalEntHist.intGLNumber, tblAccountsHist.strDesc, " _
                    & "tblJournalEntHist.decDebits, tblJournalEntHist.decCredits " _
                    & "FROM tblAccountsHist INNER JOIN tblJournalEntHist ON tblAccountsHist.intGLNumber = tblJournalEntHist.intGLNumber AND tblAccountsHist.uidYearID = tblJournalEntHist.uidYearID " _
                    & "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " _
                    & "WHERE"
                If OptionsForm.optDateRange.Checked Then
                    SQL += " (tblJournalHist.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                Else
                    SQL += " (tblJournalHist.lngJourID >= @SQJourStart AND tblJournalHist.lngJourID <= @SQJourEnd)"
                End If
                If Not OptionsForm.optALL.Checked Then
                    SQL += " AND (tblJournalHist.intEntryType = @SQEntryType)"
                End If
                SQL += " AND (tblJournalHist.uidYearID = @SQuidYearID) ORDER BY tblJournalHist.lngJourID, tblJournalEntHist.intGLNumber"

            End If

            ' Each parameter is added only when its placeholder was written into SQL above, so
            ' both blocks must test the same options.
            Dim cmd As New SqlCommand(SQL, cn)
            If OptionsForm.optHistoryYear.Checked Then
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            If OptionsForm.optDateRange.Checked Then
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            Else
                cmd.Parameters.AddWithValue("@SQJourStart", OptionsForm.nudJourStart.Value)
                cmd.Parameters.AddWithValue("@SQJourEnd", OptionsForm.nudJourEnd.Value)
            End If
            ' If no type option is checked, the query still names @SQEntryType with no value, and
            ' execution fails into the Catch.
            If Not OptionsForm.optALL.Checked Then
                If OptionsForm.optGeneral.Checked Then
                    cmd.Parameters.AddWithValue("@SQEntryType", clGLEntry.JournalEntryType.aecjet_General)
                ElseIf OptionsForm.optInventoryAdj.Checked Then
                    cmd.Parameters.AddWithValue("@SQEntryType", clGLEntry.JournalEntryType.aecjet_InventoryAdjustments)
                ElseIf OptionsForm.optMakeOtherPayment.Checked Then
                    cmd.Parameters.AddWithValue("@SQEntryType", clGLEntry.JournalEntryType.aecjet_DirectPayments)
                ElseIf OptionsForm.optPayments.Checked Then
                    cmd.Parameters.AddWithValue("@SQEntryType", clGLEntry.JournalEntryType.aecjet_Payments)
                ElseIf OptionsForm.optPurchases.Checked Then
                    cmd.Parameters.AddWithValue("@SQEntryType", clGLEntry.JournalEntryType.aecjet_PurchaseInvoices)
                ElseIf OptionsForm.optReceipts.Checked Then
                    cmd.Parameters.AddWithValue("@SQEntryType", clGLEntry.JournalEntryType.aecjet_Receipts)
                ElseIf OptionsForm.optRecon.Checked Then
                    cmd.Parameters.AddWithValue("@SQEntryType", clGLEntry.JournalEntryType.aecjet_BankReconEntries)
                ElseIf OptionsForm.optSales.Checked Then
                    cmd.Parameters.AddWithValue("@SQEntryType", clGLEntry.JournalEntryType.aecjet_SalesInvoices)
                ElseIf OptionsForm.optRecPayJournal.Checked Then
                    cmd.Parameters.AddWithValue("@SQEntryType", clGLEntry.JournalEntryType.aecjet_ReceiptPaymentJournal)
                End If
            End If

            Using dr As SqlDataReader = cmd.ExecuteReader


                '' populate the dataset with the captured information. 
                While dr.Read
                    ' Columns are copied by position, so the SELECT order must match the dataset
                    ' columns 0 to 7. A NULL in any column makes its conversion throw, which also
                    ' ends in the Catch.
                    Dim dRow As DataRow = ds.tblJournalEnt.Rows.Add
                    dRow(0) = CDate(dr(0))
                    dRow(1) = CLng(dr(1))
                    dRow(2) = CStr(dr(2))
                    dRow(3) = CStr(dr(3))
                    dRow(4) = CInt(dr(4))
                    dRow(5) = CStr(dr(5))
                    dRow(6) = CDec(dr(6))
                    dRow(7) = CDec(dr(7))
                End While

                dr.Close()
            End Using

            '' add the dataset to the report document
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            cReport.SetDataSource(ds)

            '' add the company name parameter
            Dim PDF1 As New ParameterValues
            ' Company name shown on the report, supplied through the CoName parameter.
            PDF1.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = PDF1

            '' build the selection criteria parameters and add this also.
            Dim strPeriod As String = ""
            ' Builds the Period heading from the same options as the query. Current year, Sales,
            ' journals 100 to 105 gives "Current Year Journal Entries [Sales] 100 to 105".
            If OptionsForm.optCurrentYear.Checked Then
                strPeriod = "Current Year Journal Entries "
            ElseIf OptionsForm.optPreviousYear.Checked Then
                strPeriod = "Previous Year Journal Entries "
            ElseIf OptionsForm.optHistoryYear.Checked Then
                strPeriod = "Historical Journal Entries "
            End If

            If Not OptionsForm.optALL.Checked Then
                If OptionsForm.optGeneral.Checked Then
                    strPeriod += "[General Ledger] "
                ElseIf OptionsForm.optInventoryAdj.Checked Then
                    strPeriod += "[Inventory Adjustments] "
                ElseIf OptionsForm.optMakeOtherPayment.Checked Then
                    strPeriod += "[Direct Payments] "
                ElseIf OptionsForm.optPayments.Checked Then
                    strPeriod += "[Payments] "
                ElseIf OptionsForm.optPurchases.Checked Then
                    strPeriod += "[Purchases] "
                ElseIf OptionsForm.optReceipts.Checked Then
                    strPeriod += "[Receipts] "
                ElseIf OptionsForm.optRecon.Checked Then
                    strPeriod += "[Bank Reconciliation] "
                ElseIf OptionsForm.optSales.Checked Then
                    strPeriod += "[Sales] "
                ElseIf OptionsForm.optRecPayJournal.Checked Then
                    strPeriod += "[Receipt & Payment Journal] "
                End If
            End If

            If OptionsForm.optDateRange.Checked Then
                strPeriod += Format(OptionsForm.dtpStart.Value, "SHORT DATE")
                strPeriod += " to "
                strPeriod += Format(OptionsForm.dtpFinish.Value, "SHORT DATE")
            Else
                strPeriod += CStr(OptionsForm.nudJourStart.Value)
                strPeriod += " to "
                strPeriod += CStr(OptionsForm.nudJourEnd.Value)
            End If

            Dim PDF2 As New ParameterValues
            PDF2.AddValue(strPeriod)
            cReport.ParameterFields("Period").CurrentValues = PDF2

            '' display comments
            Dim PDF3 As New ParameterValues
            ' Comments are always turned on for this report.
            PDF3.AddValue(True)
            cReport.ParameterFields("DisplayComment").CurrentValues = PDF3

            ' Assigned last, so the viewer changes only when every step above succeeded; any
            ' earlier failure leaves the previous report showing.
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ' Reopening the dialog lets the user adjust the options; its OK runs RefreshForm again
            ' inside this Catch, and cancel may close the form.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
            Exit Sub
        Finally
            Try
                ' Close errors are swallowed so they cannot hide the outcome of the run.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' The email and export handlers all pass the title "company - window caption" and the viewer's
    ''' report; the Email ones pass True as the third argument and the Export ones False.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF( _
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
            CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel( _
             String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
             CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord( _
               String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
               CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    ''' <summary>
    ''' Same as the email handler above, but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF( _
            String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
            CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel( _
             String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
             CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord( _
               String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
               CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

End Class
