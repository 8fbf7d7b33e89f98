' Builds and shows a balance sheet in a Crystal Reports viewer from the accounts and journal
' tables of the current year, last year or a chosen historic year. Loading the form calls
' RefreshForm, which routes through btnRedo to show frmRptBalSheetSetup until a setup dialog has
' been accepted; btnRedo then keeps the accepted dialog in OptionsForm and calls RefreshForm
' again. RefreshForm reads account rows into a dsBalSheet, adds journal totals up to the as-at
' date, replaces the current-earnings balance with a computed figure, drops zero rows, marks
' subtotals and binds the result to a new crBalSheet. A failed run shows the error and reopens the
' setup dialog, and the menu handlers export or email whatever report the viewer shows.
#Region " Imports "

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings

#End Region

Public Class frmRptBalSheet

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Last setup dialog the user accepted with OK. It stays Nothing until then, and RefreshForm
    ''' reads the year choice, as-at date and uidYearID from it.
    ''' </summary>
    Private OptionsForm As frmRptBalSheetSetup
    ''' <summary>
    ''' Report document created by the most recent RefreshForm run. After a failed run it may differ
    ''' from the one the viewer shows, which is why btnRedo compares the two before closing.
    ''' </summary>
    Private cReport As crBalSheet


    ''' <summary>
    ''' Releases the report document and the viewer, then forces a collection. Any error while
    ''' closing is swallowed so that it cannot block the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then
                cReport.Close()
            End If
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Restores MainForm if it is minimised and brings it to the front, leaving this report window
    ''' open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Redo Report
        Dim OptionDialog As frmRptBalSheetSetup

        ' Reusing the kept dialog means it reopens with the user's previous choices, and a new
        ' dialog is only built before the first accepted run.
        If OptionsForm Is Nothing Then
            OptionDialog = New frmRptBalSheetSetup
        Else
            OptionDialog = OptionsForm
        End If

        ' On cancel, the form closes only if nothing can be shown: either no options were ever
        ' accepted or the viewer has no report. Otherwise the current report stays on screen.
        If OptionDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' DialogResult IsNot OK
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
            End If
            Return
        End If

        ' The report on screen stays open until a new one replaces it, so a failed run that is
        ' cancelled leaves it showing.
        Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
        Try
            ' A previous report document not on screen is closed before RefreshForm creates a new one.
            If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then
                cReport.Close()
            End If
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try

        ' The dialog is kept only after OK, so a cancelled first dialog never leaves OptionsForm
        ' set.
        OptionsForm = OptionDialog

        ' If RefreshForm fails, its Catch clicks btnRedo again, so nested dialogs and runs can
        ' finish before the next line runs. The old report is then closed only if the viewer ended
        ' up showing something else.
        Me.RefreshForm()
        If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
    End Sub

#End Region

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Cosmetic viewer setup; a failure here is ignored so that the report still runs.
            CrystalReportViewer1.ShowLogo = False

            For Each r As Control In CrystalReportViewer1.Controls
                If TypeOf r Is ToolStrip Then
                    r.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next

        Catch : End Try

        ' The first call finds OptionsForm empty, so the setup dialog appears before any data is
        ' read.
        Me.RefreshForm()
    End Sub

#Region " Run Report "

    Public Sub RefreshForm()
        ' Without accepted options there is nothing to query, so control passes to btnRedo. That
        ' shows the dialog and calls back here on OK.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If

        Try
            ' The connection is opened only if needed and is closed again in the Finally block
            ' whatever the outcome.
            If CN.State <> ConnectionState.Open Then
                CN.Open()
            End If

            cReport = New crBalSheet

            ' Create dataset
            Dim ds As New dsBalSheet


            ' Load Inc Stat
            Dim selCmdAccounts As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass " _
               & "FROM tblAccounts WHERE (intAccType < 4) ORDER BY intAccType, intAccClass, intGLNumber"
            ' The three queries share the same column list and sort order, so the reader loop
            ' below fills rows the same way for any year. Only accounts with intAccType below 4
            ' are taken.
            Dim selCmdLYAccounts As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass " _
               & "FROM tblAccountsLY WHERE (intAccType < 4) ORDER BY intAccType, intAccClass, intGLNumber"
            Dim selCmdHistAccounts As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass " _
               & "FROM tblAccountsHist WHERE (intAccType < 4) AND (uidYearID = @SQuidYearID) ORDER BY intAccType, intAccClass, intGLNumber"

            Dim cm As New SqlCommand
            cm.Connection = CN
            ' Only the history query has a year parameter. The current and last-year tables are
            ' read whole.
            If OptionsForm.optCurrentYear.Checked Then
                cm.CommandText = selCmdAccounts
            ElseIf OptionsForm.optPreviousYear.Checked Then
                cm.CommandText = selCmdLYAccounts
            ElseIf OptionsForm.optHistoryYear.Checked Then
                cm.CommandText = selCmdHistAccounts
                cm.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If

            Using dr As SqlDataReader = cm.ExecuteReader
                While dr.Read
                    With ds.tblBalSheet.Rows.Add
                        .Item(0) = CInt(dr(0))
                        .Item(1) = CStr(dr(1))
                        .Item(2) = CInt(dr(2))
                        .Item(3) = CInt(dr(3))
                        .Item(4) = CDec(dr(4))
                        ' Column 5 takes the value AccountClass returns for the class number,
                        ' while column 6 keeps the raw number, which the subtotal pass compares to
                        ' detect a class change.
                        .Item(5) = NorreLio.Obberen.Common.Settings.mSysFunctions.AccountClass(CInt(dr(5)))
                        .Item(6) = CInt(dr(5))
                        ' Columns 7 and 8 start empty and are set by the subtotal pass: 7 becomes
                        ' 1 on a row that closes a subtotal group, and 8 holds a total.
                        .Item(7) = 0
                        .Item(8) = 0D
                    End With
                End While

                dr.Close()
            End Using

            ' An empty account list raises NoDataFoundException. The Catch below shows it and
            ' reopens the setup dialog.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' Calculate current earnings
            Dim selCmdCurrent As SqlCommand
            Dim selCmdPrevious As SqlCommand
            Dim selCmdHistory As SqlCommand

            Dim uidCurrent As Integer
            Dim decCurrent As Decimal

            If OptionsForm.optCurrentYear.Checked Then
                Dim selCmdGL As New SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkCEarnings = 1", CN)
                Dim selCmdInc As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) " _
                   & "FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " _
                   & "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND tblJournalEnt.intGLNumber >= 40000000 AND tblJournalEnt.intGLNumber < 50000000", CN)
                Dim selCmdOut As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) " _
                   & "FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " _
                   & "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND tblJournalEnt.intGLNumber >= 50000000 AND tblJournalEnt.intGLNumber < 60000000", CN)
                Dim selCmdOB_Inc As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE intGLNumber >= 40000000 AND intGLNumber < 50000000", CN)
                Dim selCmdOB_Out As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccounts WHERE intGLNumber >= 50000000 AND intGLNumber < 60000000", CN)

                ' ExecuteScalar returns the first linked account's number. If no account is
                ' linked, it returns Nothing, CInt gives 0, and no row is matched later unless an
                ' account is numbered 0.
                uidCurrent = CInt(selCmdGL.ExecuteScalar)

                selCmdInc.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                selCmdOut.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)

                ' Income is taken from accounts numbered 40000000 up to 49999999 and outgoings
                ' from 50000000 up to 59999999. Journal sums stop at the as-at date, but opening
                ' balances are summed whole.
                Dim decIncome As Decimal = CDec(selCmdInc.ExecuteScalar)
                Dim decOutgoing As Decimal = CDec(selCmdOut.ExecuteScalar)
                Dim decOB_Income As Decimal = CDec(selCmdOB_Inc.ExecuteScalar)
                Dim decOB_Outgoing As Decimal = CDec(selCmdOB_Out.ExecuteScalar)

                ' Worked example: journal income 1000 plus opening income 200, less journal
                ' outgoings 600 plus opening outgoings 100, gives 1200 - 700 = 500 as current
                ' earnings.
                decCurrent = decIncome + decOB_Income - (decOutgoing + decOB_Outgoing)
            ElseIf OptionsForm.optPreviousYear.Checked Then
                selCmdCurrent = New SqlCommand("SELECT intGLNumber FROM tblAccountsLY WHERE bitLinkCEarnings = 1", CN)
                selCmdPrevious = New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) " _
                   & "FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " _
                   & "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND tblJournalEntLY.intGLNumber >= 40000000 AND tblJournalEntLY.intGLNumber < 50000000", CN)
                Dim selCmdOut As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) " _
                   & "FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " _
                   & "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND tblJournalEntLY.intGLNumber >= 50000000 AND tblJournalEntLY.intGLNumber < 60000000", CN)
                selCmdHistory = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE intGLNumber >= 40000000 AND intGLNumber < 50000000", CN)
                Dim selCmdOut_Hist As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsLY WHERE intGLNumber >= 50000000 AND intGLNumber < 60000000", CN)

                ' Same calculation as the current year, run against the last-year copies of the
                ' accounts and journal tables.
                uidCurrent = CInt(selCmdCurrent.ExecuteScalar)

                selCmdPrevious.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                selCmdOut.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)

                Dim decAmountPrevious As Decimal = CDec(selCmdPrevious.ExecuteScalar)
                Dim decAmountOut As Decimal = CDec(selCmdOut.ExecuteScalar)
                Dim decOB_Income As Decimal = CDec(selCmdHistory.ExecuteScalar)
                Dim decOB_Outgoing As Decimal = CDec(selCmdOut_Hist.ExecuteScalar)

                decCurrent = decAmountPrevious + decOB_Income - (decAmountOut + decOB_Outgoing)
            ElseIf OptionsForm.optHistoryYear.Checked Then
                ' The historic tables hold several years, so every query here filters on
                ' uidYearID. The journal join also matches on year so that entries from another
                ' year with the same journal ID are not paired.
                selCmdCurrent = New SqlCommand("SELECT intGLNumber FROM tblAccountsHist WHERE bitLinkCEarnings = 1 AND uidYearID = @SQuidYearID", CN)
                selCmdPrevious = New SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) " _
                   & "FROM tblJournalEntHist " _
                   & "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " _
                   & "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " _
                   & "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) " _
                   & "AND tblJournalEntHist.intGLNumber >= 40000000 AND tblJournalEntHist.intGLNumber < 50000000", CN)
                Dim selCmdOut As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) " _
                   & "FROM tblJournalEntHist " _
                   & "INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " _
                   & "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " _
                   & "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) " _
                   & "AND tblJournalEntHist.intGLNumber >= 50000000 AND tblJournalEntHist.intGLNumber < 60000000", CN)
                selCmdHistory = New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsHist WHERE uidYearID = @SQuidYearID AND intGLNumber >= 40000000 AND intGLNumber < 50000000", CN)
                Dim selCmdOut_Hist As New SqlCommand("SELECT ISNULL(SUM(decOpenBalance),0) FROM tblAccountsHist WHERE uidYearID = @SQuidYearID AND intGLNumber >= 50000000 AND intGLNumber < 60000000", CN)

                ' Each command gets its own parameter objects, because the same values cannot be
                ' shared between commands.
                selCmdCurrent.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                uidCurrent = CInt(selCmdCurrent.ExecuteScalar)

                selCmdPrevious.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                selCmdPrevious.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                selCmdOut.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                selCmdOut.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                selCmdHistory.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
                selCmdOut_Hist.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)

                Dim decAmountPrevious As Decimal = CDec(selCmdPrevious.ExecuteScalar)
                Dim decAmountOut As Decimal = CDec(selCmdOut.ExecuteScalar)
                Dim decOB_Income As Decimal = CDec(selCmdHistory.ExecuteScalar)
                Dim decOB_Outgoing As Decimal = CDec(selCmdOut_Hist.ExecuteScalar)

                decCurrent = decAmountPrevious + decOB_Income - (decAmountOut + decOB_Outgoing)
            End If

            ' Read to spread totals
            cm = New SqlCommand
            cm.Connection = CN
            If OptionsForm.optCurrentYear.Checked Then
                ' Returns one row per GL number with the net of its journal amounts up to the
                ' as-at date, to be added to that account's opening balance.
                cm.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " _
                   & "FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " _
                   & "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear.Checked Then
                cm.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " _
                   & "FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " _
                   & "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear.Checked Then
                cm.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " _
                   & "FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " _
                   & "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " _
                   & "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntHist.uidYearID = @SQuidYearID) " _
                   & "GROUP BY tblJournalEntHist.intGLNumber"
                cm.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If

            ' The as-at date is added for every branch, since all three queries filter on it.
            cm.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)

            Dim uid As Integer
            Dim dec As Decimal
            Using dr As SqlDataReader = cm.ExecuteReader
                While dr.Read
                    ' Reader rows whose GL number has no account row, such as numbers excluded by
                    ' intAccType, change nothing.
                    uid = CInt(dr(0))
                    dec = CDec(dr(1))

                    ' The current-earnings row is overwritten with decCurrent, not added to, so
                    ' its opening balance is replaced. The row is set again after the reader loop,
                    ' so this holds when the query returns no rows or the account has postings.
                    ' Every account row is scanned for each reader row.
                    For Each r As DataRow In ds.tblBalSheet.Rows
                        If CInt(r(0)) = uid Then
                            r(4) = CDec(r(4)) + dec
                        ElseIf CInt(r(0)) = uidCurrent Then
                            r(4) = CDec(decCurrent)
                        End If
                    Next

                End While

                dr.Close()
            End Using

            For Each r As DataRow In ds.tblBalSheet.Rows
                If CInt(r(0)) = uidCurrent Then
                    r(4) = decCurrent
                End If
            Next

            ' Remove rows without a valid balance (i.e. decOpenBalance is zero) and without transactions for as at date
            For x As Integer = ds.tblBalSheet.Rows.Count - 1 To 0 Step -1
                If CDec(ds.tblBalSheet.Rows(x).Item(4)) = 0 Then
                    ds.tblBalSheet.Rows.RemoveAt(x)
                End If
            Next

            ' Calculate and add subtotals (do not include the last group total)
            Dim boolSubTotal As Boolean = False
            ' Tracks the class of the previous row, so a change of class can close a group even
            ' when the group code stays at 2.
            Dim intLastGroup As Integer = -1
            Dim decGroupTotal As Decimal

            For x As Integer = 0 To ds.tblBalSheet.Rows.Count - 1
                Dim r As DataRow = ds.tblBalSheet.Rows(x)

                If x = 0 Then
                    intLastGroup = CInt(r.Item(6))
                End If

                ' A run of group-code-2 rows closes on the first row that either is not code 2 or
                ' starts a new class, and the flag and total go on the last row of the run.
                ' Example with codes 2, 2, 1 and balances 100, 50, 30: row 1 gets flag 1 and total
                ' 150 when row 2 is reached.
                If boolSubTotal And (CInt(r.Item(3)) <> 2 Or intLastGroup <> CInt(r.Item(6))) Then
                    With ds.tblBalSheet.Rows(x - 1)
                        .Item(7) = 1
                        .Item(8) = decGroupTotal
                    End With

                    boolSubTotal = False
                    decGroupTotal = 0
                ElseIf CInt(r.Item(3)) = 1 Then
                    ' A group-code-1 row copies its balance into column 8 of the row before it, or
                    ' into its own column 8 when it is the first row. Because this is an ElseIf,
                    ' the copy is skipped on a row that also closes a group.
                    ds.tblBalSheet.Rows(IIf(x = 0, 0, x - 1)).Item(8) = CDec(r.Item(4))
                End If

                If CInt(r.Item(3)) = 2 Then
                    boolSubTotal = True
                    decGroupTotal += CDec(r.Item(4))
                End If

                intLastGroup = CInt(r.Item(6))
            Next

            ' A run still open at the end is closed on the last row, unless that row already
            ' carries a subtotal flag.
            If boolSubTotal Then
                With ds.tblBalSheet.Rows(ds.tblBalSheet.Rows.Count - 1)
                    If CInt(.Item(7)) = 0 Then
                        .Item(7) = 1
                        .Item(8) = decGroupTotal
                    End If
                End With
            End If

            ' Checked again because removing zero balances can empty a table that had account
            ' rows.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' Set datasource of report
            cReport.SetDataSource(ds)

            'Add the variables
            Dim c1 As New CrystalDecisions.Shared.ParameterValues
            c1.AddValue(mSysVariables.PL_CurrentCompanyName)
            ' The names CoName and AsAt must match parameter fields defined in crBalSheet. The
            ' as-at value passed is the same date used in the queries.
            cReport.ParameterFields("CoName").CurrentValues = c1

            Dim d7 As New CrystalDecisions.Shared.ParameterValues
            d7.AddValue(OptionsForm.dtpAsAt.Value)
            cReport.ParameterFields("AsAt").CurrentValues = d7

            ' Initialise report
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ' Shows the error, then reopens the setup dialog. If the user cancels it, the form
            ' stays open only if the viewer already shows a report.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' CN.State is tested as a number, so any state other than Closed, which is 0,
                ' leads to Close. Errors on close are ignored.
                If CN.State Then CN.Close()
            Catch : End Try
        End Try
    End Sub

#End Region

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The export name joins the company name and the form caption. The Email items pass True
        ' as the third argument where the matching Export items pass False, and the calls are
        ' otherwise the same.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Sends the report the viewer currently shows, so it always matches what is on screen.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the email PDF item but with False as the third argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ' Exports the viewer's current report with False as the third argument.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ' Exports the viewer's current report with False as the third argument.
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
