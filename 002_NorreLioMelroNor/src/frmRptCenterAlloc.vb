' Shows a Crystal Reports view of amounts allocated to centers, either summed per account or
' listed entry by entry after a balance carried forward. A setup dialog held in OptionsForm
' supplies every choice: summary or detail, current or LY tables, the date range, a
' backslash-separated center path, the child centers selected in its list, and whether deeper
' centers are included. Loading the form calls RefreshForm, which finds no accepted options and
' clicks btnRedo to show the dialog. On OK the dialog is kept and RefreshForm runs again, querying
' the shared connection cn, filling a typed dataset and binding it to the viewer. Any failure,
' including an empty result, shows the error and reopens the dialog. The menu handlers pass
' whatever report the viewer holds to the export routines.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.DAL
Imports NorreLio.Obberen.Common.Settings.mSysVariables
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Controls

Public Class frmRptCenterAlloc
    ''' <summary>
    ''' The last setup dialog the user accepted with OK. It stays Nothing until then, which is how
    ''' RefreshForm knows it must ask first. btnRedo reshows this same instance, so earlier choices
    ''' stay filled in.
    ''' </summary>
    Private OptionsForm As frmRptCenterAllocSetup
    ''' <summary>
    ''' Detail report document. RefreshForm assigns a fresh instance on every detail run, and
    ''' btnRedo and FormClosing close the ones that are no longer needed.
    ''' </summary>
    Private cReportDT As crCenterAllocDT
    ''' <summary>
    ''' Summary report document, replaced by a new instance on each summary run in the same way as
    ''' cReportDT. At most one of the two is on screen at a time.
    ''' </summary>
    Private cReport As crCenterAllocSum

    ''' <summary>
    ''' Closes both report documents, because either may still be loaded even when not shown, then
    ''' disposes the viewer. It waits for finalizers and then forces a collection so the report
    ''' resources are let go as the form closes. Any error is swallowed so closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If cReport IsNot Nothing Then cReport.Close()
            If cReportDT IsNot Nothing Then cReportDT.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main window forward, restoring it first if it is minimized, and leaves this
    ''' report open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog and rebuilds the report on OK. A brand-new dialog is kept in
    ''' OptionsForm only when OK is pressed, so a cancelled first dialog leaves OptionsForm Nothing.
    ''' Once a dialog has been accepted it is reused.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnRedo.Click
        Dim tmpOptionsForm As frmRptCenterAllocSetup
        If OptionsForm Is Nothing Then
            tmpOptionsForm = New frmRptCenterAllocSetup
        Else
            tmpOptionsForm = OptionsForm
        End If
        If Not tmpOptionsForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes if no options were ever accepted or no report is on
            ' screen, because there would be nothing to show. Otherwise the current report stays
            ' as it was.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Return
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
            Try
                ' The previous report documents not on screen are closed before the new one is
                ' built. Errors here are ignored so a rebuild is not blocked.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                If cReportDT IsNot Nothing AndAlso cReportDT IsNot oldReport Then cReportDT.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The dialog is stored before RefreshForm runs, because RefreshForm reads its options
            ' from OptionsForm and would otherwise reopen the dialog.
            OptionsForm = tmpOptionsForm
            RefreshForm()
            ' The old report is closed only after a new one has replaced it on screen. If
            ' RefreshForm failed, the viewer still holds oldReport and it is kept.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides the viewer's logo and recolors its toolbars, ignoring any styling error so the report
    ''' still gets built. RefreshForm then finds no options yet and opens the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each c As Control In CrystalReportViewer1.Controls
                If TypeOf c Is ToolStrip Then
                    c.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Builds the report from OptionsForm and puts it in the viewer. With no accepted options it
    ''' only clicks btnRedo, which shows the dialog and calls back here on OK. Each selected list
    ''' item gets its own query, or two in detail mode. Every row is tagged in column 0 with the
    ''' item's text, so one report holds all the selected centers. The center path in txtLoc decides
    ''' which strLvl column the item text is matched against, and the path's parts fill the levels
    ''' above it in order.
    ''' </summary>
    Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Return
        End If
        Try
            ' cn is shared. It is opened here only if it is not already open, and the Finally
            ' block closes it again whether the build succeeds or fails.
            If cn.State <> ConnectionState.Open Then cn.Open()
            If OptionsForm.optSummary.Checked Then
                Dim strSQL As String
                cReport = New crCenterAllocSum
                Dim DS As New dsCenterAllocSum
                ' Splitting the path on backslashes gives the fixed upper levels. For example,
                ' "A\B" yields {"A", "B"}, so strLvl1 = A, strLvl2 = B, and each selected item is
                ' matched against strLvl3. An empty path is handled by the Len check below and
                ' never reaches these parts.
                Dim sLevels() As String = Split(OptionsForm.txtLoc.Text, "\")

                ' Each selected item is queried with its own new command, and its rows are
                ' appended to the same dataset. With no items selected the dataset stays empty and
                ' the no-data exception below fires.
                For Each itm As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                    Dim cmd As New SqlClient.SqlCommand
                    cmd.Connection = cn
                    With OptionsForm
                        ' The current-year tables and the LY tables have the same shape, so only
                        ' the table names differ between the two texts.
                        If .optCurrentYear.Checked Then
                            ' Sums each account's allocated amounts between the two dates, both
                            ' ends included. The text ends inside the WHERE clause so the center
                            ' filter and the GROUP BY can be appended below.
                            strSQL = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, SUM(tblCenterEnt.decAmount) AS Expr1 " & _
                                "FROM tblAccounts INNER JOIN tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber " & _
                                       "INNER JOIN tblCenterEnt ON tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum " & _
                                       "INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID " & _
                                       "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                "WHERE (tblJournal.dteJournalDate >= @SQStartDate AND tblJournal.dteJournalDate <= @SQFinishDate)"
                        Else
                            strSQL = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, SUM(tblCenterEntLY.decAmount) AS Expr1 " & _
                                "FROM tblAccountsLY INNER JOIN tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber " & _
                                       "INNER JOIN tblCenterEntLY ON tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum " & _
                                       "INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID " & _
                                       "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                "WHERE (tblJournalLY.dteJournalDate >= @SQStartDate AND tblJournalLY.dteJournalDate <= @SQFinishDate)"
                        End If
                        ' An empty path means the items are top-level centers, so the item text is
                        ' compared with strLvl1. When chkIncLower is unchecked, requiring the next
                        ' level to be NULL keeps only the center itself. When it is checked, every
                        ' center below it is summed in as well.
                        If Len(.txtLoc.Text) = 0 Then
                            If .optCurrentYear.Checked Then
                                strSQL &= " AND (tblCenters.strLvl1 = @SQLevel1)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCenters.strLvl2 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc"
                            Else
                                strSQL &= " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCentersLY.strLvl2 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc"
                            End If

                            cmd.CommandText = strSQL
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", itm.Text)
                        ElseIf sLevels.Length = 1 Then
                            If .optCurrentYear.Checked Then
                                strSQL &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCenters.strLvl3 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc"
                            Else
                                strSQL &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCentersLY.strLvl3 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = strSQL
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", itm.Text)
                        ElseIf sLevels.Length = 2 Then
                            If .optCurrentYear.Checked Then
                                strSQL &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCenters.strLvl4 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc"
                            Else
                                strSQL &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCentersLY.strLvl4 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = strSQL
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", sLevels(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", itm.Text)
                        ElseIf sLevels.Length = 3 Then
                            If .optCurrentYear.Checked Then
                                strSQL &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCenters.strLvl5 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc"
                            Else
                                strSQL &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCentersLY.strLvl5 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = strSQL
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", sLevels(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", sLevels(2))
                            cmd.Parameters.AddWithValue("@SQLevel4", itm.Text)
                        Else
                            If .optCurrentYear.Checked Then
                                strSQL &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                                strSQL &= " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc"
                            Else
                                strSQL &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                                strSQL &= " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc"
                            End If

                            cmd.CommandText = strSQL
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", sLevels(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", sLevels(2))
                            cmd.Parameters.AddWithValue("@SQLevel4", sLevels(3))
                            cmd.Parameters.AddWithValue("@SQLevel5", itm.Text)
                        End If
                    End With

                    ' Rows go into the typed table by index, so its column order must be item
                    ' text, account number, description, summed amount. The reader's columns
                    ' follow the SELECT order: account, description, sum.
                    Using rdr As SqlDataReader = cmd.ExecuteReader
                        While rdr.Read
                            Dim dRow As DataRow = DS.tblCenterAlloc.Rows.Add
                            dRow(0) = itm.Text
                            dRow(1) = CInt(rdr(0))
                            dRow(2) = CStr(rdr(1))
                            dRow(3) = CDec(rdr(2))
                        End While
                        rdr.Close()
                    End Using
                Next
                ' An empty result across all items is raised as an error. The Catch below then
                ' shows the message and reopens the dialog instead of displaying a blank report.
                If DS.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                ' Data is bound first, then the three parameter values are set. Their names must
                ' match the report's parameter fields.
                cReport.SetDataSource(DS)

                ' The company name comes from the shared settings, and the two dates are the
                ' dialog's own values, the same ones the queries used.
                Dim cvCoName As New ParameterValues
                cvCoName.AddValue(PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = cvCoName

                Dim cvStartDate As New ParameterValues
                cvStartDate.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = cvStartDate

                Dim cvFinishDate As New ParameterValues
                cvFinishDate.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("FinishDate").CurrentValues = cvFinishDate

                ' Assigning the new document replaces what is on screen. btnRedo afterwards closes
                ' the previous document.
                CrystalReportViewer1.ReportSource = cReport
            Else
                ' In detail mode each item gets two queries into the same dsCenterAlloc table. The
                ' first gives one opening balance per account from all entries before the start
                ' date. The second lists every entry inside the range.
                Dim strSQL, strSQL2 As String
                cReportDT = New crCenterAllocDT
                Dim DS As New dsCenterAlloc
                Dim sLevels() As String = Split(OptionsForm.txtLoc.Text, "\")

                For Each itm As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                    Dim cmd As New SqlClient.SqlCommand
                    cmd.Connection = cn
                    With OptionsForm
                        If .optCurrentYear.Checked Then
                            ' Here the sum comes first and the account second, so the reader below
                            ' takes the account and description from rdr(1) and rdr(2) and the
                            ' amount from rdr(0). ISNULL turns a sum of only NULL amounts into 0.
                            ' There is no lower date bound, so every entry before the start date
                            ' counts.
                            strSQL = "SELECT ISNULL(SUM(tblCenterEnt.decAmount), 0) AS Expr1,tblJournalEnt.intGLNumber, tblAccounts.strDesc " & _
                               "FROM tblCenterEnt INNER JOIN tblJournalEnt ON tblCenterEnt.lngJourID = tblJournalEnt.lngJourID AND tblCenterEnt.intLineNum = tblJournalEnt.intLineNum " & _
                               "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                               "INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID " & _
                               "INNER JOIN tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " & _
                                   "WHERE (tblJournal.dteJournalDate < @SQStartDate)"
                        Else
                            strSQL = "SELECT ISNULL(SUM(tblCenterEntLY.decAmount), 0) AS Expr1,tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc " & _
                               "FROM tblCenterEntLY INNER JOIN tblJournalEntLY ON tblCenterEntLY.lngJourID = tblJournalEntLY.lngJourID AND tblCenterEntLY.intLineNum = tblJournalEntLY.intLineNum " & _
                               "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                               "INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID " & _
                               "INNER JOIN tblAccountsLY ON tblJournalEntLY.intGLNumber = tblAccountsLY.intGLNumber " & _
                                   "WHERE (tblJournalLY.dteJournalDate < @SQStartDate)"
                        End If

                        ' The path-to-level rules match the summary queries. The path parts fix
                        ' the upper levels, the item text fills the next level, and an unchecked
                        ' chkIncLower requires the level after that to be NULL.
                        If Len(.txtLoc.Text) = 0 Then
                            If .optCurrentYear.Checked Then
                                strSQL &= " AND (tblCenters.strLvl1 = @SQLevel1)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCenters.strLvl2 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblJournalEnt.intGLNumber, tblAccounts.strDesc"
                            Else
                                strSQL &= " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCentersLY.strLvl2 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc"
                            End If

                            cmd.CommandText = strSQL
                            ' Only the start date is bound, because this query has no finish
                            ' bound.
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", itm.Text)
                        ElseIf sLevels.Length = 1 Then
                            If .optCurrentYear.Checked Then
                                strSQL &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCenters.strLvl3 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblJournalEnt.intGLNumber, tblAccounts.strDesc"
                            Else
                                strSQL &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCentersLY.strLvl3 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = strSQL
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", itm.Text)
                        ElseIf sLevels.Length = 2 Then
                            If .optCurrentYear.Checked Then
                                strSQL &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCenters.strLvl4 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblJournalEnt.intGLNumber, tblAccounts.strDesc"
                            Else
                                strSQL &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCentersLY.strLvl4 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = strSQL
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", sLevels(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", itm.Text)
                        ElseIf sLevels.Length = 3 Then
                            If .optCurrentYear.Checked Then
                                strSQL &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCenters.strLvl5 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblJournalEnt.intGLNumber, tblAccounts.strDesc"
                            Else
                                strSQL &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                If Not .chkIncLower.Checked Then
                                    strSQL &= " AND (tblCentersLY.strLvl5 IS NULL)"
                                End If
                                strSQL &= " GROUP BY tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = strSQL
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", sLevels(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", sLevels(2))
                            cmd.Parameters.AddWithValue("@SQLevel4", itm.Text)
                        Else
                            If .optCurrentYear.Checked Then
                                strSQL &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                                strSQL &= " GROUP BY tblJournalEnt.intGLNumber, tblAccounts.strDesc"
                            Else
                                strSQL &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                                strSQL &= " GROUP BY tblJournalEntLY.intGLNumber, tblAccountsLY.strDesc"
                            End If
                            cmd.CommandText = strSQL
                            cmd.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd.Parameters.AddWithValue("@SQLevel2", sLevels(1))
                            cmd.Parameters.AddWithValue("@SQLevel3", sLevels(2))
                            cmd.Parameters.AddWithValue("@SQLevel4", sLevels(3))
                            cmd.Parameters.AddWithValue("@SQLevel5", itm.Text)
                        End If
                    End With


                    ' Each account with earlier entries gets one opening row dated at the start
                    ' date and labelled "Balance Forward", with a blank comment and journal id 0,
                    ' so it fills the same eight columns as the entry rows below. An account with
                    ' no earlier entries forms no group and gets no opening row.
                    Using rdr As SqlDataReader = cmd.ExecuteReader
                        While rdr.Read
                            Dim dRow As DataRow = DS.tblCenterAlloc.Rows.Add
                            dRow(0) = itm.Text
                            dRow(1) = CInt(rdr(1))
                            dRow(2) = CStr(rdr(2))
                            dRow(3) = OptionsForm.dtpStart.Value
                            dRow(4) = "Balance Forward"
                            dRow(5) = " "
                            dRow(6) = 0
                            dRow(7) = CDec(rdr(0))
                        End While
                        rdr.Close()
                    End Using

                    ' The second query returns one ungrouped row per center entry between the
                    ' dates, both included, with the journal's date, source, comment and id. For
                    ' that reason no GROUP BY is appended below.
                    Dim cmd2 As New SqlClient.SqlCommand
                    cmd2.Connection = cn
                    With OptionsForm
                        If .optCurrentYear.Checked Then
                            strSQL2 = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblJournal.dteJournalDate, tblJournal.strSource, tblJournal.strComment, tblJournal.lngJourID, " & _
                                "tblCenterEnt.decAmount " & _
                                       "FROM tblAccounts INNER JOIN tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber " & _
                                       "INNER JOIN tblCenterEnt ON tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum " & _
                                       "INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID " & _
                                       "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                                "WHERE (tblJournal.dteJournalDate >= @SQStartDate AND tblJournal.dteJournalDate <= @SQFinishDate)"
                        Else
                            strSQL2 = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblJournalLY.dteJournalDate, tblJournalLY.strSource, tblJournalLY.strComment, tblJournalLY.lngJourID, " & _
                                "tblCenterEntLY.decAmount " & _
                                       "FROM tblAccountsLY INNER JOIN tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber " & _
                                       "INNER JOIN tblCenterEntLY ON tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum " & _
                                       "INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID " & _
                                       "INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID " & _
                                "WHERE (tblJournalLY.dteJournalDate >= @SQStartDate AND tblJournalLY.dteJournalDate <= @SQFinishDate)"
                        End If

                        ' Only the center filter is appended here, using the same level rules as
                        ' the balance query, and both dates are bound.
                        If Len(.txtLoc.Text) = 0 Then
                            If .optCurrentYear.Checked Then
                                strSQL2 &= " AND (tblCenters.strLvl1 = @SQLevel1)"
                                If Not .chkIncLower.Checked Then
                                    strSQL2 &= " AND (tblCenters.strLvl2 IS NULL)"
                                End If
                            Else
                                strSQL2 &= " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                                If Not .chkIncLower.Checked Then
                                    strSQL2 &= " AND (tblCentersLY.strLvl2 IS NULL)"
                                End If
                            End If

                            cmd2.CommandText = strSQL2
                            cmd2.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd2.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd2.Parameters.AddWithValue("@SQLevel1", itm.Text)
                        ElseIf sLevels.Length = 1 Then
                            If .optCurrentYear.Checked Then
                                strSQL2 &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                                If Not .chkIncLower.Checked Then
                                    strSQL2 &= " AND (tblCenters.strLvl3 IS NULL)"
                                End If
                            Else
                                strSQL2 &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                                If Not .chkIncLower.Checked Then
                                    strSQL2 &= " AND (tblCentersLY.strLvl3 IS NULL)"
                                End If
                            End If
                            cmd2.CommandText = strSQL2
                            cmd2.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd2.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd2.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd2.Parameters.AddWithValue("@SQLevel2", itm.Text)
                        ElseIf sLevels.Length = 2 Then
                            If .optCurrentYear.Checked Then
                                strSQL2 &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                                If Not .chkIncLower.Checked Then
                                    strSQL2 &= " AND (tblCenters.strLvl4 IS NULL)"
                                End If
                            Else
                                strSQL2 &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                                If Not .chkIncLower.Checked Then
                                    strSQL2 &= " AND (tblCentersLY.strLvl4 IS NULL)"
                                End If
                            End If
                            cmd2.CommandText = strSQL2
                            cmd2.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd2.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd2.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd2.Parameters.AddWithValue("@SQLevel2", sLevels(1))
                            cmd2.Parameters.AddWithValue("@SQLevel3", itm.Text)
                        ElseIf sLevels.Length = 3 Then
                            If .optCurrentYear.Checked Then
                                strSQL2 &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                                If Not .chkIncLower.Checked Then
                                    strSQL2 &= " AND (tblCenters.strLvl5 IS NULL)"
                                End If
                            Else
                                strSQL2 &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                                If Not .chkIncLower.Checked Then
                                    strSQL2 &= " AND (tblCentersLY.strLvl5 IS NULL)"
                                End If
                            End If
                            cmd2.CommandText = strSQL2
                            cmd2.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd2.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd2.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd2.Parameters.AddWithValue("@SQLevel2", sLevels(1))
                            cmd2.Parameters.AddWithValue("@SQLevel3", sLevels(2))
                            cmd2.Parameters.AddWithValue("@SQLevel4", itm.Text)
                        Else
                            If .optCurrentYear.Checked Then
                                strSQL2 &= " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                            Else
                                strSQL2 &= " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                            End If
                            cmd2.CommandText = strSQL2
                            cmd2.Parameters.AddWithValue("@SQStartDate", .dtpStart.Value)
                            cmd2.Parameters.AddWithValue("@SQFinishDate", .dtpFinish.Value)
                            cmd2.Parameters.AddWithValue("@SQLevel1", sLevels(0))
                            cmd2.Parameters.AddWithValue("@SQLevel2", sLevels(1))
                            cmd2.Parameters.AddWithValue("@SQLevel3", sLevels(2))
                            cmd2.Parameters.AddWithValue("@SQLevel4", sLevels(3))
                            cmd2.Parameters.AddWithValue("@SQLevel5", itm.Text)
                        End If
                    End With

                    ' Entry rows fill the eight columns in the same order as the opening rows.
                    ' Each value is converted to the table's type, and the journal id is read as
                    ' Long.
                    Using rdr As SqlDataReader = cmd2.ExecuteReader
                        While rdr.Read
                            Dim dRow As DataRow = DS.tblCenterAlloc.Rows.Add
                            dRow(0) = itm.Text
                            dRow(1) = CInt(rdr(0))
                            dRow(2) = CStr(rdr(1))
                            dRow(3) = CDate(rdr(2))
                            dRow(4) = CStr(rdr(3))
                            dRow(5) = CStr(rdr(4))
                            dRow(6) = CLng(rdr(5))
                            dRow(7) = CDec(rdr(6))
                        End While
                        rdr.Close()
                    End Using
                Next
                ' An item that has only entries before the start date still yields balance rows,
                ' so the report counts as blank only when neither query returned anything for any
                ' item.
                If DS.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                ' Binding and parameters mirror the summary branch, applied here to cReportDT.
                cReportDT.SetDataSource(DS)

                Dim cvCoName As New ParameterValues
                cvCoName.AddValue(PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = cvCoName

                Dim cvStartDate As New ParameterValues
                cvStartDate.AddValue(OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = cvStartDate

                Dim cvFinishDate As New ParameterValues
                cvFinishDate.AddValue(OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("FinishDate").CurrentValues = cvFinishDate

                ' The detail document replaces the one on screen, and btnRedo closes the old one
                ' afterwards.
                CrystalReportViewer1.ReportSource = cReportDT

            End If
        Catch oErr As Exception
            ' Any failure is shown and the dialog is then reopened through btnRedo so the user can
            ' change the options. This covers a query error, a conversion of an unexpected value,
            ' or the no-data exception. OptionsForm is set at this point, so cancelling there
            ' closes the form only when no report is on screen.
            ErrorDialog.Show(oErr, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' cn.State is an enum converted to Boolean. Closed is 0 and so gives False, while
                ' Open (1) or any other state gives True. The connection is therefore closed
                ' unless it already is, and errors here are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' All six menu handlers pass the viewer's current report with a title of the company name and
    ''' the form caption, such as "Co - Report". The email items pass True as the third argument and
    ''' the export items pass False; otherwise the calls are identical.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Email variant for Excel, with True as the third argument like the PDF email item.
    ''' </summary>
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Email variant for Word, with the same arguments as the other email items.
    ''' </summary>
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Same as the PDF email handler but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    ''' <summary>
    ''' Same as the Excel email handler but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    ''' <summary>
    ''' Same as the Word email handler but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
