' Builds and shows a report of cleared order documents (intDocType 1, bitCleared 1) for the
' customers and journal-date range picked in an options dialog, as either a per-order summary or a
' per-line detail. On load, RefreshForm finds no stored options and clicks btnRedo, which shows
' the dialog and calls RefreshForm again after OK. RefreshForm queries the shared connection cn
' once per selected customer, fills a typed dataset, binds it to a Crystal report document and
' puts that document in the viewer. The stored dialog, the two report documents and the viewer's
' current source are shared by every handler, and the export handlers act on whatever the viewer
' holds.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings
Imports System.Security.Principal


Public Class frmRptClosedSO
    ''' <summary>
    ''' Stays Nothing until the dialog is first accepted with OK. RefreshForm treats Nothing as
    ''' "first run", and reusing the instance keeps the user's previous choices on later redos.
    ''' </summary>
    Private OptionsForm As frmRptClosedSOSet
    ''' <summary>
    ''' Summary document. Only this one or cReportDT is bound to the viewer at a time, and both are
    ''' closed when the form closes.
    ''' </summary>
    Private cReport As crClosedSOSum
    Private cReportDT As crClosedSO


    ''' <summary>
    ''' Closes both report documents and disposes the viewer before forcing a collection. Any error
    ''' is swallowed so that closing the form is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            If Not cReportDT Is Nothing Then cReportDT.Close()
            CrystalReportViewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only restores and raises the main window. This report form stays open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Reuses the stored dialog, or makes a new one on the first run. The dialog is stored in
    ''' OptionsForm only after OK, so cancelling the first dialog leaves OptionsForm as Nothing.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        ' If there is no existing report set to change parameters
        Dim OptionsFormx As frmRptClosedSOSet
        If OptionsForm Is Nothing Then
            OptionsFormx = New frmRptClosedSOSet
        Else
            OptionsFormx = OptionsForm
        End If

        Select Case OptionsFormx.ShowDialog(Me)

            Case Windows.Forms.DialogResult.OK
                Try 'to clear resources 
                    ' Old report documents not on screen are closed before RefreshForm builds new ones.
                    ' The displayed one is closed when it is replaced. Errors are ignored so the refresh still runs.
                    If Not cReport Is Nothing AndAlso cReport IsNot CrystalReportViewer1.ReportSource Then cReport.Close()
                    If Not cReportDT Is Nothing AndAlso cReportDT IsNot CrystalReportViewer1.ReportSource Then cReportDT.Close()
                    System.GC.WaitForPendingFinalizers()
                    System.GC.Collect()
                Catch
                End Try
                ' Must be set before RefreshForm runs, or RefreshForm would see Nothing and call
                ' back into this handler again.
                OptionsForm = OptionsFormx
                'setup data
                RefreshForm()
                'display report

            Case Else

                'No changes and no existing reports
                If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                    ' Reached when the dialog is cancelled on the first run or the viewer has
                    ' nothing to show. An existing report otherwise stays on screen unchanged.
                    Me.Close()
                End If

        End Select
    End Sub

    ''' <summary>
    ''' Tints the viewer's toolbars. Styling errors are ignored so that RefreshForm still runs and
    ''' opens the options dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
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
    ''' Rebuilds the report from OptionsForm. On any error, including an empty result, it shows the
    ''' error and reopens the dialog, so the user can change the options or cancel.
    ''' </summary>
    Public Sub RefreshForm()
        'If this is the first report then show the options dialogue
        If OptionsForm Is Nothing Then
            ' PerformClick runs btnRedo synchronously, and that handler calls RefreshForm itself
            ' after OK. Exiting here stops a second build.
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            'Logging on to company database
            If cn.State <> ConnectionState.Open Then cn.Open()
            If OptionsForm.optSummary.Checked = True Then
                'run closed SO (summary)
                cReport = New crClosedSOSum
                Dim ds As New dsClosedSOSum
                Dim itemX As ListViewItem
                ' Each selected customer gets its own query, and all rows go into the same
                ' dataset. With no customers selected the dataset stays empty and the check below
                ' raises.
                For Each itemX In OptionsForm.lvwNames.SelectedItems
                    'Get SO Records within selected dates for rep
                    Dim cmd1 As New SqlCommand("SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.dteSystemDate, tblOrderDoc.strUserName, tblOrderDoc.dteJournalDate, " _
                    & "tblOrderDoc.dteRequired, tblOrderDoc.decTotal, CASE SUM(tblOrderDocDT.decQty) WHEN SUM(tblOrderDocDT.decQtyRemaining) THEN " _
                    & "(SUM(tblOrderDocDT.decLineTotExc) + SUM(tblOrderDocDT.decLineTaxAmt)) ELSE ((SUM(tblOrderDocDT.decLineTotExc) " _
                    & "+ SUM(tblOrderDocDT.decLineTaxAmt)) / SUM(tblOrderDocDT.decQty)) * SUM(tblOrderDocDT.decQtyRemaining) END FROM tblOrderDoc " _
                    & "INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID WHERE (tblOrderDoc.intDocType = 1) AND (tblOrderDoc.bitCleared = 1) AND " _
                    & "(tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblOrderDoc.strCustName = @SQCustomer) GROUP BY tblOrderDoc.strOrdDocID, tblOrderDoc.dteSystemDate, " _
                    & "tblOrderDoc.strUserName, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal " _
                    & "ORDER BY tblOrderDoc.dteJournalDate", cn)
                    ' The query is grouped per order. When the summed quantity equals the summed
                    ' remaining quantity, including both being zero, the amount is the full line
                    ' total plus tax with no division. Otherwise it is prorated: ex 100, tax 15,
                    ' qty 10, remaining 4 gives 115 / 10 * 4 = 46. BETWEEN includes both ends, and
                    ' the picker values are passed with their time of day.
                    cmd1.Parameters.AddWithValue("@SQCustomer", itemX.Text)
                    cmd1.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmd1.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                    Using rdr As SqlDataReader = cmd1.ExecuteReader
                        While rdr.Read
                            'insert record
                            Dim rowX As System.Data.DataRow
                            ' Adds an empty row and then fills it by position. Column 0 is the
                            ' customer name from the list, not from the query. A NULL in any read
                            ' column makes CType throw, and that error lands in the Catch below.
                            rowX = ds.tblClosedSO.Rows.Add
                            rowX.Item(0) = itemX.Text
                            rowX.Item(1) = CType(rdr.Item(0), String)
                            rowX.Item(2) = CType(rdr.Item(1), Date)
                            rowX.Item(3) = CType(rdr.Item(2), String)
                            rowX.Item(4) = CType(rdr.Item(3), Date)
                            rowX.Item(5) = CType(rdr.Item(4), Date)
                            rowX.Item(6) = CType(rdr.Item(5), Decimal)
                            rowX.Item(7) = CType(rdr.Item(6), Decimal)
                        End While
                        rdr.Close()
                    End Using
                Next
                ' A blank report goes through the same Catch path as other errors: a message, then
                ' the dialog again.
                If ds.Tables(0).Rows.Count = 0 Then _
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                cReport.SetDataSource(ds)
                'Company name field
                Dim pvCollection As New CrystalDecisions.Shared.ParameterValues
                pvCollection.AddValue(mSysVariables.PL_CurrentCompanyName)
                ' Supplies the company name to the report's CoName parameter after the data is
                ' bound.
                cReport.ParameterFields("CoName").CurrentValues = pvCollection

                ' Closes whichever document the viewer currently shows, whether summary or detail,
                ' before the new one takes its place.
                If TypeOf CrystalReportViewer1.ReportSource Is CrystalDecisions.CrystalReports.Engine.ReportDocument Then CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Close()
                CrystalReportViewer1.ReportSource = cReport

            Else

                ' The connection was already opened above, so this check does not open it again on
                ' a normal run.
                If cn.State <> ConnectionState.Open Then cn.Open()

                cReportDT = New crClosedSO
                Dim ds As New dsClosedSO

                Dim itemX As ListViewItem
                For Each itemX In OptionsForm.lvwNames.SelectedItems
                    'Get SO Records within selected dates for rep
                    Dim cmd1 As New SqlCommand("SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.dteSystemDate, tblOrderDoc.strUserName, " _
                    & "tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal, CASE tblOrderDocDT.decQty " _
                    & "WHEN tblOrderDocDT.decQtyRemaining THEN (tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineTaxAmt) " _
                    & "ELSE ((tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineTaxAmt) / tblOrderDocDT.decQty) * " _
                    & "tblOrderDocDT.decQtyRemaining END, tblOrderDocDT.strPartNumber, tblOrderDocDT.decQty, " _
                    & "tblOrderDocDT.decQtyRemaining FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " _
                    & "WHERE (tblOrderDoc.intDocType = 1) AND (tblOrderDoc.bitCleared = 1) AND (strCustName = @SQCustomer)" _
                    & " AND (tblOrderDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) ORDER BY tblOrderDoc.dteJournalDate", cn)
                    ' Detail query with no grouping, giving one row per order line. It uses the
                    ' same prorating CASE on each line's own quantity and remaining quantity, and
                    ' adds part number, quantity and remaining quantity.
                    cmd1.Parameters.AddWithValue("@SQCustomer", itemX.Text)
                    cmd1.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmd1.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                    Using rdr As SqlDataReader = cmd1.ExecuteReader
                        While rdr.Read
                            'insert record
                            Dim rowX As System.Data.DataRow
                            rowX = ds.tblClosedSO.Rows.Add
                            rowX.Item(0) = itemX.Text
                            rowX.Item(1) = CType(rdr.Item(0), String)
                            rowX.Item(2) = CType(rdr.Item(1), Date)
                            rowX.Item(3) = CType(rdr.Item(2), String)
                            rowX.Item(4) = CType(rdr.Item(3), Date)
                            rowX.Item(5) = CType(rdr.Item(4), Date)
                            rowX.Item(6) = CType(rdr.Item(5), Decimal)
                            rowX.Item(7) = CType(rdr.Item(6), Decimal)
                            ' Columns 8 to 10 exist only in the detail dataset, so the two
                            ' branches must not share datasets or reports.
                            rowX.Item(8) = CType(rdr.Item(7), String)
                            rowX.Item(9) = CType(rdr.Item(8), Decimal)
                            rowX.Item(10) = CType(rdr.Item(9), Decimal)
                        End While
                        rdr.Close()
                    End Using
                Next
                If ds.Tables(0).Rows.Count = 0 Then _
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                cReportDT.SetDataSource(ds)
                'Company name field
                Dim pvCollection As New CrystalDecisions.Shared.ParameterValues
                pvCollection.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = pvCollection

                If TypeOf CrystalReportViewer1.ReportSource Is CrystalDecisions.CrystalReports.Engine.ReportDocument Then CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Close()
                CrystalReportViewer1.ReportSource = cReportDT
            End If

        Catch exError As Exception
            ' Reopening the dialog may run RefreshForm again, nested inside this call. Cancelling
            ' keeps the previous report or, if the viewer is empty, closes the form.
            ErrorDialog.Show(exError, Me)
            btnRedo.PerformClick()
            Exit Sub
        Finally
            ' The state check matters because a nested RefreshForm started from the Catch may
            ' already have closed the connection before this block runs.
            Try
                'Logging off from database
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Every email and export handler titles the output "company name - window caption" and passes
    ''' the viewer's current source. The first flag is True for the three email handlers and False
    ''' for the three export handlers, and that is the only difference between them.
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
