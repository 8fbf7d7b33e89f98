' Builds an income statement from SQL Server account and journal tables and shows it as a crIncome
' report in a Crystal Reports viewer. The options dialog held in OptionsForm supplies the year
' source (current, previous or a history year), the date range and the history year ID.
' RefreshForm reads those options, loads the accounts into a dsBalSheet table and adds journal
' sums for the range. It then prunes zero rows, marks summary totals and binds the table to a new
' report. Load calls RefreshForm, which opens the dialog through btnRedo when no options exist
' yet, and btnRedo calls RefreshForm again after OK, so the two methods drive each other. The
' export and email menu items pass whatever report the viewer currently shows to shared export
' routines.
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Data
Imports NorreLio.MelroNor.clExportReports
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmRptIncome
#Region "Infrastructure"

    ''' <summary>
    ''' Options dialog kept after its first OK, so later reruns reopen it with the earlier choices;
    ''' Nothing means no options have been accepted yet, and RefreshForm then asks for options
    ''' instead of querying.
    ''' </summary>
    Private OptionsForm As frmRptIncomeSetup

    ''' <summary>
    ''' Most recently built report. It can differ from the viewer's ReportSource when a build fails
    ''' after the report object is created, which is why btnRedo compares the two before closing
    ''' anything.
    ''' </summary>
    Private cReport As crIncome

#End Region

#Region "Form Events"
    ''' <summary>
    ''' Closes the last built report and disposes the viewer; any exception is swallowed, so a
    ''' failing cleanup does not stop the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        Try

            'close the report
            If Not cReport Is Nothing Then
                cReport.Close()
            End If

            CrystalReportViewer1.Dispose()
            ' Runs pending finalizers first and then forces a collection after the report is
            ' closed and the viewer disposed.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Restores the main form if it is minimised and brings it forward; this form stays open behind
    ''' it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Shows the options dialog, reusing the saved one so earlier choices remain. On cancel the
    ''' form closes only if nothing has been configured or shown yet; otherwise the current report
    ''' stays. On OK the options are saved and the report is rebuilt.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim frmOptions As frmRptIncomeSetup

        If OptionsForm Is Nothing Then
            frmOptions = New frmRptIncomeSetup   'open the options screen
        Else
            frmOptions = OptionsForm
        End If

        If frmOptions.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' Or evaluates both sides. The form closes when either no options were ever saved or
            ' the viewer is empty, for example on a first-time cancel reached from Load or after a
            ' failed first build.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                'If the options have not been set at all before then close
                Me.Close()
            Else
                'there is a report there already, so just do nothing
            End If
        Else
            'Close the open report
            Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
            Try
                ' A previous report not on screen is closed before RefreshForm builds a new one;
                ' the one on screen is closed once a new one replaces it, so a failed run that is
                ' cancelled leaves it showing.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then
                    cReport.Close()
                End If
                ' Forces a collection after a superseded report is closed; any failure is ignored
                ' so the rebuild below still runs.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            'set the default view options
            OptionsForm = frmOptions

            'refresh the form
            RefreshForm()
            ' The previously shown report is closed only once the viewer has switched to the new
            ' one. If RefreshForm failed, the viewer still points at oldReport and it is left
            ' open.
            If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If

    End Sub

    ''' <summary>
    ''' Styles the viewer and then builds the report. With no options saved yet, RefreshForm opens
    ''' the options dialog first, and a cancel there closes the form.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            CrystalReportViewer1.ShowLogo = False

            'Colour all the toolstrips in the reportviewer to match the obberen form
            For Each ctl As Control In Me.CrystalReportViewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ' Only ToolStrip children of the viewer get the fixed colour; any error while
                    ' styling is ignored so the report still loads.
                    ctl.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next
        Catch
        End Try

        'Refresh all the reports items
        RefreshForm()

    End Sub

#End Region

#Region "Form Control"

    ''' <summary>
    ''' Rebuilds the report from the saved options. Without options it defers to btnRedo, which
    ''' shows the dialog and, on OK, calls back into this method. On any failure, including a blank
    ''' result, the error is shown and the dialog is reopened through btnRedo; the connection is
    ''' closed on every path.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            'Make sure the connection to the database is open
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A new report object is stored in cReport before any query runs, so a failure below
            ' leaves an unshown report, which btnRedo closes on the next OK.
            cReport = New crIncome
            Dim dsIS As New dsBalSheet

            ' The three account queries differ only in source table, and the history query also
            ' filters by year ID. Only account types 4 and above are read. The ordering by type,
            ' class and GL number places related rows next to each other, which the pruning and
            ' summary passes below depend on.
            Dim strSQLselect As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass " & _
                                         "FROM tblAccounts " & _
                                         "WHERE (intAccType >= 4) " & _
                                         "ORDER BY intAccType, intAccClass, intGLNumber"
            Dim strSQLselectLY As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass " & _
                                           "FROM tblAccountsLY " & _
                                           "WHERE (intAccType >= 4) " & _
                                           "ORDER BY intAccType, intAccClass, intGLNumber"
            Dim strSQLselectHist As String = "SELECT intGLNumber, strDesc, intAccType, intGroupCode, decOpenBalance, intAccClass " & _
                                             "FROM tblAccountsHist " & _
                                             "WHERE (intAccType >= 4) " & _
                                             "AND (uidYearID = @SQuidYearID) " & _
                                             "ORDER BY intAccType, intAccClass, intGLNumber"

            Dim cm As New SqlCommand
            cm.Connection = cn
            ' The same three option buttons choose the source here and for the journal query
            ' below, so accounts and movements always come from the same year.
            If OptionsForm.optCurrentYear.Checked = True Then
                cm.CommandText = strSQLselect
            ElseIf OptionsForm.optPreviousYear.Checked = True Then
                cm.CommandText = strSQLselectLY
            ElseIf OptionsForm.optHistoryYear.Checked = True Then
                cm.CommandText = strSQLselectHist
                cm.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            Using dtAccountTypesR As SqlDataReader = cm.ExecuteReader
                While dtAccountTypesR.Read
                    'add the account to the table
                    Dim dtAccountTypesRp As DataRow = dsIS.tblBalSheet.Rows.Add()
                    ' Cells are filled by position in the dsBalSheet row. Columns 7 and 8 are
                    ' zeroed here and filled later by the summary pass.
                    dtAccountTypesRp(0) = CType(dtAccountTypesR(0), Integer)                             'intGLNumber/intAccNo
                    dtAccountTypesRp(1) = CType(dtAccountTypesR(1), String)                             'strDesc
                    dtAccountTypesRp(2) = CType(dtAccountTypesR(2), Integer)                             'intAccType
                    dtAccountTypesRp(3) = CType(dtAccountTypesR(3), Integer)                             'intGroupCode/True-Summary 
                    ' The opening balance is used only when the start picker is at its minimum
                    ' date. For any later start, column 4 begins at zero and ends up holding only
                    ' the journal movements within the range.
                    If OptionsForm.dtpStart.Value = OptionsForm.dtpStart.MinDate Then
                        dtAccountTypesRp(4) = CType(dtAccountTypesR(4), Decimal)                         'decClosingbalance
                    Else 'Exclude opening balances as they fall within the date range
                        dtAccountTypesRp(4) = 0D
                    End If
                    ' Column 5 takes the display name of the class; column 6 keeps the raw class
                    ' number, which every later class test reads.
                    dtAccountTypesRp(5) = mSysFunctions.AccountClass(CType(dtAccountTypesR(5), Integer)) 'Account Class
                    dtAccountTypesRp(6) = CType(dtAccountTypesR(5), Integer)                             'intAccClass
                    dtAccountTypesRp(7) = 0                                                              'Summary totals
                    dtAccountTypesRp(8) = 0D                                                             'Summary totals
                    ' Column 9 orders the report sections: revenue 0, cost of sales 1, expense 2,
                    ' interest 3, tax 4. Class takes precedence over type, so an expense account
                    ' in the tax class gets 4. A row that matches none of the three classes and is
                    ' neither revenue nor expense gets no value here.
                    Select Case CType(dtAccountTypesR(5), Integer)
                        Case PL_AccountClass.CostOfSales
                            dtAccountTypesRp(9) = 1
                        Case PL_AccountClass.Interest
                            dtAccountTypesRp(9) = 3
                        Case PL_AccountClass.Tax
                            dtAccountTypesRp(9) = 4
                        Case Else
                            If CType(dtAccountTypesR(2), Integer) = PL_AccountType.Revenue Then
                                dtAccountTypesRp(9) = 0
                            ElseIf CType(dtAccountTypesR(2), Integer) = PL_AccountType.Expense Then
                                dtAccountTypesRp(9) = 2
                            End If
                    End Select
                End While
                dtAccountTypesR.Close()
            End Using

            ' Checked before the journal work, so an empty account list stops early; the exception
            ' reaches the Catch below, which shows it and reopens the options.
            If dsIS.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'Determine what accounts need to be totalled
            Dim blnIncome As Boolean = False
            ' One flag and one total per category. Interest-class amounts go to decTotalCOGS and
            ' blnCOGS, and Tax-class amounts to decTotalOpex and blnOpex. Revenue and expense are
            ' summed only for rows outside the three named classes.
            Dim blnExpenses As Boolean = False
            Dim blnCOS As Boolean = False
            Dim blnCOGS As Boolean = False
            Dim blnOpex As Boolean = False
            Dim decTotalIncome As Decimal = 0 'Total Revenue - this is all Revenue (Income and Other Income)
            Dim decTotalExpense As Decimal = 0 'Total Expenses - this is all Expense (Cost of Sales, Operations Expense and Other Expense)
            Dim decTotalCOS As Decimal = 0 'Total Cost of Sales
            Dim decTotalCOGS As Decimal = 0 'Total Cost of Goods
            Dim decTotalOpex As Decimal = 0 'Total Operating Expense

            'Query the database for Income Statement figures
            Dim cmJournal As New SqlCommand
            cmJournal.Connection = cn
            If OptionsForm.optCurrentYear.Checked = True Then
                ' Sums journal entry amounts per GL account for journals dated within the
                ' inclusive start to finish range. The history variant also matches the year ID,
                ' both in the join and in the filter.
                cmJournal.CommandText = "SELECT tblJournalEnt.intGLNumber, SUM(tblJournalEnt.decAmount) " & _
                                        "FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                        "WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQFinish) " & _
                                        "GROUP BY tblJournalEnt.intGLNumber"
            ElseIf OptionsForm.optPreviousYear.Checked = True Then
                cmJournal.CommandText = "SELECT tblJournalEntLY.intGLNumber, SUM(tblJournalEntLY.decAmount) " & _
                                        "FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                        "WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQFinish) " & _
                                        "GROUP BY tblJournalEntLY.intGLNumber"
            ElseIf OptionsForm.optHistoryYear.Checked = True Then
                cmJournal.CommandText = "SELECT tblJournalEntHist.intGLNumber, SUM(tblJournalEntHist.decAmount) " & _
                                        "FROM tblJournalEntHist INNER JOIN tblJournalHist ON tblJournalEntHist.lngJourID = tblJournalHist.lngJourID AND tblJournalEntHist.uidYearID = tblJournalHist.uidYearID " & _
                                        "WHERE (tblJournalHist.dteJournalDate >= @SQStart) AND (tblJournalHist.dteJournalDate <= @SQFinish) AND (tblJournalEntHist.uidYearID = @SQuidYearID) " & _
                                        "GROUP BY tblJournalEntHist.intGLNumber"
                cmJournal.Parameters.AddWithValue("@SQuidYearID", OptionsForm.uidYearID)
            End If
            cmJournal.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmJournal.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)

            'get the debit and credit totals for each account in the database
            Using tblJounalR As SqlDataReader = cmJournal.ExecuteReader
                While tblJounalR.Read
                    Dim intGLNumber As Integer = CType(tblJounalR(0), Integer)
                    Dim decAmount As Decimal = CType(tblJounalR(1), Decimal)
                    ' Each summed amount is added to every account row with that GL number, found
                    ' by a full scan of the table. A GL number that has journal entries but no
                    ' matching account row is ignored.
                    For Each idr As DataRow In dsIS.tblBalSheet.Rows
                        If CType(idr(0), Integer) = intGLNumber Then
                            ' The category totals collect only journal movements, not opening
                            ' balances, so a category can hold non-zero rows and still have a zero
                            ' total.
                            idr(4) = CType(idr(4), Decimal) + decAmount
                            'Add Account Types
                            Select Case CType(idr(6), Integer)
                                Case PL_AccountClass.CostOfSales
                                    decTotalCOS = decTotalCOS + decAmount
                                    If blnCOS = False Then blnCOS = True
                                Case PL_AccountClass.Interest
                                    decTotalCOGS = decTotalCOGS + decAmount
                                    If blnCOGS = False Then blnCOGS = True
                                Case PL_AccountClass.Tax
                                    decTotalOpex = decTotalOpex + decAmount
                                    If blnOpex = False Then blnOpex = True
                                Case Else
                                    If CType(idr(2), Integer) = PL_AccountType.Revenue Then
                                        decTotalIncome = decTotalIncome + decAmount
                                        If blnIncome = False Then blnIncome = True
                                    ElseIf CType(idr(2), Integer) = PL_AccountType.Expense Then
                                        decTotalExpense = decTotalExpense + decAmount
                                        If blnExpenses = False Then blnExpenses = True
                                    End If
                            End Select
                        End If
                    Next idr
                End While
                tblJounalR.Close()
            End Using

            'Remove any zero credit/debit accounts
            If decTotalCOS = 0 Then blnCOS = False
            ' From here on, a flag is True only when its category's journal total is non-zero. The
            ' prune pass then reads a False flag as meaning that no zero row has been kept yet for
            ' that category.
            If decTotalCOGS = 0 Then blnCOGS = False
            If decTotalOpex = 0 Then blnOpex = False
            If decTotalIncome = 0 Then blnIncome = False
            If decTotalExpense = 0 Then blnExpenses = False

            ' Walks backwards so RemoveAt does not shift rows still to be visited. Only
            ' zero-balance rows are candidates. A category with a non-zero total loses all of its
            ' zero rows; in a zero-total category the first zero row met is kept, which is the
            ' last in sort order. Example: revenue rows A, B and C, all zero with no movement,
            ' keep C; if B had 500 of movement, A and C go. Zero rows of any other type are always
            ' removed.
            For i As Integer = dsIS.tblBalSheet.Rows.Count - 1 To 0 Step -1
                Dim blnDelete As Boolean = False
                Dim idr As DataRow = dsIS.tblBalSheet.Rows(i)
                If CType(idr(4), Decimal) = 0 Then
                    Select Case CType(idr(6), Integer)
                        Case PL_AccountClass.CostOfSales
                            If blnCOS = False Then
                                blnCOS = True
                                blnDelete = False
                            Else
                                blnDelete = True
                            End If
                        Case PL_AccountClass.Interest
                            If blnCOGS = False Then
                                blnCOGS = True
                                blnDelete = False
                            Else
                                blnDelete = True
                            End If
                        Case PL_AccountClass.Tax
                            If blnOpex = False Then
                                blnOpex = True
                                blnDelete = False
                            Else
                                blnDelete = True
                            End If
                        Case Else
                            If CType(idr(2), Integer) = PL_AccountType.Revenue Then
                                If blnIncome = False Then
                                    blnIncome = True
                                    blnDelete = False
                                Else
                                    blnDelete = True
                                End If
                            ElseIf CType(idr(2), Integer) = PL_AccountType.Expense Then
                                If blnExpenses = False Then
                                    blnExpenses = True
                                    blnDelete = False
                                Else
                                    blnDelete = True
                                End If
                            Else
                                blnDelete = True
                            End If
                    End Select
                End If

                'Now delete anything that needs to be
                If blnDelete = True Then dsIS.tblBalSheet.Rows.RemoveAt(i)
            Next

            'Calculate the Summary Processing
            Dim blnSummary As Boolean = False
            Dim lngLastGroup As Integer = -1
            Dim decSumTotalTotal As Decimal = 0
            ' Column 3 marks group codes. A run of adjacent code-2 rows in the same class is
            ' totalled, and the last row of the run gets column 7 = 1 and column 8 = the run's
            ' sum. Example: class 10 rows with codes and balances 0 (100), 2 (30), 2 (20), 0 (5)
            ' give the third row column 7 = 1 and column 8 = 50.
            For i2 As Integer = 0 To dsIS.tblBalSheet.Rows.Count - 1
                Dim idrc As DataRow = dsIS.tblBalSheet.Rows(i2)
                'Set Variables
                If i2 = 0 Then
                    lngLastGroup = CType(idrc(6), Integer)
                End If
                ' A run ends at a row that is not code 2, or at a code-2 row in another class, and
                ' the total is written to the previous row. i2 - 1 is at least 0 here because
                ' blnSummary only becomes True after a row has been seen. In the other branch, a
                ' code-1 row copies its balance into column 8 of the row before it, or into itself
                ' when it is first. A code-1 row that ends a run does not make this copy.
                If blnSummary = True And (CType(idrc(3), Integer) <> 2 Or (CType(idrc(3), Integer) = 2 And CType(idrc(6), Integer) <> lngLastGroup)) Then
                    'Set last entered row to show total symbol
                    With dsIS.tblBalSheet.Rows(i2 - 1)
                        .Item(7) = 1
                        .Item(8) = decSumTotalTotal
                    End With
                    'Reset all summary variables
                    blnSummary = False
                    decSumTotalTotal = 0
                ElseIf CType(idrc(3), Integer) = 1 Then
                    'Add the balance for the group total
                    dsIS.tblBalSheet.Rows(IIf(i2 = 0, 0, i2 - 1)).Item(8) = CType(idrc(4), Decimal)
                End If
                If CType(idrc(3), Integer) = 2 Then 'set all summary variables
                    blnSummary = True
                    decSumTotalTotal += CType(idrc(4), Decimal)
                End If
                ' The class is kept per row so the next row can tell whether a code-2 run has
                ' moved into another class.
                lngLastGroup = CType(idrc(6), Integer)
            Next
            ' Closes a run that reaches the last row. The column 7 check leaves alone a row that
            ' has already been marked.
            If blnSummary = True Then
                Dim idrl As DataRow = dsIS.tblBalSheet.Rows(dsIS.tblBalSheet.Rows.Count - 1)
                If CType(idrl(7), Integer) = 0 Then
                    idrl(7) = 1
                    idrl(8) = decSumTotalTotal
                End If
            End If

            ' Pruning can empty the table when every remaining row was a zero balance of a type
            ' other than revenue or expense, so the blank check is repeated.
            If dsIS.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            'In addition send the name of the company
            cReport.SetDataSource(dsIS)

            'set values in the company name 
            Dim paraCoName As New ParameterValues
            ' The parameters come from the same options that drove the queries, so the printed
            ' company name and dates match the range that was summed.
            paraCoName.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = paraCoName

            Dim paraStartDate As New ParameterValues
            paraStartDate.AddValue(OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = paraStartDate

            Dim paraFinishDate As New ParameterValues
            paraFinishDate.AddValue(OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = paraFinishDate

            'display the report
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ' Any failure, NoDataFoundException included, is reported and the options dialog is
            ' reopened. When this run was started from btnRedo, the dialog opens nested inside
            ' that handler.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closes the connection whether or not the build succeeded; a failure to close is
                ' ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

#End Region

#Region "Export and Email Functions"

    ''' <summary>
    ''' Each menu item passes a title made of the company name and the form caption, together with
    ''' the report the viewer currently shows. Email items pass True as the third argument and
    ''' export items pass False; apart from the format, the six handlers are the same.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Same call as the matching email handler, with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

#End Region

End Class
