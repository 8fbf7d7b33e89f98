' Shows a Crystal budget report for the general-ledger accounts picked on a setup dialog. Load
' styles the viewer and calls RefreshForm. While no dialog has been accepted, RefreshForm clicks
' btnRedo, which shows the dialog and, on OK, stores it and calls RefreshForm again. RefreshForm
' runs one query per selected account into a dataset, fills a new report and its parameters, and
' gives it to the viewer, opening and closing the shared connection cn around the run. Cancelling
' the dialog closes the form if no dialog was ever accepted or nothing is showing. The email and
' export items pass the viewer's current report to clExportReports.
Imports NorreLio.Obberen.Common.Settings
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient

Public Class frmRptBudgets


    ''' <summary>
    ''' The setup dialog last accepted with OK, reused so earlier choices reappear. It stays Nothing
    ''' until the first OK, which RefreshForm checks before building anything.
    ''' </summary>
    Private OptionsForm As frmRptBudgetsSetup
    ''' <summary>
    ''' The report built by the latest RefreshForm, even one that failed before reaching the viewer.
    ''' It is closed when the form closes or before the next run replaces it.
    ''' </summary>
    Private cReport As crBudgets 'Please change your report name accordingly

    ''' <summary>
    ''' Releases the report and the viewer on close. Errors are swallowed so a cleanup failure never
    ''' stops the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If cReport IsNot Nothing Then
                cReport.Close()
            End If

            CrystalReportViewer1.Dispose()

            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Brings the main form forward, restoring it first if minimized, while this report window
    ''' stays open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' The local OptionsForm shadows the field, so a fresh dialog is used until one is accepted,
    ''' and the field is written only on OK.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim OptionsForm As frmRptBudgetsSetup
        If Me.OptionsForm Is Nothing Then
            OptionsForm = New frmRptBudgetsSetup
        Else
            OptionsForm = Me.OptionsForm
        End If

        If OptionsForm.ShowDialog(Me) <> System.Windows.Forms.DialogResult.OK Then
            ' Cancel closes the form when nothing was ever accepted, such as cancelling on first
            ' open. If a report is already showing, cancel just leaves it in place.
            If Me.OptionsForm Is Nothing Or Me.CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
            Try
                ' Closes a report that never reached the viewer, such as the cReport left by a
                ' failed run. The one on screen is kept until a replacement exists.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then
                    cReport.Close()
                End If

                GC.WaitForPendingFinalizers()
                GC.Collect()

            Catch ex As Exception

            End Try

            ' Stored before RefreshForm because RefreshForm reads the field; if it were still
            ' Nothing, RefreshForm would click btnRedo again.
            Me.OptionsForm = OptionsForm

            RefreshForm()
            ' If the viewer now holds a different report, the previous one is closed. If it still
            ' shows the old one, because the run failed and the nested dialog was cancelled, it
            ' stays open.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If

    End Sub


    ''' <summary>
    ''' Hides the viewer logo and recolours its toolstrip, ignoring any failure. RefreshForm then
    ''' opens the setup dialog through btnRedo on first load.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            CrystalReportViewer1.ShowLogo = False

            For Each I As Control In CrystalReportViewer1.Controls
                If TypeOf I Is ToolStrip Then
                    I.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next

        Catch

        End Try

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds and shows the report from the accepted dialog. On any error it shows the error and
    ''' clicks btnRedo, reopening the dialog, so dialog and run repeat until a run succeeds or the
    ''' user cancels.
    ''' </summary>
    Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Dim ds As dsBudgets
        Try
            ' cn is shared and opened only if not already open; the Finally block closes it
            ' whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            cReport = New crBudgets
            ds = New dsBudgets

            ' One query per selected item. Each item's Text must convert to an integer or CInt
            ' throws into the Catch. With no selection, no rows are read and the blank-report
            ' exception follows.
            For Each I As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                Dim SQAcct As Integer = CInt(I.Text)

                Dim cm As New SqlClient.SqlCommand
                cm.Connection = cn
                ' Current-year and last-year tables (the LY ones) return the same column order, so
                ' the single copy loop below serves both.
                If OptionsForm.optCurrentYear.Checked Then
                    cm.CommandText = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAcctBudgets.decPeriod1, tblAcctBudgets.decPeriod2, tblAcctBudgets.decPeriod3, tblAcctBudgets.decPeriod4, tblAcctBudgets.decPeriod5, tblAcctBudgets.decPeriod6, tblAcctBudgets.decPeriod7, tblAcctBudgets.decPeriod8, tblAcctBudgets.decPeriod9, tblAcctBudgets.decPeriod10, tblAcctBudgets.decPeriod11, tblAcctBudgets.decPeriod12 FROM tblAccounts INNER JOIN tblAcctBudgets ON tblAccounts.intGLNumber = tblAcctBudgets.intGLNumber WHERE (tblAccounts.intGLNumber = @SQAcct)"
                Else
                    cm.CommandText = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, tblAcctBudgetsLY.decPeriod1, tblAcctBudgetsLY.decPeriod2, tblAcctBudgetsLY.decPeriod3, tblAcctBudgetsLY.decPeriod4, tblAcctBudgetsLY.decPeriod5, tblAcctBudgetsLY.decPeriod6, tblAcctBudgetsLY.decPeriod7, tblAcctBudgetsLY.decPeriod8, tblAcctBudgetsLY.decPeriod9, tblAcctBudgetsLY.decPeriod10, tblAcctBudgetsLY.decPeriod11, tblAcctBudgetsLY.decPeriod12 FROM tblAccountsLY INNER JOIN tblAcctBudgetsLY ON tblAccountsLY.intGLNumber = tblAcctBudgetsLY.intGLNumber WHERE (tblAccountsLY.intGLNumber = @SQAcct)"
                End If
                cm.Parameters.AddWithValue("@SQAcct", SQAcct)


                Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                    While dr.Read
                        ' Columns copy by position: 0 the GL number as text, 1 the description, 2
                        ' the account type, 3 to 14 the twelve period amounts. A null amount makes
                        ' CDec throw, ending the run through the Catch.
                        Dim dRow As DataRow = ds.tblBudgets.Rows.Add()
                        dRow(0) = CStr(dr(0))
                        dRow(1) = CStr(dr(1))
                        dRow(2) = CInt(dr(2))
                        For x As Integer = 3 To 14
                            dRow(x) = CDec(dr(x))
                        Next
                    End While
                    dr.Close()
                End Using
            Next

            ' An empty result is turned into an exception so the Catch reports it and reopens the
            ' dialog rather than showing a blank report.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            cReport.SetDataSource(ds)

            Dim objValues As New ParameterValues
            objValues.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = objValues

            Dim pcDate As String = ""

            ' The title year comes from the current year's end date or the last year's end date,
            ' matching the tables queried.
            If OptionsForm.optCurrentYear.Checked Then
                pcDate = "Budget - Current Year - "
                pcDate &= CStr(mSysVariables.dteCurrentYearEnds.Year)
            Else
                pcDate = "Budget - Last Year - "
                pcDate &= CStr(mSysVariables.dteLYEnded.Year)
            End If

            Dim objValues2 As New ParameterValues
            objValues2.AddValue(pcDate)
            cReport.ParameterFields("Period").CurrentValues = objValues2

            Dim objValues3 As New ParameterValues
            ' Period1 to Period12 are month names stepping one month at a time from the current
            ' year's start. A year beginning in April gives April, May and on to March for
            ' Period12, since DateAdd rolls into the next year. The last-year option uses these
            ' same headings.
            objValues3.AddValue(MonthName(mSysVariables.dteCurrentYearBegan.Month, False))
            cReport.ParameterFields("Period1").CurrentValues = objValues3

            Dim objValues4 As New ParameterValues
            objValues4.AddValue(MonthName(DateAdd(DateInterval.Month, 1, mSysVariables.dteCurrentYearBegan).Month, False))
            cReport.ParameterFields("Period2").CurrentValues = objValues4

            Dim objValues5 As New ParameterValues
            objValues5.AddValue(MonthName(DateAdd(DateInterval.Month, 2, mSysVariables.dteCurrentYearBegan).Month, False))
            cReport.ParameterFields("Period3").CurrentValues = objValues5

            Dim objValues6 As New ParameterValues
            objValues6.AddValue(MonthName(DateAdd(DateInterval.Month, 3, mSysVariables.dteCurrentYearBegan).Month, False))
            cReport.ParameterFields("Period4").CurrentValues = objValues6

            Dim objValues7 As New ParameterValues
            objValues7.AddValue(MonthName(DateAdd(DateInterval.Month, 4, mSysVariables.dteCurrentYearBegan).Month, False))
            cReport.ParameterFields("Period5").CurrentValues = objValues7

            Dim objValues8 As New ParameterValues
            objValues8.AddValue(MonthName(DateAdd(DateInterval.Month, 5, mSysVariables.dteCurrentYearBegan).Month, False))
            cReport.ParameterFields("Period6").CurrentValues = objValues8

            Dim objValues9 As New ParameterValues
            objValues9.AddValue(MonthName(DateAdd(DateInterval.Month, 6, mSysVariables.dteCurrentYearBegan).Month, False))
            cReport.ParameterFields("Period7").CurrentValues = objValues9

            Dim objValues10 As New ParameterValues
            objValues10.AddValue(MonthName(DateAdd(DateInterval.Month, 7, mSysVariables.dteCurrentYearBegan).Month, False))
            cReport.ParameterFields("Period8").CurrentValues = objValues10

            Dim objValues11 As New ParameterValues
            objValues11.AddValue(MonthName(DateAdd(DateInterval.Month, 8, mSysVariables.dteCurrentYearBegan).Month, False))
            cReport.ParameterFields("Period9").CurrentValues = objValues11

            Dim objValues12 As New ParameterValues
            objValues12.AddValue(MonthName(DateAdd(DateInterval.Month, 9, mSysVariables.dteCurrentYearBegan).Month, False))
            cReport.ParameterFields("Period10").CurrentValues = objValues12

            Dim objValues13 As New ParameterValues
            objValues13.AddValue(MonthName(DateAdd(DateInterval.Month, 10, mSysVariables.dteCurrentYearBegan).Month, False))
            cReport.ParameterFields("Period11").CurrentValues = objValues13

            Dim objValues14 As New ParameterValues
            objValues14.AddValue(MonthName(DateAdd(DateInterval.Month, 11, mSysVariables.dteCurrentYearBegan).Month, False))
            cReport.ParameterFields("Period12").CurrentValues = objValues14

            ' The viewer is given the report only after every step succeeds, so a failed run
            ' leaves the previous report on screen.
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
            Exit Sub
        Finally
            Try
                ' Closing is attempted whenever the connection is not closed, and errors from
                ' closing are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


#Region " email & export "

    ''' <summary>
    ''' The email and export handlers differ only in the third argument: True here for email, False
    ''' for the export items. All title the file with the company name and the form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' The Excel and Word handlers cast the viewer's source to ReportDocument, while the PDF
        ' ones pass it uncast.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, ReportDocument), True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, ReportDocument), True, "", False)
    End Sub

    ''' <summary>
    ''' Same as the PDF email item but with False, the export form of the call.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ' Excel export, matching the Excel email item apart from the False flag.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, ReportDocument), False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ' Word export, matching the Word email item apart from the False flag.
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, ReportDocument), False, "", False)
    End Sub


#End Region


End Class
