' Builds and shows a budget-versus-actual income report in a Crystal Reports viewer, driven by
' choices made on a setup dialog. Loading the form calls RefreshForm, which hands off to the redo
' button while no dialog has been accepted, so the dialog is shown, stored on accept and
' RefreshForm runs again. RefreshForm fills a typed dataset over the shared connection cn in three
' passes: accounts, then journal movement for a date range, then budget amounts for chosen
' periods. It then prunes rows with nothing to show and binds the dataset and its parameters to a
' new report. Failures show an error and reopen the dialog, and the menu items hand whatever
' report the viewer shows to the export helpers.
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptBudgetIncome
    ''' <summary>
    ''' Setup dialog last accepted, kept so redo reopens it with the earlier choices; while it is
    ''' Nothing, RefreshForm asks for options instead of building.
    ''' </summary>
    Private OptionsForm As frmRptBudgetIncomeSetup
    ''' <summary>
    ''' Report made by the latest RefreshForm run; it can differ from the one on screen when a later
    ''' run failed after creating it, which is why redo and closing release it separately.
    ''' </summary>
    Private cReport As crBudgetIncome

    ''' <summary>
    ''' The report is closed and the viewer disposed before finalizers are awaited and a collection
    ''' forced; any error is swallowed so the form always closes.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
            ' ignore all errors: best effort to release reports
        End Try
    End Sub

    ''' <summary>
    ''' Restores MainForm if minimized and brings it forward, leaving this report window open behind
    ''' it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog, rebuilds with the accepted options, then closes the report that was
    ''' replaced. Reached from Load through RefreshForm and after a failed build, so cancelling here
    ''' is how the user backs out of a report that could not be made.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        ' get new options
        Dim OpenOptionForm As frmRptBudgetIncomeSetup = If(OptionsForm Is Nothing, New frmRptBudgetIncomeSetup, OptionsForm)
        ' On cancel the form closes when nothing was ever accepted or nothing is displayed;
        ' otherwise the current report stays on screen with the earlier options.
        If OpenOptionForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
            Exit Sub
        End If

        ' release memory (otherwise causes errors when only 1 record to be reported: error #___.rpt)
        ' The report on screen stays open until a new one replaces it, so a failed run that is
        ' cancelled leaves it showing.
        Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
        Try
            ' Only a report not on screen is closed here, one left behind by a failed run; the
            ' displayed one stays open until RefreshForm has put its replacement in the viewer.
            If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
            ' ignore all errors: best effort to release reports
        End Try

        ' Stored before RefreshForm so that it builds instead of reopening the dialog.
        OptionsForm = OpenOptionForm
        RefreshForm()
        ' If RefreshForm failed, the viewer still holds oldReport, so this test leaves it open and
        ' showing.
        If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
    End Sub

    ''' <summary>
    ''' Styling errors are ignored so the form still loads; RefreshForm then builds the report or,
    ''' on first load, opens the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' display without the annoying silver blue toolbar
        Try
            CrystalReportViewer1.ShowLogo = False
            ' Only direct child controls of the viewer that are ToolStrips are recoloured.
            For Each c As Control In CrystalReportViewer1.Controls
                If TypeOf c Is ToolStrip Then c.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch : End Try

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds the report from OptionsForm, or opens the dialog through btnRedo when none is stored;
    ''' btnRedo calls back into this method after an accept, so the two recurse until a report is
    ''' built or the user cancels.
    ''' </summary>
    Public Sub RefreshForm()

        ' if no option form, then ask for details
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        ' determine start and end fiscal periods
        Dim StartPeriod, FinishPeriod As Integer
        ' Budget periods come from the budget date pickers, converted with the current-year or
        ' last-year fiscal calendar to match the tables read below; if neither option is checked,
        ' both stay 0.
        If OptionsForm.optCurrentYear.Checked Then
            StartPeriod = mSysFunctions.FiscalPeriod(OptionsForm.dtpStartBudget.Value)
            FinishPeriod = mSysFunctions.FiscalPeriod(OptionsForm.dtpFinishBudget.Value)
        ElseIf OptionsForm.optPreviousYear.Checked Then
            StartPeriod = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpStartBudget.Value)
            FinishPeriod = mSysFunctions.FiscalPeriodLY(OptionsForm.dtpFinishBudget.Value)
        End If
        ' The budget pass reads one column per period number, so a finish period above 12 is
        ' refused and the dialog reopened.
        If FinishPeriod > 12 Then
            MessageBox.Show("Budget Reports only allow 12 periods.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            btnRedo.PerformClick()
            Exit Sub
        End If

        ' All queries below use the shared connection cn, which the Finally block closes whether
        ' the build succeeds or fails.
        Try
            ' open connection if not already open
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' create report object and connect to datasource
            cReport = New crBudgetIncome
            Dim DBDataSet As New dsBudgetIncome

            ' Gather accounts (by asc GL Number)
            Dim SQLAccounts As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccounts WHERE (intAccType >= 4) ORDER BY intGLNumber"
            ' Both queries return the same columns in ascending GL order, so tblBudget rows follow
            ' GL number, which decides which zero row the purge loop keeps.
            Dim SQLAccountsLY As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass FROM tblAccountsLY WHERE (intAccType >= 4) ORDER BY intGLNumber"
            Dim sqAccounts As New SqlCommand
            sqAccounts.Connection = cn
            If OptionsForm.optCurrentYear.Checked Then
                sqAccounts.CommandText = SQLAccounts
            Else
                sqAccounts.CommandText = SQLAccountsLY
            End If
            ' Each account becomes one tblBudget row: columns 0 to 3 hold GL number, description,
            ' type and group code, 4 the actual amount, 5 the budget total, 6 the class text, 7
            ' the class number and 8 a heading code.
            Using reader As SqlDataReader = sqAccounts.ExecuteReader
                While reader.Read
                    Dim NewRow As DataRow = DBDataSet.tblBudget.Rows.Add()
                    NewRow(0) = CInt(reader(0))
                    NewRow(1) = CStr(reader(1))
                    NewRow(2) = CInt(reader(2))
                    NewRow(3) = CInt(reader(3))
                    ' The setup's minimum start date counts as the first period, so only a range
                    ' starting there carries the opening balance; later starts keep column 4 to
                    ' journal movement alone.
                    If OptionsForm.dtpStart.Value = OptionsForm.dtpStart.MinDate Then ' if period 1
                        NewRow(4) = CDec(reader(4)) ' opening balance
                    Else
                        NewRow(4) = 0D ' not applicable
                    End If
                    NewRow(5) = 0D ' future range
                    NewRow(6) = mSysFunctions.AccountClass(CInt(reader(5)))
                    NewRow(7) = CInt(reader(5))

                    ' Flag headings to be displayed:
                    Select Case CInt(reader(5))
                        ' Heading codes are 1 for cost of sales, 3 interest, 4 tax, else 0 for
                        ' revenue and 2 for expense; an account of any other type gets no code.
                        Case Is = PL_AccountClass.CostOfSales
                            NewRow(8) = 1
                        Case Is = PL_AccountClass.Interest
                            NewRow(8) = 3
                        Case PL_AccountClass.Tax
                            NewRow(8) = 4
                        Case Else
                            If CInt(reader(2)) = PL_AccountType.Revenue Then
                                NewRow(8) = 0
                            ElseIf CInt(reader(2)) = PL_AccountType.Expense Then
                                NewRow(8) = 2
                            End If
                    End Select
                End While
                reader.Close()
            End Using
            ' Throwing lands in the Catch below, which shows the message and reopens the setup
            ' dialog.
            If DBDataSet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' step through rows and get movement per account by start and finish dates
            Dim TSales_Done As Boolean = False
            ' One flag per heading category, in the same order as the Select Case on class and
            ' type. A flag turns True once any account in that category has journal movement or a
            ' nonzero budget, and the purge loop keeps one zero row for each category whose flag
            ' is still False.
            Dim CS_GroupCodeDone As Boolean = False
            Dim TCOS_Done As Boolean = False
            Dim TGP_Done As Boolean = False
            Dim TExp_Done As Boolean = False
            Dim sqMovement As New SqlCommand
            sqMovement.Connection = cn
            If OptionsForm.optCurrentYear.Checked Then
                ' Sums journal amounts per GL account for journals dated from dtpStart to
                ' dtpFinish inclusive; the LY text reads the last-year journal tables.
                sqMovement.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) GROUP BY tblJournalEnt.intGLNumber"
            Else
                sqMovement.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) GROUP BY tblJournalEntLY.intGLNumber"
            End If
            sqMovement.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            sqMovement.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
            Using reader As SqlDataReader = sqMovement.ExecuteReader
                While reader.Read
                    Dim GLNumber As Integer = CInt(reader(0))
                    Dim Amount As Decimal = CDec(reader(1))
                    ' Each summed GL number is matched by scanning every account row; GL numbers
                    ' missing from the account list, such as types below 4, are dropped.
                    For Each dr As DataRow In DBDataSet.tblBudget.Rows
                        If CInt(dr(0)) = GLNumber Then
                            ' Movement is added to column 4, so a first-period range shows opening
                            ' balance plus movement, e.g. opening 1,000 and movement 250 gives
                            ' 1,250.
                            dr(4) = CDec(dr(4)) + Amount

                            ' Turn on heading flag (NB only relevant for first account of each type as all 
                            ' other detail accounts will recall their own group headings, which flag is in fact ignored)
                            Select Case CInt(dr(7))
                                ' The flag is set for any account with a journal total, even one
                                ' that nets to zero.
                                Case Is = PL_AccountClass.CostOfSales
                                    If Not CS_GroupCodeDone Then CS_GroupCodeDone = True
                                Case Is = PL_AccountClass.Interest
                                    If Not TGP_Done Then TGP_Done = True
                                Case PL_AccountClass.Tax
                                    If Not TExp_Done Then TExp_Done = True
                                Case Else
                                    If CInt(dr(2)) = PL_AccountType.Revenue Then
                                        If Not TSales_Done Then TSales_Done = True
                                    ElseIf CInt(dr(2)) = PL_AccountType.Expense Then
                                        If Not TCOS_Done Then TCOS_Done = True
                                    End If
                            End Select
                        End If
                    Next
                End While
                reader.Close()
            End Using

            ' get budget values per account for start and end budget periods
            Dim sqBudget As New SqlCommand
            sqBudget.Connection = cn
            If OptionsForm.optCurrentYear.Checked Then
                ' SELECT * is read by column position below, so the table's column order is what
                ' maps a period number to a value.
                sqBudget.CommandText = "SELECT * FROM tblAcctBudgets WHERE intGLNumber = @SQGLNumber"
            Else
                sqBudget.CommandText = "SELECT * FROM tblAcctBudgetsLY WHERE intGLNumber = @SQGLNumber"
            End If
            For Each row As DataRow In DBDataSet.tblBudget.Rows
                Dim AccountTotal As Decimal = 0
                ' The same command is reused for every account, so the previous parameter must be
                ' cleared first.
                sqBudget.Parameters.Clear()
                sqBudget.Parameters.AddWithValue("@SQGLNumber", CInt(row(0)))
                Using reader As SqlDataReader = sqBudget.ExecuteReader
                    While reader.Read
                        ' Adds the columns at ordinals StartPeriod to FinishPeriod, e.g. periods 3
                        ' to 5 sum reader(3), reader(4) and reader(5); if an account has several
                        ' budget rows, each one is added.
                        For ctr As Integer = StartPeriod To FinishPeriod
                            AccountTotal += CDec(reader(ctr))
                        Next
                    End While
                    reader.Close()
                End Using
                ' An account with no budget row gets 0 here.
                row(5) = AccountTotal

                ' Turn on heading flag (NB only relevant for first account of each type as all 
                ' other detail accounts will recall their own group headings, which flag is in fact ignored)
                ' Heading flag also not required if no amounts exist on account
                If AccountTotal <> 0 Then
                    Select Case CInt(row(7))
                        Case Is = PL_AccountClass.CostOfSales
                            If Not CS_GroupCodeDone Then CS_GroupCodeDone = True
                        Case Is = PL_AccountClass.Interest
                            If Not TGP_Done Then TGP_Done = True
                        Case PL_AccountClass.Tax
                            If Not TExp_Done Then TExp_Done = True
                        Case Else
                            If CInt(row(2)) = PL_AccountType.Revenue Then
                                If Not TSales_Done Then TSales_Done = True
                            ElseIf CInt(row(2)) = PL_AccountType.Expense Then
                                If Not TCOS_Done Then TCOS_Done = True
                            End If
                    End Select
                End If
            Next

            ' now remove zero rows (note descending loop)
            ' E.g. Sales values will have opening balances even if no budgets for that period and no journals yet passed.
            ' Group headings also not inserted for zero values
            For xCtr As Integer = DBDataSet.tblBudget.Rows.Count - 1 To 0 Step -1
                ' Rows are visited from the end so RemoveAt never shifts a row not yet checked. A
                ' row with zero actual and zero budget is kept, and its flag set, only if its
                ' category has no activity yet; being scanned backward, the kept row is that
                ' category's highest GL number.
                Dim Purge As Boolean = False
                Dim dr As DataRow = DBDataSet.tblBudget.Rows(xCtr)
                ' Opening balances never set the flags, so a category whose only nonzero row comes
                ' from an opening balance still keeps one zero row.
                If CDec(dr(4)) = 0 And CDec(dr(5)) = 0 Then
                    Select Case CInt(dr(7))
                        Case Is = PL_AccountClass.CostOfSales
                            If Not CS_GroupCodeDone Then
                                CS_GroupCodeDone = True
                                Purge = False
                            Else
                                Purge = True
                            End If
                        Case Is = PL_AccountClass.Interest
                            If Not TGP_Done Then
                                TGP_Done = True
                                Purge = False
                            Else
                                Purge = True
                            End If
                        Case PL_AccountClass.Tax
                            If Not TExp_Done Then
                                TExp_Done = True
                                Purge = False
                            Else
                                Purge = True
                            End If
                        Case Else
                            If CInt(dr(2)) = PL_AccountType.Revenue Then
                                If Not TSales_Done Then
                                    TSales_Done = True
                                    Purge = False
                                Else
                                    Purge = True
                                End If
                            ElseIf CInt(dr(2)) = PL_AccountType.Expense Then
                                If Not TCOS_Done Then
                                    TCOS_Done = True
                                    Purge = False
                                Else
                                    Purge = True
                                End If
                            Else
                                ' A zero row of any other type is always removed.
                                Purge = True
                            End If
                    End Select
                    If Purge Then DBDataSet.tblBudget.Rows.RemoveAt(xCtr)
                End If
            Next

            ' Checked again because the purge can leave nothing to report.
            If DBDataSet.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            ' set report data source
            cReport.SetDataSource(DBDataSet)

            ' Set parameter fields and database connection
            Dim CoNameParam As New ParameterValues
            CoNameParam.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = CoNameParam
            Dim StartParam As New ParameterValues
            StartParam.AddValue(OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = StartParam
            Dim FinishParam As New ParameterValues
            FinishParam.AddValue(OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = FinishParam
            Dim BudgetStartParam As New ParameterValues
            ' Budget bounds go to the report as full month names, e.g. a date in March becomes
            ' "March" in the current culture.
            BudgetStartParam.AddValue(Format(OptionsForm.dtpStartBudget.Value, "MMMM"))
            cReport.ParameterFields("BudgetStart").CurrentValues = BudgetStartParam
            Dim BudgetFinishParam As New ParameterValues
            BudgetFinishParam.AddValue(Format(OptionsForm.dtpFinishBudget.Value, "MMMM"))
            cReport.ParameterFields("BudgetFinish").CurrentValues = BudgetFinishParam

            ' finally show report
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ' Reopening the dialog runs btnRedo, and on accept RefreshForm again, from inside this
            ' handler.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' State 0 is ConnectionState.Closed, so any other state is closed; errors while
                ' closing are ignored.
                If cn.State <> 0 Then cn.Close()
            Catch : End Try
        End Try
    End Sub
  ''' <summary>
  ''' Each handler names the output after the current company name and this form's caption, joined
  ''' by " - ", and passes the report now in the viewer.
  ''' </summary>
  Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_PDF.Click
    clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
  End Sub

  Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Excel.Click
    clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
  End Sub

  Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Word.Click
    clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
  End Sub

  ''' <summary>
  ''' The export items differ from the email items above only in passing False instead of True as
  ''' the third argument.
  ''' </summary>
  Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_PDF.Click
    clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
  End Sub

  Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Excel.Click
    clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
  End Sub

  Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Word.Click
    clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
  End Sub
End Class
