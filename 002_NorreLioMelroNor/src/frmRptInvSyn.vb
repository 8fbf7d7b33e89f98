' Builds an inventory synopsis report and shows it in a Crystal Reports viewer. RefreshForm reads
' the choices held in OptionsForm and picks one of four queries: current or as-at date, each as a
' summary or a per-location detail. It adds a filter for the selected account sets, asset
' accounts, categories or parts, fills a typed DataSet and binds it to a report with company-name
' and caption parameters. btnRedo shows the setup dialog, stores it on OK, rebuilds the report and
' closes the one it replaced. Loading triggers the dialog first because no options exist yet,
' closing releases every report, and the export and email handlers hand the shown report to
' clExportReports.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptInvSyn

    ''' <summary>
    ''' The setup dialog from the last OK. It stays Nothing until the user first accepts options.
    ''' RefreshForm reads every choice straight from its controls: mode, layout, filter kind,
    ''' selected list items and as-at date. Keeping the instance means reopening it shows the
    ''' previous selections.
    ''' </summary>
    Private OptionsForm As frmRptInvSynSetup
    ''' <summary>
    ''' These hold the current-mode reports so they can be closed once a new report replaces them
    ''' or when the window closes.
    ''' </summary>
    Private cReport As crInvSynSum
    ''' <summary>
    ''' cReport is created for the current-mode summary layout and cReportDT for the current-mode
    ''' per-location layout. Each is overwritten by the next refresh of the same kind, so only the
    ''' latest of each is held.
    ''' </summary>
    Private cReportDT As crInvSyn

    ''' <summary>
    ''' Releases every report this window may still hold: both stored current-mode reports and
    ''' whatever the viewer shows, which covers the as-at reports that live only there.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            If Not cReportDT Is Nothing Then cReportDT.Close()
            If TypeOf CrystalReportViewer1.ReportSource Is CrystalDecisions.CrystalReports.Engine.ReportDocument Then CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Close()
            ' The viewer is disposed after its documents are closed. The finalizer wait and the
            ' collection that follows ask the runtime to finish and reclaim the released report
            ' objects now. The empty Catch keeps a failure in any of these steps from stopping the
            ' form from closing.
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' BringToFront alone does not restore a minimized window, so the state is reset first. This
    ''' report window stays open behind the main window.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog and, on OK, rebuilds the report from the new choices. RefreshForm
    ''' also calls this through PerformClick, both when no options exist yet and after a failed
    ''' build. The two can therefore nest until the user picks options that produce data or cancels.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        'Show the OptionsForm
        Dim Options As frmRptInvSynSetup
        ' The stored dialog is reused so its previous selections reappear; a fresh one is made
        ' only before the first OK.
        If OptionsForm Is Nothing Then
            Options = New frmRptInvSynSetup()
        Else
            Options = OptionsForm
        End If

        ' On Cancel the window closes only when there is nothing to show: no options were ever
        ' accepted, or the viewer has no report, as when the first build failed. Otherwise the
        ' report already shown stays as it was.
        If Options.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' Captured before RefreshForm assigns a new ReportSource, so the replaced report can
            ' still be reached and closed below.
            Dim objOldSource As Object = CrystalReportViewer1.ReportSource

            ' Must be stored before RefreshForm runs, because RefreshForm reads all choices from
            ' OptionsForm and would otherwise reopen the dialog.
            OptionsForm = Options
            RefreshForm()

            'Close the previous report
            Try
                ' Reports are closed here only once the viewer no longer shows them. The as-at
                ' reports are locals, reachable only through the viewer's former ReportSource.
                If Not cReport Is Nothing AndAlso Not cReport Is CrystalReportViewer1.ReportSource Then cReport.Close()
                ' If the refresh failed, the viewer still shows the old report, so these identity
                ' checks leave that report open instead of closing what is on screen.
                If Not cReportDT Is Nothing AndAlso Not cReportDT Is CrystalReportViewer1.ReportSource Then cReportDT.Close()
                ' An as-at report is closed through objOldSource once it is no longer the one
                ' displayed. The empty Catch means a failed close only leaves that report open.
                If TypeOf objOldSource Is CrystalDecisions.CrystalReports.Engine.ReportDocument AndAlso Not objOldSource Is CrystalReportViewer1.ReportSource Then CType(objOldSource, CrystalDecisions.CrystalReports.Engine.ReportDocument).Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Styles the viewer before the first build: hides its logo and recolours any ToolStrip among
    ''' its direct child controls. The empty Catch keeps a styling failure from stopping the load.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Set the background colour for toolstrip in report viewer
            CrystalReportViewer1.ShowLogo = False
            For Each _Control As Control In CrystalReportViewer1.Controls
                If TypeOf _Control Is ToolStrip Then _Control.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch : End Try

        ' On first load OptionsForm is Nothing, so this call opens the setup dialog instead of
        ' querying.
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Each path builds SQL text plus named parameters, reads rows into its typed DataSet and
    ''' computes an average unit cost per row. It rejects an empty result and binds the data and two
    ''' parameter fields to a report shown in the viewer. Any exception shows the error dialog and
    ''' reopens setup, and cn is closed in Finally whatever happened.
    ''' </summary>
    Public Sub RefreshForm()

        ' Without accepted options there is nothing to query. This opens the setup dialog, whose
        ' OK path calls back in here, and this call ends.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub

        Dim strSql As String
        Dim Options As frmRptInvSynSetup

        Try
            ' cn is opened only when not already open, and the Finally block closes it, so it
            ' stays open for the length of one build.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' If neither the summary nor the detail option is checked, no branch runs and the
            ' viewer keeps its previous report.
            If OptionsForm.optCurrent.Checked Then
                If OptionsForm.optSummary.Checked Then
                    cReport = New crInvSynSum
                    Dim objData As New dsInvSynSum
                    Dim objCmd As New SqlClient.SqlCommand

                    objCmd.Connection = cn
                    ' The current summary reads the running totals stored on each inventory row.
                    ' Only rows with intType = 1 whose on-hand plus value is not zero are kept.
                    ' The trailing AND is completed by the filter group appended next.
                    strSql = "SELECT strPartNumber, strDesc, decSumAvail, decSumAlloc, decSumOnHand, decSumValue FROM tblInv " & _
                        "WHERE (tblInv.intType = 1) AND ((decSumOnHand + decSumValue) <> 0) AND"
                    'Selected Items SQL Additions
                    Options = OptionsForm
                    ' Filter by account set. When only some list items are selected, each adds an
                    ' equality test with a parameter named by the item's index. For example, items
                    ' 0 and 3 give "( tblInv.strAcctSet = @SQAcctSet0 OR  tblInv.strAcctSet =
                    ' @SQAcctSet3) " once the last " OR " is cut. Using the index keeps parameter
                    ' names unique, and the values travel as parameters rather than in the SQL
                    ' text.
                    If Options.optAcctSets.Checked Then
                        strSql &= "("
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " tblInv.strAcctSet = @SQAcctSet" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQAcctSet" & lvi.Index, lvi.Text)
                            Next
                            ' Mid keeps all but the last four characters, which are the " OR "
                            ' left by the final loop pass.
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            ' When the selected count equals the item count (every item selected,
                            ' or an empty list), no list is built. LIKE '%%' then matches any
                            ' non-null value.
                            strSql &= " tblInv.strAcctSet LIKE '%%'"
                        End If
                        ' The closing ") " also supplies the space that separates the filter from
                        ' the ORDER BY added later.
                        strSql &= ") "
                    ElseIf Options.optAssets.Checked Then
                        ' Asset filter: a part qualifies when its account set's intGLAsset joins
                        ' to a tblAccounts row whose number is among the selected items. The
                        ' subquery's WHERE is completed by the loop or the LIKE fallback and
                        ' closed by the "))" below.
                        strSql &= " (strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv" & _
                            " INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet" & _
                            " INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber" & _
                            " WHERE"
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " tblAccounts.intGLNumber = @SQGLNumber" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQGLNumber" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        strSql &= ")) "
                    ElseIf Options.optCategory.Checked Then
                        ' Category filter, built the same way on strCategory.
                        strSql &= " ("
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " strCategory = @SQCategory" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQCategory" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " strCategory LIKE '%%'"
                        End If
                        strSql &= ") "
                    Else
                        'optParts
                        strSql &= " ("
                        ' Any option other than account set, asset or category lands here and
                        ' matches the selected part numbers themselves.
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= "strPartNumber = @SQPartNumber" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQPartNumber" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= "strPartNumber LIKE '%%'"
                        End If
                        strSql &= ") "
                    End If
                    ' Options is only a short alias for OptionsForm while the filter is built;
                    ' clearing it leaves the stored dialog untouched.
                    Options = Nothing
                    'Sort Order and Description choice
                    If PL_InvSortDescription = False Then
                        strSql &= "ORDER BY strPartNumber"
                    Else
                        strSql &= "ORDER BY strDesc"
                    End If

                    objCmd.CommandText = strSql
                    ' Reader columns arrive in SELECT order: 0 part, 1 description, 2 available, 3
                    ' allocated, 4 on hand, 5 value. Columns 2 to 4 are copied as decimals into
                    ' the same row positions.
                    Using objRdr As SqlClient.SqlDataReader = objCmd.ExecuteReader
                        Do While objRdr.Read
                            Dim objRow As DataRow
                            objRow = objData.tblInvSyn.Rows.Add
                            objRow.Item(0) = CStr(objRdr.Item(0))
                            objRow.Item(1) = CStr(objRdr.Item(1))
                            For I As Integer = 2 To 4
                                objRow.Item(I) = CDec(objRdr.Item(I))
                            Next
                            Dim decValue As Decimal = CDec(objRdr.Item(5))
                            ' The average cost divides value (column 5) by column 4, which in this
                            ' SELECT is on hand despite the variable name. For value 150.00 and on
                            ' hand 40 it is 3.75, and 100 over 3 gives 33.333..., which rounds to
                            ' 33.33. A zero quantity leaves the cost at 0 rather than dividing by
                            ' zero.
                            Dim decAvail As Decimal = CDec(objRdr.Item(4))
                            Dim decAvgUnitCost As Decimal = 0
                            If decAvail <> 0 Then
                                decAvgUnitCost = decValue / decAvail
                                ' Math.Round on a Decimal with two digits rounds midpoints to even
                                ' by default, so 2.125 becomes 2.12 and 2.135 becomes 2.14.
                                decAvgUnitCost = Math.Round(decAvgUnitCost, 2)
                            End If
                            ' The row has one column more than the query: position 5 takes the
                            ' computed cost and 6 the total value.
                            objRow.Item(5) = decAvgUnitCost
                            objRow.Item(6) = CDec(objRdr.Item(5))
                        Loop
                        objRdr.Close()
                    End Using

                    ' An empty result throws NoDataFoundException. The Catch below turns it into
                    ' the error dialog and a return to setup rather than a blank report.
                    If objData.Tables.Item(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    cReport.SetDataSource(objData)
                    'Report Parameter Fields
                    Dim pfields As New CrystalDecisions.Shared.ParameterValues
                    ' CoName gets the current company name and ReportPara the caption line. Each
                    ' ParameterValues carries one value, which becomes that field's current value.
                    pfields.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReport.ParameterFields("CoName").CurrentValues = pfields
                    Dim pfields2 As New CrystalDecisions.Shared.ParameterValues
                    pfields2.AddValue("(Current)")
                    cReport.ParameterFields("ReportPara").CurrentValues = pfields2
                    '
                    CrystalReportViewer1.ReportSource = cReport
                ElseIf OptionsForm.optDetail.Checked Then
                    ' Current detail works like the summary but joins tblInvExt, giving one row
                    ' per part and location. The zero test and totals are taken from the location
                    ' row.
                    cReportDT = New crInvSyn
                    Dim objData As New dsInvSyn
                    Dim objCmd As New SqlClient.SqlCommand

                    objCmd.Connection = cn
                    strSql = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, tblInvExt.decAvail, tblInvExt.decAlloc, tblInvExt.decOnHand, tblInvExt.decValue FROM tblInv" & _
                        " INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber" & _
                        " WHERE (tblInv.intType = 1) AND ((tblInvExt.decOnHand + tblInvExt.decValue) <> 0) AND"
                    'Selected Items SQL Additions
                    Options = OptionsForm
                    ' The same four filter kinds as the summary. Part numbers are qualified with
                    ' tblInv because both joined tables have that column.
                    If Options.optAcctSets.Checked Then
                        strSql &= "("
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " tblInv.strAcctSet = @SQAcctSet" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQAcctSet" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " tblInv.strAcctSet LIKE '%%'"
                        End If
                        strSql &= ") "
                    ElseIf Options.optAssets.Checked Then
                        strSql &= " (tblInv.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv" & _
                            " INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet" & _
                            " INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber" & _
                            " WHERE"
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " tblAccounts.intGLNumber = @SQGLNumber" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQGLNumber" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        strSql &= ")) "
                    ElseIf Options.optCategory.Checked Then
                        strSql &= " ("
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " strCategory = @SQCategory" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQCategory" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " strCategory LIKE '%%'"
                        End If
                        strSql &= ") "
                    Else
                        strSql &= " ("
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= "tblInv.strPartNumber = @SQPartNumber" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQPartNumber" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= "tblInv.strPartNumber LIKE '%%'"
                        End If
                        strSql &= ") "
                    End If
                    Options = Nothing
                    'Sort Order and Description choice
                    If PL_InvSortDescription = False Then
                        ' Part number and location are added as later sort keys, so each part's
                        ' locations stay together and in name order.
                        strSql &= "ORDER BY tblInv.strPartNumber, tblInvExt.strLocName"
                    Else
                        strSql &= "ORDER BY tblInv.strDesc, tblInv.strPartNumber, tblInvExt.strLocName"
                    End If

                    objCmd.CommandText = strSql
                    Using objRdr As SqlClient.SqlDataReader = objCmd.ExecuteReader
                        ' Detail columns: 0 part, 1 description, 2 location, 3 available, 4
                        ' allocated, 5 on hand, 6 value. The cost is column 6 over column 5 and is
                        ' stored at position 6, which moves value to 7.
                        Do While objRdr.Read
                            Dim objRow As DataRow
                            objRow = objData.tblInvSyn.Rows.Add
                            objRow.Item(0) = CStr(objRdr.Item(0))
                            objRow.Item(1) = CStr(objRdr.Item(1))
                            objRow.Item(2) = CStr(objRdr.Item(2))
                            For I As Integer = 3 To 5
                                objRow.Item(I) = CDec(objRdr.Item(I))
                            Next
                            Dim decValue As Decimal = CDec(objRdr.Item(6))
                            Dim decAvail As Decimal = CDec(objRdr.Item(5))
                            Dim decAvgUnitCost As Decimal = 0
                            If decAvail <> 0 Then
                                decAvgUnitCost = decValue / decAvail
                                decAvgUnitCost = Math.Round(decAvgUnitCost, 2)
                            End If
                            objRow.Item(6) = decAvgUnitCost
                            objRow.Item(7) = CDec(objRdr.Item(6))
                        Loop
                        objRdr.Close()
                    End Using

                    ' Same emptiness check as the summary, raised before any data is bound.
                    If objData.Tables.Item(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    cReportDT.SetDataSource(objData)
                    'Report Parameter Fields
                    Dim pfields As New CrystalDecisions.Shared.ParameterValues
                    pfields.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReportDT.ParameterFields("CoName").CurrentValues = pfields
                    Dim pfields2 As New CrystalDecisions.Shared.ParameterValues
                    ' Current mode always uses the fixed caption "(Current)".
                    pfields2.AddValue("(Current)")
                    cReportDT.ParameterFields("ReportPara").CurrentValues = pfields2
                    '
                    CrystalReportViewer1.ReportSource = cReportDT
                End If
            Else
                ' The as-at summary rebuilds quantity and value at dtpAsAt. The quantity is the
                ' opening figure (decSumOpenQty) plus the sum of tracked quantities whose journal
                ' date is on or before that date, and value is rebuilt the same way. For example,
                ' an opening 10 with +5 and -3 tracked before the date and +4 after gives 12.
                ' ISNULL makes a part with no tracking rows add 0 instead of null.
                If OptionsForm.optSummary.Checked Then
                    Dim objRpt As New crInvSynSum
                    Dim objData As New dsInvSynSum
                    Dim objCmd As New SqlClient.SqlCommand

                    objCmd.Connection = cn
                    ' The WHERE repeats both subqueries because a select-list expression can't be
                    ' referenced by alias in the same query's WHERE. Rows whose rebuilt quantity
                    ' plus value is zero are dropped.
                    strSql = "SELECT MasterTable.strPartNumber, MasterTable.strDesc, MasterTable.decSumOpenQty + " & _
                        "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT" & _
                        " INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate)" & _
                        " AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber)" & _
                        ", MasterTable.decSumOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT" & _
                        " INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate)" & _
                        " AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber)" & _
                        " FROM tblInv as MasterTable WHERE (intType = 1)" & _
                        " AND (MasterTable.decSumOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT" & _
                        " INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate)" & _
                        " AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) + MasterTable.decSumOpenValue +" & _
                        " (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT" & _
                        " INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate)" & _
                        " AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) <> 0)" & _
                        " AND"
                    'Selected Items SQL Additions
                    Options = OptionsForm
                    ' The filters match the current path but go through the MasterTable alias.
                    If Options.optAcctSets.Checked Then
                        strSql &= "("
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " MasterTable.strAcctSet = @SQAcctSet" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQAcctSet" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " MasterTable.strAcctSet LIKE '%%'"
                        End If
                        strSql &= ") "
                    ElseIf Options.optAssets.Checked Then
                        strSql &= " (MasterTable.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv" & _
                            " INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet" & _
                            " INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber" & _
                            " WHERE"
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " tblAccounts.intGLNumber = @SQGLNumber" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQGLNumber" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        strSql &= ")) "
                    ElseIf Options.optCategory.Checked Then
                        strSql &= " ("
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " MasterTable.strCategory = @SQCategory" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQCategory" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " MasterTable.strCategory LIKE '%%'"
                        End If
                        strSql &= ") "
                    Else
                        'optParts
                        strSql &= " ("
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= "MasterTable.strPartNumber = @SQPartNumber" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQPartNumber" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= "MasterTable.strPartNumber LIKE '%%'"
                        End If
                        strSql &= ") "
                    End If
                    Options = Nothing
                    'Sort Order and Description choice
                    If PL_InvSortDescription = False Then
                        strSql &= "ORDER BY MasterTable.strPartNumber"
                    Else
                        strSql &= "ORDER BY MasterTable.strDesc"
                    End If

                    objCmd.CommandText = strSql
                    ' One @SQAsAtDate parameter serves all four subquery occurrences. It is added
                    ' after the filter parameters, which is fine because SqlClient binds by name.
                    objCmd.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                    Using objRdr As SqlClient.SqlDataReader = objCmd.ExecuteReader
                        Do While objRdr.Read
                            Dim objRow As DataRow
                            objRow = objData.tblInvSyn.Rows.Add
                            ' Reader columns: 0 part, 1 description, 2 quantity as at, 3 value as
                            ' at. Available and allocated are not rebuilt, so positions 2 and 3
                            ' are zeroed and the caption says so.
                            objRow.Item(0) = CStr(objRdr.Item(0))
                            objRow.Item(1) = CStr(objRdr.Item(1))
                            objRow.Item(2) = 0D
                            objRow.Item(3) = 0D
                            objRow.Item(4) = CDec(objRdr.Item(2))
                            Dim decValue As Decimal = CDec(objRdr.Item(3))
                            ' The cost is value over the rebuilt quantity, with the same zero
                            ' guard and rounding as the current path.
                            Dim decAvail As Decimal = CDec(objRdr.Item(2))
                            Dim decAvgUnitCost As Decimal = 0
                            If decAvail <> 0 Then
                                decAvgUnitCost = decValue / decAvail
                                decAvgUnitCost = Math.Round(decAvgUnitCost, 2)
                            End If
                            objRow.Item(5) = decAvgUnitCost
                            objRow.Item(6) = CDec(objRdr.Item(3))
                        Loop
                        objRdr.Close()
                    End Using
                    If objData.Tables.Item(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    objRpt.SetDataSource(objData)
                    'Report Parameter Fields
                    Dim pfields As New CrystalDecisions.Shared.ParameterValues
                    pfields.AddValue(mSysVariables.PL_CurrentCompanyName)
                    objRpt.ParameterFields("CoName").CurrentValues = pfields
                    Dim pfields2 As New CrystalDecisions.Shared.ParameterValues
                    ' The caption shows the as-at date in the system short-date format, followed
                    ' by the note that available and allocated are not shown.
                    pfields2.AddValue("(As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ") - Available / Allocated Not Shown")
                    objRpt.ParameterFields("ReportPara").CurrentValues = pfields2
                    '
                    CrystalReportViewer1.ReportSource = objRpt
                ElseIf OptionsForm.optDetail.Checked Then
                    Dim objRpt As New crInvSyn
                    Dim objData As New dsInvSyn
                    Dim objCmd As New SqlClient.SqlCommand

                    objCmd.Connection = cn
                    ' As-at detail starts from each location's opening figures on tblInvExt
                    ' (SlaveTable). It adds tracking rows matched on both part number and location
                    ' name, with the same date cut-off and zero test.
                    strSql = "SELECT MasterTable.strPartNumber, MasterTable.strDesc, SlaveTable.strLocName, SlaveTable.decOpenQty + " & _
                        "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT" & _
                        " INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate)" & _
                        " AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber)" & _
                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName))" & _
                        ", SlaveTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT" & _
                        " INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate)" & _
                        " AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber)" & _
                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName))" & _
                        " FROM tblInv as MasterTable INNER JOIN tblInvExt as SlaveTable ON MasterTable.strPartNumber = SlaveTable.strPartNumber" & _
                        " WHERE (MasterTable.intType = 1)" & _
                        " AND (SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT" & _
                        " INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate)" & _
                        " AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber)" & _
                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) + SlaveTable.decOpenValue +" & _
                        " (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT" & _
                        " INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID" & _
                        " WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate)" & _
                        " AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber)" & _
                        " AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) <> 0)" & _
                        " AND"
                    'Selected Items SQL Additions
                    Options = OptionsForm
                    If Options.optAcctSets.Checked Then
                        strSql &= "("
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " MasterTable.strAcctSet = @SQAcctSet" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQAcctSet" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " MasterTable.strAcctSet LIKE '%%'"
                        End If
                        strSql &= ") "
                    ElseIf Options.optAssets.Checked Then
                        strSql &= " (MasterTable.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv" & _
                            " INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet" & _
                            " INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber" & _
                            " WHERE"
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " tblAccounts.intGLNumber = @SQGLNumber" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQGLNumber" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        strSql &= ")) "
                    ElseIf Options.optCategory.Checked Then
                        strSql &= " ("
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= " MasterTable.strCategory = @SQCategory" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQCategory" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " MasterTable.strCategory LIKE '%%'"
                        End If
                        strSql &= ") "
                    Else
                        'optParts
                        strSql &= " ("
                        If Options.lvwItems.Items.Count <> Options.lvwItems.SelectedItems.Count Then
                            For Each lvi As ListViewItem In Options.lvwItems.SelectedItems
                                strSql &= "MasterTable.strPartNumber = @SQPartNumber" & lvi.Index & " OR "
                                objCmd.Parameters.AddWithValue("@SQPartNumber" & lvi.Index, lvi.Text)
                            Next
                            strSql = Mid(strSql, 1, Len(strSql) - 4)
                        Else
                            strSql &= " MasterTable.strPartNumber LIKE '%%'"
                        End If
                        strSql &= ") "
                    End If
                    Options = Nothing
                    'Sort Order and Description choice
                    If PL_InvSortDescription = False Then
                        strSql &= "ORDER BY MasterTable.strPartNumber, SlaveTable.strLocName"
                    Else
                        strSql &= "ORDER BY MasterTable.strDesc, MasterTable.strPartNumber, SlaveTable.strLocName"
                    End If

                    objCmd.CommandText = strSql
                    ' The date parameter is added last, as in the summary.
                    objCmd.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)
                    Using objRdr As SqlClient.SqlDataReader = objCmd.ExecuteReader
                        Do While objRdr.Read
                            Dim objRow As DataRow
                            objRow = objData.tblInvSyn.Rows.Add
                            ' Columns: 0 part, 1 description, 2 location, 3 quantity as at, 4
                            ' value as at. Positions 3 and 4 (available, allocated) are zeroed, 5
                            ' gets the quantity, 6 the cost and 7 the value.
                            objRow.Item(0) = CStr(objRdr.Item(0))
                            objRow.Item(1) = CStr(objRdr.Item(1))
                            objRow.Item(2) = CStr(objRdr.Item(2))
                            objRow.Item(3) = 0D
                            objRow.Item(4) = 0D
                            objRow.Item(5) = CDec(objRdr.Item(3))
                            Dim decValue As Decimal = CDec(objRdr.Item(4))
                            Dim decAvail As Decimal = CDec(objRdr.Item(3))
                            Dim decAvgUnitCost As Decimal = 0
                            If decAvail <> 0 Then
                                decAvgUnitCost = decValue / decAvail
                                decAvgUnitCost = Math.Round(decAvgUnitCost, 2)
                            End If
                            objRow.Item(6) = decAvgUnitCost
                            objRow.Item(7) = CDec(objRdr.Item(4))
                        Loop
                        objRdr.Close()
                    End Using
                    ' Same emptiness check, raised before the report is bound.
                    If objData.Tables.Item(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    objRpt.SetDataSource(objData)
                    'Report Parameter Fields
                    Dim pfields As New CrystalDecisions.Shared.ParameterValues
                    pfields.AddValue(mSysVariables.PL_CurrentCompanyName)
                    objRpt.ParameterFields("CoName").CurrentValues = pfields
                    Dim pfields2 As New CrystalDecisions.Shared.ParameterValues
                    pfields2.AddValue("(As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ") - Available / Allocated Not Shown")
                    objRpt.ParameterFields("ReportPara").CurrentValues = pfields2
                    '
                    CrystalReportViewer1.ReportSource = objRpt
                End If
            End If

        Catch ex As Exception
            ' Any failure in the build or the empty-result check shows here and reopens setup.
            ' There, Cancel keeps any earlier report or closes the window if there is none.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' Runs whatever happened. A failure while closing is ignored so it can't replace
                ' the handling above.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

    End Sub

    ''' <summary>
    ''' Email handlers pass True as the third argument and export handlers pass False. All of them
    ''' name the output "{company} - {window title}".
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' PDF passes ReportSource as an Object, while the Excel and Word handlers cast it to
        ' ReportDocument first.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' CType throws InvalidCastException if the viewer holds something other than a
        ' ReportDocument; a Nothing source passes through as Nothing.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same as the email PDF handler except for the False third argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ' Same cast and naming as the email Excel handler, with False as the third argument.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ' Same cast and naming as the email Word handler, with False as the third argument.
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub
End Class
