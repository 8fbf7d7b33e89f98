' Builds and shows a general ledger detail report in a Crystal Reports viewer, one group per
' account picked on the setup form. Loading the form calls RefreshForm, which clicks the redo
' button to show the setup dialog while no options have been accepted. Accepting the dialog stores
' it and calls RefreshForm again. RefreshForm reads the chosen year's tables over the shared
' connection, fills a dataset with a balance forward row plus the period's entries for each
' account, and binds it to a new report. The redo and closing handlers close report documents that
' are no longer shown in the viewer.
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings


Public Class frmRptGeneral

#Region " Declarations "

    ''' <summary>
    ''' Setup dialog whose controls are read as the report options. It stays Nothing until the user
    ''' first accepts it with OK, and RefreshForm uses that to decide whether to ask for options.
    ''' </summary>
    Dim OptionsForm As frmRptGeneralSetup
    ''' <summary>
    ''' Report built by the latest RefreshForm run, even one that failed before reaching the viewer,
    ''' so it can differ from the viewer's ReportSource.
    ''' </summary>
    Dim cReport As crGeneral

#End Region

    ''' <summary>
    ''' Closes the report and disposes the viewer before forcing a collection. Any error here is
    ''' swallowed so closing always proceeds.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimized and raises it, leaving this report open behind
    ''' it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' The dialog already accepted is reused so its previous selections show again. Only the first
    ''' time is a fresh one made.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim tmpOptions As frmRptGeneralSetup

        'Show Options Form
        If OptionsForm Is Nothing Then
            tmpOptions = New frmRptGeneralSetup
        Else
            tmpOptions = OptionsForm
        End If
        If tmpOptions.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' Cancelling closes the form only when no report is currently shown. Otherwise the
            ' current report and options stay as they are.
            If OptionsForm Is Nothing Or Me.CrystalReportViewer1.ReportSource Is Nothing Then
                ' When the first run fails, the error path clicks redo while the viewer is still
                ' empty, so cancelling there closes the form instead of leaving a blank viewer.
                Me.Close()
                Exit Sub
            End If
        Else
            'Close Previous Report
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' Closes a report left by a failed run that never reached the viewer. The report
                ' on screen is kept until the rebuild succeeds.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try
            ' The options are stored only after OK. The report on screen is closed only once a
            ' new one replaces it, so a failed run that is cancelled leaves it showing.
            OptionsForm = tmpOptions
            RefreshForm()
            ' Closes the previous report only when RefreshForm put a different one in the viewer.
            ' If the run failed, the old one is still the source and stays open.
            If Not oldReport Is Nothing AndAlso Not oldReport Is Me.CrystalReportViewer1.ReportSource Then oldReport.Close()

        End If

    End Sub

    ''' <summary>
    ''' Styles the viewer's toolbars before the first build. Styling errors are ignored so the
    ''' report still runs.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each ctl As Windows.Forms.Control In CrystalReportViewer1.Controls
                If TypeOf ctl Is ToolStrip Then ctl.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch : End Try
        ' With no options yet, this leads straight into the setup dialog through the redo button.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the report from OptionsForm, one group per selected account, in the order of the
    ''' list's selected items. On any failure the error is shown and the options dialog reopens
    ''' through the redo button, which can call this method again before this call's Finally closes
    ''' the connection.
    ''' </summary>
    Public Sub RefreshForm()

        Dim RecCount As Integer

        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        'Perform the search
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' Created before any query runs, so a failed run leaves cReport holding a report that
            ' is never shown. The redo handler closes it.
            cReport = New crGeneral
            Dim ds As New dsGeneral
            For Each AcctItem As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                ' RecCount is the account's 1-based position among the selected items and goes
                ' into column 0 of every row for that account.
                RecCount += 1
                Dim Account As Integer = CInt(AcctItem.Text)
                'Get Opening Balance Info
                Dim CMD01 As New SqlClient.SqlCommand
                CMD01.Connection = cn
                ' The year option picks the table set: current, last year (LY suffix), or history
                ' tables filtered by the chosen year id.
                If OptionsForm.optCurrentYear.Checked = True Then
                    CMD01.CommandText = "SELECT decOpenBalance, intAccType FROM tblAccounts WHERE intGLNumber = @SQAcct"
                ElseIf OptionsForm.optPreviousYear.Checked = True Then
                    CMD01.CommandText = "SELECT decOpenBalance, intAccType FROM tblAccountsLY WHERE intGLNumber = @SQAcct"
                ElseIf OptionsForm.optHistoryYear.Checked = True Then 'Multi Year
                    CMD01.CommandText = "SELECT decOpenBalance, intAccType FROM tblAccountsHist WHERE intGLNumber = @SQAcct AND uidYearID = @SQuidYearID"
                    CMD01.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                End If
                CMD01.Parameters.AddWithValue("@SQAcct", Account)
                Dim OpenBal As Decimal
                Dim AccType As Integer
                Using dr01 As SqlClient.SqlDataReader = CMD01.ExecuteReader
                    ' The first row is read without checking Read's result, so an account with no
                    ' row makes the field access throw. The Catch below reports it and reopens the
                    ' options.
                    dr01.Read()
                    OpenBal = CDec(dr01(0))
                    AccType = CInt(dr01(1))
                    dr01.Close()
                End Using

                ' Sums every entry dated before the start date. ISNULL makes an account with no
                ' earlier entries sum to zero instead of NULL.
                Dim CMD As New SqlClient.SqlCommand
                CMD.Connection = cn
                If OptionsForm.optCurrentYear.Checked = True Then
                    CMD.CommandText = "SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " _
                                  & "WHERE (tblJournal.dteJournalDate < @SQStart) AND (tblJournalEnt.intGLNumber = @SQAcct)"
                ElseIf OptionsForm.optPreviousYear.Checked = True Then
                    CMD.CommandText = "SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " _
                                  & "WHERE (tblJournalLY.dteJournalDate < @SQStart) AND (tblJournalEntLY.intGLNumber = @SQAcct)"
                ElseIf OptionsForm.optHistoryYear.Checked = True Then 'Multi Year
                    CMD.CommandText = "SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) FROM tblJournalEntHist INNER JOIN tblJournalHist " _
                                    & "ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " _
                                    & "WHERE (tblJournalHist.dteJournalDate < @SQStart) AND (tblJournalEntHist.intGLNumber = @SQAcct) " _
                                    & "AND (tblJournalEntHist.uidYearID = @SQuidYearID)"
                    CMD.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                End If
                CMD.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                CMD.Parameters.AddWithValue("@SQAcct", Account)
                Dim SAmount As Decimal = CDec(CMD.ExecuteScalar)
                ' For example, an opening balance of 1000 and earlier entries summing to -250 give
                ' a balance forward of 750.
                Dim BalFor As Decimal = OpenBal + SAmount
                ' Row columns: 0 group number, 1 account type, 2 account number, 3 the list item's
                ' second column, 4 date, 5 description, 6 source, 7 journal id, 8 debits, 9
                ' credits, 10 amount. The balance forward row is dated at the start, has zero
                ' journal id, debits and credits, and puts the balance in the amount column.
                Dim tmpRow As DataRow = ds.tblGeneral.Rows.Add

                tmpRow(0) = RecCount
                tmpRow(1) = AccType
                tmpRow(2) = Account
                tmpRow(3) = AcctItem.SubItems(1).Text
                tmpRow(4) = OptionsForm.dtpStart.Value
                tmpRow(5) = "Balance Forward"
                tmpRow(6) = " "
                tmpRow(7) = 0
                tmpRow(8) = 0
                tmpRow(9) = 0
                tmpRow(10) = BalFor

                ' The three queries differ only in their table set, and both dates are inclusive.
                ' For general journal entries the description is the line's own comment, unless it
                ' is blank or equals the journal source, in which case the journal's comment is
                ' used. Every other module uses the journal's comment.
                Dim SQLstr_01 As String = "SELECT tblJournal.dteJournalDate, CASE WHEN tblJournal.intModule = @SQModule THEN CASE WHEN tblJournalEnt.strComment = '' THEN tblJournal.strComment ELSE " _
                                      & "CASE WHEN tblJournalEnt.strComment = tblJournal.strSource THEN tblJournal.strComment ELSE tblJournalEnt.strComment END END ELSE tblJournal.strComment END, tblJournal.strSource, " _
                                      & "tblJournal.lngJourID, tblJournalEnt.decDebits, tblJournalEnt.decCredits, tblJournalEnt.decAmount " _
                                      & "FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " _
                                      & "WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQEnd) " _
                                      & "AND (tblJournalEnt.intGLNumber = @SQAcct)"
                Dim SQLstr_02 As String = "SELECT tblJournalLY.dteJournalDate, CASE WHEN tblJournalLY.intModule = @SQModule THEN CASE WHEN tblJournalEntLY.strComment = '' THEN tblJournalLY.strComment ELSE " _
                                      & "CASE WHEN tblJournalEntLY.strComment = tblJournalLY.strSource THEN tblJournalLY.strComment ELSE tblJournalEntLY.strComment END END ELSE tblJournalLY.strComment END, tblJournalLY.strSource, " _
                                      & "tblJournalLY.lngJourID, tblJournalEntLY.decDebits, tblJournalEntLY.decCredits, tblJournalEntLY.decAmount " _
                                      & "FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " _
                                      & "WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQEnd) " _
                                      & "AND (tblJournalEntLY.intGLNumber = @SQAcct)"
                Dim SQLstr_03 As String = "SELECT tblJournalHist.dteJournalDate, CASE WHEN tblJournalHist.intModule = @SQModule THEN CASE WHEN tblJournalEntHist.strComment = '' THEN tblJournalHist.strComment ELSE " _
                                      & "CASE WHEN tblJournalEntHist.strComment = tblJournalHist.strSource THEN tblJournalHist.strComment ELSE tblJournalEntHist.strComment END END ELSE tblJournalHist.strComment END, tblJournalHist.strSource, " _
                                      & "tblJournalHist.lngJourID, tblJournalEntHist.decDebits, tblJournalEntHist.decCredits, tblJournalEntHist.decAmount " _
                                      & "FROM tblJournalHist INNER JOIN tblJournalEntHist ON tblJournalHist.lngJourID = tblJournalEntHist.lngJourID AND tblJournalHist.uidYearID = tblJournalEntHist.uidYearID " _
                                      & "WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQEnd) " _
                                      & "AND (tblJournalEntHist.intGLNumber = @SQAcct) AND (tblJournalHist.uidYearID = @SQuidYearID)"

                ' The sort option orders the entry rows within each account. The balance forward
                ' row is added before them either way.
                If OptionsForm.optSortDate.Checked = True Then 'Sort by Date
                    SQLstr_01 += " ORDER BY tblJournal.dteJournalDate"
                    SQLstr_02 += " ORDER BY tblJournalLY.dteJournalDate"
                    SQLstr_03 += " ORDER BY tblJournalHist.dteJournalDate"
                Else 'Sort by Journal number
                    SQLstr_01 += " ORDER BY tblJournal.lngJourID"
                    SQLstr_02 += " ORDER BY tblJournalLY.lngJourID"
                    SQLstr_03 += " ORDER BY tblJournalHist.lngJourID"
                End If

                Dim CMD1 As New SqlClient.SqlCommand
                CMD1.Connection = cn
                If OptionsForm.optCurrentYear.Checked = True Then
                    CMD1.CommandText = SQLstr_01
                ElseIf OptionsForm.optPreviousYear.Checked = True Then
                    CMD1.CommandText = SQLstr_02
                ElseIf OptionsForm.optHistoryYear.Checked = True Then 'Multi Year
                    CMD1.CommandText = SQLstr_03
                    ' Only the history query has the year id placeholder, so it is added only in
                    ' that branch. The other parameters are added for all three queries.
                    CMD1.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                End If
                CMD1.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                CMD1.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                CMD1.Parameters.AddWithValue("@SQAcct", Account)
                CMD1.Parameters.AddWithValue("@SQModule", clGLEntry.JournalModule.aecjm_GeneralJournal)
                Using dr1 As SqlClient.SqlDataReader = CMD1.ExecuteReader
                    Do While dr1.Read
                        Dim tmpDR As DataRow = ds.tblGeneral.Rows.Add
                        tmpDR(0) = RecCount
                        tmpDR(1) = AccType
                        tmpDR(2) = Account
                        tmpDR(3) = AcctItem.SubItems(1).Text
                        tmpDR(4) = CDate(dr1(0))
                        tmpDR(5) = CStr(dr1(1))
                        tmpDR(6) = CStr(dr1(2))
                        tmpDR(7) = CLng(dr1(3))
                        tmpDR(8) = CDec(dr1(4))
                        tmpDR(9) = CDec(dr1(5))
                        tmpDR(10) = CDec(dr1(6))
                    Loop
                    dr1.Close()
                End Using
            Next

            ' Each selected account adds at least its balance forward row, so this fires only when
            ' no account was selected.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            cReport.SetDataSource(ds)

            Dim crCompName As New CrystalDecisions.Shared.ParameterValues
            crCompName.AddValue(mSysVariables.PL_CurrentCompanyName)
            ' Parameter fields are looked up by name, so CoName, StartDate and FinishDate must
            ' exist in the report.
            cReport.ParameterFields("CoName").CurrentValues = crCompName

            Dim crStartDate As New CrystalDecisions.Shared.ParameterValues
            crStartDate.AddValue(Me.OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = crStartDate

            Dim crFinDate As New CrystalDecisions.Shared.ParameterValues
            crFinDate.AddValue(Me.OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = crFinDate

            ' The source is assigned last, so the viewer changes only after every query and
            ' parameter has succeeded.
            Me.CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ' The NoDataFoundException above also lands here, so a blank report shows its message
            ' and reopens the options.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' The connection is closed even if it was already open on entry, so callers cannot
                ' rely on it staying open.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The file name is the company name, a dash, then the form's caption. The Email handlers
        ' pass True as the third argument and the Export handlers pass False, with the other
        ' arguments the same.
        Dim strFname As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        clExportReports.ExportToPDF(strFname, Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        Dim strFname As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        clExportReports.ExportToExcel(strFname, Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        Dim strFname As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        clExportReports.ExportToWord(strFname, Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Same as the matching Email handler except that False is passed as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        Dim strFname As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        clExportReports.ExportToPDF(strFname, Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        Dim strFname As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        clExportReports.ExportToExcel(strFname, Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        Dim strFname As String = String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text)
        clExportReports.ExportToWord(strFname, Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

End Class
