' Builds a cost-center income report in a Crystal Reports viewer from options chosen on a setup
' dialog: either a per-account summary of allocated amounts, or a detail listing with a
' balance-forward row and individual allocation lines. Loading the form calls RefreshForm. While
' no options exist yet, RefreshForm clicks the redo button to show the dialog; OK there stores the
' dialog and calls RefreshForm again, and a cancel with nothing on screen closes the form.
' RefreshForm runs its queries against the shared connection cn once per selected list item,
' filters centers by the dialog's backslash path, chooses current-year or LY tables, and fills a
' typed dataset that becomes the new report's data source. Any failure shows the error dialog and
' reopens the setup dialog, and the email and export menu items hand whatever report is on screen
' to clExportReports.
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient


Public Class frmRptCenterIncome

#Region "Private Variables"

    ''' <summary>
    ''' Setup dialog kept between runs, so that reopening it with Redo reshows the same instance
    ''' with its earlier choices. It stays Nothing until the dialog is first confirmed with OK, and
    ''' RefreshForm reads the dates, level path, year option, lower-level option and selected list
    ''' items from it.
    ''' </summary>
    Private OptionsForm As frmRptCenterIncomeSetup
    ''' <summary>
    ''' Summary report document, replaced by a new instance on each summary run and closed by
    ''' btnRedo once it is off screen, or by FormClosing.
    ''' </summary>
    Private cReport As crCenterIncomeSum
    ''' <summary>
    ''' Detail report document, handled like cReport but created only on detail runs, so it may stay
    ''' Nothing for the whole life of the form.
    ''' </summary>
    Private cReportDT As crCenterIncomeDT

#End Region

    ''' <summary>
    ''' Releases the report documents and the viewer when the form closes. Errors from any step are
    ''' swallowed, so a failed release does not stop the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Either document may still be Nothing when only the other report type was run, or
            ' when the first run failed before creating one.
            If cReport IsNot Nothing Then cReport.Close()
            If cReportDT IsNot Nothing Then cReportDT.Close()
            CrystalReportViewer1.Dispose()
            ' Waiting for pending finalizers before forcing a collection lets objects finalized
            ' since the last collection be reclaimed by this one.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Brings the main window forward without touching this report, restoring it first when it is
    ''' minimized so that it actually becomes visible.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog and, on OK, rebuilds the report. RefreshForm also reaches this
    ''' handler through PerformClick when it has no options or after an error, and this is the only
    ''' place in the form where OptionsForm is assigned.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim frm As frmRptCenterIncomeSetup
        ' The first run creates a fresh dialog. Later runs reshow the stored one so its earlier
        ' selections stay in place.
        If OptionsForm Is Nothing = True Then
            frm = New frmRptCenterIncomeSetup
        Else
            frm = OptionsForm
        End If
        If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel, the form closes when no options were ever confirmed or when no report is
            ' showing, which is the case after a first-time cancel or a failed first run.
            ' Otherwise the current report simply stays on screen.
            If OptionsForm Is Nothing = True Or CrystalReportViewer1.ReportSource Is Nothing = True Then Me.Close()
        Else
            ' The previous report documents not on screen are closed before RefreshForm builds
            ' new ones; the one on screen is closed once a new one replaces it, so a failed run
            ' that is cancelled leaves it showing. Errors are ignored so a failed close cannot
            ' stop the new run.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try 'Garbage Collection
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                If cReportDT IsNot Nothing AndAlso cReportDT IsNot oldReport Then cReportDT.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try 'Garbage Collection
            ' The dialog is stored only after OK, so a first-time cancel leaves OptionsForm
            ' Nothing and the cancel branch above closes the form.
            OptionsForm = frm
            Call RefreshForm()
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Styles the viewer toolbar, then starts the first run. Because OptionsForm is still Nothing
    ''' at this point, RefreshForm passes control to btnRedo to show the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        'Set Background colour of the toolbar
        Try
            CrystalReportViewer1.ShowLogo = False
            Dim ctrl As Control
            ' The toolbar is found by type among the viewer's child controls. Any error while
            ' styling is ignored so the report still loads.
            For Each ctrl In CrystalReportViewer1.Controls
                If TypeOf ctrl Is ToolStrip Then ctrl.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch : End Try
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the report from OptionsForm. The summary branch runs one grouped total query per
    ''' selected list item; the detail branch runs a balance-forward query and a transaction query
    ''' per item. All rows go into one typed dataset. The new document becomes the viewer's source
    ''' only after every query has succeeded and at least one row exists, so a failure leaves any
    ''' earlier report on screen.
    ''' </summary>
    Public Sub RefreshForm()
        ' Without options there is nothing to query. The redo click shows the dialog and, on OK,
        ' calls RefreshForm again by itself, so this call just exits.
        If Me.OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub
        Try
            ' cn is shared and is opened here only when it is not already open. The Finally block
            ' closes it whatever its state was before this call.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' optSummary selects the grouped summary report; any other choice produces the detail
            ' report with individual transactions.
            If Me.OptionsForm.optSummary.Checked = True Then
                Me.cReport = New crCenterIncomeSum
                Dim ds As dsCenterIncomeSum = New dsCenterIncomeSum
                ' txtLoc holds backslash-separated level values, and its segment count decides
                ' which center level the selected item's text is compared with. For example,
                ' "North\Sales" splits into two segments, so strLvl1 must be North, strLvl2 Sales,
                ' and strLvl3 the selected item's text. An empty txtLoc is tested separately
                ' below, with the item matched against strLvl1.
                Dim arrLocation() As String = Split(Me.OptionsForm.txtLoc.Text, "\")
                Dim lvi As ListViewItem
                ' Each selected item gets its own command and query, and its rows carry the item's
                ' text in the first column, so rows from different items stay apart in the
                ' dataset. With no selected items there are no rows, and the blank-report
                ' exception follows.
                For Each lvi In OptionsForm.lvwAccounts.SelectedItems
                    Dim cmd As New SqlCommand
                    cmd.Connection = cn
                    With Me.OptionsForm
                        Dim sql As String
                        If .optCurrentYear.Checked = True Then
                            ' Sums center-allocated amounts per account over journals dated within
                            ' the start-to-finish range, inclusive at both ends. The center join
                            ' matches on both journal id and line number, so each allocation is
                            ' tied to its own journal line.
                            sql = "SELECT tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc, " & _
                                   "SUM(tblCenterEnt.decAmount) AS Expr1 " & _
                                   "FROM tblAccounts INNER JOIN " & _
                                   "tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN " & _
                                   "tblCenterEnt ON tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum " & _
                                   "INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID " & _
                                   "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate >= @SQStartDate AND tblJournal.dteJournalDate <= @SQFinishDate)"
                        Else
                            ' The LY tables are queried with the same columns and joins as the
                            ' live ones. Every fragment appended below repeats the same year
                            ' choice so that the table names stay consistent within one statement.
                            sql = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc, " & _
                                  "SUM(tblCenterEntLY.decAmount) AS Expr1 " & _
                                  "FROM tblAccountsLY INNER JOIN " & _
                                  "tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN " & _
                                  "tblCenterEntLY ON tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum " & _
                                  "INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID " & _
                                  "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate >= @SQStartDate AND tblJournalLY.dteJournalDate <= @SQFinishDate)"
                        End If
                        ' With no location path, the selected item is a top-level value and is
                        ' compared with strLvl1 directly.
                        If Len(.txtLoc.Text) = 0 Then
                            '(CurrentYear OR  PriorYear--->Top Level)
                            If .optCurrentYear.Checked Then
                                sql += " AND (tblCenters.strLvl1 = @SQLevel1)"
                                ' Unless lower levels are included, the next level down must be
                                ' NULL, which limits the sum to centers defined exactly at this
                                ' level. With chkIncLower checked, every center beneath the item
                                ' is summed as well.
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCenters.strLvl2 IS NULL)"
                                End If
                                sql += " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                            Else
                                sql += " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCentersLY.strLvl2 IS NULL)"
                                End If
                                sql += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = sql
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", lvi.Text)
                        ElseIf arrLocation.Length = 1 Then
                            If .optCurrentYear.Checked Then
                                sql += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCenters.strLvl3 IS NULL)"
                                End If
                                sql += " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                            Else
                                sql += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCentersLY.strLvl3 IS NULL)"
                                End If
                                sql += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = sql
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", lvi.Text)
                        ElseIf arrLocation.Length = 2 Then
                            If .optCurrentYear.Checked Then
                                sql += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCenters.strLvl4 IS NULL)"
                                End If
                                sql += " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                            Else
                                sql += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCentersLY.strLvl4 IS NULL)"
                                End If
                                sql += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = sql
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", arrLocation(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", lvi.Text)
                        ElseIf arrLocation.Length = 3 Then
                            If .optCurrentYear.Checked Then
                                sql += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCenters.strLvl5 IS NULL)"
                                End If
                                sql += " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                            Else
                                sql += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCentersLY.strLvl5 IS NULL)"
                                End If
                                sql += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = sql
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", arrLocation(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", arrLocation(2))
                            cmd.Parameters.AddWithValue("@SQLevel4", lvi.Text)
                        Else
                            ' Four or more segments land here: the first four fill levels one to
                            ' four, the item is strLvl5, and any further segments are ignored. No
                            ' IS NULL test is added because strLvl5 is the deepest level these
                            ' queries filter on, so chkIncLower has no effect at this depth.
                            If .optCurrentYear.Checked Then
                                sql += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                                sql += " GROUP BY tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc"
                            Else
                                sql += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                                sql += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = sql
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", arrLocation(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", arrLocation(2))
                            cmd.Parameters.AddWithValue("@SQLevel4", arrLocation(3))
                            cmd.Parameters.AddWithValue("@SQLevel5", lvi.Text)
                        End If
                    End With
                    ' The query returns GL number, account type, description and sum, in that
                    ' order. The dataset row swaps the first two, putting the account type in
                    ' column 1 and the GL number in column 2.
                    Using reader As SqlDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            Dim row As DataRow = ds.tblCenterAlloc.Rows.Add()
                            row.Item(0) = lvi.Text
                            row.Item(1) = CInt(reader.Item(1))
                            row.Item(2) = CInt(reader.Item(0))
                            row.Item(3) = CStr(reader.Item(2))
                            row.Item(4) = CDec(reader.Item(3))
                        End While
                        reader.Close()
                    End Using
                Next
                ' An empty dataset throws, so the Catch below shows the message and reopens the
                ' setup dialog instead of displaying a blank report.
                If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                cReport.SetDataSource(ds)
                ' The report's CoName, StartDate and FinishDate parameters receive the company
                ' name and the dialog's two dates, each through its own ParameterValues
                ' collection.
                Dim pvc1 As New CrystalDecisions.Shared.ParameterValues
                pvc1.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = pvc1
                Dim pvc2 As New CrystalDecisions.Shared.ParameterValues
                pvc2.AddValue(Me.OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = pvc2
                Dim pvc3 As New CrystalDecisions.Shared.ParameterValues
                pvc3.AddValue(Me.OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("FinishDate").CurrentValues = pvc3
                ' Assigning the source last means the viewer switches only after the dataset and
                ' parameters are complete. btnRedo then closes the document this one replaced.
                Me.CrystalReportViewer1.ReportSource = Me.cReport
            Else
                ' The detail report lists, for each selected item and account, a balance-forward
                ' row followed by the individual allocations inside the date range, all in one
                ' table.
                cReportDT = New crCenterIncomeDT
                Dim ds As dsCenterIncome = New dsCenterIncome
                Dim arrLocation() As String = Split(Me.OptionsForm.txtLoc.Text, "\")
                Dim lvi As ListViewItem
                For Each lvi In OptionsForm.lvwAccounts.SelectedItems
                    Dim cmd As New SqlCommand
                    cmd.Connection = cn
                    With Me.OptionsForm
                        'Get the last balance
                        Dim sql As String
                        If .optCurrentYear.Checked = True Then
                            ' The balance query sums allocations dated strictly before the start
                            ' date, so it takes no finish date. An account with no earlier
                            ' allocations forms no group and gets no balance-forward row.
                            sql = "SELECT ISNULL(SUM(tblCenterEnt.decAmount), 0) AS Expr1,tblJournalEnt.intGLNumber," & _
                            "tblAccounts.intAccType, tblAccounts.strDesc " & _
                             "FROM tblCenterEnt INNER JOIN tblJournalEnt ON tblCenterEnt.lngJourID " & _
                            "= tblJournalEnt.lngJourID AND tblCenterEnt.intLineNum = " & _
                            "tblJournalEnt.intLineNum INNER JOIN tblJournal ON " & _
                            "tblJournalEnt.lngJourID = tblJournal.lngJourID INNER JOIN " & _
                            "tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID " & _
                            "INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " & _
                            "WHERE (tblJournal.dteJournalDate < @SQStartDate)"
                        Else
                            sql = "SELECT ISNULL(SUM(tblCenterEntLY.decAmount), 0) AS Expr1,tblJournalEntLY.intGLNumber," & _
                            "tblAccountsLY.intAccType, tblAccountsLY.strDesc " & _
                             "FROM tblCenterEntLY INNER JOIN tblJournalEntLY ON tblCenterEntLY.lngJourID " & _
                            "= tblJournalEntLY.lngJourID AND tblCenterEntLY.intLineNum = " & _
                            "tblJournalEntLY.intLineNum INNER JOIN tblJournalLY ON " & _
                            "tblJournalEntLY.lngJourID = tblJournalLY.lngJourID INNER JOIN " & _
                            "tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID " & _
                            "INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber " & _
                            "WHERE (tblJournalLY.dteJournalDate < @SQStartDate)"
                        End If
                        ' The level filter follows the same segment-count rules as the summary
                        ' branch, so balance rows and transaction rows cover the same centers for
                        ' each item.
                        If Len(.txtLoc.Text) = 0 Then
                            '(CurrentYear OR  PriorYear--->Top Level)
                            If .optCurrentYear.Checked Then
                                sql += " AND (tblCenters.strLvl1 = @SQLevel1)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCenters.strLvl2 IS NULL)"
                                End If
                                sql += " GROUP BY tblJournalEnt.intGLNumber,tblAccounts.intAccType,tblAccounts.strDesc"
                            Else
                                sql += " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCentersLY.strLvl2 IS NULL)"
                                End If
                                sql += " GROUP BY tblJournalEntLY.intGLNumber,tblAccountsLY.intAccType,tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = sql
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", lvi.Text)
                        ElseIf arrLocation.Length = 1 Then
                            If .optCurrentYear.Checked Then
                                sql += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCenters.strLvl3 IS NULL)"
                                End If
                                sql += " GROUP BY tblJournalEnt.intGLNumber,tblAccounts.intAccType,tblAccounts.strDesc"
                            Else
                                sql += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCentersLY.strLvl3 IS NULL)"
                                End If
                                sql += " GROUP BY tblJournalEntLY.intGLNumber,tblAccountsLY.intAccType,tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = sql
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", lvi.Text)
                        ElseIf arrLocation.Length = 2 Then
                            If .optCurrentYear.Checked Then
                                sql += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCenters.strLvl4 IS NULL)"
                                End If
                                sql += " GROUP BY tblJournalEnt.intGLNumber,tblAccounts.intAccType,tblAccounts.strDesc"
                            Else
                                sql += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCentersLY.strLvl4 IS NULL)"
                                End If
                                sql += " GROUP BY tblJournalEntLY.intGLNumber,tblAccountsLY.intAccType,tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = sql
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", arrLocation(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", lvi.Text)
                        ElseIf arrLocation.Length = 3 Then
                            If .optCurrentYear.Checked Then
                                sql += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCenters.strLvl5 IS NULL)"
                                End If
                                sql += " GROUP BY tblJournalEnt.intGLNumber,tblAccounts.intAccType,tblAccounts.strDesc"
                            Else
                                sql += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                If .chkIncLower.Checked = False Then
                                    sql += "AND (tblCentersLY.strLvl5 IS NULL)"
                                End If
                                sql += " GROUP BY tblJournalEntLY.intGLNumber,tblAccountsLY.intAccType,tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = sql
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", arrLocation(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", arrLocation(2))
                            cmd.Parameters.AddWithValue("@SQLevel4", lvi.Text)
                        Else
                            If .optCurrentYear.Checked Then
                                ' As in the summary branch, four or more segments filter down to
                                ' strLvl5 with no lower-level test.
                                sql += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                                sql += " GROUP BY tblJournalEnt.intGLNumber,tblAccounts.intAccType,tblAccounts.strDesc"
                            Else
                                sql += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                                sql += " GROUP BY tblJournalEntLY.intGLNumber,tblAccountsLY.intAccType,tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = sql
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", arrLocation(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", arrLocation(2))
                            cmd.Parameters.AddWithValue("@SQLevel4", arrLocation(3))
                            cmd.Parameters.AddWithValue("@SQLevel5", lvi.Text)
                        End If
                    End With
                    ' Balance columns arrive as sum, GL number, account type and description. In
                    ' place of transaction details, the row gets the dialog's start date, the text
                    ' Balance Forward in the source column, a blank comment and journal id 0, with
                    ' the sum in the amount column. For example, allocations of 100 and -40 before
                    ' the start date give one row with amount 60.
                    Using reader As SqlDataReader = cmd.ExecuteReader()
                        While reader.Read()
                            Dim row As DataRow = ds.tblCenterAlloc.Rows.Add()
                            row.Item(0) = lvi.Text
                            row.Item(1) = CInt(reader.Item(2))
                            row.Item(2) = CInt(reader.Item(1))
                            row.Item(3) = CStr(reader.Item(3))
                            row.Item(4) = OptionsForm.dtpStart.Value
                            row.Item(5) = "Balance Forward"
                            row.Item(6) = " "
                            row.Item(7) = 0
                            row.Item(8) = CDec(reader.Item(0))
                        End While
                        reader.Close()
                    End Using
                    ' The second command is executed only after the balance reader has been
                    ' disposed, because SqlClient without multiple active result sets allows one
                    ' open reader per connection.
                    Dim cmdA As New SqlCommand
                    cmdA.Connection = cn
                    With Me.OptionsForm
                        Dim sqlA As String
                        If .optCurrentYear.Checked = True Then
                            ' Returns one row per allocation in the inclusive date range, without
                            ' grouping, carrying the journal date, source, comment and journal id
                            ' alongside the account fields.
                            sqlA = "SELECT tblAccounts.intGLNumber, tblAccounts.intAccType, tblAccounts.strDesc, " & _
                                   "tblJournal.dteJournalDate, tblJournal.strSource, tblJournal.strComment, " & _
                                   "tblJournal.lngJourID, tblCenterEnt.decAmount " & _
                                   "FROM tblAccounts INNER JOIN " & _
                                   "tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN " & _
                                   "tblCenterEnt ON tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum " & _
                                   "INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID " & _
                                   "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                   "WHERE (tblJournal.dteJournalDate >= @SQStartDate AND tblJournal.dteJournalDate <= @SQFinishDate)"
                        Else
                            sqlA = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.intAccType, tblAccountsLY.strDesc, " & _
                                   "tblJournalLY.dteJournalDate, tblJournalLY.strSource, tblJournalLY.strComment, " & _
                                   "tblJournalLY.lngJourID, tblCenterEntLY.decAmount " & _
                                   "FROM tblAccountsLY INNER JOIN " & _
                                   "tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN " & _
                                   "tblCenterEntLY ON tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum " & _
                                   "INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID " & _
                                   "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                   "WHERE (tblJournalLY.dteJournalDate >= @SQStartDate AND tblJournalLY.dteJournalDate <= @SQFinishDate)"
                        End If
                        ' The level filter mirrors the balance query for the same item, and no
                        ' GROUP BY follows because each allocation line is listed separately.
                        If Len(.txtLoc.Text) = 0 Then
                            '(CurrentYear OR  PriorYear--->Top Level)
                            If .optCurrentYear.Checked = True Then
                                sqlA += " AND (tblCenters.strLvl1 = @SQLevel1)"
                                If .chkIncLower.Checked = False Then
                                    sqlA += " AND (tblCenters.strLvl2 IS NULL)"
                                End If
                            Else
                                sqlA += " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                If .chkIncLower.Checked = False Then
                                    sqlA += " AND (tblCentersLY.strLvl2 IS NULL)"
                                End If
                            End If
                            cmdA.CommandText = sqlA
                            cmdA.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdA.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmdA.Parameters.AddWithValue("@SQLevel1", lvi.Text)
                        ElseIf arrLocation.Length = 1 Then
                            If .optCurrentYear.Checked = True Then
                                sqlA += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                'Level under has to be null so as not to include totals twice.
                                If .chkIncLower.Checked = False Then
                                    sqlA += " AND (tblCenters.strLvl3 IS NULL)"
                                End If
                            Else
                                sqlA += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                'Level under has to be null so as not to include totals twice.
                                If .chkIncLower.Checked = False Then
                                    sqlA += " AND (tblCentersLY.strLvl3 IS NULL)"
                                End If
                            End If
                            cmdA.CommandText = sqlA
                            cmdA.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdA.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmdA.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmdA.Parameters.AddWithValue("@SQLevel2", lvi.Text)
                        ElseIf arrLocation.Length = 2 Then
                            If .optCurrentYear.Checked = True Then
                                sqlA += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                'Level under has to be null so as not to include totals twice.
                                If .chkIncLower.Checked = False Then
                                    sqlA += " AND (tblCenters.strLvl4 IS NULL)"
                                End If
                            Else
                                sqlA += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                'Level under has to be null so as not to include totals twice.
                                If .chkIncLower.Checked = False Then
                                    sqlA += " AND (tblCentersLY.strLvl4 IS NULL)"
                                End If
                            End If
                            cmdA.CommandText = sqlA
                            cmdA.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdA.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmdA.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmdA.Parameters.AddWithValue("@SQLevel2", arrLocation(1))
                            cmdA.Parameters.AddWithValue("@SQLevel3", lvi.Text)
                        ElseIf arrLocation.Length = 3 Then
                            If .optCurrentYear.Checked = True Then
                                sqlA += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                'Level under has to be null so as not to include totals twice.
                                If .chkIncLower.Checked = False Then
                                    sqlA += " AND (tblCenters.strLvl5 IS NULL)"
                                End If
                            Else
                                sqlA += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                'Level under has to be null so as not to include totals twice.
                                If .chkIncLower.Checked = False Then
                                    sqlA += " AND (tblCentersLY.strLvl5 IS NULL)"
                                End If
                            End If
                            cmdA.CommandText = sqlA
                            cmdA.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdA.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmdA.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmdA.Parameters.AddWithValue("@SQLevel2", arrLocation(1))
                            cmdA.Parameters.AddWithValue("@SQLevel3", arrLocation(2))
                            cmdA.Parameters.AddWithValue("@SQLevel4", lvi.Text)
                        Else
                            If .optCurrentYear.Checked = True Then
                                sqlA += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                            Else
                                sqlA += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                            End If
                            cmdA.CommandText = sqlA
                            cmdA.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmdA.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmdA.Parameters.AddWithValue("@SQLevel1", arrLocation(0))
                            cmdA.Parameters.AddWithValue("@SQLevel2", arrLocation(1))
                            cmdA.Parameters.AddWithValue("@SQLevel3", arrLocation(2))
                            cmdA.Parameters.AddWithValue("@SQLevel4", arrLocation(3))
                            cmdA.Parameters.AddWithValue("@SQLevel5", lvi.Text)
                        End If
                    End With
                    ' Transaction columns arrive as GL number, account type, description, date,
                    ' source, comment, journal id and amount. As in the other readers, the first
                    ' two swap places in the row, and the journal id is stored as a Long.
                    Using reader As SqlDataReader = cmdA.ExecuteReader()
                        While reader.Read()
                            Dim row As DataRow = ds.tblCenterAlloc.Rows.Add()
                            row.Item(0) = lvi.Text
                            row.Item(1) = CInt(reader.Item(1))
                            row.Item(2) = CInt(reader.Item(0))
                            row.Item(3) = CStr(reader.Item(2))
                            row.Item(4) = CDate(reader.Item(3))
                            row.Item(5) = CStr(reader.Item(4))
                            row.Item(6) = CStr(reader.Item(5))
                            row.Item(7) = CLng(reader.Item(6))
                            row.Item(8) = CDec(reader.Item(7))
                        End While
                        reader.Close()
                    End Using
                Next
                ' Balance-forward rows count here, so a range with no transactions still produces
                ' a report when earlier allocations exist.
                If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                cReportDT.SetDataSource(ds)
                ' The detail document receives the same three parameters as the summary report.
                Dim pvc1 As New CrystalDecisions.Shared.ParameterValues
                pvc1.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = pvc1
                Dim pvc2 As New CrystalDecisions.Shared.ParameterValues
                pvc2.AddValue(Me.OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = pvc2
                Dim pvc3 As New CrystalDecisions.Shared.ParameterValues
                pvc3.AddValue(Me.OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("FinishDate").CurrentValues = pvc3
                Me.CrystalReportViewer1.ReportSource = Me.cReportDT
            End If
        Catch ex As Exception
            ' Every failure arrives here, including the blank-report exception and query errors.
            ' The error is shown over this form while any earlier report is still the viewer's
            ' source.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' This click can call RefreshForm again from inside the Catch, so one run may nest
            ' another before this Finally executes. The nested run reuses or opens cn and closes
            ' it in its own Finally, and the state test below then skips the close.
            btnRedo.PerformClick()
        Finally
            Try
                ' The close is skipped when cn is already closed, and any close error is ignored
                ' so nothing is raised from the Finally block.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' The email items differ from the export items only by passing True as the third argument to
    ''' clExportReports. All of them name the output "company - form caption" and hand over whatever
    ''' report the viewer currently shows.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Export counterparts of the email items, identical except for passing False as the third
    ''' argument.
    ''' </summary>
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
