' Builds a Crystal Reports income summary from a setup dialog's choices and shows it in this
' form's viewer. Loading the form calls RefreshForm, which has no options yet and so opens the
' setup dialog through btnRedo; accepting the dialog stores it and calls RefreshForm again.
' RefreshForm reads accounts of type 4 and above for the current, previous or a history year,
' keeps only the checked ones, adds journal totals for the date range, drops zero rows and marks
' subtotal rows. The export handlers pass whatever report the viewer shows to clExportReports,
' either for email or for a file.
#Region " Imports "

Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.DAL

#End Region

Public Class frmRptIncomeMini

#Region " Declarations "

    ''' <summary>
    ''' Stays Nothing until a setup dialog is accepted; RefreshForm reads every report choice from
    ''' this form, so it must be set before RefreshForm runs.
    ''' </summary>
    Private OptionsForm As frmRptIncomeMiniSetup
    ''' <summary>
    ''' The most recently built report document. It is closed when the form closes or when a newer
    ''' run replaces it.
    ''' </summary>
    Private cReport As crIncomeMini

#End Region

    ''' <summary>
    ''' Frees the report and the viewer, then forces a collection. Any error is swallowed so that
    ''' closing always proceeds.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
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
    ''' Restores the main form if it is minimised, then brings it to the front; this form stays
    ''' open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the previously accepted dialog so its earlier choices reappear. On cancel, the form
    ''' closes when no options were ever accepted or nothing is displayed, so cancelling the very
    ''' first dialog closes the report form.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim optForm As frmRptIncomeMiniSetup
        If OptionsForm Is Nothing Then
            optForm = New frmRptIncomeMiniSetup()
        Else
            optForm = OptionsForm
        End If
        If optForm.ShowDialog(Me) <> DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' Closes a stale report that never reached the viewer, without closing the one
                ' currently on screen.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then
                    cReport.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Stored before RefreshForm because RefreshForm takes all its inputs from OptionsForm.
            OptionsForm = optForm
            RefreshForm()
            ' Runs only when RefreshForm put a different report into the viewer; the old document
            ' is closed after the swap so that the viewer never holds a closed report.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides the viewer logo and tints its tool strips, ignoring any failure, then makes the first
    ''' RefreshForm call.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each ctrl As Control In CrystalReportViewer1.Controls
                If TypeOf ctrl Is ToolStrip Then
                    ctrl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch : End Try
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Fills a dsIncomeMini dataset in several passes (account rows, journal sums, zero removal,
    ''' subtotal marking), binds it to a new crIncomeMini with three parameters and shows it. On any
    ''' exception it shows the error and reopens the dialog.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            ' btnRedo either closes the form on cancel or stores the options and calls back into
            ' RefreshForm.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            cReport = New crIncomeMini()
            Dim ds As dsIncomeMini = New dsIncomeMini()

            Dim currentSQL As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccounts WHERE (intAccType >= 4) ORDER BY intAccType, intAccClass, intGLNumber"
            Dim previousSQL As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccountsLY WHERE (intAccType >= 4) ORDER BY intAccType, intAccClass, intGLNumber"
            Dim historySQL As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccountsHist WHERE (intAccType >= 4) AND (uidYearID = @SQuidYearID) ORDER BY intAccType, intAccClass, intGLNumber"

            Dim sCommand As New SqlClient.SqlCommand
            sCommand.Connection = cn
            If OptionsForm.optCurrentYear.Checked Then
                sCommand.CommandText = currentSQL
            ElseIf OptionsForm.optPreviousYear.Checked Then
                sCommand.CommandText = previousSQL
            ElseIf OptionsForm.optHistoryYear.Checked Then
                sCommand.CommandText = historySQL
                ' Only the history query filters by year, so only it takes the year parameter.
                sCommand.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If

            Using sReader As SqlClient.SqlDataReader = sCommand.ExecuteReader()
                While sReader.Read()
                    Dim AccNo As Integer = sReader(0)
                    Dim Include As Boolean = False
                    ' An account is added only when its number matches the text of a checked item
                    ' in either list; the GoTo leaves both loops at the first match.
                    For Each itm As ListViewItem In OptionsForm.lvwRevenue.CheckedItems
                        If CInt(itm.Text) = AccNo Then
                            Include = True
                            GoTo Procede
                        End If
                    Next
                    For Each itm As ListViewItem In OptionsForm.lvwExpense.CheckedItems
                        If CInt(itm.Text) = AccNo Then
                            Include = True
                            GoTo Procede
                        End If
                    Next
                    If Not Include Then _
                            GoTo SkipAdd
' Reached only after a match; this builds one dataset row from the account record.
Procede:
12:
                    With ds.tblIncomeMini.Rows.Add()
                        .Item(0) = CInt(sReader(0))
                        .Item(1) = CStr(sReader(1))
                        .Item(2) = CInt(sReader(2))
                        .Item(3) = CInt(sReader(3))
                        ' The opening balance is used only when the start date is left at its
                        ' minimum; for any later start it is zeroed, so the row starts from 0 and
                        ' its amount comes only from the journal sums added below.
                        If OptionsForm.dtpStart.Value = OptionsForm.dtpStart.MinDate Then
                            .Item(4) = CDec(sReader(4))
                        Else
                            .Item(4) = 0D
                        End If
                        ' Column 5 holds the class text from AccountClass, while column 6 keeps
                        ' the raw class number, which the subtotal pass compares.
                        .Item(5) = mSysFunctions.AccountClass(CInt(sReader(5)))
                        .Item(6) = CInt(sReader(5))
                        .Item(7) = 0
                        .Item(8) = 0D
                    End With
' Target for accounts that matched neither list; no row is added.
SkipAdd:
13:
                End While
                sReader.Close()
            End Using

            ' Raised when no fetched account was checked; the Catch below shows it and reopens the
            ' dialog.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            Dim currentTranSQL As String = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) GROUP BY tblJournalEnt.intGLNumber"
            Dim previousTranSQL As String = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) GROUP BY tblJournalEntLY.intGLNumber"
            ' The history join matches both journal ID and year, so entries from other years with
            ' the same journal ID are not paired.
            Dim historyTranSQL As String = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQFinish) AND (tblJournalEntHist.uidYearID = @SQuidYearID) GROUP BY tblJournalEntHist.intGLNumber"

            Dim tCommand As New SqlClient.SqlCommand
            tCommand.Connection = cn
            If OptionsForm.optCurrentYear.Checked Then
                tCommand.CommandText = currentTranSQL
            ElseIf OptionsForm.optPreviousYear.Checked Then
                tCommand.CommandText = previousTranSQL
            ElseIf OptionsForm.optHistoryYear.Checked Then
                tCommand.CommandText = historyTranSQL
                tCommand.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            tCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            tCommand.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
            Using sReader As SqlClient.SqlDataReader = tCommand.ExecuteReader()
                While sReader.Read()
                    Dim AccNo As Integer = CInt(sReader(0))
                    Dim curVlu As Decimal = CDec(sReader(1))
                    ' Scans every dataset row for each summed account and adds the sum to column
                    ' 4; sums for accounts not in the dataset are ignored.
                    For Each itm As DataRow In ds.tblIncomeMini.Rows
                        If CInt(itm(0)) = AccNo Then _
                            itm(4) = CDec(itm(4)) + curVlu
                    Next
                End While
                sReader.Close()
            End Using

            ' Walks backwards so that RemoveAt does not shift rows that have not been checked yet.
            For i As Integer = (ds.tblIncomeMini.Rows.Count - 1) To 0 Step -1
                If CDec(ds.tblIncomeMini.Rows(i)(4)) = 0 Then ds.tblIncomeMini.Rows.RemoveAt(i)
            Next

            ' Marks the last row of each run of group-code-2 rows with a 1 in column 7 and puts
            ' the run total in column 8. For example, with group codes 2, 2, 1 in one class
            ' holding 100, 50, 30, the third row ends the run, so the second row gets flag 1 and
            ' 150.
            Dim FoundRevenue As Boolean = False, FoundClass As Integer = -1
            Dim curRevenue As Decimal = 0
            For x As Integer = 0 To (ds.tblIncomeMini.Rows.Count - 1)
                Dim row As DataRow = ds.tblIncomeMini.Rows(x)
                If x = 0 Then FoundClass = CInt(row(6))
                ' A run ends when a row is not group code 2 or its class differs from the previous
                ' row; the total goes on the previous row.
                If FoundRevenue And (CInt(row(3)) <> 2 Or FoundClass <> CInt(row(6))) Then
                    Dim row2 As DataRow = ds.tblIncomeMini.Rows(x - 1)
                    row2(7) = 1
                    row2(8) = curRevenue
                    FoundRevenue = False
                    curRevenue = 0
                ElseIf CInt(row(3)) = 1 Then
                    ' Outside a run, a group-code-1 row copies its amount into column 8 of the row
                    ' before it, or of itself when it is the first row.
                    ds.tblIncomeMini.Rows(IIf(x = 0, 0, x - 1))(8) = CDec(row(4))
                End If
                If CInt(row(3)) = 2 Then
                    FoundRevenue = True
                    curRevenue += CDec(row(4))
                End If
                FoundClass = CInt(row(6))
            Next
            ' A run still open at the end is closed on the last row, unless that row is already
            ' flagged.
            If FoundRevenue Then
                Dim row2 As DataRow = ds.tblIncomeMini.Rows(ds.tblIncomeMini.Rows.Count() - 1)
                If CInt(row2(7)) = 0 Then
                    row2(7) = 1
                    row2(8) = curRevenue
                End If
            End If

            ' Checked again because every remaining row may have been removed as zero.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            cReport.SetDataSource(ds)

            ' The parameter names given here must match the ones defined in crIncomeMini.
            Dim CoName As New CrystalDecisions.Shared.ParameterValues
            CoName.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = CoName

            Dim StartDate As New CrystalDecisions.Shared.ParameterValues
            StartDate.AddValue(OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = StartDate

            Dim FinishDate As New CrystalDecisions.Shared.ParameterValues
            FinishDate.AddValue(OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = FinishDate

            CrystalReportViewer1.ReportSource = cReport

            Exit Sub

        Catch ex As Exception
            ' After showing the error it reopens the dialog; cancelling there closes the form when
            ' nothing is displayed.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()

            Exit Sub
        Finally
            ' Closes the connection on both success and failure, ignoring any error while closing.
            Try
                If cn.State Then
                    cn.Close()
                End If
            Catch : End Try
        End Try
    End Sub

#Region " Export and Send Report to File or Email "

    ''' <summary>
    ''' The email handlers pass True as the third argument and the file-export handlers pass False.
    ''' All six name the output after the company and this form's caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

#End Region

End Class
