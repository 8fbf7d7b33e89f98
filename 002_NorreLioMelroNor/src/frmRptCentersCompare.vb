' Builds and shows a report that compares, for each centre picked on a setup dialog, actual posted
' amounts per general-ledger account against budget totals summed over a chosen range of periods.
' Control starts in Load, which calls RefreshForm. With no options stored yet, RefreshForm clicks
' Redo, and Redo shows the setup dialog and, on OK, stores it and calls RefreshForm again.
' RefreshForm runs two queries per selected centre on the connection cn, fills a typed dataset,
' sets the report parameters and hands the report to the viewer. Any failure shows the error and
' sends control back through Redo, so the user can change the options or cancel.
Option Explicit On

Imports NorreLio.Obberen.Common.Settings.mSysFunctions
Imports NorreLio.Obberen.Common.Settings.mSysVariables
Imports NorreLio.Obberen.Common.Settings
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Public Class frmRptCentersCompare
    ''' <summary>
    ''' Setup dialog from the last accepted run. It stays Nothing until the first OK and is then
    ''' reused, so a Redo shows the previous choices. RefreshForm reads every option from this
    ''' form's controls.
    ''' </summary>
    Dim OptionsForm As frmRptCentersCompareSetup
    ''' <summary>
    ''' Report built by the most recent RefreshForm. It may differ from the one the viewer shows
    ''' when a run failed after building it; btnRedo and FormClosing close it.
    ''' </summary>
    Dim cReport As crCentersCompare

    ''' <summary>
    ''' Releases the report and viewer when the form closes. Any exception is swallowed so that a
    ''' cleanup failure never stops the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If cReport IsNot Nothing Then
                cReport.Close()
            End If
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main window if it is minimized and brings it forward; this report form stays
    ''' open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the stored setup dialog when there is one, so earlier choices reappear, and creates a
    ''' fresh one only on the first run.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim SetupForm As frmRptCentersCompareSetup = If(OptionsForm Is Nothing, New frmRptCentersCompareSetup, OptionsForm)
        If SetupForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes only when there is nothing to show: no options accepted
            ' yet, or no report in the viewer. Otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close() : Exit Sub
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
            Try
                ' When cReport is not the viewer's report, a previous run built it and then failed
                ' before showing it, so nothing else will close it.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then
                    cReport.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is stored before RefreshForm runs because RefreshForm reads everything
            ' from OptionsForm.
            OptionsForm = SetupForm
            Call RefreshForm() ' redo report with new parameters
            ' If the run succeeded, the viewer now holds the new report, and the old one it
            ' displaced is closed here. If the run failed, the viewer still holds oldReport and it
            ' stays open.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides the viewer logo and recolours its tool strips; a styling failure is ignored. On first
    ''' load OptionsForm is Nothing, so the RefreshForm call below opens the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf ctl Is ToolStrip Then ctl.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch : End Try
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds the report from OptionsForm: it turns the budget dates into period numbers, runs a
    ''' budget query and an actuals query for each selected centre, adds rows to dsCentersCompare,
    ''' then binds the data and parameters.
    ''' </summary>
    Sub RefreshForm()
        ' Without options, clicking Redo shows the dialog, and on OK Redo calls back into this
        ' method, so this call simply ends.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub
        Dim StartBudgetPeriod As Integer = 0
        Dim FinishBudgetPeriod As Integer = 0
        ' Each budget date is turned into a period number through FiscalPeriod for the current
        ' year or FiscalPeriodLY for the previous year, matching the tables queried below.
        If OptionsForm.optCurrentYear.Checked Then ' Current Year
            StartBudgetPeriod = FiscalPeriod(OptionsForm.dtpStartBudget.Value)
            FinishBudgetPeriod = FiscalPeriod(OptionsForm.dtpFinishBudget.Value)
        ElseIf OptionsForm.optPreviousYear.Checked Then ' Previous Year
            StartBudgetPeriod = FiscalPeriodLY(OptionsForm.dtpStartBudget.Value)
            FinishBudgetPeriod = FiscalPeriodLY(OptionsForm.dtpFinishBudget.Value)
        End If
        ' The budget table has only twelve period columns per side, so a finish period above 12
        ' would index past them. Only the finish period is checked here.
        If FinishBudgetPeriod > 12 Then
            MessageBox.Show("Budget Reports only allow 12 periods.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Shows the dialog again and abandons this run before the connection is opened.
            btnRedo.PerformClick() : Exit Sub
        End If

        Try
            ' The shared connection is opened only if needed; the Finally block closes it after
            ' every run that reaches this point.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' A new report object is built on each run; the previous one is left for btnRedo to
            ' close once the viewer lets it go.
            cReport = New crCentersCompare
            Dim ds As New dsCentersCompare
            ' The location text is a backslash-separated path of centre levels, and its part count
            ' picks the level. Example: "A\B" splits into two parts, so the filters use strLvl1 =
            ' A, strLvl2 = B and strLvl3 = the selected item. Empty text is handled first as the
            ' head-office case.
            Dim SplitCentre() As String = Split(OptionsForm.txtLoc.Text, "\")

            ' Each selected list item names a centre one level below the location path. Budget and
            ' actual totals are computed separately for each item.
            For Each lvItem As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                Dim cmdTemp As SqlCommand = New SqlCommand
                cmdTemp.Connection = cn

                Dim strSQL As String
                ' The budget sums restart at zero for each centre.
                Dim decSumBudgetR As Decimal = 0 : Dim decSumBudgetE As Decimal = 0
                If OptionsForm.optCurrentYear.Checked Then
                    ' Column order matters: the reader reads indexes 0–11 as revenue periods 1–12,
                    ' 12–23 as expense periods 1–12, and 24 and 25 as the revenue and expense
                    ' budget flags.
                    strSQL = "SELECT decPeriod1R, decPeriod2R, decPeriod3R, decPeriod4R, decPeriod5R, decPeriod6R, decPeriod7R, decPeriod8R, decPeriod9R, " & _
                                    "decPeriod10R, decPeriod11R, decPeriod12R, decPeriod1E, decPeriod2E, decPeriod3E, decPeriod4E, decPeriod5E, " & _
                                    "decPeriod6E, decPeriod7E, decPeriod8E, decPeriod9E, decPeriod10E, decPeriod11E, decPeriod12E, bitBudgetR, bitBudgetE FROM tblCenters "
                Else
                    ' The previous-year table is queried with the same column order, so the same
                    ' indexes apply.
                    strSQL = "SELECT decPeriod1R, decPeriod2R, decPeriod3R, decPeriod4R, decPeriod5R, decPeriod6R, decPeriod7R, decPeriod8R, decPeriod9R, " & _
                                    "decPeriod10R, decPeriod11R, decPeriod12R, decPeriod1E, decPeriod2E, decPeriod3E, decPeriod4E, decPeriod5E, " & _
                                    "decPeriod6E, decPeriod7E, decPeriod8E, decPeriod9E, decPeriod10E, decPeriod11E, decPeriod12E, bitBudgetR, bitBudgetE FROM tblCentersLY "
                End If

                ' The budget filter sets every deeper level to NULL, so only the centre's own
                ' budget row matches and not the rows of centres beneath it.
                If Len(OptionsForm.txtLoc.Text) = 0 Then
                    ' At Head Office level
                    strSQL += "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NULL) AND (strLvl3 IS NULL) AND (strLvl4 IS NULL) AND (strLvl5 IS NULL)"
                    cmdTemp.CommandText = strSQL
                    cmdTemp.Parameters.AddWithValue("@SQLevel1", lvItem.Text)
                ElseIf SplitCentre.Length = 1 Then
                    ' At level 1
                    strSQL += "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NULL) AND (strLvl4 IS NULL) AND (strLvl5 IS NULL)"
                    cmdTemp.CommandText = strSQL
                    cmdTemp.Parameters.AddWithValue("@SQLevel1", SplitCentre(0))
                    cmdTemp.Parameters.AddWithValue("@SQLevel2", lvItem.Text)
                ElseIf SplitCentre.Length = 2 Then
                    ' At level 2
                    strSQL += "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NULL) AND (strLvl5 IS NULL)"
                    cmdTemp.CommandText = strSQL
                    cmdTemp.Parameters.AddWithValue("@SQLevel1", SplitCentre(0))
                    cmdTemp.Parameters.AddWithValue("@SQLevel2", SplitCentre(1))
                    cmdTemp.Parameters.AddWithValue("@SQLevel3", lvItem.Text)
                ElseIf SplitCentre.Length = 3 Then
                    ' At level 3
                    strSQL += "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) " & _
                              "AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NULL)"
                    cmdTemp.CommandText = strSQL
                    cmdTemp.Parameters.AddWithValue("@SQLevel1", SplitCentre(0))
                    cmdTemp.Parameters.AddWithValue("@SQLevel2", SplitCentre(1))
                    cmdTemp.Parameters.AddWithValue("@SQLevel3", SplitCentre(2))
                    cmdTemp.Parameters.AddWithValue("@SQLevel4", lvItem.Text)
                Else
                    ' At level 4
                    strSQL += "WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) " & _
                              "AND (strLvl4 = @SQLevel4) AND (strLvl5 = @SQLevel5)"
                    cmdTemp.CommandText = strSQL
                    cmdTemp.Parameters.AddWithValue("@SQLevel1", SplitCentre(0))
                    cmdTemp.Parameters.AddWithValue("@SQLevel2", SplitCentre(1))
                    cmdTemp.Parameters.AddWithValue("@SQLevel3", SplitCentre(2))
                    cmdTemp.Parameters.AddWithValue("@SQLevel4", SplitCentre(3))
                    cmdTemp.Parameters.AddWithValue("@SQLevel5", lvItem.Text)
                End If
                ' The reader may return more than one row, and every matching row adds to the
                ' sums.
                Using objReader As SqlDataReader = cmdTemp.ExecuteReader()
                    While objReader.Read()
                        ' Revenue budget is summed only when the row's revenue flag is set.
                        ' Example: start period 2 and finish 4 read indexes 1 to 3, that is
                        ' decPeriod2R to decPeriod4R. A NULL period value makes CDec throw, which
                        ' ends the run through the Catch.
                        If CBool(objReader(24)) Then ' Revenue
                            For CurrentPeriod As Integer = StartBudgetPeriod - 1 To FinishBudgetPeriod - 1
                                decSumBudgetR += CDec(objReader(CurrentPeriod))
                            Next
                        End If
                        If CBool(objReader(25)) Then ' Expense
                            ' Expense columns start at index 12, so the offset is 11. Example:
                            ' periods 2 to 4 read indexes 13 to 15, that is decPeriod2E to
                            ' decPeriod4E.
                            For CurrentPeriod As Integer = StartBudgetPeriod + 11 To FinishBudgetPeriod + 11
                                decSumBudgetE += CDec(objReader(CurrentPeriod))
                            Next
                        End If
                    End While
                    objReader.Close()
                End Using
                ' The parameters are cleared so that the same command can run the actuals query
                ' with its own set of parameters.
                cmdTemp.Parameters.Clear()
                With OptionsForm
                    If OptionsForm.optCurrentYear.Checked Then
                        ' Sums centre-entry amounts per account for journals whose date falls
                        ' between dtpStart and dtpFinish, inclusive at both ends. Centre entries
                        ' are matched to journal lines on both the journal id and the line number.
                        strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc, SUM(tblCenterEnt.decAmount) AS Expr1 FROM tblAccounts INNER JOIN tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN " & _
             "tblCenterEnt ON tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum INNER JOIN " & _
             "tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID INNER JOIN " & _
             "tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
             "WHERE (tblJournal.dteJournalDate >= @SQStartDate AND tblJournal.dteJournalDate <= @SQFinishDate)"
                    Else
                        strSQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc, SUM(tblCenterEntLY.decAmount) AS Expr1 FROM tblAccountsLY INNER JOIN tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN " & _
             "tblCenterEntLY ON tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum INNER JOIN " & _
             "tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID INNER JOIN " & _
             "tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
             "WHERE (tblJournalLY.dteJournalDate >= @SQStartDate AND tblJournalLY.dteJournalDate <= @SQFinishDate)"
                    End If

                    ' Unlike the budget query, these filters stop at the item's level and leave
                    ' deeper levels open, so entries posted to centres beneath the selected one
                    ' are included in its actuals.
                    If Len(.txtLoc.Text) = 0 Then
                        'At Head Office level
                        If OptionsForm.optCurrentYear.Checked Then
                            strSQL += " AND (tblCenters.strLvl1 = @SQLevel1)"
                            strSQL += " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                        Else
                            strSQL += " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                            strSQL += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                        End If
                        cmdTemp.CommandText = strSQL
                        cmdTemp.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                        cmdTemp.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                        cmdTemp.Parameters.AddWithValue("@SQLevel1", lvItem.Text)
                    ElseIf SplitCentre.Length = 1 Then
                        ' At level 1
                        If OptionsForm.optCurrentYear.Checked Then
                            strSQL += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                            strSQL += " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                        Else
                            strSQL += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                            strSQL += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                        End If
                        cmdTemp.CommandText = strSQL
                        cmdTemp.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                        cmdTemp.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                        cmdTemp.Parameters.AddWithValue("@SQLevel1", SplitCentre(0))
                        cmdTemp.Parameters.AddWithValue("@SQLevel2", lvItem.Text)
                    ElseIf SplitCentre.Length = 2 Then
                        ' At level 2
                        If OptionsForm.optCurrentYear.Checked Then
                            strSQL += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                            strSQL += " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                        Else
                            strSQL += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                            strSQL += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                        End If
                        cmdTemp.CommandText = strSQL
                        cmdTemp.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                        cmdTemp.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                        cmdTemp.Parameters.AddWithValue("@SQLevel1", SplitCentre(0))
                        cmdTemp.Parameters.AddWithValue("@SQLevel2", SplitCentre(1))
                        cmdTemp.Parameters.AddWithValue("@SQLevel3", lvItem.Text)
                    ElseIf SplitCentre.Length = 3 Then
                        ' At level 3
                        If OptionsForm.optCurrentYear.Checked Then
                            strSQL += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) " & _
 "AND (tblCenters.strLvl4 = @SQLevel4)"
                            strSQL += " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                        Else
                            strSQL += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) " & _
"AND (tblCentersLY.strLvl4 = @SQLevel4)"
                            strSQL += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                        End If
                        cmdTemp.CommandText = strSQL
                        cmdTemp.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                        cmdTemp.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                        cmdTemp.Parameters.AddWithValue("@SQLevel1", SplitCentre(0))
                        cmdTemp.Parameters.AddWithValue("@SQLevel2", SplitCentre(1))
                        cmdTemp.Parameters.AddWithValue("@SQLevel3", SplitCentre(2))
                        cmdTemp.Parameters.AddWithValue("@SQLevel4", lvItem.Text)
                    Else
                        ' At level 4
                        If OptionsForm.optCurrentYear.Checked Then
                            strSQL += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) " & _
"AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                            strSQL += " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                        Else
                            strSQL += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) " & _
"AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                            strSQL += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                        End If
                        cmdTemp.CommandText = strSQL
                        cmdTemp.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                        cmdTemp.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                        cmdTemp.Parameters.AddWithValue("@SQLevel1", SplitCentre(0))
                        cmdTemp.Parameters.AddWithValue("@SQLevel2", SplitCentre(1))
                        cmdTemp.Parameters.AddWithValue("@SQLevel3", SplitCentre(2))
                        cmdTemp.Parameters.AddWithValue("@SQLevel4", SplitCentre(3))
                        cmdTemp.Parameters.AddWithValue("@SQLevel5", lvItem.Text)
                    End If
                End With
                ' These flags put the budget total on the first revenue row and the first expense
                ' row only, so each total appears once per centre rather than on every account
                ' row.
                Dim OtherBudgetR As Boolean = False : Dim OtherBudgetE As Boolean = False
                Using objRTemp As SqlDataReader = cmdTemp.ExecuteReader()
                    While objRTemp.Read
                        ' Columns: 0 is the centre item, 1 the account type, 2 the GL number, 3
                        ' the description, 4 the actual sum and 5 the budget.
                        Dim objRow As DataRow = ds.tblCenterAlloc.Rows.Add()
                        objRow(0) = lvItem.Text
                        objRow(1) = CInt(objRTemp(1))
                        objRow(2) = CInt(objRTemp(0))
                        objRow(3) = CStr(objRTemp(2))
                        objRow(4) = CDec(objRTemp(3))
                        ' Rows of any other type, and any later revenue or expense row, get a zero
                        ' budget.
                        If CInt(objRTemp(1)) = PL_AccountType.Revenue And OtherBudgetR = False Then
                            OtherBudgetR = True
                            objRow(5) = decSumBudgetR
                        ElseIf CInt(objRTemp(1)) = PL_AccountType.Expense And OtherBudgetE = False Then
                            OtherBudgetE = True
                            objRow(5) = decSumBudgetE
                        Else
                            objRow(5) = CDec(0)
                        End If
                    End While
                    objRTemp.Close()
                End Using
                ' When no revenue account had activity in the date range but there is a budget,
                ' this synthetic row still carries it. It uses type 4, GL number 0, the "Budget
                ' Amount" label and a zero actual. A zero budget adds no row.
                If OtherBudgetR = False And decSumBudgetR <> 0 Then
                    Dim objRow As DataRow = ds.tblCenterAlloc.Rows.Add
                    objRow(0) = lvItem.Text
                    objRow(1) = 4
                    objRow(2) = 0
                    objRow(3) = "Budget Amount"
                    objRow(4) = CDec(0)
                    objRow(5) = decSumBudgetR
                End If
                ' The same fallback for expense budget uses type 5.
                If OtherBudgetE = False And decSumBudgetE <> 0 Then
                    Dim objRow As DataRow = ds.tblCenterAlloc.Rows.Add
                    objRow(0) = lvItem.Text
                    objRow(1) = 5
                    objRow(2) = 0
                    objRow(3) = "Budget Amount"
                    objRow(4) = CDec(0)
                    objRow(5) = decSumBudgetE
                End If
            Next
            ' An empty first table raises NoDataFoundException. The Catch below shows it and
            ' reopens the setup dialog, and cReport is left unshown.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            ' The data is bound before the parameters are set. Each parameter name used below must
            ' match a field defined in crCentersCompare.
            cReport.SetDataSource(ds)

            Dim crParameterValues As New ParameterValues
            crParameterValues.AddValue(PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = crParameterValues

            Dim CrParameterValues3 As New ParameterValues
            CrParameterValues3.AddValue(OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = CrParameterValues3

            Dim CrParameterValues4 As New ParameterValues
            CrParameterValues4.AddValue(OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = CrParameterValues4

            Dim CrParameterValues5 As New ParameterValues
            ' The budget months are passed as full month names through the "MMMM" format, for
            ' example a date in March gives "March".
            CrParameterValues5.AddValue(Format(OptionsForm.dtpStartBudget.Value, "MMMM"))
            cReport.ParameterFields("BudgetStart").CurrentValues = CrParameterValues5

            Dim CrParameterValues6 As New ParameterValues
            CrParameterValues6.AddValue(Format(OptionsForm.dtpFinishBudget.Value, "MMMM"))
            cReport.ParameterFields("BudgetFinish").CurrentValues = CrParameterValues6

            ' Setting the viewer source is the last step and happens only on success; btnRedo
            ' compares this source with cReport and oldReport to decide what to close.
            CrystalReportViewer1.ReportSource = cReport
        Catch ex As Exception
            '  Display the error and return
            '  to the blank form
            ErrorDialog.Show(ex, Me)
            ' Exit Sub still runs the Finally block, so the connection is closed before the
            ' reopened dialog returns control.
            Call btnRedo.PerformClick() : Exit Sub
        Finally
            Try
                ' Closing errors are ignored so that they do not hide the result or error of the
                ' run.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The title is the company name plus this form's caption. The Email handlers differ from the
    ''' Export handlers only in passing True rather than False as the third argument.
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

    ''' <summary>
    ''' The Export handlers pass the viewer's current source, so they act on whatever report is on
    ''' screen, including an older one kept after a failed run.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
