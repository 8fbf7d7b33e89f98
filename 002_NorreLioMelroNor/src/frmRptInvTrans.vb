' Shows an inventory transaction report in a Crystal Reports viewer, either summed per part and
' module or one line per transaction, filtered by choices made in a setup dialog. Load calls
' RefreshForm, which raises the redo button while no options have been accepted; accepting the
' dialog stores it and calls RefreshForm again. RefreshForm builds a parameterised SQL query from
' the dialog's filter mode, selected list items and date range, then copies the rows into a typed
' dataset. It binds that dataset to a new report document and puts the document in the viewer. Any
' failure, an empty result included, shows an error and reopens the dialog, and cancelling with
' nothing on screen closes the form; the menu handlers export or email whatever the viewer holds.
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient

Public Class frmRptInvTrans
    ''' <summary>
    ''' The accepted setup dialog, kept so its selections carry into the next run; it stays Nothing
    ''' until the dialog is first closed with OK.
    ''' </summary>
    Private OptionsForm As frmRptInvTransSetup
    ''' <summary>
    ''' Summary and detail report documents; both may be set after switching modes, but only the
    ''' last one assigned in RefreshForm is on screen.
    ''' </summary>
    Private cReport As crInvTransSummary
    Private cReportDT As crInvTrans

    ''' <summary>
    ''' Releases both report documents and the viewer on close; errors are swallowed so a cleanup
    ''' failure can never block the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            If Not cReport Is Nothing Then cReport.Close()
            If Not cReportDT Is Nothing Then cReportDT.Close()
            CrystalReportViewer1.Dispose()

            ' Waiting for finalizers and then collecting lets the closed report documents'
            ' resources be reclaimed now instead of at some later collection.
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Returns to the main window without closing this one, restoring it first if it is minimized.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim f As frmRptInvTransSetup
        ' The stored dialog is reused so earlier filter and date choices reappear; a new one is
        ' made only on the first run.
        If OptionsForm Is Nothing Then f = New frmRptInvTransSetup Else f = OptionsForm
        If f.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' Cancel closes this form only when there is nothing to show: on the first run, or
            ' when no report ever reached the viewer.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
        Else
            ' The report now on screen is captured before RefreshForm can replace it, so it can be
            ' closed afterwards.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' The previous report documents not on screen are closed before new ones are
                ' built, since RefreshForm assigns fresh instances to these fields; the one on
                ' screen is closed once a new one replaces it, so a failed run that is cancelled
                ' leaves it showing.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close()
                If Not cReportDT Is Nothing AndAlso Not cReportDT Is oldReport Then cReportDT.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch

            End Try
            ' OptionsForm is set only on OK, which is what lets RefreshForm tell a first run from
            ' a rerun.
            OptionsForm = f
            RefreshForm()
            ' If RefreshForm failed and the viewer still holds the old report, that report is left
            ' open because it is still displayed.
            If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Hides the viewer's logo and recolours its tool strips to match the form; a failure
            ' here is ignored so the report still loads.
            CrystalReportViewer1.ShowLogo = False

            For Each c As Control In CrystalReportViewer1.Controls
                If TypeOf c Is ToolStrip Then c.BackColor = Color.FromArgb(CType(CType(207, Byte), Int32), CType(CType(219, Byte), Int32), CType(CType(224, Byte), Int32))
            Next
        Catch

        End Try

        ' On the first load this ends up showing the setup dialog, since no options exist yet.
        RefreshForm()
    End Sub

    Sub RefreshForm()
        ' Exit is needed because the redo click already calls RefreshForm after OK; carrying on
        ' here would run the report a second time or read a Nothing dialog.
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub
        Try
            ' The shared connection is opened only if it is not already open, since opening an
            ' open SqlConnection throws; Finally closes it again.
            If Not cn.State = ConnectionState.Open Then cn.Open()

            ' The summary option picks the grouped query and crInvTransSummary; anything else
            ' takes the per-transaction branch below.
            If OptionsForm.optSummary.Checked Then

                cReport = New crInvTransSummary
                Dim ds As New dsInvTransSum
                Dim oSQLCommand As New SqlCommand
                oSQLCommand.Connection = cn

                ' Each group is one part and module: COUNT gives the number of detail lines, and
                ' the four SUMs total quantity and value in and out. The text ends in WHERE, so a
                ' filter must always be appended.
                Dim sSQL As String = "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule, COUNT(tblInvTrackingDT.strPartNumber), SUM(tblInvTrackingDT.decQtyIn), SUM(tblInvTrackingDT.decQtyOut), SUM(tblInvTrackingDT.decValueIn), SUM(tblInvTrackingDT.decValueOut) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber WHERE"

                With OptionsForm
                    ' Four filter modes, each restricting part numbers: by account set, by asset
                    ' GL account reached through the account set, by category, or by the selected
                    ' part numbers themselves.
                    If .optAcctSets.Checked Then
                        sSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        ' When every list item is selected no real restriction is wanted, so a
                        ' match-anything LIKE keeps the WHERE clause well formed; otherwise one OR
                        ' term is added per selected item.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                ' Parameter names take the item's list index, so they are unique;
                                ' selecting items 0 and 3 gives terms for @SQAcctSet0 and
                                ' @SQAcctSet3.
                                sSQL &= " tblInv.strAcctSet = @SQAcctSet" & i.Index & " OR "
                                oSQLCommand.Parameters.AddWithValue("@SQAcctSet" & i.Index, i.Text)
                            Next
                            ' Cuts the four characters of the trailing " OR ", leaving "... =
                            ' @SQAcctSet0 OR  tblInv.strAcctSet = @SQAcctSet3".
                            sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                        Else
                            sSQL &= " tblInv.strAcctSet LIKE '%%'"
                        End If
                        sSQL &= ")) "
                    ElseIf .optAssets.Checked Then
                        ' Parts qualify when their account set's intGLAsset equals one of the
                        ' selected GL numbers.
                        sSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                sSQL &= " tblAccounts.intGLNumber = @SQGLNumber" & i.Index & " OR "
                                oSQLCommand.Parameters.AddWithValue("@SQGLNumber" & i.Index, i.Text)
                            Next
                            sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                        Else
                            sSQL &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        sSQL &= ")) "
                    ElseIf .optCategory.Checked Then
                        sSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                sSQL &= " strCategory = @SQCategory" & i.Index & " OR "
                                oSQLCommand.Parameters.AddWithValue("@SQCategory" & i.Index, i.Text)
                            Next
                            sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                        Else
                            sSQL &= " strCategory LIKE '%%'"
                        End If
                        sSQL &= ")) "
                    Else
                        ' Part numbers are compared directly with no subquery, so this branch
                        ' opens and closes only one parenthesis.
                        sSQL &= " ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                sSQL &= "tblInvTrackingDT.strPartNumber = @SQPartNumber" & i.Index & " OR "
                                oSQLCommand.Parameters.AddWithValue("@SQPartNumber" & i.Index, i.Text)
                            Next
                            sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                        Else
                            sSQL &= "tblInvTrackingDT.strPartNumber LIKE '%%'"
                        End If
                        sSQL &= ") "
                    End If
                End With

                ' The date range is ANDed after the filter group, and BETWEEN includes both ends.
                ' Description and module appear in GROUP BY because they are selected without
                ' aggregation.
                sSQL &= " AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) GROUP BY tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.intModule"

                ' The setting puts description ahead of part number in the sort; module comes last
                ' so each part's module rows sit together.
                If Not PL_InvSortDescription Then
                    sSQL &= " ORDER BY tblInvTrackingDT.strPartNumber, intModule"
                Else
                    sSQL &= " ORDER BY tblInv.strDesc, tblInvTrackingDT.strPartNumber, intModule"
                End If

                oSQLCommand.CommandText = sSQL

                ' The date parameters are added after the filter parameters; their names differ
                ' from every filter name, so the order of addition does not matter.
                oSQLCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                oSQLCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                Using oReader As SqlDataReader = oSQLCommand.ExecuteReader
                    While oReader.Read
                        ' Rows.Add with no values appends an empty row that is then filled by
                        ' position, so reader column i must line up with dataset column i.
                        Dim dr As DataRow = ds.tblInvTrans.Rows.Add()
                        dr(0) = CStr(oReader(0))
                        dr(1) = CStr(oReader(1))
                        dr(2) = CInt(oReader(2))
                        dr(3) = CInt(oReader(3))

                        ' Columns 4 to 7 are the two quantity sums followed by the two value sums.
                        For i As Int32 = 4 To 7
                            dr(i) = CDec(oReader(i))
                        Next
                    End While
                    oReader.Close()
                End Using

                ' An empty result is raised as an error, so the Catch below shows a message and
                ' reopens the dialog instead of showing a blank report.
                If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                ' CoName, StartDate and FinishDate must exist as parameter fields in the report,
                ' and each gets a single value.
                cReport.SetDataSource(ds)
                Dim crParams As New CrystalDecisions.Shared.ParameterValues
                crParams.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = crParams
                Dim crParamsSD As New CrystalDecisions.Shared.ParameterValues
                crParamsSD.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = crParamsSD
                Dim crParamsED As New CrystalDecisions.Shared.ParameterValues
                crParamsED.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("FinishDate").CurrentValues = crParamsED
                ' The viewer is switched only after the document is fully built, so a failure
                ' anywhere above leaves the previous report showing.
                CrystalReportViewer1.ReportSource = cReport
            Else
                If Not cn.State = ConnectionState.Open Then cn.Open()

                ' The detail branch fills crInvTrans with one row per transaction line.
                cReportDT = New crInvTrans
                Dim ds As New dsInvTrans
                Dim oSQLCommand As New SqlCommand
                oSQLCommand.Connection = cn

                ' The columns are not grouped: each detail line brings its journal date, module,
                ' journal ID and source along with its own quantities and values.
                Dim sSQL As String = "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.dteJournalDate, tblInvTracking.intModule, tblInvTracking.lngJourID, tblInvTracking.strSource, tblInvTrackingDT.decQtyIn, tblInvTrackingDT.decQtyOut, tblInvTrackingDT.decValueIn, tblInvTrackingDT.decValueOut FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber WHERE"

                With OptionsForm
                    ' This filter code matches the summary branch term for term, so a change to
                    ' one needs the same change in the other.
                    If .optAcctSets.Checked Then
                        sSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                sSQL &= " tblInv.strAcctSet = @SQAcctSet" & i.Index & " OR "
                                oSQLCommand.Parameters.AddWithValue("@SQAcctSet" & i.Index, i.Text)
                            Next
                            sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                        Else
                            sSQL &= " tblInv.strAcctSet LIKE '%%'"
                        End If
                        sSQL &= ")) "
                    ElseIf .optAssets.Checked Then
                        sSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                sSQL &= " tblAccounts.intGLNumber = @SQGLNumber" & i.Index & " OR "
                                oSQLCommand.Parameters.AddWithValue("@SQGLNumber" & i.Index, i.Text)
                            Next
                            sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                        Else
                            sSQL &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        sSQL &= ")) "
                    ElseIf .optCategory.Checked Then
                        sSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                sSQL &= " strCategory = @SQCategory" & i.Index & " OR "
                                oSQLCommand.Parameters.AddWithValue("@SQCategory" & i.Index, i.Text)
                            Next
                            sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                        Else
                            sSQL &= " strCategory LIKE '%%'"
                        End If
                        sSQL &= ")) "
                    Else
                        sSQL &= " ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each i As ListViewItem In .lvwItems.SelectedItems
                                sSQL &= "tblInvTrackingDT.strPartNumber = @SQPartNumber" & i.Index & " OR "
                                oSQLCommand.Parameters.AddWithValue("@SQPartNumber" & i.Index, i.Text)
                            Next
                            sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                        Else
                            sSQL &= "tblInvTrackingDT.strPartNumber LIKE '%%'"
                        End If
                        sSQL &= ") "
                    End If
                End With

                ' Only the date range follows the filter here; there is no GROUP BY.
                sSQL &= " AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                If Not PL_InvSortDescription Then
                    ' Within each part the lines run in journal date order, then by source.
                    sSQL &= " ORDER BY tblInvTrackingDT.strPartNumber, tblInvTracking.dteJournalDate, tblInvTracking.strSource"
                Else
                    sSQL &= " ORDER BY tblInv.strDesc, tblInvTrackingDT.strPartNumber, tblInvTracking.dteJournalDate, tblInvTracking.strSource"
                End If

                oSQLCommand.CommandText = sSQL

                oSQLCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                oSQLCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                Using oReader As SqlDataReader = oSQLCommand.ExecuteReader
                    While oReader.Read
                        ' Positional copy again: 0 part, 1 description, 2 date, 3 module, 4
                        ' journal ID, 5 source, then 6 to 9 the quantities and values.
                        Dim dr As DataRow = ds.tblInvTrans.Rows.Add()
                        dr(0) = CStr(oReader(0))
                        dr(1) = CStr(oReader(1))
                        dr(2) = CDate(oReader(2))
                        dr(3) = CInt(oReader(3))
                        dr(4) = CLng(oReader(4))
                        dr(5) = CStr(oReader(5))

                        For i As Int32 = 6 To 9
                            dr(i) = CDec(oReader(i))
                        Next
                    End While
                    oReader.Close()
                End Using

                ' The same empty-result rule as the summary branch.
                If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                cReportDT.SetDataSource(ds)
                Dim crParams As New CrystalDecisions.Shared.ParameterValues
                crParams.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = crParams
                Dim crParamsSD As New CrystalDecisions.Shared.ParameterValues
                crParamsSD.AddValue(OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = crParamsSD
                Dim crParamsED As New CrystalDecisions.Shared.ParameterValues
                crParamsED.AddValue(OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("FinishDate").CurrentValues = crParamsED
                CrystalReportViewer1.ReportSource = cReportDT
            End If

        Catch ex As Exception
            ' Reopening the dialog reuses the stored options, so a failing run loops back to the
            ' dialog until a run succeeds or the user cancels.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' Finally runs after any nested RefreshForm started from the Catch, which may
                ' already have closed the connection, so the state is checked before closing.
                If Not cn.State = ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

#Region "Email Reports"
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email handlers differ from the export handlers only in passing True as the third
        ' argument; the name is the company name and the form caption.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
#End Region

#Region "Export Reports"
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Exports act on whatever ReportSource the viewer holds at the moment of the click,
        ' summary or detail.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
#End Region

End Class
