' Builds an inventory ledger for a date range and shows it in a Crystal Reports viewer, either as
' a per-part summary or as a per-part list of transactions with running balances. The setup dialog
' supplies the filter mode, the selected list items, the dates and an omit option. btnRedo shows
' that dialog and, on OK, stores it in OptionsForm and calls RefreshForm; RefreshForm calls
' btnRedo itself while no options exist yet. RefreshForm queries the shared connection, fills a
' typed dataset, sets the report's company and date parameters and hands the report to the viewer,
' reopening the dialog on any error.
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptInvLedger
    ''' <summary>
    ''' Holds the setup dialog only after it has been accepted with OK; while it is Nothing,
    ''' RefreshForm opens the dialog instead of querying.
    ''' </summary>
    Private OptionsForm As frmRptInvLedgerSetup
    ''' <summary>
    ''' Summary report object, replaced on each summary run and closed when superseded or when the
    ''' form closes.
    ''' </summary>
    Private cReport As crInvLedgerSum
    ''' <summary>
    ''' Detail report object, handled the same way as cReport but used when the summary option is
    ''' not checked.
    ''' </summary>
    Private cReportDT As crInvLedger

#Region "Form Closing"

    ''' <summary>
    ''' Closes whichever reports were created, disposes the viewer and forces a collection; any
    ''' error during cleanup is swallowed so closing never fails.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Dispose of object so that memory is freed up again when the form is closed.
        'Check that a report has actually been loaded to avoid throwing and error as we only want to pick-up on true errors.
        Try
            If Not cReport Is Nothing Then cReport.Close()
            If Not cReportDT Is Nothing Then cReportDT.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Restores the main window if it is minimised, then brings it to the front, leaving this
    ''' report open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        'Bring the root window to the front.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog, reusing the previously accepted instance so earlier selections and
    ''' dates reappear, and runs the report on OK.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim DateForm As frmRptInvLedgerSetup
        If OptionsForm Is Nothing Then DateForm = New frmRptInvLedgerSetup Else DateForm = OptionsForm
        ' On cancel, the window closes if no options were ever accepted or nothing is on screen;
        ' otherwise the current report stays.
        If DateForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
            Return
        End If
        'Dispose of any previously existing report in memory
        ' The report on screen stays open until a new one replaces it, so a failed run that is
        ' cancelled leaves it showing.
        Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        ' Closes earlier report objects except the one the viewer still shows, so the display is
        ' not emptied before the new run succeeds.
        Try
            If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close()
            If Not cReportDT Is Nothing AndAlso Not cReportDT Is oldReport Then cReportDT.Close()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
        ' The dialog is kept only after OK, so RefreshForm reads the new selections.
        OptionsForm = DateForm : RefreshForm()
        ' The old report is closed only once a different report has replaced it; if the run
        ' failed, the viewer still holds it and it is left open.
        If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
    End Sub

    ''' <summary>
    ''' Hides the viewer logo and recolours its toolstrips, ignoring any failure there, then runs
    ''' the first refresh, which opens the setup dialog because no options exist yet.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try : CrystalReportViewer1.ShowLogo = False
            For Each CR_Child As Control In CrystalReportViewer1.Controls
                If TypeOf CR_Child Is ToolStrip Then : CR_Child.BackColor = Color.FromArgb(207, 219, 224) : End If
            Next
        Catch : End Try
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds and displays the report chosen in OptionsForm; the summary and detail paths share the
    ''' same filter clauses but differ in columns and in how rows are produced.
    ''' </summary>
    Public Sub RefreshForm()
        ' The dialog path calls back into RefreshForm after OK, so returning here stops a second
        ' run.
        If OptionsForm Is Nothing Then : btnRedo.PerformClick() : Return : End If
        Try
            ' The connection is shared across the program, so it is opened only if needed and
            ' closed again in Finally.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            'determine current account set and create sql string
            If OptionsForm.optSummary.Checked Then
                'initialise report
                cReport = New crInvLedgerSum
                'create a new dataset object to project the inventory data into
                Dim myDs As New dsInvLedgerSum
                'build sql command
                Dim SQCmd As New SqlClient.SqlCommand
                ' Parameters are added to this command as the filter clauses are built, so it must
                ' exist before the SQL text is finished.
                SQCmd.Connection = mSystemVariables.cn
                ' Eight columns come back: part number, description, opening quantity (stored
                ' opening plus all movement before the start date), quantity in, quantity out,
                ' opening value, value in and value out. BETWEEN includes both dates. The text
                ' ends with AND, so one of the branches below must always append a condition.
                Dim SQString As String = "SELECT MasterTable.strPartNumber, MasterTable.strDesc, MasterTable.decSumOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber), (SELECT ISNULL(SUM(tblInvTrackingDT.decQtyIn),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber), (SELECT ISNULL(SUM(tblInvTrackingDT.decQtyOut),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber), MasterTable.decSumOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber), (SELECT ISNULL(SUM(tblInvTrackingDT.decValueIn),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber), (SELECT ISNULL(SUM(tblInvTrackingDT.decValueOut),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) FROM tblInv as MasterTable WHERE (intType = 1) AND"
                With OptionsForm
                    ' Each filter mode restricts parts by a different field: account set, asset GL
                    ' account through the account set, category, or part number itself.
                    If .optAcctSets.Checked Then
                        SQString = SQString & " (MasterTable.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        ' A list selection that differs from the full list adds one OR clause per
                        ' selected item; otherwise the LIKE '%%' clause stands in for no filter.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each li As ListViewItem In .lvwItems.SelectedItems
                                ' The item's list index makes each parameter name unique, for
                                ' example @SQAcctSet0 and @SQAcctSet3 when items 0 and 3 are
                                ' selected.
                                SQString = SQString & " tblInv.strAcctSet = @SQAcctSet" & CStr(li.Index) & " OR "
                                SQCmd.Parameters.AddWithValue("@SQAcctSet" & CStr(li.Index), li.Text)
                            Next
                            ' Removes the trailing " OR " (four characters) left by the last loop
                            ' pass.
                            SQString = Mid(SQString, 1, Len(SQString) - 4)
                        Else
                            SQString = SQString & " tblInv.strAcctSet LIKE '%%'"
                        End If
                        ' Closes both the inner WHERE group and the IN group opened above.
                        SQString = SQString & ")) "
                    ElseIf .optAssets.Checked Then
                        ' Joins through the account sets to their asset GL account, so the
                        ' selected items are GL numbers rather than account set codes.
                        SQString = SQString & " (MasterTable.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each li As ListViewItem In .lvwItems.SelectedItems
                                SQString = SQString & " tblAccounts.intGLNumber = @SQGLNumber" & CStr(li.Index) & " OR "
                                SQCmd.Parameters.AddWithValue("@SQGLNumber" & CStr(li.Index), li.Text)
                            Next
                            SQString = Mid(SQString, 1, Len(SQString) - 4)
                        Else
                            SQString = SQString & " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        SQString = SQString & ")) "
                    ElseIf .optCategory.Checked Then
                        SQString = SQString & " (MasterTable.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each li As ListViewItem In .lvwItems.SelectedItems
                                SQString = SQString & " strCategory = @SQCategory" & CStr(li.Index) & " OR "
                                SQCmd.Parameters.AddWithValue("@SQCategory" & CStr(li.Index), li.Text)
                            Next
                            SQString = Mid(SQString, 1, Len(SQString) - 4)
                        Else
                            SQString = SQString & " strCategory LIKE '%%'"
                        End If
                        SQString = SQString & ")) "
                    Else
                        ' Part-number mode filters the master table directly, so only one
                        ' parenthesis is opened and closed.
                        SQString = SQString & " ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each li As ListViewItem In .lvwItems.SelectedItems
                                SQString = SQString & "MasterTable.strPartNumber = @SQPartNumber" & CStr(li.Index) & " OR "
                                SQCmd.Parameters.AddWithValue("@SQPartNumber" & CStr(li.Index), li.Text)
                            Next
                            SQString = Mid(SQString, 1, Len(SQString) - 4)
                        Else
                            SQString = SQString & "MasterTable.strPartNumber LIKE '%%'"
                        End If
                        SQString = SQString & ") "
                    End If
                    ' A false flag sorts by part number; otherwise description comes first, with
                    ' part number breaking ties.
                    If PL_InvSortDescription = False Then
                        SQString = SQString & " ORDER BY MasterTable.strPartNumber"
                    Else
                        SQString = SQString & " ORDER BY MasterTable.strDesc, MasterTable.strPartNumber"
                    End If
                    SQCmd.CommandText = SQString
                    ' Start and finish are added after the filter loop; their names cannot clash
                    ' with the indexed filter parameter names.
                    SQCmd.Parameters.AddWithValue("@SQStart", .dtpStart.Value)
                    SQCmd.Parameters.AddWithValue("@SQFinish", .dtpFinish.Value)
                    'long-winded to allow NAV calculations.
                    Using tDRd As SqlClient.SqlDataReader = SQCmd.ExecuteReader
                        'read data from relevant database and load into databset
                        While tDRd.Read
                            ' Adds up all six figures and skips the part when they total zero.
                            ' Figures that cancel are also skipped, for example an opening
                            ' quantity of -3 with 3 in and nothing else.
                            Dim totalCheck As Decimal = 0
                            For i As Integer = 2 To 7
                                totalCheck += CDec(tDRd.Item(i))
                            Next
                            If totalCheck <> 0 Then
                                ' Rows.Add with no values appends an empty row to the table and
                                ' returns it, which is then filled column by column.
                                Dim nwRow As DataRow = myDs.tblInvLedger.Rows.Add()
                                nwRow.Item(0) = CStr(tDRd.Item(0))
                                nwRow.Item(1) = CStr(tDRd.Item(1))
                                nwRow.Item(2) = CDec(tDRd.Item(2))
                                nwRow.Item(3) = CDec(tDRd.Item(3))
                                nwRow.Item(4) = CDec(tDRd.Item(4))
                                ' Closing quantity is opening plus in minus out; for example 10 +
                                ' 4 - 3 gives 11.
                                nwRow.Item(5) = CDec(tDRd.Item(2)) + CDec(tDRd.Item(3)) - CDec(tDRd.Item(4))
                                nwRow.Item(6) = CDec(tDRd.Item(5))
                                nwRow.Item(7) = CDec(tDRd.Item(6))
                                nwRow.Item(8) = CDec(tDRd.Item(7))
                                ' Closing value follows the same rule using reader columns 5, 6
                                ' and 7.
                                nwRow.Item(9) = CDec(tDRd.Item(5)) + CDec(tDRd.Item(6)) - CDec(tDRd.Item(7))
                            End If
                        End While
                        tDRd.Close()
                    End Using
                End With
                'check to make sure there is something to display
                If myDs.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                cReport.SetDataSource(myDs) 'populate the report with fresely built dataset
                'add parameters: company name, start and finish dates
                Dim pvCompany As New ParameterValues
                ' These parameter names must match the fields defined in the report, or the
                ' assignment fails and ends up in the catch block.
                pvCompany.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = pvCompany
                Dim pvStart As New CrystalDecisions.Shared.ParameterValues
                pvStart.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = pvStart
                Dim pvFinish As New CrystalDecisions.Shared.ParameterValues
                pvFinish.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("FinishDate").CurrentValues = pvFinish
                'Load the report into the viewer
                CrystalReportViewer1.ReportSource = cReport
            Else
                'Make sure connection is open
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                'Initialise Report
                cReportDT = New crInvLedger
                'Initialise Dataset
                Dim myDs As New dsInvLedger
                'Build Command String
                Dim SQCmd As New SqlClient.SqlCommand
                ' The first query only collects each part's opening position; movements are read
                ' later, one part at a time.
                SQCmd.Connection = mSystemVariables.cn
                'Command string
                Dim SQString As String = "SELECT MasterTable.strPartNumber, MasterTable.strDesc, MasterTable.decSumOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber), MasterTable.decSumOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) FROM tblInv as MasterTable WHERE (intType = 1) AND"

                'Class to store Info within (new)
                Dim clDetail As New clInvDetail
                'Account Set code
                With OptionsForm
                    ' Same filter construction as the summary path, adding parameters to this
                    ' command.
                    If .optAcctSets.Checked Then
                        SQString = SQString & " (MasterTable.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each li As ListViewItem In .lvwItems.SelectedItems
                                SQString = SQString & " tblInv.strAcctSet = @SQAcctSet" & CStr(li.Index) & " OR "
                                SQCmd.Parameters.AddWithValue("@SQAcctSet" & CStr(li.Index), li.Text)
                            Next
                            SQString = Mid(SQString, 1, Len(SQString) - 4)
                        Else
                            SQString = SQString & " tblInv.strAcctSet LIKE '%%'"
                        End If
                        SQString = SQString & ")) "
                    ElseIf .optAssets.Checked Then
                        SQString = SQString & " (MasterTable.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each li As ListViewItem In .lvwItems.SelectedItems
                                SQString = SQString & " tblAccounts.intGLNumber = @SQGLNumber" & CStr(li.Index) & " OR "
                                SQCmd.Parameters.AddWithValue("@SQGLNumber" & CStr(li.Index), li.Text)
                            Next
                            SQString = Mid(SQString, 1, Len(SQString) - 4)
                        Else
                            SQString = SQString & " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        SQString = SQString & ")) "
                    ElseIf .optCategory.Checked Then
                        SQString = SQString & " (MasterTable.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each li As ListViewItem In .lvwItems.SelectedItems
                                SQString = SQString & " strCategory = @SQCategory" & CStr(li.Index) & " OR "
                                SQCmd.Parameters.AddWithValue("@SQCategory" & CStr(li.Index), li.Text)
                            Next
                            SQString = Mid(SQString, 1, Len(SQString) - 4)
                        Else
                            SQString = SQString & " strCategory LIKE '%%'"
                        End If
                        SQString = SQString & ")) "
                    Else
                        SQString = SQString & " ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each li As ListViewItem In .lvwItems.SelectedItems
                                SQString = SQString & "MasterTable.strPartNumber = @SQPartNumber" & CStr(li.Index) & " OR "
                                SQCmd.Parameters.AddWithValue("@SQPartNumber" & CStr(li.Index), li.Text)
                            Next
                            SQString = Mid(SQString, 1, Len(SQString) - 4)
                        Else
                            SQString = SQString & "MasterTable.strPartNumber LIKE '%%'"
                        End If
                        SQString = SQString & ") "
                    End If
                    If PL_InvSortDescription = False Then
                        SQString = SQString & " ORDER BY MasterTable.strPartNumber"
                    Else
                        SQString = SQString & " ORDER BY MasterTable.strDesc, MasterTable.strPartNumber"
                    End If
                    SQCmd.CommandText = SQString
                    ' Only the start date is needed because the query looks solely at movements
                    ' before it.
                    SQCmd.Parameters.AddWithValue("@SQStart", .dtpStart.Value)

                    'Read data from relevant databases and load into class
                    Using SDR As SqlClient.SqlDataReader = SQCmd.ExecuteReader
                        ' Reads every matching part into memory first, so the reader is finished
                        ' before the per-part queries run on the same connection.
                        While SDR.Read
                            'New code so just gathers Part details along with Start date values
                            Dim nClDetailItem As New clInvDetailItem
                            nClDetailItem.PartNumber = CStr(SDR.Item(0))
                            nClDetailItem.Description = CStr(SDR.Item(1))
                            nClDetailItem.OpenQty = CDec(SDR.Item(2))
                            nClDetailItem.OpenValue = CDec(SDR.Item(3))
                            clDetail.Add(nClDetailItem)
                        End While
                        SDR.Close()
                    End Using
                    'Nested loop to populate database on a part by part basis
                    For J As Integer = 0 To clDetail.Count - 1
                        'Populate first Balancing Entry title for each Part 
                        Dim nwRow1 As DataRow = myDs.tblInvLedger.Rows.Add()
                        With clDetail(J)
                            nwRow1.Item(0) = .PartNumber
                            nwRow1.Item(1) = .Description
                            ' The opening row is dated at the report start with journal number 0;
                            ' its movement and balance columns both hold the opening figures.
                            nwRow1.Item(2) = OptionsForm.dtpStart.Value
                            nwRow1.Item(3) = CStr("Opening Balances")
                            nwRow1.Item(4) = 0
                            nwRow1.Item(5) = CDec(.OpenQty)
                            nwRow1.Item(6) = CDec(.OpenQty)
                            nwRow1.Item(7) = CDec(.OpenValue)
                            nwRow1.Item(8) = CDec(.OpenValue)
                        End With

                        'Setup running balance variables for use in second SQL Query
                        Dim runningBalanceQty As Decimal = clDetail(J).OpenQty
                        Dim runningBalanceVal As Decimal = clDetail(J).OpenValue

                        'Command string to extract all invoice and bill entry details effecting the current part from the 
                        'start date of the report on
                        Dim SQCmd2 As New SqlClient.SqlCommand("SELECT tblInvTracking.dteJournalDate, tblInvTracking.strSource, tblInvTracking.lngJourID, SUM(tblInvTrackingDT.decQty) AS Expr1, SUM(tblInvTrackingDT.decValue) AS Expr2 FROM tblInvTracking INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID WHERE (tblInvTrackingDT.strPartNumber = @SQPart) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) GROUP BY tblInvTracking.dteJournalDate, tblInvTracking.strSource, tblInvTracking.lngJourID ORDER BY tblInvTracking.dteJournalDate, tblInvTracking.lngJourID", mSystemVariables.cn)
                        SQCmd2.Parameters.AddWithValue("@SQPart", clDetail(J).PartNumber)
                        SQCmd2.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                        SQCmd2.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)

                        Using SDR As SqlClient.SqlDataReader = SQCmd2.ExecuteReader
                            ' With omit checked, a part with no movements in the range and zero
                            ' opening quantity and value is dropped, including its opening row.
                            If Not SDR.HasRows AndAlso Me.OptionsForm.chkOmit.Checked AndAlso _
                                (clDetail(J).OpenQty = 0 And clDetail(J).OpenValue = 0) Then
                                'delete the blank opening balances row
                                myDs.tblInvLedger.Rows.Remove(nwRow1)
                                ' Jumps to the label before Next, leaving the Using block so the
                                ' reader is disposed, and moves on to the next part.
                                GoTo 10
                            End If
                            While SDR.Read
                                'This loop repeats until all transactions for the part have been loaded into the database
                                Dim nwRow2 As DataRow = myDs.tblInvLedger.Rows.Add()
                                nwRow2.Item(0) = clDetail(J).PartNumber
                                nwRow2.Item(1) = clDetail(J).Description
                                nwRow2.Item(2) = CDate(SDR.Item(0))
                                nwRow2.Item(3) = CStr(SDR.Item(1))
                                nwRow2.Item(4) = CLng(SDR.Item(2))
                                nwRow2.Item(5) = CDec(SDR.Item(3))
                                ' The balance column holds the running total; for example, an
                                ' opening of 10 followed by movements of +5 and -3 shows 15, then
                                ' 12.
                                runningBalanceQty += CDec(SDR.Item(3))
                                nwRow2.Item(6) = runningBalanceQty
                                nwRow2.Item(7) = CDec(SDR.Item(4))
                                ' Value runs the same way as quantity, so each row shows the
                                ' movement and the balance after it.
                                runningBalanceVal += CDec(SDR.Item(4))
                                nwRow2.Item(8) = runningBalanceVal
                            End While
                            SDR.Close()
                        End Using
10:
                    Next
                End With
                'check to make sure there is something to display
                If myDs.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                'POPULATE REPORT OBJECT & PASS DATA
                cReportDT.SetDataSource(myDs) 'populate the report with fresly built dataset
                Dim pvCompany As New ParameterValues
                pvCompany.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = pvCompany
                Dim pvStart As New CrystalDecisions.Shared.ParameterValues
                pvStart.AddValue(OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = pvStart
                Dim pvFinish As New CrystalDecisions.Shared.ParameterValues
                pvFinish.AddValue(OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("FinishDate").CurrentValues = pvFinish
                ' Assigning the viewer source last means a failure earlier leaves the previous
                ' report showing.
                CrystalReportViewer1.ReportSource = cReportDT
            End If
        Catch ex As Exception
            ' Any failure, including a blank report, is shown and the dialog is reopened;
            ' accepting it again re-enters RefreshForm through btnRedo.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            ' ConnectionState.Closed is zero, so any other state counts as true here and the
            ' shared connection is closed.
            Try : If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

#Region "v3.0 Export to PDF"
    ''' <summary>
    ''' The title is the company name and the form caption. The three email items pass True as the
    ''' third argument, where the export items below pass False; the calls are otherwise the same.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Same as the email handlers but passing False, applied to whatever report the viewer
    ''' currently holds.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

#End Region

#Region "Detail Classes"
    ''' <summary>
    ''' Typed collection of the parts read by the first detail query; the default property casts the
    ''' stored item back to clInvDetailItem.
    ''' </summary>
    Friend Class clInvDetail
        Inherits CollectionBase
        Public Sub Add(ByVal Entry As clInvDetailItem)
            InnerList.Add(Entry)
        End Sub
        Default Public ReadOnly Property Entry(ByVal Index As Integer) As clInvDetailItem
            Get
                ' An index outside the stored range raises an error from the underlying list.
                Return CType(InnerList.Item(Index), clInvDetailItem)
            End Get
        End Property
    End Class
    ''' <summary>
    ''' Holds one part's identity and its opening quantity and value, which seed the running
    ''' balances in the detail report.
    ''' </summary>
    Friend Class clInvDetailItem
        Public PartNumber As String
        Public Description As String
        Public OpenQty As Decimal
        Public OpenValue As Decimal
    End Class
#End Region
End Class
