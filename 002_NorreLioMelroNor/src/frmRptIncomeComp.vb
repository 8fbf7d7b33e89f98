' Builds a two-period comparison of balances for accounts of type 4 and above and shows it in a
' Crystal Reports viewer. On load, RefreshForm finds no accepted options and clicks btnRedo, which
' shows the setup dialog and calls RefreshForm again once the user accepts. RefreshForm reads
' every choice from the setup form kept in OptionsForm. It runs one account query and two
' journal-sum queries on the shared connection cn, then prunes zero rows and books subtotals in
' the typed dataset. Finally it binds the dataset to a new crIncomeComp and hands that report to
' the viewer. Any failure shows an error and reopens the setup dialog.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptIncomeComp

    ''' <summary>
    ''' Holds the setup form from the last accepted dialog, so its selections carry over to the next
    ''' run and RefreshForm can read years, dates and year IDs from its controls; it stays Nothing
    ''' until the user first presses OK.
    ''' </summary>
    Private OptionsForm As frmRptIncomeCompSetup 'to pass info between user
    'defined setup form and report builder form.
    Private cReport As crIncomeComp 'Used to reference the Crystal Report

    ''' <summary>
    ''' Releases the report and the viewer when the form closes, then waits for finalizers and
    ''' forces a collection; any error during this cleanup is swallowed so closing always proceeds.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If Not cReport Is Nothing Then
                cReport.Close()
            End If

            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns the user to the main window, restoring it first if it is minimized, without closing
    ''' this report form.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog and rebuilds the report when it is accepted; RefreshForm also calls
    ''' this through PerformClick, both on first load and after a failure, so a failed run nests
    ''' another dialog inside the current call.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim fComp As frmRptIncomeCompSetup
        ' Reusing the stored setup form keeps the user's earlier choices; a new form is created
        ' only before the first accepted run.
        If OptionsForm Is Nothing Then
            fComp = New frmRptIncomeCompSetup
        Else
            fComp = OptionsForm
        End If
        ' The dialog is modal and owned by this form, so nothing below runs until the user closes
        ' it.
        If fComp.ShowDialog(Me) = DialogResult.OK Then
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
            Try
                ' A previous report not on screen is closed before RefreshForm builds a new one.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then
                    cReport.Close()
                End If

                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The new options must be stored before RefreshForm runs, because RefreshForm reopens
            ' this dialog whenever OptionsForm is Nothing.
            OptionsForm = fComp
            RefreshForm()
            ' RefreshForm changes the viewer's source only on success, so the old report is closed
            ' only when a new one has actually replaced it; after a failure it stays on screen.
            If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        Else
            ' A cancel closes the form when there is nothing to fall back to: either no options
            ' were ever accepted or no report is showing.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides the viewer logo and recolours its toolstrips, swallowing any styling error, and then
    ''' starts the first report build.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.CrystalReportViewer1.ShowLogo = False

            'Set background colour of crystal report toolstrip
            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf (ctl) Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next
        Catch
        End Try

        ' OptionsForm is still Nothing here, so this call opens the setup dialog rather than
        ' querying straight away.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds the comparison report from the current setup options and puts it in the viewer,
    ''' opening cn for the duration of the build and closing it in Finally whatever the outcome.
    ''' </summary>
    Public Sub RefreshForm()

        ' Without accepted options there is nothing to query, so the setup dialog is shown
        ' instead; btnRedo calls back here once the user presses OK.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            'Ensure connection to server is open
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' A new report object is made on every run; the viewer keeps showing the previous one
            ' until the assignment at the end succeeds.
            Me.cReport = New crIncomeComp

            Dim ds As New dsIncomeComp()
            Dim SQLstring As String = ""

            'Get accounts used
            Dim cmd As New SqlCommand
            cmd.Connection = cn
            'Use a different SQL statement depending on setup options
            If OptionsForm.optCurrentYear1.Checked And OptionsForm.optCurrentYear2.Checked Then 'current year and current year again
                SQLstring = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, decOpenBalance, intAccClass FROM tblAccounts WHERE (intAccType >= 4) ORDER BY intGLNumber"
            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optPreviousYear2.Checked = True Then 'previous year and prev year again
                SQLstring = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, decOpenBalance, intAccClass FROM tblAccountsLY WHERE (intAccType >= 4) ORDER BY intGLNumber"
            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optHistoryYear2.Checked Then 'Selected year and selected year again
                ' Joins the history table to itself: the first copy is limited to year 1 and
                ' supplies the account list, and the left join adds year 2's balance, which
                ' becomes 0 when the account has no row for that year.
                SQLstring = "SELECT tblAccountsHist.intGLNumber, tblAccountsHist.strDesc, tblAccountsHist.intAccType, tblAccountsHist.intGroupCode, tblAccountsHist.decOpenBalance, ISNULL(tblAccountsHist2.decOpenBalance,0) AS Expr1, ISNULL(tblAccountsHist.intAccClass, tblAccountsHist2.intAccClass) FROM tblAccountsHist LEFT OUTER JOIN tblAccountsHist AS tblAccountsHist2 ON tblAccountsHist.intGLNumber = tblAccountsHist2.intGLNumber AND tblAccountsHist2.uidYearID = @SQuidYearID2 WHERE (tblAccountsHist.intAccType >= 4) AND (tblAccountsHist.uidYearID = @SQuidYearID1) ORDER BY intGLNumber"
                cmd.Parameters.AddWithValue("@SQuidYearID1", OptionsForm.uidYearID1)
                cmd.Parameters.AddWithValue("@SQuidYearID2", OptionsForm.uidYearID2)
            ElseIf OptionsForm.optCurrentYear1.Checked And OptionsForm.optPreviousYear2.Checked Then 'current year and prev year, use tblaccounts
                ' In mixed choices the account list comes from tblAccounts, the joined table adds
                ' the other year's balance through a left join, and the class falls back to the
                ' joined table when the main one is null.
                SQLstring = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, tblAccounts.decOpenBalance, ISNULL(tblAccountsLY.decOpenBalance,0) AS Expr1, ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) FROM tblAccounts LEFT OUTER JOIN tblAccountsLY ON tblAccounts.intGLNumber = tblAccountsLY.intGLNumber WHERE (tblAccounts.intAccType >= 4) ORDER BY intGLNumber"
            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optCurrentYear2.Checked Then 'prev year and current year, use tblaccounts. 
                ' The two balance columns are swapped against the previous branch so that column 4
                ' always belongs to period 1 and column 5 to period 2.
                SQLstring = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, ISNULL(tblAccountsLY.decOpenBalance,0) AS Expr1, tblAccounts.decOpenBalance, ISNULL(tblAccounts.intAccClass, tblAccountsLY.intAccClass) FROM tblAccounts LEFT OUTER JOIN tblAccountsLY ON tblAccounts.intGLNumber = tblAccountsLY.intGLNumber WHERE (tblAccounts.intAccType >= 4) ORDER BY intGLNumber"
            ElseIf OptionsForm.optCurrentYear1.Checked And OptionsForm.optHistoryYear2.Checked Then 'current year and selected year, use tblaccounts
                SQLstring = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, tblAccounts.decOpenBalance, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) FROM tblAccounts LEFT OUTER JOIN tblAccountsHist ON tblAccounts.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccounts.intAccType >= 4) ORDER BY intGLNumber"
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optCurrentYear2.Checked Then 'selected year and current year, use tblaccounts
                SQLstring = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, tblAccounts.intGroupCode, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, tblAccounts.decOpenBalance, ISNULL(tblAccounts.intAccClass, tblAccountsHist.intAccClass) FROM tblAccounts LEFT OUTER JOIN tblAccountsHist ON tblAccounts.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccounts.intAccType >= 4) ORDER BY intGLNumber"
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
            ElseIf OptionsForm.optPreviousYear1.Checked And OptionsForm.optHistoryYear2.Checked Then 'Prev Year and selected year, use tblAccountsLY
                ' With no current year involved, the last-year table supplies the account list and
                ' the history table for the chosen year is joined onto it.
                SQLstring = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, tblAccountsLY.intGroupCode, tblAccountsLY.decOpenBalance, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) FROM tblAccountsLY LEFT OUTER JOIN tblAccountsHist ON tblAccountsLY.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccountsLY.intAccType >= 4) ORDER BY intGLNumber"
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
            ElseIf OptionsForm.optHistoryYear1.Checked And OptionsForm.optPreviousYear2.Checked Then 'Selected Year and prev year, use tblAccountsLY
                SQLstring = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, tblAccountsLY.intGroupCode, ISNULL(tblAccountsHist.decOpenBalance,0) AS Expr1, tblAccountsLY.decOpenBalance, ISNULL(tblAccountsLY.intAccClass, tblAccountsHist.intAccClass) FROM tblAccountsLY LEFT OUTER JOIN tblAccountsHist ON tblAccountsLY.intGLNumber = tblAccountsHist.intGLNumber AND tblAccountsHist.uidYearID = @SQuidYearID WHERE (tblAccountsLY.intAccType >= 4) ORDER BY intGLNumber"
                cmd.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
            End If
            cmd.CommandText = SQLstring

            'get account info from the requested table
            Using accountsDR As SqlDataReader = cmd.ExecuteReader
                ' Adds one dataset row per account returned, in GL-number order, which the
                ' subtotal pass below depends on.
                While accountsDR.Read
                    With ds.tblIncome.Rows.Add
                        .Item(0) = CInt(accountsDR(0)) 'GL Number
                        .Item(1) = CStr(accountsDR(1)) 'Desc
                        .Item(2) = CInt(accountsDR(2)) 'Account Type
                        .Item(3) = CInt(accountsDR(3)) 'Group Code
                        'Opening Balance depends on date setup
                        If OptionsForm.dtpStart1.Value = OptionsForm.dtpStart1.MinDate Then
                            .Item(4) = CDec(accountsDR(4))
                        Else
                            .Item(4) = CDec(0)
                        End If
                        If OptionsForm.dtpStart2.Value = OptionsForm.dtpStart2.MinDate Then
                            .Item(5) = CDec(accountsDR(5))
                        Else
                            .Item(5) = CDec(0)
                        End If
                        ' Column 6 holds the class name for display, while column 7 keeps the raw
                        ' class number that every later Select Case tests.
                        .Item(6) = mSysFunctions.AccountClass(CInt(accountsDR(6))) 'Account Class - Name
                        'Used for specal totals (Trading a/c, Gross profit, PL). Zero if not, otherwise corresponds to key
                        .Item(7) = CInt(accountsDR(6))
                        'Running Total (manual set to 0 in this case)
                        .Item(8) = 0
                        ' Columns 8 to 11 start empty; the subtotal pass sets 8 and 10 to 1 on a
                        ' row that carries a total and stores the period-1 and period-2 amounts in
                        ' 9 and 11.
                        .Item(9) = CDec(0)
                        'Subtotal (manual set to 0 in this case)
                        .Item(10) = 0
                        .Item(11) = CDec(0)

                        'Indent levels
                        Select Case CInt(accountsDR(6)) 'account class
                            Case PL_AccountClass.CostOfSales '35 = Gross Profit
                                .Item(12) = 1
                            Case PL_AccountClass.Interest '42 = Operating Expenses
                                .Item(12) = 3
                            Case PL_AccountClass.Tax '43 Net PL 
                                .Item(12) = 4
                            ' Rows outside the three special classes are indented by account type:
                            ' revenue 0, expense 2; any other type leaves column 12 unset.
                            Case Else
                                If CInt(accountsDR(2)) = PL_AccountType.Revenue Then
                                    .Item(12) = 0
                                ElseIf CInt(accountsDR(2)) = PL_AccountType.Expense Then
                                    .Item(12) = 2
                                End If
                        End Select

                    End With

                End While
                accountsDR.Close()
            End Using

            'If no accounts, suppress report
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' These flags record which report sections already have something to show; they are
            ' set by journal matches below and then decide which all-zero rows survive the pruning
            ' pass.
            Dim hasRevenue As Boolean = False
            Dim hasCostOfSales As Boolean = False
            Dim hasExpenses As Boolean = False
            Dim hasPL As Boolean = False
            Dim hasGP As Boolean = False

            ' One command is reused for both periods: first it sums period-1 journal amounts per
            ' GL number from the table set chosen for year 1.
            Dim cmdJnl As New SqlCommand
            cmdJnl.Connection = cn

            'if current select from journalent
            If OptionsForm.optCurrentYear1.Checked = True Then
                'current
                cmdJnl.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " & _
                         "FROM tblJournalEnt INNER JOIN tblJournal " & _
                         "ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                         "WHERE (tblJournal.dteJournalDate >= @SQStart) " & _
                         "AND (tblJournal.dteJournalDate <= @SQFinish) " & _
                         "GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear1.Checked = True Then
                cmdJnl.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " & _
                         "FROM tblJournalEntLY INNER JOIN tblJournalLY " & _
                         "ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                         "WHERE (tblJournalLY.dteJournalDate >= @SQStart) " & _
                         "AND (tblJournalLY.dteJournalDate <= @SQFinish) " & _
                         "GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear1.Checked = True Then
                ' History journals are joined on both journal ID and year ID and filtered to year
                ' 1, so amounts from other archived years with the same journal ID are excluded.
                cmdJnl.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " & _
                         "FROM tblJournalEntHist INNER JOIN tblJournalHist " & _
                         "ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " & _
                         "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                         "WHERE (tblJournalHist.dteJournalDate >= @SQStart) " & _
                         "AND (tblJournalHist.dteJournalDate <= @SQFinish) " & _
                         "AND (tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                         "GROUP BY tblJournalEntHist.intGLNumber"
                cmdJnl.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID1)
            End If
            ' Both date bounds are inclusive, so journals dated on the start or finish day are
            ' counted.
            cmdJnl.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart1.Value)
            cmdJnl.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish1.Value)

            Using enteredFromJournalsDR As SqlDataReader = cmdJnl.ExecuteReader
                While enteredFromJournalsDR.Read()
                    Dim iAccount As Integer = CInt(enteredFromJournalsDR(0))
                    Dim dblAmt As Decimal = CDec(enteredFromJournalsDR(1))

                    ' Every dataset row is scanned for each journal total; a GL number absent from
                    ' the account list is ignored.
                    For Each dr As DataRow In ds.tblIncome.Rows
                        If CInt(dr(0)) = iAccount Then
                            ' Adds the period's journal total to the period-1 balance; for
                            ' example, an opening balance of 500 plus a journal sum of -120 gives
                            ' 380, and with a later start date the 0 becomes -120.
                            dr(4) = CDec(dr(4)) + dblAmt
                            ' Any journal activity marks the account's section as shown: special
                            ' classes by class, and other rows by revenue or expense type.
                            Select Case CInt(dr(7))
                                Case PL_AccountClass.CostOfSales
                                    If Not hasGP Then
                                        hasGP = True
                                    End If
                                Case PL_AccountClass.Interest
                                    If Not hasExpenses Then
                                        hasExpenses = True
                                    End If
                                Case PL_AccountClass.Tax
                                    If Not hasPL Then
                                        hasPL = True
                                    End If
                                Case Else
                                    If CInt(dr(2)) = PL_AccountType.Revenue Then
                                        If Not hasRevenue Then
                                            hasRevenue = True
                                        End If
                                    ElseIf CInt(dr(2)) = PL_AccountType.Expense Then
                                        If Not hasCostOfSales Then
                                            hasCostOfSales = True
                                        End If
                                    End If
                            End Select
                        End If
                    Next
                End While
                enteredFromJournalsDR.Close()
            End Using

            ' The parameters are cleared because the same command is reused, and the period-1
            ' values and names would otherwise still be attached when the period-2 parameters are
            ' added.
            cmdJnl.Parameters.Clear()

            'if current select from journalent
            If OptionsForm.optCurrentYear2.Checked = True Then
                'current
                cmdJnl.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " & _
                         "FROM tblJournalEnt INNER JOIN tblJournal " & _
                         "ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                         "WHERE (tblJournal.dteJournalDate >= @SQStart) " & _
                         "AND (tblJournal.dteJournalDate <= @SQFinish) " & _
                         "GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear2.Checked = True Then
                cmdJnl.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " & _
                         "FROM tblJournalEntLY INNER JOIN tblJournalLY " & _
                         "ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                         "WHERE (tblJournalLY.dteJournalDate >= @SQStart) " & _
                         "AND (tblJournalLY.dteJournalDate <= @SQFinish) " & _
                         "GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear2.Checked = True Then
                cmdJnl.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " & _
                         "FROM tblJournalEntHist INNER JOIN tblJournalHist " & _
                         "ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID " & _
                         "AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                         "WHERE (tblJournalHist.dteJournalDate >= @SQStart) " & _
                         "AND (tblJournalHist.dteJournalDate <= @SQFinish) " & _
                         "AND (tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                         "GROUP BY tblJournalEntHist.intGLNumber"
                cmdJnl.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID2)
            End If
            ' Period 2 uses its own date range; the totals go to column 5 through the same
            ' matching and flag logic as period 1.
            cmdJnl.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart2.Value)
            cmdJnl.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish2.Value)

            Using enteredFromJournalsDR As SqlDataReader = cmdJnl.ExecuteReader
                While enteredFromJournalsDR.Read()
                    Dim iAccount As Integer = CInt(enteredFromJournalsDR(0))
                    Dim dblAmt As Decimal = CDec(enteredFromJournalsDR(1))

                    For Each dr As DataRow In ds.tblIncome.Rows
                        If CInt(dr(0)) = iAccount Then
                            ' Period-2 movement is added to the period-2 balance column, leaving
                            ' the period-1 figure untouched.
                            dr(5) = CDec(dr(5)) + dblAmt
                            Select Case CInt(dr(7))
                                Case PL_AccountClass.CostOfSales
                                    If Not hasGP Then
                                        hasGP = True
                                    End If
                                Case PL_AccountClass.Interest
                                    If Not hasExpenses Then
                                        hasExpenses = True
                                    End If
                                Case PL_AccountClass.Tax
                                    If Not hasPL Then
                                        hasPL = True
                                    End If
                                Case Else
                                    If CInt(dr(2)) = PL_AccountType.Revenue Then
                                        If Not hasRevenue Then
                                            hasRevenue = True
                                        End If
                                    ElseIf CInt(dr(2)) = PL_AccountType.Expense Then
                                        If Not hasCostOfSales Then
                                            hasCostOfSales = True
                                        End If
                                    End If
                            End Select
                        End If
                    Next
                End While
                enteredFromJournalsDR.Close()
            End Using

            'Find accounts in tblIncome with zero change and remove if blank is 0
            For i As Integer = (ds.tblIncome.Rows.Count - 1) To 0 Step -1
                ' Walks backwards so RemoveAt does not shift rows still to be visited; a row with
                ' both balances at 0 is kept only when its section has no flag yet, and keeping it
                ' sets the flag. For example, three all-zero revenue rows with no journals leave
                ' only the last one, the highest GL number, as the section's placeholder.
                Dim rowRemove As Boolean = False

                ' Only rows with both balances at 0 are candidates; a non-zero row is never
                ' removed, but it sets no flag either, so its section can still keep one zero row.
                With ds.tblIncome.Rows(i)
                    'Check open & closing balances
                    If CDec(.Item(4)) = 0 And CDec(.Item(5)) = 0 Then
                        'Check if required to show - for each heading ensure show is 1
                        Select Case CInt(.Item(7)) 'special account classification
                            Case PL_AccountClass.CostOfSales 'gross profit
                                If Not hasGP Then
                                    hasGP = True
                                    rowRemove = False
                                Else
                                    rowRemove = True
                                End If
                            Case PL_AccountClass.Interest 'operating expenses
                                If Not hasExpenses Then
                                    hasExpenses = True
                                    rowRemove = False
                                Else
                                    rowRemove = True
                                End If
                            Case PL_AccountClass.Tax 'profit
                                If Not hasPL Then
                                    hasPL = True
                                    rowRemove = False
                                Else
                                    rowRemove = True
                                End If
                            Case Else
                                If CInt(.Item(2)) = PL_AccountType.Revenue Then
                                    If Not hasRevenue Then
                                        hasRevenue = True
                                        rowRemove = False
                                    Else
                                        rowRemove = True
                                    End If
                                ElseIf CInt(.Item(2)) = PL_AccountType.Expense Then
                                    If Not hasCostOfSales Then
                                        hasCostOfSales = True
                                        rowRemove = False
                                    Else
                                        rowRemove = True
                                    End If
                                Else
                                    ' All-zero rows that are neither a special class nor revenue
                                    ' or expense are always removed.
                                    rowRemove = True
                                End If
                        End Select

                        'Delete if Required
                        If rowRemove = True Then ds.tblIncome.Rows.RemoveAt(i)
                    End If
                End With
            Next

            'Repeat for each line, determining automatic totals and whether running total
            Dim bookExistingTotal As Boolean = False
            ' The running state for subtotals: whether regular items are pending, the class of the
            ' previous row, and the period-1 and period-2 sums of the pending items.
            Dim existingLineClass As Integer = -1
            Dim exOpBal As Decimal = 0
            Dim exCrBal As Decimal = 0

            ' Rows with group code 2 accumulate into a pending total, which is written onto the
            ' last row of the run once a row breaks it. For example, rows of 100/80 and 50/60 with
            ' group 2 followed by a row of another group put 150 and 140 into columns 9 and 11 of
            ' the second row.
            For i As Integer = 0 To (ds.tblIncome.Rows.Count - 1)
                With ds.tblIncome.Rows(i)
                    'Determine whether need to book a subtotal
                    If i = 0 Then
                        'this is first row, define existing sub total
                        existingLineClass = CInt(.Item(7))
                    End If
                    ' A run ends when the current row is not a regular item or its class differs
                    ' from the previous row; because of the ElseIf, a group-1 row that ends a run
                    ' only books the pending total.
                    If bookExistingTotal = True And (CInt(.Item(3)) <> 2 Or existingLineClass <> CInt(.Item(7))) Then
                        'book pending total when run out of group
                        'get previous line
                        With ds.tblIncome.Rows(i - 1)
                            'Set Subtotal value
                            .Item(8) = 1
                            .Item(9) = exOpBal
                            .Item(10) = 1
                            .Item(11) = exCrBal
                        End With
                        'reset total
                        bookExistingTotal = False
                        exOpBal = 0
                        exCrBal = 0
                    ElseIf CInt(.Item(3)) = 1 Then 'This is a total in the middle of a group
                        ' A group-1 row copies its own two balances into columns 9 and 11 of the
                        ' row above without setting the flags in 8 and 10; at the first row the
                        ' offset is 0, so it writes onto itself.
                        Dim iOffset As Integer = IIf(i = 0, 0, i - 1)
                        With ds.tblIncome.Rows(iOffset)
                            .Item(9) = CDec(ds.tblIncome.Rows(i).Item(4))
                            .Item(11) = CDec(ds.tblIncome.Rows(i).Item(5))
                        End With
                    End If
                    ' Checked after any booking, so a regular item that ends a run of another
                    ' class starts the next run with its own balances.
                    If CInt(.Item(3)) = 2 Then 'this is a regular item
                        'record open and closing totals
                        bookExistingTotal = True
                        exOpBal += CDec(.Item(4))
                        exCrBal += CDec(.Item(5))
                    End If

                    ' Updated at the end of every row so the next row's class comparison is
                    ' against its immediate predecessor.
                    existingLineClass = CInt(.Item(7))
                End With
            Next

            'Determine whether last line in array requires subtotal
            If bookExistingTotal = True Then
                ' A run still pending after the loop is booked onto the last row, unless that row
                ' already carries a total flag in column 8.
                With ds.tblIncome.Rows(ds.tblIncome.Rows.Count - 1)
                    If CInt(.Item(8)) = 0 Then 'make sure current row not already calculated
                        .Item(8) = 1
                        .Item(9) = exOpBal
                        .Item(10) = 1
                        .Item(11) = exCrBal
                    End If
                End With
            End If

            ' Checked again after pruning, so an empty result still cancels the report through the
            ' Catch block rather than binding an empty dataset.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'Bind the dataset to the report
            Me.cReport.SetDataSource(ds)

            ' Set the Company name parameter
            Dim cnamevalue As New ParameterValues
            ' The parameter names must match the fields defined in crIncomeComp, and each value is
            ' wrapped in a ParameterValues collection before it is assigned.
            cnamevalue.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = cnamevalue

            'Set the dates
            Dim valStart As New ParameterValues
            Dim valFinish As New ParameterValues
            Dim valStart2 As New ParameterValues
            Dim valFinish2 As New ParameterValues

            valStart.AddValue(OptionsForm.dtpStart1.Value)
            cReport.ParameterFields("StartDate").CurrentValues = valStart

            valFinish.AddValue(OptionsForm.dtpFinish1.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = valFinish

            valStart2.AddValue(OptionsForm.dtpStart2.Value)
            cReport.ParameterFields("StartDate2").CurrentValues = valStart2

            valFinish2.AddValue(OptionsForm.dtpFinish2.Value)
            cReport.ParameterFields("FinishDate2").CurrentValues = valFinish2

            ' The viewer is assigned last, so it changes only when every earlier step has
            ' succeeded; btnRedo relies on this to decide which report to close.
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ' Any failure, including the empty-report exception, is shown to the user and the
            ' setup dialog is reopened so the options can be changed or the form closed.
            mSystemVariables.ErrorDialog.Show(ex, Me) 'show error message
            btnRedo.PerformClick()
        Finally
            Try
                ' The state check lets this run after a nested refresh from the Catch block has
                ' already closed the connection, and any error while closing is swallowed.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#Region "Export Stuff"
    ''' <summary>
    ''' Each handler passes the company name and the form caption as the title together with the
    ''' report currently in the viewer; the e-mail items pass True as the third argument and the
    ''' export items pass False.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
#End Region

End Class
