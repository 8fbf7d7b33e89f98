' Builds a two-column balance sheet comparison and shows it in a Crystal Reports viewer. Each
' column is read from the current, previous or a chosen history year, as of its own date.
' btnRedo_Click shows the options dialog, keeps it in OptionsForm and calls RefreshForm.
' RefreshForm calls back into btnRedo_Click when no options exist yet or when a run fails, so the
' dialog comes back. RefreshForm fills a dsBalSheetComp table with opening balances, then journal
' totals up to each date, then an earnings figure, then drops all-zero rows and marks subtotal
' rows before binding the table to a new crBalSheetComp. The export and email handlers pass
' whatever report the viewer currently shows to clExportReports.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

''' <summary>
''' The viewer form keeps one options dialog and one report document between runs, so the user can
''' rerun with changed options and still see the earlier report if the new run fails or is
''' cancelled.
''' </summary>
Public Class frmRptBalSheetComp
    ''' <summary>
    ''' Holds the options dialog from the last run the user confirmed with OK. It stays Nothing
    ''' until then, and RefreshForm reads every choice from it, so it must be set before RefreshForm
    ''' builds anything.
    ''' </summary>
    Private OptionsForm As frmRptBalSheetCompSetup
    ''' <summary>
    ''' The report document built by the latest RefreshForm call. After a failed run it can differ
    ''' from what the viewer shows. It is closed on FormClosing, or by btnRedo_Click before the next
    ''' run when it is not the one on screen.
    ''' </summary>
    Private cReport As crBalSheetComp

#Region "Form Functions"
    ' ==========================================================================================
    ' Name: frm_FormClosing
    ' 
    ' Description: This routine cleans up all resources and closes the report
    '
    ' Parameters: sender - Standard variable which contains the object these instructions relate to
    '             e      - Standard variable containing any information passed from the calling form
    '
    ' Called By: Normally called by pressing the cancel button on the form if one exists otherwise
    '            through normal closure.
    '
    ' Calls: None
    ' ------------------------------------------------------------------------------------------
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' All cleanup steps share one Try with an empty Catch. A failure while closing the report
        ' skips the viewer disposal and the collection, but never stops the form from closing.
        Try
            'This closes the report document thereby releasing resources
            If Not cReport Is Nothing Then
                ' cReport is still Nothing here when no run ever reached the point of building a
                ' report, for example when the first options dialog was cancelled.
                cReport.Close()
            End If

            CrystalReportViewer1.Dispose()

            ' Pending finalizers are run first and a collection follows, so objects released by
            ' the Close and Dispose calls above can be reclaimed as the form goes.
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch 'Ignore All Errors Here
        End Try
    End Sub

    ' ==========================================================================================
    ' Name: btnHome_Click
    ' 
    ' Description: This routine bring the program main form to the front.
    '
    ' Parameters: sender - Standard variable which contains the object these instructions relate to
    '             e      - Standard variable containing any information passed from the calling form
    '
    ' Called By: Normally called by pressing the Bring Home Window to Front button on the toolstrip.
    '
    ' Calls: None
    ' ------------------------------------------------------------------------------------------
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' A minimized main form is restored to normal size first, so bringing it forward actually
        ' puts it on screen.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If

        MainForm.BringToFront()
    End Sub

    ' ==========================================================================================
    ' Name: btnRedo_Click
    ' 
    ' Description: This routine re-shows the options screen and redisplays the report as
    '              applicable or closes the form if cancel is selected.
    '
    ' Parameters: sender - Standard variable which contains the object these instructions relate to
    '             e      - Standard variable containing any information passed from the calling form
    '
    ' Called By: Normally called by pressing the redo button on the form if one exists or when
    '            the form is loaded.
    '
    ' Calls: RefreshForm
    ' ------------------------------------------------------------------------------------------
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Local holder for the dialog. OptionsForm is only replaced with it after the user presses
        ' OK, so a cancelled dialog never changes the stored options.
        Dim cOptionsForm As frmRptBalSheetCompSetup

        ' Only the first run creates a new dialog. Later runs reuse the stored one, so the user
        ' sees the choices they made last time.
        If OptionsForm Is Nothing Then
            cOptionsForm = New frmRptBalSheetCompSetup
        Else
            'Show the previous values for option
            cOptionsForm = OptionsForm
        End If

        ' Any result other than OK counts as a cancel. A cancel closes the whole form when no
        ' options were ever confirmed or the viewer shows nothing, so the form is never left open
        ' without a report. When a report is on screen, the cancel just returns and that report
        ' stays.
        If cOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then

            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                'If OK pressed then proceed else Quit
                Me.Close()
                Exit Sub
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            ' Clean up from previous run
            Try
                ' A previous report document not on screen is closed before RefreshForm builds a new one.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then
                    ' Closing the unused report here frees it before RefreshForm assigns a new
                    ' crBalSheetComp to cReport. After that assignment the old reference could no
                    ' longer be reached.
                    cReport.Close()
                End If

                ' The collection runs after the report is closed, so its resources can be
                ' reclaimed before the next report is built.
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch 'Ignore All Errors Here
            End Try

            ' This must happen before RefreshForm runs. RefreshForm reads every option from
            ' OptionsForm, and if that field were still Nothing it would click the redo button
            ' again instead of building.
            OptionsForm = cOptionsForm

            ' Do Refresh
            RefreshForm()
            ' The previous report is closed only once the viewer holds a different one. When
            ' RefreshForm failed, the viewer still shows oldReport, so it stays open. Example: run
            ' 1 shows report A and run 2 shows B, so A is closed here; if run 2 throws,
            ' ReportSource is still A and A is kept. The check runs after any nested rerun started
            ' by a failure, so it compares against whatever ended up on screen.
            If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ' ==========================================================================================
    ' Name: frmCrystalViewer2_Load
    ' 
    ' Description: This routine sets various parameters on the cyrstal toolbar e.g. remove the logo
    '              and set colors appropriately
    '
    ' Parameters: sender - Standard variable which contains the object these instructions relate to
    '             e      - Standard variable containing any information passed from the calling form
    '
    ' Called By: Pressing form
    '
    ' Calls: RefreshForm
    ' ------------------------------------------------------------------------------------------
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Errors in this cosmetic setup are swallowed, so a failed logo or colour change never
            ' stops the report from loading.
            CrystalReportViewer1.ShowLogo = False

            'It keeps on losing the obberen ribbon color so I'm resetting it here
            For Each ctl As Control In CrystalReportViewer1.Controls
                ' Only ToolStrip children of the viewer are recoloured. Other child controls keep
                ' their own colours, and the colour is set again on every load.
                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch 'Ignore Error Attempting to Change Back Color of Ribbon
        End Try

        ' On first load OptionsForm is still Nothing, so this call only starts the options dialog
        ' through the redo button.
        RefreshForm()
    End Sub

    ' ==========================================================================================
    ' Name: RefreshForm
    ' 
    ' Description: This routine populates the report.
    '
    ' Parameters: None
    '
    ' Called By: Calling the btnRedo_Click routine or the frmCrystalViewer2_Loadroutine.
    '
    ' Calls: btnRedo_Click
    ' ------------------------------------------------------------------------------------------
    Public Sub RefreshForm()
        ' First-run guard. With no confirmed options the redo button is clicked, which shows the
        ' dialog and, on OK, calls RefreshForm again with OptionsForm set. This outer call then
        ' returns without building anything.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' cn is opened here only if it is not already open. The Finally block closes it again,
            ' so every query below runs between those two points.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A fresh report document is created on every run. The previous one is closed by
            ' btnRedo_Click or FormClosing, not here.
            cReport = New crBalSheetComp

            'Build blank data source
            Dim ds As New dsBalSheetComp, strSQL As String = ""
            ' dblCurEarnings1, dblCurEarnings2 and intCurEarnInd2 start at 0 and keep that value
            ' when no matching branch below assigns them.
            Dim cmd As SqlCommand, dblCurEarnings1, dblCurEarnings2 As Decimal, intCurEarnInd2 As Integer

            cmd = New SqlCommand
            ' cmd is used only for the account-list query. The earnings and journal queries below
            ' each use their own commands.
            cmd.Connection = cn

            'Build SQL to populate the accounts
            If OptionsForm.optCurrentYear1.Checked And OptionsForm.optCurrentYear2.Checked Then
                'Run for Current Balances for both Columns (tblAccounts)
                strSQL = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, " & _
                         "decOpenBalance, intAccClass FROM tblAccounts WHERE (intAccType < 4) ORDER BY intGLNumber"

            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optPreviousYear2.Checked Then
                'Run for Previous Year Balances for both Columns (tblAccountsLY)
                strSQL = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, " & _
                         "decOpenBalance, intAccClass FROM tblAccountsLY WHERE (intAccType < 4) ORDER BY intGLNumber"

            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optHistoryYear2.Checked Then
                'Run for History Balances for both Columns (tblAccountsHist)
                strSQL = "SELECT tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, tblAccountsHist.intAccType, " & _
                         "tblAccountsHist.intGroupCode, tblAccountsHist.decOpenBalance, ISNULL(tblAccountsHist2.decOpenBalance,0) AS Expr1, " & _
                         "ISNULL(tblAccountsHist.intAccClass, tblAccountsHist2.intAccClass) FROM tblAccountsHist " & _
                         "LEFT OUTER JOIN tblAccountsHist AS tblAccountsHist2 ON tblAccountsHist.intGLNumber = tblAccountsHist2.intGLNumber " & _
                         "AND tblAccountsHist2.uidYearID = @SQuidYearID2 WHERE (tblAccountsHist.intAccType < 4) AND " & _
                         "(tblAccountsHist.uidYearID = @SQuidYearID1) ORDER BY intGLNumber"
                ' The history-versus-history case joins tblAccountsHist to itself. Side 1 rows
                ' come from year uidYearID1, and side 2 balances come from uidYearID2 for the same
                ' GL number. In the two single-table cases above, decOpenBalance is selected
                ' twice, so both columns start equal and differ only by the journal totals added
                ' later, each up to its own date.
                cmd.Parameters.AddWithValue("@SQuidYearID1", OptionsForm.uidYearID1)
                ' Each year ID goes into its own named parameter, matching the two placeholders in
                ' the self-join text.
                cmd.Parameters.AddWithValue("@SQuidYearID2", OptionsForm.uidYearID2)

            ElseIf OptionsForm.optCurrentYear1.Checked And OptionsForm.optPreviousYear2.Checked Then
                ' Mixed cases use a LEFT OUTER JOIN from the table in the FROM clause, so the
                ' account list and descriptions come from that table. An account missing from the
                ' joined table gets 0 through ISNULL. An account that exists only in the joined
                ' table is not listed. The class code falls back to the joined table when the
                ' first one is null.
                strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, " & _
                         "tblAccounts.intGroupCode, tblAccounts.decOpenBalance, ISNULL(tblAccountsLY.decOpenBalance,0) AS Expr1, " & _
                         "ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) FROM tblAccounts " & _
                         "LEFT OUTER JOIN tblAccountsLY ON tblAccounts.intGLNumber = tblAccountsLY.intGLNumber " & _
                         "WHERE (tblAccounts.intAccType < 4) ORDER BY intGLNumber"

            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optCurrentYear2.Checked Then
                ' Same join as the case above, with the balance columns swapped: column 4 takes
                ' the joined tblAccountsLY balance and column 5 takes tblAccounts. Column 4
                ' therefore always holds side 1, whichever table it came from.
                strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, " & _
                         "tblAccounts.intGroupCode, ISNULL(tblAccountsLY.decOpenBalance,0) AS Expr1, tblAccounts.decOpenBalance, " & _
                         "ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) FROM tblAccounts " & _
                         "LEFT OUTER JOIN tblAccountsLY ON tblAccounts.intGLNumber = tblAccountsLY.intGLNumber " & _
                         "WHERE (tblAccounts.intAccType < 4) ORDER BY intGLNumber"

            ElseIf OptionsForm.optCurrentYear1.Checked And OptionsForm.optHistoryYear2.Checked Then
                ' The year filter for tblAccountsHist sits in the ON clause, not the WHERE clause.
                ' An account with no history row for that year therefore still appears, with 0 as
                ' its side 2 balance.
                strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, " & _
                         "tblAccounts.intGroupCode, tblAccounts.decOpenBalance, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, " & _
                         "ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) FROM tblAccounts " & _
                         "LEFT OUTER JOIN tblAccountsHist ON tblAccounts.intGLNumber = tblAccountsHist.intGLNumber " & _
                         "AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccounts.intAccType < 4) " & _
                         "ORDER BY intGLNumber"
                ' History is side 2 in this case, so the second year ID is used.
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)

            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optCurrentYear2.Checked Then
                ' Mirror of the previous case: the history balance moves to column 4 because
                ' history is side 1 here.
                strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, " & _
                         "tblAccounts.intGroupCode, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, tblAccounts.decOpenBalance, " & _
                         "ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) FROM tblAccounts " & _
                         "LEFT OUTER JOIN tblAccountsHist ON tblAccounts.intGLNumber = tblAccountsHist.intGLNumber " & _
                         "AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccounts.intAccType < 4) " & _
                         "ORDER BY intGLNumber"
                ' History is side 1 here, so the first year ID is used.
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)

            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optHistoryYear2.Checked Then
                ' Previous year is side 1 and the base table, and history is joined for side 2
                ' with the year filter in the ON clause.
                strSQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, " & _
                         "tblAccountsLY.intGroupCode, tblAccountsLY.decOpenBalance, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, " & _
                         "ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) FROM tblAccountsLY " & _
                         "LEFT OUTER JOIN tblAccountsHist ON tblAccountsLY.intGLNumber = tblAccountsHist.intGLNumber " & _
                         "AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccountsLY.intAccType < 4) " & _
                         "ORDER BY intGLNumber"
                ' Side 2 is history, so uidYearID2 supplies the year.
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)

            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optPreviousYear2.Checked Then
                ' Base table is tblAccountsLY, but its balance goes to column 5 because history
                ' supplies side 1.
                strSQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, " & _
                         "tblAccountsLY.intGroupCode, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, tblAccountsLY.decOpenBalance, " & _
                         "ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) FROM tblAccountsLY " & _
                         "LEFT OUTER JOIN tblAccountsHist ON tblAccountsLY.intGLNumber = tblAccountsHist.intGLNumber " & _
                         "AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccountsLY.intAccType < 4) " & _
                         "ORDER BY intGLNumber"
                ' Side 1 is history, so uidYearID1 supplies the year.
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
            End If

            'Run the SQL
            cmd.CommandText = strSQL

            ' intCurEarnIndex1 will hold the GL number of the account flagged bitLinkCEarnings in
            ' the side 1 source. The journal passes below compare against it.
            Dim ndr As DataRow, intCurEarnIndex1 As Integer

            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' Rows.Add with no values appends a new row with default values and returns
                    ' it. The row is then filled column by column, in the order the SELECT lists
                    ' its columns.
                    ndr = ds.tblBalSheet.Rows.Add
                    ndr(0) = CInt(dr.Item(0))  'GL
                    ndr(1) = CStr(dr.Item(1))  'Description
                    ndr(2) = CInt(dr.Item(2))  'Account Type
                    ndr(3) = CInt(dr.Item(3))  'Group
                    ndr(4) = CDec(dr.Item(4))  'Bal 1
                    ndr(5) = CDec(dr.Item(5))  'Bal 2
                    ' Column 6 gets the text AccountClass returns for the class code, and column 7
                    ' keeps the raw code. The subtotal pass below compares column 7 between
                    ' neighbouring rows.
                    ndr(6) = AccountClass(CInt(dr.Item(6)))  'Class
                    ndr(7) = CInt(dr.Item(6))  'Class Ind
                    ' Columns 8 and 10 start at 0 and become 1 only on a row that closes a run of
                    ' group-2 rows. Columns 9 and 11 receive the totals written during that pass.
                    ndr(8) = 0  'Bal 1 Cum Start
                    ndr(9) = 0D  'Bal 1 Cum Balance
                    ndr(10) = 0  'Bal 2 Cum Start
                    ndr(11) = 0D  'Bal 2 Cum Balance
                End While
                ' The reader is closed before any other command runs on the same connection, since
                ' the queries that follow need it free.
                dr.Close()
            End Using

            If ds.Tables(0).Rows.Count = 0 Then
                ' An empty account list ends the run before the earnings queries. The Catch below
                ' shows the message and reopens the options dialog.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Setup the Current Years Profit/Loss
            If OptionsForm.optCurrentYear1.Checked Then
                ' Side 1 earnings use the same source as the side 1 column. The figure is the
                ' journal sum for GL numbers 40000000 to 49999999 dated on or before dtpAsAt1,
                ' plus their opening balances, minus the same pair for GL numbers 50000000 to
                ' 59999999.
                Dim cmdPLGl As New SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkCEarnings = 1", cn)
                Dim cmdDrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) " & _
                                                  "FROM tblJournalEnt INNER JOIN tblJournal ON " & _
                                                  "tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                                  "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "tblJournalEnt.intGLNumber >= 40000000 AND tblJournalEnt.intGLNumber < 50000000", cn)
                Dim cmdCrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) " & _
                                                  "FROM tblJournalEnt INNER JOIN tblJournal ON " & _
                                                  "tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                                  "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "tblJournalEnt.intGLNumber >= 50000000 AND tblJournalEnt.intGLNumber < 60000000", cn)
                Dim cmdProfitStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccounts " & _
                                                     "WHERE intGLNumber >= 40000000 AND intGLNumber < 50000000", cn)
                Dim cmdLossStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccounts " & _
                                                   "WHERE intGLNumber >= 50000000 AND intGLNumber < 60000000", cn)
                Dim dblProfit, dblLoss, dblProfitStart, dblLossStart As Decimal

                ' ExecuteScalar returns the first column of the first row. When no account is
                ' flagged it returns Nothing, which converts to 0 for an Integer.
                intCurEarnIndex1 = cmdPLGl.ExecuteScalar
                cmdDrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                cmdCrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                ' The journal sums are wrapped in ISNULL, so they return 0 when no entries match.
                ' The two opening-balance sums below are not wrapped.
                dblProfit = cmdDrProfit.ExecuteScalar
                dblLoss = cmdCrProfit.ExecuteScalar
                dblProfitStart = cmdProfitStart.ExecuteScalar
                dblLossStart = cmdLossStart.ExecuteScalar
                ' Example: journal 1000 and opening 200 in the first range, journal 700 and
                ' opening 100 in the second, gives (1000 + 200) - (700 + 100) = 400.
                dblCurEarnings1 = (dblProfit + dblProfitStart) - (dblLoss + dblLossStart)

            ElseIf OptionsForm.optPreviousYear1.Checked Then
                ' Same calculation over the LY account and journal tables, still cut off at
                ' dtpAsAt1.
                Dim cmdPLGl As New SqlCommand("SELECT intGLNumber FROM tblAccountsLY WHERE bitLinkCEarnings = 1", cn)
                Dim cmdDrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) " & _
                                                  "FROM tblJournalEntLY INNER JOIN tblJournalLY ON " & _
                                                  "tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                                  "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "tblJournalEntLY.intGLNumber >= 40000000 AND tblJournalEntLY.intGLNumber < 50000000", cn)
                Dim cmdCrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) " & _
                                                  "FROM tblJournalEntLY INNER JOIN tblJournalLY ON " & _
                                                  "tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                                  "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "tblJournalEntLY.intGLNumber >= 50000000 AND tblJournalEntLY.intGLNumber < 60000000", cn)
                Dim cmdProfitStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccountsLY " & _
                                                     "WHERE intGLNumber >= 40000000 AND intGLNumber < 50000000", cn)
                Dim cmdLossStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccountsLY " & _
                                                   "WHERE intGLNumber >= 50000000 AND intGLNumber < 60000000", cn)
                Dim dblProfit, dblLoss, dblProfitStart, dblLossStart As Decimal

                intCurEarnIndex1 = cmdPLGl.ExecuteScalar
                cmdDrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                cmdCrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                dblProfit = cmdDrProfit.ExecuteScalar
                dblLoss = cmdCrProfit.ExecuteScalar
                dblProfitStart = cmdProfitStart.ExecuteScalar
                dblLossStart = cmdLossStart.ExecuteScalar
                dblCurEarnings1 = (dblProfit + dblProfitStart) - (dblLoss + dblLossStart)

            ElseIf OptionsForm.optHistoryYear1.Checked Then
                ' The history version filters every query by uidYearID1. It joins journal headers
                ' to entries on both lngJourID and uidYearID, so entries from another year that
                ' share a journal ID are not matched.
                Dim cmdPLGl As New SqlCommand("SELECT intGLNumber FROM tblAccountsHist WHERE bitLinkCEarnings = 1 AND uidYearID = @SQuidYearID", cn)
                Dim cmdDrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) " & _
                                                  "FROM tblJournalEntHist INNER JOIN tblJournalHist ON " & _
                                                  "tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " & _
                                                  "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                                                  "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "(tblJournalEntHist.uidYearID = @SQuidYearID) AND " & _
                                                  "tblJournalEntHist.intGLNumber >= 40000000 AND tblJournalEntHist.intGLNumber < 50000000", cn)
                Dim cmdCrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) " & _
                                                  "FROM tblJournalEntHist INNER JOIN tblJournalHist ON " & _
                                                  "tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " & _
                                                  "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                                                  "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "(tblJournalEntHist.uidYearID = @SQuidYearID) AND " & _
                                                  "tblJournalEntHist.intGLNumber >= 50000000 AND tblJournalEntHist.intGLNumber < 60000000", cn)
                Dim cmdProfitStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccountsHist " & _
                                                     "WHERE uidYearID = @SQuidYearID AND " & _
                                                     "intGLNumber >= 40000000 AND intGLNumber < 50000000", cn)
                Dim cmdLossStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccountsHist " & _
                                                   "WHERE uidYearID = @SQuidYearID AND " & _
                                                   "intGLNumber >= 50000000 AND intGLNumber < 60000000", cn)
                Dim dblProfit, dblLoss, dblProfitStart, dblLossStart As Decimal

                ' Each SqlCommand has its own parameter collection, so the year and date are added
                ' to every command that uses them.
                cmdPLGl.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
                intCurEarnIndex1 = cmdPLGl.ExecuteScalar
                cmdDrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                cmdDrProfit.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
                cmdCrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)
                cmdCrProfit.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
                cmdProfitStart.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
                cmdLossStart.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
                dblProfit = cmdDrProfit.ExecuteScalar
                dblLoss = cmdCrProfit.ExecuteScalar
                dblProfitStart = cmdProfitStart.ExecuteScalar
                dblLossStart = cmdLossStart.ExecuteScalar
                dblCurEarnings1 = (dblProfit + dblProfitStart) - (dblLoss + dblLossStart)
            End If

            'Setup the Current Years Profit/Loss
            If OptionsForm.optCurrentYear2.Checked Then
                ' Side 2 repeats the side 1 calculation against its own source, using dtpAsAt2 and
                ' uidYearID2 and storing into intCurEarnInd2 and dblCurEarnings2. The two sides
                ' are independent, so they can read different tables.
                Dim cmdPLGl As New SqlCommand("SELECT intGLNumber FROM tblAccounts WHERE bitLinkCEarnings = 1", cn)
                Dim cmdDrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) " & _
                                                  "FROM tblJournalEnt INNER JOIN tblJournal ON " & _
                                                  "tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                                  "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "tblJournalEnt.intGLNumber >= 40000000 AND tblJournalEnt.intGLNumber < 50000000", cn)
                Dim cmdCrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) " & _
                                                  "FROM tblJournalEnt INNER JOIN tblJournal ON " & _
                                                  "tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                                  "WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "tblJournalEnt.intGLNumber >= 50000000 AND tblJournalEnt.intGLNumber < 60000000", cn)
                Dim cmdProfitStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccounts " & _
                                                     "WHERE intGLNumber >= 40000000 AND intGLNumber < 50000000", cn)
                Dim cmdLossStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccounts " & _
                                                   "WHERE intGLNumber >= 50000000 AND intGLNumber < 60000000", cn)
                Dim dblProfit, dblLoss, dblProfitStart, dblLossStart As Decimal

                ' Same Nothing-to-0 conversion as side 1 when no flagged account exists in
                ' tblAccounts.
                intCurEarnInd2 = cmdPLGl.ExecuteScalar
                cmdDrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                cmdCrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                dblProfit = cmdDrProfit.ExecuteScalar
                dblLoss = cmdCrProfit.ExecuteScalar
                dblProfitStart = cmdProfitStart.ExecuteScalar
                dblLossStart = cmdLossStart.ExecuteScalar
                ' Same formula as side 1. Example: 300 + 50 - (120 + 30) = 200.
                dblCurEarnings2 = (dblProfit + dblProfitStart) - (dblLoss + dblLossStart)

            ElseIf OptionsForm.optPreviousYear2.Checked Then
                ' Side 2 from the LY tables, with dtpAsAt2 as the cutoff.
                Dim cmdPLGl As New SqlCommand("SELECT intGLNumber FROM tblAccountsLY WHERE bitLinkCEarnings = 1", cn)
                Dim cmdDrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) " & _
                                                  "FROM tblJournalEntLY INNER JOIN tblJournalLY ON " & _
                                                  "tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                                  "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "tblJournalEntLY.intGLNumber >= 40000000 AND tblJournalEntLY.intGLNumber < 50000000", cn)
                Dim cmdCrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) " & _
                                                  "FROM tblJournalEntLY INNER JOIN tblJournalLY ON " & _
                                                  "tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                                  "WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "tblJournalEntLY.intGLNumber >= 50000000 AND tblJournalEntLY.intGLNumber < 60000000", cn)
                Dim cmdProfitStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccountsLY " & _
                                                     "WHERE intGLNumber >= 40000000 AND intGLNumber < 50000000", cn)
                Dim cmdLossStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccountsLY " & _
                                                   "WHERE intGLNumber >= 50000000 AND intGLNumber < 60000000", cn)
                Dim dblProfit, dblLoss, dblProfitStart, dblLossStart As Decimal

                intCurEarnInd2 = cmdPLGl.ExecuteScalar
                cmdDrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                cmdCrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                dblProfit = cmdDrProfit.ExecuteScalar
                dblLoss = cmdCrProfit.ExecuteScalar
                dblProfitStart = cmdProfitStart.ExecuteScalar
                dblLossStart = cmdLossStart.ExecuteScalar
                dblCurEarnings2 = (dblProfit + dblProfitStart) - (dblLoss + dblLossStart)

            ElseIf OptionsForm.optHistoryYear2.Checked Then
                ' Side 2 from the history tables. Every query is restricted to uidYearID2, and
                ' journals are matched on both ID and year.
                Dim cmdPLGl As New SqlCommand("SELECT intGLNumber FROM tblAccountsHist WHERE bitLinkCEarnings = 1 AND uidYearID = @SQuidYearID", cn)
                Dim cmdDrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) " & _
                                                  "FROM tblJournalEntHist INNER JOIN tblJournalHist ON " & _
                                                  "tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " & _
                                                  "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                                                  "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "(tblJournalEntHist.uidYearID = @SQuidYearID) AND " & _
                                                  "tblJournalEntHist.intGLNumber >= 40000000 AND tblJournalEntHist.intGLNumber < 50000000", cn)
                Dim cmdCrProfit As New SqlCommand("SELECT ISNULL(SUM(tblJournalEntHist.decAmount),0) " & _
                                                  "FROM tblJournalEntHist INNER JOIN tblJournalHist ON " & _
                                                  "tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " & _
                                                  "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                                                  "WHERE (tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                                                  "(tblJournalEntHist.uidYearID = @SQuidYearID) AND " & _
                                                  "tblJournalEntHist.intGLNumber >= 50000000 AND tblJournalEntHist.intGLNumber < 60000000", cn)
                Dim cmdProfitStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccountsHist " & _
                                                     "WHERE uidYearID = @SQuidYearID AND " & _
                                                     "intGLNumber >= 40000000 AND intGLNumber < 50000000", cn)
                Dim cmdLossStart As New SqlCommand("SELECT SUM(decOpenBalance) FROM tblAccountsHist " & _
                                                   "WHERE uidYearID = @SQuidYearID AND " & _
                                                   "intGLNumber >= 50000000 AND intGLNumber < 60000000", cn)
                Dim dblProfit, dblLoss, dblProfitStart, dblLossStart As Decimal

                cmdPLGl.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
                intCurEarnInd2 = cmdPLGl.ExecuteScalar
                cmdDrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                cmdDrProfit.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
                cmdCrProfit.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)
                cmdCrProfit.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
                cmdProfitStart.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
                cmdLossStart.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
                dblProfit = cmdDrProfit.ExecuteScalar
                dblLoss = cmdCrProfit.ExecuteScalar
                dblProfitStart = cmdProfitStart.ExecuteScalar
                dblLossStart = cmdLossStart.ExecuteScalar
                dblCurEarnings2 = (dblProfit + dblProfitStart) - (dblLoss + dblLossStart)
            End If


            'Build Trans SQL to populate the transactions that exist in tblJournal to make balance current
            Dim cmd1 As New SqlCommand

            ' cmd1 is reused for both sides. Its text and parameters are replaced between the side
            ' 1 and side 2 passes.
            cmd1.Connection = cn

            ' Journal totals per GL number up to the side 1 date, taken from the table set that
            ' matches side 1's source.
            If OptionsForm.optCurrentYear1.Checked Then
                cmd1.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN " & _
                                    "tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE " & _
                                    "(tblJournal.dteJournalDate <= @SQAsAtDate) " & _
                                    "GROUP BY tblJournalEnt.intGLNumber"

            ElseIf OptionsForm.optPreviousYear1.Checked Then
                cmd1.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN " & _
                                    "tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE " & _
                                    "(tblJournalLY.dteJournalDate <= @SQAsAtDate) " & _
                                    "GROUP BY tblJournalEntLY.intGLNumber"

            ElseIf OptionsForm.optHistoryYear1.Checked Then
                cmd1.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) FROM tblJournalEntHist INNER JOIN " & _
                                    "tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " & _
                                    "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE " & _
                                    "(tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                                    "(tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                                    "GROUP BY tblJournalEntHist.intGLNumber"
                ' Only the history query has a year placeholder, so only this branch adds
                ' @SQuidYearID.
                cmd1.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
            End If

            ' The date parameter is added after the branch because every side 1 query text uses
            ' @SQAsAtDate.
            cmd1.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt1.Value)

            Dim intGL As Integer, dblAmount As Decimal

            Using dr1 As SqlDataReader = cmd1.ExecuteReader
                While dr1.Read
                    Dim drx As DataRow
                    intGL = CInt(dr1.Item(0))
                    dblAmount = CDec(dr1.Item(1))

                    ' Each returned total scans the whole table. The row with that GL gets the
                    ' amount added to column 4, so it ends as opening balance plus journal
                    ' activity; for example, opening 500 and a journal sum of 120 give 620. In the
                    ' same scan, a row whose GL equals intCurEarnIndex1 and does not match intGL
                    ' has column 4 replaced with dblCurEarnings1 rather than added to.
                    For Each drx In ds.tblBalSheet.Rows
                        If CInt(drx(0)) = intGL Then
                            drx(4) = CDec(drx(4)) + dblAmount
                        ElseIf CInt(drx(0)) = intCurEarnIndex1 Then
                            drx(4) = dblCurEarnings1
                        End If
                    Next drx
                End While
                dr1.Close()
            End Using
            ' Parameters are cleared before side 2 adds @SQAsAtDate again. Otherwise the command
            ' would carry two parameters with the same name.
            cmd1.Parameters.Clear()


            ' Side 2 pass: same steps as side 1, using dtpAsAt2 and uidYearID2 and writing column
            ' 5.
            If OptionsForm.optCurrentYear2.Checked Then
                cmd1.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN " & _
                                    "tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE " & _
                                    "(tblJournal.dteJournalDate <= @SQAsAtDate) " & _
                                    "GROUP BY tblJournalEnt.intGLNumber"

            ElseIf OptionsForm.optPreviousYear2.Checked Then
                cmd1.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN " & _
                                    "tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE " & _
                                    "(tblJournalLY.dteJournalDate <= @SQAsAtDate) " & _
                                    "GROUP BY tblJournalEntLY.intGLNumber"

            ElseIf OptionsForm.optHistoryYear2.Checked Then
                cmd1.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) FROM tblJournalEntHist INNER JOIN " & _
                                    "tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " & _
                                    "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID WHERE " & _
                                    "(tblJournalHist.dteJournalDate <= @SQAsAtDate) AND " & _
                                    "(tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                                    "GROUP BY tblJournalEntHist.intGLNumber"
                cmd1.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
            End If

            cmd1.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt2.Value)

            Using dr1 As SqlDataReader = cmd1.ExecuteReader
                While dr1.Read
                    Dim drx As DataRow
                    intGL = CInt(dr1.Item(0))
                    dblAmount = CDec(dr1.Item(1))

                    For Each drx In ds.tblBalSheet.Rows
                        If CInt(drx(0)) = intGL Then
                            ' Column 5 accumulates side 2 journal totals onto the side 2 opening
                            ' balance.
                            drx(5) = CDec(drx(5)) + dblAmount
                        ElseIf CInt(drx(0)) = intCurEarnInd2 Then
                            ' The side 2 earnings row is overwritten with dblCurEarnings2, in the
                            ' same way column 4 was handled for side 1.
                            drx(5) = dblCurEarnings2
                        End If
                    Next drx
                End While
                dr1.Close()
            End Using

            'Now Remove Rows where Both fields are zero
            For ctr As Integer = ds.tblBalSheet.Rows.Count - 1 To 0 Step -1 'All Rows Processed Backwards to facilitate deletes.
                ' Walking backwards means RemoveAt never shifts a row that has not been visited
                ' yet. Example: with three rows where rows 1 and 2 are zero, row 2 is removed
                ' first and then row 1, and row 0 stays at index 0.
                Dim xdr As DataRow = ds.tblBalSheet.Rows(ctr)

                ' A row is dropped only when both columns are exactly 0. A row that is zero on one
                ' side but not the other stays.
                If CDec(xdr(4)) = 0 And CDec(xdr(5)) = 0 Then
                    ds.tblBalSheet.Rows.RemoveAt(ctr)
                End If
            Next ctr

            ' blHeadingPresent means a run of group-2 rows is open. intPrevGroup holds the
            ' previous row's class code from column 7.
            Dim blHeadingPresent As Boolean = False, intPrevGroup As Integer = -1
            Dim dblActTotal1 As Decimal = 0, dblActTotal2 As Decimal = 0

            ' This pass works on the remaining rows in GL order and marks subtotal rows.
            ' Consecutive group-2 rows are summed. When a row arrives that is not group 2, or
            ' whose class code differs from the previous row's, the last row of the run gets
            ' columns 8 and 10 set to 1 and the run totals in columns 9 and 11.
            For ctr2 As Integer = 0 To ds.tblBalSheet.Rows.Count - 1
                Dim xdr As DataRow = ds.tblBalSheet.Rows(ctr2)

                If ctr2 = 0 Then
                    ' Priming with the first row's class code keeps the first comparison from
                    ' seeing a class change.
                    intPrevGroup = CInt(xdr(7))
                End If

                ' Example: rows A and B have group 2, class 1 and column 4 values 100 and 50. At
                ' row C (group 1) a run is open and C is not group 2, so B gets column 8 = 1 and
                ' column 9 = 150, and both totals reset to 0 before C is checked.
                If blHeadingPresent And (CInt(xdr(3)) <> 2 Or intPrevGroup <> CInt(xdr(7))) Then
                    'OK We Have to add a heading Row
                    Dim xdr2 As DataRow
                    xdr2 = ds.tblBalSheet.Rows(ctr2 - 1)

                    xdr2(8) = 1
                    xdr2(9) = dblActTotal1
                    xdr2(10) = 1
                    xdr2(11) = dblActTotal2

                    blHeadingPresent = False
                    dblActTotal1 = 0
                    dblActTotal2 = 0
                Else
                    ' When no run is being closed, a group-1 row copies its own two balances into
                    ' columns 9 and 11 of the row before it. On the first row the IIf points back
                    ' at the row itself. A group-1 row that closes a run skips this copy, because
                    ' the branch above was taken instead.
                    If CInt(xdr(3)) = 1 Then
                        Dim xdr2 As DataRow
                        xdr2 = ds.tblBalSheet.Rows(CInt(IIf(ctr2 = 0, 0, ctr2 - 1)))

                        xdr2(9) = CDec(xdr(4))
                        xdr2(11) = CDec(xdr(5))
                    End If
                    'and carry on.
                End If

                ' Accumulation runs after the close check. A row that triggers a close therefore
                ' starts the next run's totals from 0, including its own balance if it is group 2.
                If CInt(xdr(3)) = 2 Then
                    blHeadingPresent = True

                    'and Accumulate the Total Balance so far for both Current
                    'and Prior P&Ls so far as we'll need this for the heading data
                    dblActTotal1 += CDec(xdr(4))
                    dblActTotal2 += CDec(xdr(5))
                End If

                ' The class code is stored after processing, so the next row is compared with this
                ' one.
                intPrevGroup = CInt(xdr(7))
            Next

            ' A run still open after the last row is closed on the table's final row.
            If blHeadingPresent Then
                Dim xdr2 As DataRow
                xdr2 = ds.tblBalSheet.Rows(ds.tblBalSheet.Rows.Count - 1)

                ' The totals are written only when the last row is not already marked with 1 in
                ' column 8.
                If CInt(xdr2(8)) = 0 Then
                    xdr2(8) = 1
                    xdr2(9) = dblActTotal1
                    xdr2(10) = 1
                    xdr2(11) = dblActTotal2
                End If
            End If

            'Quick check to see if there's any data to report
            If ds.Tables(0).Rows.Count = 0 Then
                ' This second check covers the case where every account was removed because both
                ' of its columns were zero.
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If


            'Now display the information.

            cReport.SetDataSource(ds)

            ' Each report parameter gets its own ParameterValues collection holding one value.
            Dim paramFields2 As New CrystalDecisions.Shared.ParameterValues

            paramFields2.AddValue(mSysVariables.PL_CurrentCompanyName)
            ' CoName takes the company name that also appears in export titles.
            cReport.ParameterFields("CoName").CurrentValues = paramFields2

            Dim paramFields3 As New CrystalDecisions.Shared.ParameterValues

            paramFields3.AddValue(OptionsForm.dtpAsAt1.Value)
            ' Period1 and Period2 take the two as-at dates that cut off the side 1 and side 2
            ' journal totals.
            cReport.ParameterFields("Period1").CurrentValues = paramFields3

            Dim paramFields4 As New CrystalDecisions.Shared.ParameterValues

            paramFields4.AddValue(OptionsForm.dtpAsAt2.Value)
            cReport.ParameterFields("Period2").CurrentValues = paramFields4

            ' ReportSource is assigned last, so the viewer shows a new report only after every
            ' step above has succeeded. Any exception leaves the earlier report on screen.
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ' On any failure the error is shown and the redo button is clicked, which reopens the
            ' options dialog from inside this Catch. Cancelling it closes the form when no report
            ' has been shown yet.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            'This is here to make sure the menu is available for reselection.
            Me.btnRedo.PerformClick()
        Finally
            ' The Finally runs after any nested run started from the Catch, so the connection is
            ' closed whichever path was taken. If the nested run already closed it, the state
            ' check skips the second close.
            Try
                'Make sure we always close the CN
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
                'Ignore all errors on the close
            End Try
        End Try
    End Sub


    ' ==========================================================================================
    ' Name: tsmEmail_PDF_Click
    ' 
    ' Description: This routine exports the report to PDF and attaching it to an email.
    '
    ' Parameters: sender - Standard variable which contains the object these instructions relate to
    '             e      - Standard variable containing any information passed from the calling form
    '
    ' Called By: Pressing email as PDF button on toolstrip
    '
    ' Calls: ExportToPDF
    ' ------------------------------------------------------------------------------------------
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The title is the company name and the form caption joined by " - ". The viewer's current
        ' ReportSource is passed, so the attachment reflects the last successful run. The email
        ' handlers pass True as the third argument and the export handlers pass False; the calls
        ' are otherwise the same.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ' ==========================================================================================
    ' Name: tsmEmail_Excel_Click
    ' 
    ' Description: This routine exports the report to Excel and attaching it to an email.
    '
    ' Parameters: sender - Standard variable which contains the object these instructions relate to
    '             e      - Standard variable containing any information passed from the calling form
    '
    ' Called By: Pressing email to Excel button on toolstrip
    '
    ' Calls: ExportToExcel
    ' ------------------------------------------------------------------------------------------
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Same title and report source as the PDF email, exported to Excel instead.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ' ==========================================================================================
    ' Name: tsmEmail_Word_Click
    ' 
    ' Description: This routine exports the report to Word and attaching it to an email.
    '
    ' Parameters: sender - Standard variable which contains the object these instructions relate to
    '             e      - Standard variable containing any information passed from the calling form
    '
    ' Called By: Pressing email to Word button on toolstrip
    '
    ' Calls: ExportToWord
    ' ------------------------------------------------------------------------------------------
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        ' Same title and report source as the PDF email, exported to Word instead.
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ' ==========================================================================================
    ' Name: tsmExport_PDF_Click
    ' 
    ' Description: This routine exports the report to PDF and opens or saves it.
    '
    ' Parameters: sender - Standard variable which contains the object these instructions relate to
    '             e      - Standard variable containing any information passed from the calling form
    '
    ' Called By: Pressing export as PDF button on toolstrip
    '
    ' Calls: ExportToPDF
    ' ------------------------------------------------------------------------------------------
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the PDF email handler, but with False as the third argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    ' ==========================================================================================
    ' Name: tsmExport_Excel_Click
    ' 
    ' Description: This routine exports the report to Excel and opens or saves it.
    '
    ' Parameters: sender - Standard variable which contains the object these instructions relate to
    '             e      - Standard variable containing any information passed from the calling form
    '
    ' Called By: Pressing export to Excel button on toolstrip
    '
    ' Calls: ExportToExcel
    ' ------------------------------------------------------------------------------------------
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ' Same call as the Excel email handler, but with False as the third argument.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    ' ==========================================================================================
    ' Name: tsmExport_Word_Click
    ' 
    ' Description: This routine exports the report to Word and opens or saves it.
    '
    ' Parameters: sender - Standard variable which contains the object these instructions relate to
    '             e      - Standard variable containing any information passed from the calling form
    '
    ' Called By: Pressing export to Word button on toolstrip
    '
    ' Calls: ExportToWord
    ' ------------------------------------------------------------------------------------------
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ' Same call as the Word email handler, but with False as the third argument.
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

#End Region


End Class
