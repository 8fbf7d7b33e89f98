' Shows a Crystal report of invoice, purchase-invoice and journal-entry documents in a chosen date
' range whose journals have no row in tblCenterEnt (or tblCenterEntLY) but post to GL numbers of
' 40000000 or more. The setup dialog held in OptionsForm supplies the year choice and dates.
' btnRedo shows that dialog and, on OK, RefreshForm queries the shared connection, fills a typed
' dataset, sets the report parameters and hands the report to the viewer. Load calls RefreshForm,
' which calls btnRedo first when no options exist, and any failed refresh reopens the dialog. The
' form therefore cycles between the two until a report is shown or the user cancels. The menu
' handlers pass whatever report the viewer holds to the export helper.
Imports CrystalDecisions.Shared
Public Class frmRptCenterMisAlloc

    ''' <summary>
    ''' Setup dialog kept between runs so its last choices are reused. It stays Nothing until the
    ''' user first confirms it, and RefreshForm reads optCurrentYear, dtpStart and dtpFinish from
    ''' it.
    ''' </summary>
    Private OptionsForm As frmRptCenterMisAllocSetup
    ''' <summary>
    ''' Report document the viewer shows. RefreshForm swaps in a new one on each run and puts the
    ''' previous one back if the run fails.
    ''' </summary>
    Private cReport As crCenterMisAlloc

    ''' <summary>
    ''' Closes the current report and disposes the viewer before forcing a collection. Every error
    ''' here is swallowed so closing the form can't be blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            Me.CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch

        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Only a minimized main window is restored; one already normal or maximized keeps its
        ' state, and this report form stays open behind it.
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim oForm As frmRptCenterMisAllocSetup
        ' The first run builds a new dialog. Later runs reopen the stored one, so the user sees
        ' the previous year choice and dates.
        If OptionsForm Is Nothing Then
            oForm = New frmRptCenterMisAllocSetup
        Else
            oForm = Me.OptionsForm
        End If
        ' Parsed left to right as (ShowDialog = OK) = False, so this branch runs for any result
        ' other than OK.
        If oForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK = False Then
            ' Cancelling closes the form only when nothing is on screen. If the user cancels on
            ' first open, OptionsForm is still Nothing and the form closes. If a report is already
            ' shown, it stays in place. If the first refresh failed, OptionsForm is set but
            ' ReportSource is Nothing, so the form still closes.
            If OptionsForm Is Nothing = True Or Me.CrystalReportViewer1.ReportSource Is Nothing Then Me.Close() : Exit Sub
        Else
            ''clear old report and report data
            Try
                ' Memory is collected before the new report is built; the old report is closed in
                ' RefreshForm once its replacement is on screen.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try
            ' The dialog is stored only on OK, which is what stops RefreshForm from calling
            ' btnRedo again.
            Me.OptionsForm = oForm
            Me.RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Styling has its own Try so a viewer without the expected controls still goes on to load
        ' the report.
        Try
            Me.CrystalReportViewer1.ShowLogo = False
            'change Crystal Viewer background colour to match Obberen
            For Each c As Control In Me.CrystalReportViewer1.Controls
                ' Only ToolStrip children of the viewer are recoloured; other child controls keep
                ' their colours.
                If TypeOf (c) Is ToolStrip Then c.BackColor = System.Drawing.Color.FromArgb(207, 219, 224)
            Next
        Catch : End Try
        Me.RefreshForm()
    End Sub

    Public Sub RefreshForm()
        'dont try refresh if opton properties are not set
        If Me.OptionsForm Is Nothing Then
            ' The click handler shows the dialog and, on OK, calls back into RefreshForm, so this
            ' call returns only after that nested refresh ends.
            Me.btnRedo.PerformClick()
            Exit Sub
        End If
        ' Kept so the Catch can put it back, and so it is closed only once its replacement is
        ' assigned to the viewer.
        Dim oldReport As crCenterMisAlloc = cReport
        Try
            ' cn and CN name the same connection, since Visual Basic ignores case. The Finally
            ' below closes it whether or not the query succeeds.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A new report document is created on every refresh; the previous one is closed only
            ' after the new one is shown.
            cReport = New crCenterMisAlloc
            Dim dsData As New dsCenterMisAlloc
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = CN
            ' The two query texts differ only in the exclusion and journal tables. This branch
            ' uses tblCenterEnt, tblJournal and tblJournalEnt, the other their LY-suffixed
            ' counterparts, while the three document tables stay the same.
            If Me.OptionsForm.optCurrentYear.Checked Then
                ' Each of the three UNION ALL parts keeps a document when three conditions hold.
                ' Its journal date lies in the range (BETWEEN includes both ends), its lngJourID
                ' has no tblCenterEnt row, and its journal has an entry with intGLNumber of
                ' 40000000 or more dated in the same range. The fifth column is customer name,
                ' vendor name or comment, depending on the source table. ORDER BY strInvDocID
                ' sorts the combined rows because a union takes its column names from the first
                ' SELECT.
                cmd.CommandText = "SELECT strInvDocID, lngJourID, dteJournalDate, strUserName, " & _
                                  "       strCustName " & _
                                  "FROM   tblInvoiceDoc " & _
                                  "WHERE  (dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                  "       AND (lngJourID NOT IN (SELECT lngJourID " & _
                                  "                              FROM   tblCenterEnt)) " & _
                                  "       AND (lngJourID IN (SELECT    DISTINCT tblJournal.lngJourID " & _
                                  "                          FROM      tblJournal " & _
                                  "                                    INNER JOIN tblJournalEnt ON " & _
                                  "                                              tblJournal.lngJourID = tblJournalEnt.lngJourID " & _
                                  "                          WHERE     (tblJournal.dteJournalDate BETWEEN " & _
                                  "                                              @SQStart AND @SQEnd) AND " & _
                                  "                                              (tblJournalEnt.intGLNumber >= 40000000))) " & _
                                  "UNION ALL SELECT strInvPDocID, lngJourID, dteJournalDate, " & _
                                  "       strUserName, strVendName " & _
                                  "FROM   tblInvoiceDocP " & _
                                  "WHERE  (dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                  "       AND (lngJourID NOT IN (SELECT lngJourID " & _
                                  "                              FROM   tblCenterEnt)) " & _
                                  "       AND (lngJourID IN (SELECT    DISTINCT tblJournal.lngJourID " & _
                                  "                          FROM      tblJournal " & _
                                  "                                    INNER JOIN tblJournalEnt ON " & _
                                  "                                              tblJournal.lngJourID = tblJournalEnt.lngJourID " & _
                                  "                          WHERE     (tblJournal.dteJournalDate BETWEEN " & _
                                  "                                              @SQStart AND @SQEnd) AND " & _
                                  "                                              (tblJournalEnt.intGLNumber >= 40000000))) " & _
                                  "UNION ALL SELECT strJEDocID, lngJourID, dteJournalDate,  " & _
                                  "       strUserName, strComment " & _
                                  "FROM   tblJournalEntryDoc " & _
                                  "WHERE  (dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                  "       AND (lngJourID NOT IN (SELECT lngJourID " & _
                                  "                              FROM   tblCenterEnt)) " & _
                                  "       AND (lngJourID IN (SELECT    DISTINCT tblJournal.lngJourID " & _
                                  "                          FROM      tblJournal " & _
                                  "                                    INNER JOIN tblJournalEnt ON " & _
                                  "                                              tblJournal.lngJourID = tblJournalEnt.lngJourID " & _
                                  "                          WHERE     (tblJournal.dteJournalDate BETWEEN " & _
                                  "                                              @SQStart AND @SQEnd) AND " & _
                                  "                                              (tblJournalEnt.intGLNumber >= 40000000))) " & _
                                  "ORDER  BY strInvDocID"
            Else
                cmd.CommandText = "SELECT strInvDocID, lngJourID, dteJournalDate, strUserName, " & _
                                  "       strCustName " & _
                                  "FROM   tblInvoiceDoc " & _
                                  "WHERE  (dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                  "       AND (lngJourID NOT IN (SELECT lngJourID " & _
                                  "                              FROM   tblCenterEntLY)) " & _
                                  "       AND (lngJourID IN (SELECT    DISTINCT tblJournalLY.lngJourID " & _
                                  "                          FROM      tblJournalLY " & _
                                  "                                    INNER JOIN tblJournalEntLY ON " & _
                                  "                                              tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " & _
                                  "                          WHERE     (tblJournalLY.dteJournalDate BETWEEN " & _
                                  "                                              @SQStart AND @SQEnd) AND " & _
                                  "                                              (tblJournalEntLY.intGLNumber >= 40000000))) " & _
                                  "UNION ALL SELECT strInvPDocID, lngJourID, dteJournalDate, " & _
                                  "       strUserName, strVendName " & _
                                  "FROM   tblInvoiceDocP " & _
                                  "WHERE  (dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                  "       AND (lngJourID NOT IN (SELECT lngJourID " & _
                                  "                              FROM   tblCenterEntLY)) " & _
                                  "       AND (lngJourID IN (SELECT    DISTINCT tblJournalLY.lngJourID " & _
                                  "                          FROM      tblJournalLY " & _
                                  "                                    INNER JOIN tblJournalEntLY ON " & _
                                  "                                              tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " & _
                                  "                          WHERE     (tblJournalLY.dteJournalDate BETWEEN " & _
                                  "                                              @SQStart AND @SQEnd) AND " & _
                                  "                                              (tblJournalEntLY.intGLNumber >= 40000000))) " & _
                                  "UNION ALL SELECT strJEDocID, lngJourID, dteJournalDate,  " & _
                                  "       strUserName, strComment " & _
                                  "FROM   tblJournalEntryDoc " & _
                                  "WHERE  (dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                                  "       AND (lngJourID NOT IN (SELECT lngJourID " & _
                                  "                              FROM   tblCenterEntLY)) " & _
                                  "       AND (lngJourID IN (SELECT    DISTINCT tblJournalLY.lngJourID " & _
                                  "                          FROM      tblJournalLY " & _
                                  "                                    INNER JOIN tblJournalEntLY ON " & _
                                  "                                              tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " & _
                                  "                          WHERE     (tblJournalLY.dteJournalDate BETWEEN " & _
                                  "                                              @SQStart AND @SQEnd) AND " & _
                                  "                                              (tblJournalEntLY.intGLNumber >= 40000000))) " & _
                                  "ORDER  BY strInvDocID"
            End If
            ' Each parameter appears several times in the query text and binds to every
            ' occurrence.
            cmd.Parameters.AddWithValue("@SQStart", Me.OptionsForm.dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQEnd", Me.OptionsForm.dtpFinish.Value)
            Using rsData As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While rsData.Read
                    ' Columns are copied by position into tblCentDocs, so the SELECT order must
                    ' match the dataset table's column order. A value that CStr, CLng or CDate
                    ' can't convert raises an exception, which the Catch below handles.
                    With dsData.tblCentDocs.Rows.Add
                        .Item(0) = CStr(rsData.Item(0))
                        .Item(1) = CLng(rsData.Item(1))
                        .Item(2) = CDate(rsData.Item(2))
                        .Item(3) = CStr(rsData.Item(3))
                        .Item(4) = CStr(rsData.Item(4))
                    End With
                Loop
                rsData.Close()
            End Using
            ''make sure dataset has data
            If dsData.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            ''set data source of report
            cReport.SetDataSource(dsData)
            ''add selection criteria
            Dim prmValues As ParameterValues
            'Company name
            prmValues = New ParameterValues()
            ' CoName, StartDate and FinishDate take the same company name and picker values the
            ' query used. An empty result never reaches here: a zero-row dataset throws
            ' NoDataFoundException above, which the Catch turns into an error dialog and a
            ' reopened setup.
            prmValues.AddValue(NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = prmValues
            'start date
            prmValues = New ParameterValues()
            prmValues.AddValue(Me.OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = prmValues
            'end date
            prmValues = New ParameterValues()
            prmValues.AddValue(Me.OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = prmValues
            Me.CrystalReportViewer1.ReportSource = cReport
            ' The old report is closed only after the viewer assignment, so any earlier failure
            ' leaves the viewer on the previous document.
            If Not oldReport Is Nothing Then oldReport.Close()
        Catch ex As Exception
            Try
                ' Closes the half-built report but never the old one, which is still on screen
                ' when a failure happens before the viewer assignment.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close()
            Catch : End Try
            ' Restoring oldReport keeps cReport pointing at what the viewer shows, so FormClosing
            ' closes that document.
            cReport = oldReport
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Reopening the setup lets the user change the options. A confirmed retry nests
            ' another RefreshForm, and cancelling follows the close rules in btnRedo_Click.
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' Errors while closing are swallowed so a failed Close can't escape the refresh.
                If CN.State <> ConnectionState.Closed Then CN.Close()
            Catch : End Try
        End Try

    End Sub

    ''' <summary>
    ''' Email and export handlers all build the same "{company} - {form caption}" title. The email
    ''' variants pass True as the third argument and the export variants pass False; the other
    ''' arguments are identical.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' The Excel and Word helpers take a ReportDocument, so the viewer's source is cast; the
        ' PDF calls pass it uncast.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the emailing PDF handler, except the third argument is False.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

End Class
