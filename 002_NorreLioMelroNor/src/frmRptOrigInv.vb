' Builds and shows a Crystal report of invoice document headers and their detail lines for a
' chosen date range, and exports or emails whatever report the viewer is showing. On load,
' RefreshForm finds no accepted options and clicks Redo, which shows the options dialog and calls
' RefreshForm again once the user presses OK. RefreshForm reads both row sets over the shared
' connection cn into a typed dataset, binds it to a new report and only then hands the report to
' the viewer. If any step fails, the error is shown and the options dialog reopens, so the user
' can retry or cancel.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common

Public Class frmRptOrigInv
    ''' <summary>
    ''' The options dialog that was last accepted, kept so its date choices carry over to later
    ''' runs; it stays Nothing until the first OK.
    ''' </summary>
    Private OptionsForm As frmRptOrigInvSet
    ''' <summary>
    ''' The report most recently built; it may not be the one on screen if a run failed after
    ''' creating it.
    ''' </summary>
    Private cReport As crOrigInv

    ''' <summary>
    ''' Releases the report and viewer when the form closes; any error is swallowed so closing
    ''' cannot fail.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            'Shut down the report on closure.
            If cReport IsNot Nothing Then
                cReport.Close()
            End If

            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Reuses the accepted dialog so the previous dates reappear; a fresh dialog is made only
        ' before the first OK.
        Dim OForm = If(OptionsForm Is Nothing, New frmRptOrigInvSet(), OptionsForm)

        If OForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes if no options were ever accepted or nothing is displayed;
            ' otherwise the current report stays.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
            Exit Sub
        End If

        ' The report on screen stays open until a new one replaces it, so a failed run that is
        ' cancelled leaves it showing.
        Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
        Try
            'Shut down the previous report.
            If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then
                cReport.Close()
            End If
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

        ' Stored only after OK, so RefreshForm sees the new dates instead of calling back into
        ' this dialog.
        OptionsForm = OForm
        Call RefreshForm()
        ' The old report is closed only if the refresh put a different report into the viewer;
        ' after a failure it is still on screen and stays open.
        If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
    End Sub

    ''' <summary>
    ''' Viewer styling is wrapped in Try so a cosmetic failure cannot stop the first report from
    ''' loading.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    Sub RefreshForm()
        ' With no accepted options yet, control goes through the Redo dialog, which calls this
        ' method again after OK.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub

        Try
            ' Opens the shared connection if needed; the Finally block closes it whether or not
            ' the run succeeds.
            If cn.State <> ConnectionState.Open Then cn.Open()

            cReport = New crOrigInv
            Dim oDataSet As New dsOrigInv

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = cn

            cmd.CommandText = "SELECT lngEntID, strInvDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, " & _
                                          "strCustName, decTotal FROM tblInvoiceDocREV "
            ' The date option picks which column the range filters on; BETWEEN includes both the
            ' start and finish values.
            If OptionsForm.optDocDate.Checked Then
                cmd.CommandText &= "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) ORDER BY strInvDocID, lngEntID"
            Else
                cmd.CommandText &= "WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) ORDER BY strInvDocID, lngEntID"
            End If

            'Add the Start and End parameters.
            cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            ' Columns are copied by position, so the SELECT order must match the dataset column
            ' order; a null in any column makes the conversion throw, which ends in the error
            ' dialog.
            Using Rs As SqlClient.SqlDataReader = cmd.ExecuteReader
                While Rs.Read
                    With oDataSet.tblInvDoc.Rows.Add()
                        .Item(0) = CLng(Rs(0))              'lngEntID
                        .Item(1) = CStr(Rs(1))              'strInvDocID
                        .Item(2) = CLng(Rs(2))              'lngJourID
                        .Item(3) = CDate(Rs(3))             'dteSystemDate
                        .Item(4) = CDate(Rs(4))             'dteJournalDate
                        .Item(5) = CStr(Rs(5))              'strUserName
                        .Item(6) = CStr(Rs(6))              'strCustName
                        .Item(7) = CDec(Rs(7))              'decTotal
                    End With
                End While
                Rs.Close()
            End Using

            ' An empty header set is raised as an error so it is reported and the options dialog
            ' reopens, leaving any earlier report displayed.
            If oDataSet.Tables(0).Rows.Count = 0 Then _
            Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The detail query repeats the header filter in a subquery, so it returns lines only
            ' for the same documents, ordered by entry and line number.
            cmd.CommandText = "SELECT lngEntID, intLineNo, strPartNumber, strLocation, strPartDesc, decQty, decLineTotInc " & _
                                              "FROM tblInvoiceDocREVDT WHERE lngEntID IN (SELECT lngEntID FROM tblInvoiceDocREV "
            If OptionsForm.optDocDate.Checked Then
                cmd.CommandText &= "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd)) ORDER BY lngEntID, intLineNo"
            Else
                cmd.CommandText &= "WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd)) ORDER BY lngEntID, intLineNo"
            End If

            'Add the Start and End parameters.
            cmd.Parameters.Clear()
            ' The command object is reused, so its parameters are cleared and added again; adding
            ' them again without clearing would declare each name twice.
            cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            Using Rs As SqlClient.SqlDataReader = cmd.ExecuteReader
                While Rs.Read
                    With oDataSet.tblInvDocDT.Rows.Add()
                        .Item(0) = CLng(Rs(0))          'lngEntID
                        .Item(1) = CInt(Rs(1))          'intLineNo
                        .Item(2) = CStr(Rs(2))          'strPartNumber
                        .Item(3) = CStr(Rs(3))          'strLocation
                        .Item(4) = CStr(Rs(4))          'strPartDesc
                        .Item(5) = CDec(Rs(5))          'decQty
                        .Item(6) = CDec(Rs(6))          'decLineTotInc
                    End With
                End While
                Rs.Close()
            End Using

            'Set the report data source
            cReport.SetDataSource(oDataSet)

            'Report parameters

            'Company Name
            Dim CoName As New ParameterValues
            ' Parameter names must match the fields defined in the report; the dates shown are the
            ' same values used in both queries.
            CoName.AddValue(Settings.mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = CoName


            'Start Date
            Dim StartDate As New ParameterValues
            StartDate.AddValue(OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = StartDate


            'Finish Date
            Dim FinishDate As New ParameterValues
            FinishDate.AddValue(OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = FinishDate

            ' The report is shown only after data and parameters are all set, so a failure earlier
            ' leaves the prior report on screen.
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ' Clicking Redo after the error reopens the options; cancelling there closes the form
            ' when nothing is displayed.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' A State other than Closed converts to True, so the connection is closed after
                ' every run; errors from closing are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Each email item passes True as the third argument and each matching export item passes
        ' False; that is the only difference within each pair, and the title is the company name
        ' and form caption.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
