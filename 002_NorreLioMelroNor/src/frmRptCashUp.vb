' Shows a cash-up report of customer payments in a Crystal Reports viewer, filtered by a date
' range and payment types chosen on an options dialog. Loading the form calls RefreshForm. With no
' accepted options yet, RefreshForm clicks the redo button to show the dialog, and accepting it
' calls RefreshForm again. RefreshForm then queries through the shared connection cn, fills a
' dataset, sets the report parameters and swaps the new report into the viewer. Replaced reports
' are closed, and the menu items pass the viewer's current report to export helpers.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient

Public Class frmRptCashUp
    ''' <summary>
    ''' Stays Nothing until the dialog is first accepted, and RefreshForm uses that to decide
    ''' whether to prompt first.
    ''' </summary>
    Private OptionsForm As frmRptCashUpSet
    Private cReport As crCashUp


    ''' <summary>
    ''' Closes both the latest report and whatever the viewer holds, then forces a collection to
    ''' release report resources; any error is swallowed so closing always proceeds.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            If TypeOf CrystalReportViewer1.ReportSource Is ReportDocument Then CType(CrystalReportViewer1.ReportSource, ReportDocument).Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the kept dialog so earlier choices reappear. Cancelling closes the form only when no
    ''' options were ever accepted or nothing is displayed; otherwise the current report stays.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim RedoForm As frmRptCashUpSet
        If OptionsForm Is Nothing Then
            RedoForm = New frmRptCashUpSet
        Else
            RedoForm = OptionsForm
        End If
        If RedoForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            Try
                ' The report currently in the viewer is not closed here; RefreshForm closes it
                ' after the new one replaces it.
                If Not cReport Is Nothing AndAlso cReport IsNot CrystalReportViewer1.ReportSource Then cReport.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Assigned only after OK, so a cancelled first dialog leaves OptionsForm Nothing.
            OptionsForm = RedoForm
            RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each ctl As Windows.Forms.Control In CrystalReportViewer1.Controls
                If TypeOf ctl Is Windows.Forms.ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try

        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            cReport = New crCashUp
            Dim rptDs As New dsCashUp
            Dim cmdSelect As New SqlCommand
            cmdSelect.Connection = cn
            ' Turns intPayBy codes 0 to 3 into labels. The column order here must match the
            ' positional copy into tblCashUp below.
            cmdSelect.CommandText = "SELECT CASE intPayBy WHEN 0 THEN 'Cash' WHEN 1 THEN 'Cheque' WHEN 2 THEN 'EFT' WHEN 3 THEN 'Credit Card' ELSE 'UNKNOWN' END,"
            cmdSelect.CommandText += "strSource,dteSystemDate,dteJournalDate,strUserName,lngJourID,strCustName,decAmount FROM tblCustPay WHERE"
            If OptionsForm.optEntDate.Checked Then
                cmdSelect.CommandText += " dteSystemDate >= @SQStart AND dteSystemDate <= @SQEnd "
            Else
                cmdSelect.CommandText += " dteJournalDate >= @SQStart AND dteJournalDate <= @SQEnd "
            End If
            ' Skips zero amounts and both sides of reversals, then opens the bracket for the OR
            ' list of payment types.
            cmdSelect.CommandText += "AND decAmount <> 0 AND bitReversed = 0 AND bitReversal = 0 AND ("
            If OptionsForm.chkCash.Checked Then
                cmdSelect.CommandText += "intPayBy = 0 OR "
            End If
            If OptionsForm.chkCheque.Checked Then
                cmdSelect.CommandText += "intPayBy = 1 OR "
            End If
            If OptionsForm.chkEFT.Checked Then
                cmdSelect.CommandText += "intPayBy = 2 OR "
            End If
            If OptionsForm.chkCreditCard.Checked Then
                cmdSelect.CommandText += "intPayBy = 3"
            End If
            ' Each of the first three types appends a trailing " OR ", which is cut off when
            ' Credit Card is unchecked; for example, Cash and EFT give "(intPayBy = 0 OR intPayBy
            ' = 2 OR ", trimmed to "(intPayBy = 0 OR intPayBy = 2".
            If OptionsForm.chkCreditCard.Checked = False Then
                cmdSelect.CommandText = Mid(cmdSelect.CommandText, 1, Len(cmdSelect.CommandText) - 4)
            End If
            ' Sorting by the same date column used for filtering keeps rows within each payment
            ' type in that date order.
            If OptionsForm.optEntDate.Checked Then
                cmdSelect.CommandText += ") ORDER BY intPayBy, dteSystemDate, lngJourID"
            Else
                cmdSelect.CommandText += ") ORDER BY intPayBy, dteJournalDate, lngJourID"
            End If
            ' Both bounds are inclusive because the filter uses >= and <=.
            cmdSelect.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmdSelect.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            Using drSelect As SqlDataReader = cmdSelect.ExecuteReader()
                Do While drSelect.Read
                    Dim newdr As DataRow = rptDs.tblCashUp.Rows.Add
                    ' Indexes follow the SELECT column order, so column 0 is the payment type
                    ' label and column 7 the amount.
                    newdr(0) = CStr(drSelect(0))
                    newdr(1) = CStr(drSelect(1))
                    newdr(2) = CDate(drSelect(2))
                    newdr(3) = CDate(drSelect(3))
                    newdr(4) = CStr(drSelect(4))
                    newdr(5) = CLng(drSelect(5))
                    newdr(6) = CStr(drSelect(6))
                    newdr(7) = CDec(drSelect(7))
                Loop
                drSelect.Close()
            End Using
            ' An empty result is raised as an exception so the Catch below shows the message and
            ' reopens the dialog.
            If rptDs.Tables(0).Rows.Count = 0 Then
                Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            cReport.SetDataSource(rptDs)

            ' This is the param with the company name in it
            Dim crParam1 As New ParameterValues()
            ' The parameter names must match those defined in the crCashUp report.
            crParam1.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = crParam1

            Dim crParam2 As New ParameterValues()
            crParam2.AddValue(OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = crParam2

            Dim crParam3 As New ParameterValues()
            crParam3.AddValue(OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = crParam3

            ' The old report is closed only after the viewer points at the new one, so the viewer
            ' never shows a closed document; the identity check avoids closing the report just
            ' assigned.
            Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
            CrystalReportViewer1.ReportSource = cReport
            If Not oldReport Is Nothing AndAlso oldReport IsNot cReport Then oldReport.Close()
        Catch ex As Exception
            ' Any failure, including no data, reopens the dialog, and cancelling there closes the
            ' form only when no report is displayed.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' Zero is ConnectionState.Closed, so any other state closes the shared connection
                ' that was opened above.
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The email items pass True as the third argument and the export items pass False; all of them
    ''' title the output with the company name and form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        ExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, False, "", False)
    End Sub


End Class
