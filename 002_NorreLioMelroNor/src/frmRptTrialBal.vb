' Builds a trial balance report from one of three account tables and shows it in a Crystal viewer,
' with options taken from a setup dialog. On load, RefreshForm finds no options yet and clicks
' Redo, which shows the dialog, stores it in OptionsForm and calls RefreshForm again. RefreshForm
' splits each opening balance into debit and credit columns and can add journal totals up to an
' as-at date. It then nets the two columns, can drop zero rows and passes the table and title
' parameters to a new report. On failure it shows the error and reopens the dialog, and the export
' and email handlers all read the viewer's current report source.
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptTrialBal

    ''' <summary>
    ''' Setup dialog kept after its first OK, so Redo reopens it with the previous choices and
    ''' RefreshForm reads every report option from it.
    ''' </summary>
    Private OptionsForm As frmRptTrialBalSetup
    ''' <summary>
    ''' Report most recently built by RefreshForm; closed on form closing or when Redo replaces it.
    ''' </summary>
    Private cReport As crTrialBal

    ''' <summary>
    ''' Closes the report and disposes the viewer before forcing a collection; any error is
    ''' swallowed so the form can still close.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main window forward, restoring it first if minimized, without closing this
    ''' report.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim FormToShow As frmRptTrialBalSetup

        ' The first run creates a new dialog; later runs reuse the stored one.
        If OptionsForm Is Nothing Then FormToShow = New frmRptTrialBalSetup Else FormToShow = OptionsForm

        If Not FormToShow.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Cancelling on the first run, or while no report is on screen, closes this form;
            ' otherwise the current report stays.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
            Exit Sub
        End If

        ' Captured before RefreshForm assigns a new source, so it can be closed afterwards.
        Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        Try
            ' The old report is closed only after OK, so a cancelled redo leaves the current
            ' report usable. The one on screen is closed only once a new one replaces it, so a
            ' failed run that is cancelled leaves it usable too.
            If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close() 'Call close method to prevent memory leak
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

        ' Stored only after OK, so RefreshForm never sees a cancelled dialog as its options.
        OptionsForm = FormToShow
        RefreshForm()
        ' Closes the previous report only if the viewer now holds a different one; if the run
        ' failed and was cancelled, the old one is still shown and stays open.
        If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False

            'set background colour
            Dim cControl As Control
            ' Gives every ToolStrip inside the viewer a fixed background colour; errors here are
            ' ignored so the report still loads.
            For Each cControl In CrystalReportViewer1.Controls
                If TypeOf cControl Is ToolStrip Then : cControl.BackColor = Color.FromArgb(207, 219, 224) : End If
            Next cControl
        Catch
        End Try

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Called from Load with OptionsForm empty, this defers to Redo, which calls back here once a
    ''' dialog returns OK.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' Uses the shared connection cn, opened here and always closed in Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()
            cReport = New crTrialBal

            'create and populate temp table
            '------------------------------
            Dim dsTrialBal As New dsTrialBal
            Dim strSQL1 As String = "SELECT intGLNumber, strDesc, decOpenBalance, intAccType FROM tblAccounts WHERE (intGroupCode < 3) AND bitLinkCEarnings = 0 ORDER BY intAccType, intGLNumber"
            Dim strSQL2 As String = "SELECT intGLNumber, strDesc, decOpenBalance, intAccType FROM tblAccountsLY WHERE (intGroupCode < 3) AND bitLinkCEarnings = 0 ORDER BY intAccType, intGLNumber"
            Dim strSQL3 As String = "SELECT intGLNumber, strDesc, decOpenBalance, intAccType FROM tblAccountsHist WHERE (intGroupCode < 3) AND (uidYearID = @SQuidYearID) AND bitLinkCEarnings = 0 ORDER BY intAccType, intGLNumber"

            Dim dBal As Decimal
            Dim cmd As New SqlCommand
            cmd.Connection = cn
            ' Exactly one year option picks the source table; only the history query is limited to
            ' the chosen year.
            If OptionsForm.optCurrentYear.Checked = True Then
                cmd.CommandText = strSQL1
            ElseIf OptionsForm.optPreviousYear.Checked = True Then
                cmd.CommandText = strSQL2
            ElseIf OptionsForm.optHistoryYear.Checked = True Then
                cmd.CommandText = strSQL3
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' Columns by position: 0 GL number, 1 description, 2 debit, 3 credit, 4
                    ' account type.
                    Dim dtbNewRow As DataRow = dsTrialBal.tblTrialBal.Rows.Add()
                    dtbNewRow(0) = CInt(dr(0))
                    dtbNewRow(1) = CStr(dr(1))
                    dBal = CType(dr(2), Decimal)
                    ' IsCreditAccountType, given the GL number, decides the side. For a credit
                    ' account, 150 goes to credit (0, 150) and -40 to debit (40, 0); other
                    ' accounts do the reverse, and zero gives (0, 0).
                    If IsCreditAccountType(CInt(dr(0))) Then
                        If dBal > 0 Then
                            dtbNewRow(2) = 0D
                            dtbNewRow(3) = dBal
                        ElseIf dBal < 0 Then
                            dtbNewRow(2) = dBal * -1
                            dtbNewRow(3) = 0D
                        Else
                            dtbNewRow(2) = 0D
                            dtbNewRow(3) = 0D
                        End If
                    Else
                        If dBal > 0 Then
                            dtbNewRow(2) = dBal
                            dtbNewRow(3) = 0D
                        ElseIf dBal < 0 Then
                            dtbNewRow(2) = 0D
                            dtbNewRow(3) = dBal * -1
                        Else
                            dtbNewRow(2) = 0D
                            dtbNewRow(3) = 0D
                        End If
                    End If
                    dtbNewRow(4) = CInt(dr(3))
                End While
                dr.Close()
            End Using

            ' An empty account list throws here; the Catch below shows it and reopens the setup
            ' dialog.
            If dsTrialBal.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' Adds journal totals dated on or before the as-at date to the opening balances, using
            ' the journal tables that match the chosen year.
            If OptionsForm.optAsAt.Checked Then 'do changes from as at date to end of year as required
                Dim cmd2 As New SqlCommand
                cmd2.Connection = cn
                If OptionsForm.optCurrentYear.Checked = True Then
                    cmd2.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " & _
                                        "FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                        "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) " & _
                                        "GROUP BY tblJournalEnt.intGLNumber"
                ElseIf OptionsForm.optPreviousYear.Checked = True Then
                    cmd2.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " & _
                                        "FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                        "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) " & _
                                        "GROUP BY tblJournalEntLY.intGLNumber"
                ElseIf OptionsForm.optHistoryYear.Checked = True Then
                    cmd2.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " & _
                                        "FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                                        "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                                        "GROUP BY tblJournalEntHist.intGLNumber"
                    cmd2.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                End If
                ' The date parameter is needed by each of the three queries, so it is added after
                ' the branch.
                cmd2.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                Using dr As SqlDataReader = cmd2.ExecuteReader
                    While dr.Read
                        Dim intAcc As Integer = dr(0)
                        Dim dAmt As Decimal = dr(1)
                        ' Each summed account scans the whole table for its matching GL number; a
                        ' total for an account not in the table is ignored.
                        For Each rw As DataRow In dsTrialBal.tblTrialBal.Rows
                            If CInt(rw(0)) = intAcc Then
                                'must add dAmt
                                If IsCreditAccountType(CInt(dr(0))) Then
                                    'if positive add to credit side, if negative add to debit
                                    If dAmt > 0 Then
                                        rw(3) = CDec(rw(3)) + dAmt
                                    ElseIf dAmt < 0 Then
                                        rw(2) = CDec(rw(2)) + (dAmt * -1)
                                    End If
                                Else
                                    'if positive add to debit side, if negative add to credit
                                    If dAmt > 0 Then
                                        rw(2) = CDec(rw(2)) + dAmt
                                    ElseIf dAmt < 0 Then
                                        rw(3) = CDec(rw(3)) + (dAmt * -1)
                                    End If
                                End If
                            End If
                        Next
                    End While
                    dr.Close()
                End Using
            End If

            'clean up debits and credits
            For Each rw As DataRow In dsTrialBal.tblTrialBal.Rows
                ' Nets rows that hold both sides. Debit 100 and credit 30 become debit 70 and
                ' credit 0; equal sides leave both at zero.
                If CDec(rw(2)) > 0 And CDec(rw(3)) > 0 Then
                    If CDec(rw(2)) > CDec(rw(3)) Then
                        rw(2) = CDec(rw(2)) - CDec(rw(3))
                        rw(3) = 0D
                    Else
                        rw(3) = CDec(rw(3)) - CDec(rw(2))
                        rw(2) = 0D
                    End If
                End If
            Next rw

            'if omit zero clicked then remove accounts with both ways zero from the table
            If OptionsForm.chkOmitZero.Checked = True Then
                ' Runs backwards so RemoveAt does not shift rows that are yet to be checked.
                For i As Integer = dsTrialBal.tblTrialBal.Rows.Count - 1 To 0 Step -1
                    Dim rw As DataRow = dsTrialBal.tblTrialBal.Rows(i)
                    If CDec(rw(2)) = 0 And CDec(rw(3)) = 0 Then dsTrialBal.tblTrialBal.Rows.RemoveAt(i)
                Next i
            End If

            ' Checked again because omitting zero rows can empty a table that was not empty
            ' before.
            If dsTrialBal.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' The parameters below are set on the same report after its data source.
            cReport.SetDataSource(dsTrialBal)

            'set dynamic report settings
            'company name
            Dim oValues As New ParameterValues
            oValues.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = oValues

            'as at date
            If OptionsForm.optAsAt.Checked = True Then
                Dim oValues3 As New ParameterValues
                ' The as-at option shows the chosen date in the short date format; otherwise the
                ' title marks the report as opening balances.
                oValues3.AddValue("As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE"))
                cReport.ParameterFields("Title").CurrentValues = oValues3
            Else
                Dim oValues3 As New ParameterValues
                oValues3.AddValue("As At: (Opening Balances)")
                cReport.ParameterFields("Title").CurrentValues = oValues3
            End If

            ' Only reached on success; until then the viewer keeps showing the previous report.
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Reopens the dialog; cancelling there keeps the previous report, or closes the form
            ' if nothing is shown yet.
            btnRedo.PerformClick()
        Finally
            Try
                ' Checks the state first because nested runs from the Catch may already have
                ' closed the shared connection.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Email handlers pass True as the third argument and the export handlers below pass False;
        ' all six name the output with the company name and the form caption.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub


End Class
