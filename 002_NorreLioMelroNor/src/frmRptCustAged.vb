' Shows a customer aged-debt report in a Crystal Reports viewer, built from transaction detail
' lines read straight from SQL Server. The options dialog held in OptionsForm decides which of
' four reports RefreshForm builds: summary or detailed, each either plain or with the customer's
' intNetDue added. Load calls RefreshForm, which opens the dialog through btnRedo when no options
' exist yet, and btnRedo calls RefreshForm back once the dialog returns OK, so the two methods
' drive each other. Each branch fills a typed DataSet row by row, sorting every amount into one of
' four age buckets by days or by calendar months, then sets report parameters and hands the report
' to the viewer. The report fields stay alive between runs so that closing, redoing and exporting
' can reach whichever report is on screen.
Imports NorreLio.Obberen

Public Class frmRptCustAged

    ''' <summary>
    ''' The last options dialog accepted with OK; it stays Nothing until then. RefreshForm reads
    ''' every choice from its controls, and btnRedo reopens this same instance so earlier selections
    ''' carry over.
    ''' </summary>
    Private OptionsForm As frmRptCustAgedSetup
    ''' <summary>
    ''' One report document per variant: summary, summary with intNetDue, detailed, detailed with
    ''' intNetDue. RefreshForm assigns a new instance to the field of the variant it builds, and the
    ''' closing and redo handlers close whichever ones are set.
    ''' </summary>
    Private cReport As crCustAgedSummary
    Private cReportG As crCustAgedSummaryG
    Private cReportDT As crCustAged
    Private cReportDTG As crCustAgedG

    ''' <summary>
    ''' On close every report document still held is closed and the viewer disposed. Waiting for
    ''' finalizers and then collecting lets the report engine release what it holds. Any failure
    ''' during this cleanup is swallowed so the form still closes.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Dispose of report, memory and viewer
        Try
            If cReport IsNot Nothing Then cReport.Close()
            If cReportG IsNot Nothing Then cReportG.Close()
            If cReportDT IsNot Nothing Then cReportDT.Close()
            If cReportDTG IsNot Nothing Then cReportDTG.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Only a minimised MainForm is restored, so a maximised main window keeps its size when it is
    ''' brought forward.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        'Brings Home Window to Front
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Opens the options dialog and rebuilds the report when the user presses OK. RefreshForm also
    ''' clicks this button when no options exist yet and after any error, so it is the single entry
    ''' point for choosing options.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        'Reload Form to add/remove Nett Trans on Nett Due date
        Dim frm As frmRptCustAgedSetup

        ' Reusing the stored dialog keeps the customer selection, dates and periods from the
        ' previous run. A fresh dialog is only created before the first accepted run.
        If OptionsForm Is Nothing Then
            frm = New frmRptCustAgedSetup
        Else
            frm = OptionsForm
        End If

        If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On Cancel there is nothing to show if no options were ever accepted or the viewer is
            ' empty, for example because the first build failed, so the form closes. Otherwise the
            ' current report stays on screen unchanged.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            'Dispose of report, memory and viewer
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' The old report documents not on screen are closed before RefreshForm replaces
                ' them; the one on screen is closed once a new one replaces it, so a failed run
                ' that is cancelled leaves it showing. Errors here are ignored so the new report
                ' still builds.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                If cReportG IsNot Nothing AndAlso cReportG IsNot oldReport Then cReportG.Close()
                If cReportDT IsNot Nothing AndAlso cReportDT IsNot oldReport Then cReportDT.Close()
                If cReportDTG IsNot Nothing AndAlso cReportDTG IsNot oldReport Then cReportDTG.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            'Valid options
            OptionsForm = frm

            'Refresh form
            RefreshForm()
            ' Closes the report that was showing only once the viewer points at a different
            ' document. If the same variant is rebuilt, its field already holds the new instance,
            ' so the earlier one is closed here instead of above. If RefreshForm failed and its
            ' retry was cancelled, the viewer still holds oldReport and it is left open.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If

    End Sub

    ''' <summary>
    ''' Restyles the viewer, then builds the first report. Styling errors are ignored so they never
    ''' stop the report from loading.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            'Change Style
            CrystalReportViewer1.ShowLogo = False
            ' Only ToolStrip children of the viewer are recoloured, giving its toolbar a fixed RGB
            ' back colour. Other child controls keep their defaults.
            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf (ctl) Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next

        Catch
        End Try

        ' On first load OptionsForm is Nothing, so this call goes straight to the options dialog
        ' through btnRedo.
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds one of four reports from the choices in OptionsForm and puts it in the viewer. Each
    ''' branch runs one parameterised query and turns the records into DataSet rows, with amounts
    ''' split into four age columns. It throws NoDataFoundException when no row is left, then sets
    ''' the CoName, AsAt and period-label parameters. Any exception is shown to the user and the
    ''' options dialog reopened, and the connection is closed in Finally whatever happens.
    ''' </summary>
    Public Sub RefreshForm()

        ' Without accepted options nothing can be built. btnRedo shows the dialog and calls back
        ' into this method on OK, so returning here avoids building twice.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' cn is opened only when needed and is closed again in the Finally block at the end.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Period limits are whole days, read as inclusive upper bounds of the first three
            ' buckets. With 30, 60 and 90 the buckets are 0-30, 31-60, 61-90 and over 90 days.
            ' They only matter when calendar ageing is off.
            Dim mPeriod1 As Integer = CInt(OptionsForm.nudPeriod1.Value)
            Dim mPeriod2 As Integer = CInt(OptionsForm.nudPeriod2.Value)
            Dim mPeriod3 As Integer = CInt(OptionsForm.nudPeriod3.Value)

            ' When checked, ageing counts calendar month boundaries back from the as-at date
            ' instead of days, and the three period limits are not used.
            Dim mUseCalAge As Boolean = OptionsForm.chkUseCalAge.Checked

            ' optSummary gives one row per customer holding running totals; otherwise the detailed
            ' report gets one row per record read. chkGroupTerms picks the variant whose rows also
            ' carry the customer's intNetDue.
            If OptionsForm.optSummary.Checked Then
                'Summary
                If Not OptionsForm.chkGroupTerms.Checked Then
                    'Ungrouped
                    cReport = New crCustAgedSummary
                    ' Row columns used below: 0 is the customer name, 1 the balance, and 2 to 5
                    ' the four age buckets from newest to oldest.
                    Dim dsTemp As New dsCustAgedSummary
                    Dim mySQL As String
                    Dim cmd As New SqlClient.SqlCommand
                    Dim mCustName As String = ""
                    Dim mRow As DataRow = Nothing
                    Dim mAged As Integer

                    cmd.Connection = cn
                    ' Each detail line is joined to its master transaction for the customer name
                    ' and the master journal date; that date drives ageing, while the detail
                    ' amount is what gets summed.
                    mySQL = "SELECT MASTERTABLE.strCustName, MASTERTABLE.dteJournalDate, tblCustTransDT.decAmount FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID WHERE"
                    ' Each selected customer adds an equality test with its own parameter, named
                    ' from the item's Index so names never clash. For example, items 3 and 7 give
                    ' "( MASTERTABLE.strCustName = @SQCustomer3 OR  MASTERTABLE.strCustName =
                    ' @SQCustomer7)" once the trailing text is cut off.
                    If Not OptionsForm.optAll.Checked Then
                        With OptionsForm
                            mySQL = mySQL & " ("
                            For Each itm As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                mySQL = mySQL & " MASTERTABLE.strCustName = @SQCustomer" & CStr(itm.Index) & " OR "
                                cmd.Parameters.AddWithValue("@SQCustomer" & CStr(itm.Index), itm.Text)
                            Next
                            ' Len minus 4 removes exactly the final " OR " left by the loop before
                            ' the bracket is closed. The appended " AND" joins this filter to the
                            ' fixed conditions that follow.
                            mySQL = Mid(mySQL, 1, Len(mySQL) - 4) & ")"
                            mySQL = mySQL & " AND"
                        End With
                    End If
                    ' Keeps non-reversed detail lines dated on or before the as-at date, then
                    ' drops every transaction whose non-reversed lines up to that date sum to
                    ' zero. The correlated subquery matches on the outer row's customer name.
                    ' Ordering by name keeps each customer's records together, which the reading
                    ' loop relies on.
                    mySQL = mySQL & " tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt AND tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt2 GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0) ORDER BY MASTERTABLE.strCustName"
                    cmd.CommandText = mySQL
                    ' The same as-at value is bound twice under two names, once for the outer
                    ' filter and once for the subquery.
                    cmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    cmd.Parameters.AddWithValue("@SQAsAt2", OptionsForm.dtpAsAt.Value)
                    ' Gives the query 45 seconds instead of the SqlCommand default of 30.
                    cmd.CommandTimeout = 45

                    ' Records arrive grouped by customer, so one DataRow (mRow) is kept open and a
                    ' new one is started only when the name changes. StrComp with Text ignores
                    ' case, so consecutive names that differ only in case share a row.
                    Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                        With rdr
                            Do While .Read
                                ' A customer change first drops the previous row if its balance
                                ' came to zero. It then adds a new row with all five amount
                                ' columns set to zero, so the additions below start from a number
                                ' rather than DBNull.
                                If StrComp(mCustName, .Item(0), CompareMethod.Text) <> 0 Then
                                    'Brand New Row
                                    If (mRow IsNot Nothing) AndAlso (mRow.Item(1) = CDec(0)) Then
                                        'Delete last line because nothing in it
                                        dsTemp.tblCustomerAged.Rows.Remove(mRow)
                                    End If
                                    mRow = dsTemp.tblCustomerAged.Rows.Add()
                                    mRow.Item(0) = CStr(.Item(0))
                                    For c As Integer = 1 To 5
                                        mRow.Item(c) = CDec(0)
                                    Next
                                End If
                                ' Remembered for the next record's comparison.
                                mCustName = CStr(.Item(0))

                                'Go through each data column
                                Dim mTransDate As Date = CDate(.Item(1))
                                'Update Balance
                                mRow.Item(1) += CDec(.Item(2))

                                ' Every amount is added both to the balance and to exactly one
                                ' bucket, so columns 2 to 5 always add up to column 1.
                                If Not mUseCalAge Then
                                    ' Age is the number of days from the master journal date to
                                    ' the as-at date. With limits 30/60/90, a date 45 days back
                                    ' goes into column 3 and one 100 days back into column 5. A
                                    ' date after the as-at date gives a negative age and falls
                                    ' into column 2.
                                    mAged = CInt(DateDiff(DateInterval.Day, mTransDate, OptionsForm.dtpAsAt.Value))
                                    If mAged <= mPeriod1 Then
                                        mRow.Item(2) += CDec(.Item(2))
                                    ElseIf mAged <= mPeriod2 Then
                                        mRow.Item(3) += CDec(.Item(2))
                                    ElseIf mAged <= mPeriod3 Then
                                        mRow.Item(4) += CDec(.Item(2))
                                    Else
                                        mRow.Item(5) += CDec(.Item(2))
                                    End If
                                Else
                                    ' The as-at date comes first here, so earlier transaction
                                    ' dates give negative counts of month boundaries crossed. With
                                    ' as-at 15 March, any March date gives 0 (column 2), any
                                    ' February date -1 (column 3), any January date -2 (column 4),
                                    ' and anything earlier column 5. The day within the month does
                                    ' not matter.
                                    mAged = CInt(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, mTransDate))
                                    If mAged >= 0 Then
                                        mRow.Item(2) += CDec(.Item(2))
                                    ElseIf mAged = -1 Then
                                        mRow.Item(3) += CDec(.Item(2))
                                    ElseIf mAged = -2 Then
                                        mRow.Item(4) += CDec(.Item(2))
                                    Else
                                        mRow.Item(5) += CDec(.Item(2))
                                    End If
                                End If
                            Loop
                            .Close()
                        End With
                    End Using

                    'Delete last line if nothing in it
                    If (mRow IsNot Nothing) AndAlso (mRow.Item(1) = CDec(0)) Then
                        ' The last customer never meets a name change, so its zero-balance row is
                        ' removed here after the loop.
                        dsTemp.tblCustomerAged.Rows.Remove(mRow)
                    End If

                    'Check there is data to show
                    If dsTemp.Tables(0).Rows.Count = 0 Then
                        ' Reached when the query returned nothing or every customer's balance came
                        ' to zero. The Catch below shows the message and reopens the options
                        ' dialog.
                        Throw New Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If

                    'Set up crystal Report
                    CType(cReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).SetDataSource(dsTemp)

                    ' The typed report is cast to ReportDocument to reach SetDataSource and
                    ' ParameterFields. Each parameter gets a fresh ParameterValues set as its
                    ' CurrentValues.
                    Dim CoName As New CrystalDecisions.Shared.ParameterValues()
                    CoName.AddValue(Common.Settings.mSysVariables.PL_CurrentCompanyName)
                    CType(cReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("CoName").CurrentValues = CoName

                    Dim AsAt As New CrystalDecisions.Shared.ParameterValues()
                    AsAt.AddValue(OptionsForm.dtpAsAt.Value)
                    CType(cReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("AsAt").CurrentValues = AsAt

                    ' Bucket headings follow the ageing mode. With limits 30/60/90, day mode
                    ' labels them "31 - 60", "61 - 90" and "90+"; the first bucket gets no label
                    ' parameter here.
                    If Not mUseCalAge Then
                        Dim Period2 As New CrystalDecisions.Shared.ParameterValues()
                        Period2.AddValue(CStr(mPeriod1 + 1) & " - " & CStr(mPeriod2))
                        CType(cReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period2Name").CurrentValues = Period2

                        Dim Period3 As New CrystalDecisions.Shared.ParameterValues()
                        Period3.AddValue(CStr(mPeriod2 + 1) & " - " & CStr(mPeriod3))
                        CType(cReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period3Name").CurrentValues = Period3

                        Dim Period4 As New CrystalDecisions.Shared.ParameterValues()
                        Period4.AddValue(CStr(mPeriod3) & "+")
                        CType(cReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period4Name").CurrentValues = Period4
                    Else
                        Dim Period2 As New CrystalDecisions.Shared.ParameterValues()
                        ' In calendar mode the headings are full month names counted back from the
                        ' as-at date, so an as-at date in March gives "February", "January" and
                        ' "Older".
                        Period2.AddValue(Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM"))
                        CType(cReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period2Name").CurrentValues = Period2

                        Dim Period3 As New CrystalDecisions.Shared.ParameterValues()
                        Period3.AddValue(Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM"))
                        CType(cReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period3Name").CurrentValues = Period3

                        Dim Period4 As New CrystalDecisions.Shared.ParameterValues()
                        Period4.AddValue("Older")
                        CType(cReport, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period4Name").CurrentValues = Period4
                    End If

                    ' Assigning the source displays the report. btnRedo compares this source with
                    ' the previous one to decide which old document to close.
                    Me.CrystalReportViewer1.ReportSource = cReport
                Else
                    'Grouped
                    cReportG = New crCustAgedSummaryG
                    ' Same build as the plain summary, but each row starts with the customer's
                    ' intNetDue, so the columns shift by one. Column 0 is intNetDue, 1 the name, 2
                    ' the balance, and 3 to 6 the buckets.
                    Dim dsTemp As New dsCustAgedSummaryG
                    Dim mySQL As String
                    Dim cmd As New SqlClient.SqlCommand
                    Dim mCustName As String = ""
                    Dim mRow As DataRow = Nothing
                    Dim mAged As Integer

                    cmd.Connection = cn
                    ' tblCustomers is joined on customer name to bring in intNetDue; the rest of
                    ' the query matches the plain summary.
                    mySQL = "SELECT tblCustomers.intNetDue, MASTERTABLE.strCustName, MASTERTABLE.dteJournalDate, tblCustTransDT.decAmount FROM tblCustomers INNER JOIN tblCustTrans AS MASTERTABLE ON tblCustomers.strCustName = MASTERTABLE.strCustName INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID WHERE"
                    If Not OptionsForm.optAll.Checked Then
                        With OptionsForm
                            mySQL = mySQL & " ("
                            For Each itm As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                mySQL = mySQL & " MASTERTABLE.strCustName = @SQCustomer" & CStr(itm.Index) & " OR "
                                cmd.Parameters.AddWithValue("@SQCustomer" & CStr(itm.Index), itm.Text)
                            Next
                            ' Cuts the final " OR " exactly as the plain summary does.
                            mySQL = Mid(mySQL, 1, Len(mySQL) - 4) & ")"
                            mySQL = mySQL & " AND"
                        End With
                    End If
                    mySQL = mySQL & " tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt AND tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt2 GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0) ORDER BY MASTERTABLE.strCustName"
                    cmd.CommandText = mySQL
                    cmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    cmd.Parameters.AddWithValue("@SQAsAt2", OptionsForm.dtpAsAt.Value)
                    cmd.CommandTimeout = 45

                    Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                        With rdr
                            Do While .Read
                                ' Reader column 1 is the name here, because column 0 holds
                                ' intNetDue.
                                If StrComp(mCustName, .Item(1), CompareMethod.Text) <> 0 Then
                                    'Brand New Row
                                    If (mRow IsNot Nothing) AndAlso (mRow.Item(2) = CDec(0)) Then
                                        'Delete last line because nothing in it
                                        dsTemp.tblCustomerAged.Rows.Remove(mRow)
                                    End If
                                    mRow = dsTemp.tblCustomerAged.Rows.Add()
                                    ' intNetDue is taken only from the first record of each
                                    ' customer's run.
                                    mRow.Item(0) = CInt(.Item(0))
                                    mRow.Item(1) = CStr(.Item(1))
                                    For c As Integer = 2 To 6
                                        mRow.Item(c) = CDec(0)
                                    Next
                                End If
                                mCustName = CStr(.Item(1))

                                'Go through each data column
                                Dim mTransDate As Date = CDate(.Item(2))
                                'Update Balance
                                mRow.Item(2) += CDec(.Item(3))

                                If Not mUseCalAge Then
                                    ' Same day ageing as the plain summary, but the buckets are
                                    ' columns 3 to 6.
                                    mAged = CInt(DateDiff(DateInterval.Day, mTransDate, OptionsForm.dtpAsAt.Value))
                                    If mAged <= mPeriod1 Then
                                        mRow.Item(3) += CDec(.Item(3))
                                    ElseIf mAged <= mPeriod2 Then
                                        mRow.Item(4) += CDec(.Item(3))
                                    ElseIf mAged <= mPeriod3 Then
                                        mRow.Item(5) += CDec(.Item(3))
                                    Else
                                        mRow.Item(6) += CDec(.Item(3))
                                    End If
                                Else
                                    ' Calendar-month ageing as in the plain summary, shifted to
                                    ' columns 3 to 6.
                                    mAged = CInt(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, mTransDate))
                                    If mAged >= 0 Then
                                        mRow.Item(3) += CDec(.Item(3))
                                    ElseIf mAged = -1 Then
                                        mRow.Item(4) += CDec(.Item(3))
                                    ElseIf mAged = -2 Then
                                        mRow.Item(5) += CDec(.Item(3))
                                    Else
                                        mRow.Item(6) += CDec(.Item(3))
                                    End If
                                End If

                            Loop
                            .Close()
                        End With
                    End Using

                    'Delete last line if nothing in it
                    If (mRow IsNot Nothing) AndAlso (mRow.Item(2) = CDec(0)) Then
                        ' Removes the final customer's row when its balance in column 2 is zero.
                        dsTemp.tblCustomerAged.Rows.Remove(mRow)
                    End If

                    'Check there is data to show
                    If dsTemp.Tables(0).Rows.Count = 0 Then
                        Throw New Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If

                    'Set up crystal Report
                    CType(cReportG, CrystalDecisions.CrystalReports.Engine.ReportDocument).SetDataSource(dsTemp)

                    Dim CoName As New CrystalDecisions.Shared.ParameterValues()
                    CoName.AddValue(Common.Settings.mSysVariables.PL_CurrentCompanyName)
                    CType(cReportG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("CoName").CurrentValues = CoName

                    Dim AsAt As New CrystalDecisions.Shared.ParameterValues()
                    AsAt.AddValue(OptionsForm.dtpAsAt.Value)
                    CType(cReportG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("AsAt").CurrentValues = AsAt

                    If Not mUseCalAge Then
                        Dim Period2 As New CrystalDecisions.Shared.ParameterValues()
                        Period2.AddValue(CStr(mPeriod1 + 1) & " - " & CStr(mPeriod2))
                        CType(cReportG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period2Name").CurrentValues = Period2

                        Dim Period3 As New CrystalDecisions.Shared.ParameterValues()
                        Period3.AddValue(CStr(mPeriod2 + 1) & " - " & CStr(mPeriod3))
                        CType(cReportG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period3Name").CurrentValues = Period3

                        Dim Period4 As New CrystalDecisions.Shared.ParameterValues()
                        Period4.AddValue(CStr(mPeriod3) & "+")
                        CType(cReportG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period4Name").CurrentValues = Period4
                    Else
                        Dim Period2 As New CrystalDecisions.Shared.ParameterValues()
                        Period2.AddValue(Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM"))
                        CType(cReportG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period2Name").CurrentValues = Period2

                        Dim Period3 As New CrystalDecisions.Shared.ParameterValues()
                        Period3.AddValue(Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM"))
                        CType(cReportG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period3Name").CurrentValues = Period3

                        Dim Period4 As New CrystalDecisions.Shared.ParameterValues()
                        Period4.AddValue("Older")
                        CType(cReportG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period4Name").CurrentValues = Period4
                    End If

                    ' Assigning the source displays the report; btnRedo later compares against it
                    ' to decide which old document to close.
                    Me.CrystalReportViewer1.ReportSource = cReportG
                End If

            Else
                ' Detailed reports keep one row per record instead of totals, so no zero-balance
                ' rows are removed. A settled transaction can still appear if it was settled after
                ' the cut-off worked out below.
                If Not OptionsForm.chkGroupTerms.Checked Then
                    'Detailed
                    '----------------------
                    'Ungrouped
                    '----------------------
                    Dim NextDueDate As Date
                    ' The cut-off for hiding settled transactions is nudDays before the as-at
                    ' date; for example, as-at 31 March with 10 days gives 21 March.
                    Dim dOld As Integer = CInt(OptionsForm.nudDays.Value * -1)
                    NextDueDate = DateAdd(DateInterval.Day, dOld, OptionsForm.dtpAsAt.Value)

                    'Set up report
                    cReportDT = New crCustAged
                    ' Row columns filled below: 0 to 2 strings, 3 a date, 4 and 5 transaction
                    ' types, 6 the transaction id, 7 the amount, and 8 to 11 the age buckets.
                    Dim dsTemp As New dsCustAged
                    Dim cmd As New SqlClient.SqlCommand
                    Dim mySQL As String = ""

                    cmd.Connection = cn
                    ' With optNetValue, each transaction's detail lines are summed into one
                    ' record, so the master date and master type fill both date columns and both
                    ' type columns. Otherwise each detail line is its own record, with its own
                    ' date and type beside the master's.
                    If OptionsForm.optNetValue.Checked Then
                        'Group Transactions together
                        mySQL = "SELECT tblCustomers.strCustName, MASTERTABLE.strInvDepNumber, ISNULL(MASTERTABLE.strInvDocID, '') AS Expr1, MASTERTABLE.dteJournalDate, MASTERTABLE.dteJournalDate AS Expr2, MASTERTABLE.intTransType AS TransType, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName WHERE"
                    Else
                        mySQL = "SELECT tblCustomers.strCustName, MASTERTABLE.strInvDepNumber, ISNULL(MASTERTABLE.strInvDocID, '') AS Expr1, MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate AS Expr2, MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName WHERE"
                    End If
                    If Not OptionsForm.optAll.Checked Then
                        With OptionsForm
                            mySQL = mySQL & " ("
                            For Each itm As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                mySQL = mySQL & " MASTERTABLE.strCustName = @SQCustomer" & CStr(itm.Index) & " OR "
                                cmd.Parameters.AddWithValue("@SQCustomer" & CStr(itm.Index), itm.Text)
                            Next
                            mySQL = Mid(mySQL, 1, Len(mySQL) - 4) & ")"
                            mySQL = mySQL & " AND"
                        End With
                    End If
                    ' Unlike the summaries, the zero-sum subquery uses the earlier @SQPaidIn date,
                    ' so only transactions already settled by then are dropped. A transaction
                    ' settled between @SQPaidIn and the as-at date still shows its lines.
                    mySQL = mySQL & " (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0))"
                    ' Grouping is needed by the SUM in the net-value select list. The per-line
                    ' query is instead ordered by customer, transaction and line type.
                    If OptionsForm.optNetValue.Checked Then
                        'Group Transactions together
                        mySQL = mySQL & " GROUP BY tblCustomers.strCustName, MASTERTABLE.strInvDepNumber, MASTERTABLE.strInvDocID, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteJournalDate"
                    Else
                        mySQL = mySQL & " ORDER BY tblCustomers.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"
                    End If

                    cmd.CommandText = mySQL
                    cmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    ' @SQPaidIn takes the place of the second as-at parameter used by the
                    ' summaries.
                    cmd.Parameters.AddWithValue("@SQPaidIn", NextDueDate)
                    cmd.CommandTimeout = 45

                    Dim mAged As Integer
                    Dim mTransDate As Date
                    ' Each record becomes one row, so unlike the summary loops this does not
                    ' depend on the order in which records arrive.
                    Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                        With rdr
                            Do While .Read
                                Dim dr As DataRow
                                dr = dsTemp.tblCustomerAged.Rows.Add()
                                ' Reader columns 0 to 2 are copied as strings; ISNULL in the query
                                ' turns a missing strInvDocID into an empty string before CStr
                                ' sees it.
                                For c As Integer = 0 To 2
                                    dr.Item(c) = CStr(.Item(c))
                                Next
                                ' Reader column 3, the master journal date, is used only for
                                ' ageing and is never stored. Reader column 4 goes into row column
                                ' 3.
                                mTransDate = CDate(.Item(3))
                                dr.Item(3) = CDate(.Item(4))
                                ' Reader columns 5 and 6 go into row columns 4 and 5, hence c - 1.
                                For c As Integer = 5 To 6
                                    dr.Item(c - 1) = CInt(.Item(c))
                                Next
                                dr.Item(6) = CLng(.Item(7))
                                ' The amount is stored once in column 7 and again in one bucket,
                                ' with the other three buckets set to zero so the report can total
                                ' every bucket.
                                dr.Item(7) = CDec(.Item(8))

                                If Not mUseCalAge Then
                                    ' Same day ageing as the summaries: with limits 30/60/90, a
                                    ' record 45 days old fills column 9 and one 100 days old fills
                                    ' column 11.
                                    mAged = CInt(DateDiff(DateInterval.Day, mTransDate, OptionsForm.dtpAsAt.Value))

                                    If mAged <= mPeriod1 Then
                                        dr.Item(8) = CDec(.Item(8))
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(0)
                                    ElseIf mAged <= mPeriod2 Then
                                        dr.Item(8) = CDec(0)
                                        dr.Item(9) = CDec(.Item(8))
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(0)
                                    ElseIf mAged <= mPeriod3 Then
                                        dr.Item(8) = CDec(0)
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(.Item(8))
                                        dr.Item(11) = CDec(0)
                                    Else
                                        dr.Item(8) = CDec(0)
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(.Item(8))
                                    End If

                                Else
                                    ' Calendar-month ageing as in the summaries. The as-at month
                                    ' gives column 8, one month back column 9, two months back
                                    ' column 10, and anything older column 11.
                                    mAged = CInt(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, mTransDate))

                                    If mAged >= 0 Then
                                        dr.Item(8) = CDec(.Item(8))
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(0)
                                    ElseIf mAged = -1 Then
                                        dr.Item(8) = CDec(0)
                                        dr.Item(9) = CDec(.Item(8))
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(0)
                                    ElseIf mAged = -2 Then
                                        dr.Item(8) = CDec(0)
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(.Item(8))
                                        dr.Item(11) = CDec(0)
                                    Else
                                        dr.Item(8) = CDec(0)
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(.Item(8))
                                    End If

                                End If

                            Loop
                            .Close()
                        End With
                    End Using

                    'Check there is data to show
                    If dsTemp.Tables(0).Rows.Count = 0 Then
                        ' Rows are never removed in the detailed reports, so only a query
                        ' returning no records leaves the table empty.
                        Throw New Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If

                    'Set up crystal Report
                    CType(cReportDT, CrystalDecisions.CrystalReports.Engine.ReportDocument).SetDataSource(dsTemp)

                    Dim CoName As New CrystalDecisions.Shared.ParameterValues()
                    CoName.AddValue(Common.Settings.mSysVariables.PL_CurrentCompanyName)
                    CType(cReportDT, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("CoName").CurrentValues = CoName

                    Dim AsAt As New CrystalDecisions.Shared.ParameterValues()
                    AsAt.AddValue(OptionsForm.dtpAsAt.Value)
                    CType(cReportDT, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("AsAt").CurrentValues = AsAt

                    If Not mUseCalAge Then
                        Dim Period2 As New CrystalDecisions.Shared.ParameterValues()
                        Period2.AddValue(CStr(mPeriod1 + 1) & " - " & CStr(mPeriod2))
                        CType(cReportDT, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period2Name").CurrentValues = Period2

                        Dim Period3 As New CrystalDecisions.Shared.ParameterValues()
                        Period3.AddValue(CStr(mPeriod2 + 1) & " - " & CStr(mPeriod3))
                        CType(cReportDT, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period3Name").CurrentValues = Period3

                        Dim Period4 As New CrystalDecisions.Shared.ParameterValues()
                        Period4.AddValue(CStr(mPeriod3) & "+")
                        CType(cReportDT, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period4Name").CurrentValues = Period4
                    Else
                        Dim Period2 As New CrystalDecisions.Shared.ParameterValues()
                        Period2.AddValue(Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM"))
                        CType(cReportDT, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period2Name").CurrentValues = Period2

                        Dim Period3 As New CrystalDecisions.Shared.ParameterValues()
                        Period3.AddValue(Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM"))
                        CType(cReportDT, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period3Name").CurrentValues = Period3

                        Dim Period4 As New CrystalDecisions.Shared.ParameterValues()
                        Period4.AddValue("Older")
                        CType(cReportDT, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period4Name").CurrentValues = Period4
                    End If

                    Dim Subtotal As New CrystalDecisions.Shared.ParameterValues()
                    ' Subtotal is True when optAllocation is checked and False otherwise; only the
                    ' detailed reports set this parameter.
                    Subtotal.AddValue(OptionsForm.optAllocation.Checked)
                    CType(cReportDT, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Subtotal").CurrentValues = Subtotal

                    ' Shown in the viewer; FormClosing or a later btnRedo closes this document.
                    Me.CrystalReportViewer1.ReportSource = cReportDT
                Else
                    'Grouped
                    '----------------------
                    'Grouped
                    '----------------------
                    Dim NextDueDate As Date
                    ' Grouped detailed variant: the same as the plain detailed report with
                    ' intNetDue first, so every reader and row column shifts by one. The cut-off
                    ' is again nudDays before the as-at date.
                    Dim dOld As Integer = CInt(OptionsForm.nudDays.Value * -1)
                    NextDueDate = DateAdd(DateInterval.Day, dOld, OptionsForm.dtpAsAt.Value)

                    'Set up report
                    cReportDTG = New crCustAgedG
                    Dim dsTemp As New dsCustAgedG
                    Dim cmd As New SqlClient.SqlCommand
                    Dim mySQL As String = ""

                    cmd.Connection = cn
                    ' Same two query shapes as the plain detailed report, with
                    ' tblCustomers.intNetDue added first and, for net values, also to the GROUP
                    ' BY.
                    If OptionsForm.optNetValue.Checked Then
                        'Group Transactions together
                        mySQL = "SELECT tblCustomers.intNetDue, tblCustomers.strCustName, MASTERTABLE.strInvDepNumber, ISNULL(MASTERTABLE.strInvDocID, '') AS Expr1, MASTERTABLE.dteJournalDate, MASTERTABLE.dteJournalDate AS Expr2, MASTERTABLE.intTransType AS TransType, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName WHERE"
                    Else
                        mySQL = "SELECT tblCustomers.intNetDue, tblCustomers.strCustName, MASTERTABLE.strInvDepNumber, ISNULL(MASTERTABLE.strInvDocID, '') AS Expr1, MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate AS Expr2, MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType, tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName WHERE"
                    End If

                    If Not OptionsForm.optAll.Checked Then
                        With OptionsForm
                            mySQL = mySQL & " ("
                            For Each itm As ListViewItem In OptionsForm.lvwNames.SelectedItems
                                mySQL = mySQL & " MASTERTABLE.strCustName = @SQCustomer" & CStr(itm.Index) & " OR "
                                cmd.Parameters.AddWithValue("@SQCustomer" & CStr(itm.Index), itm.Text)
                            Next
                            mySQL = Mid(mySQL, 1, Len(mySQL) - 4) & ")"
                            mySQL = mySQL & " AND"
                        End With
                    End If
                    ' Same filters as the plain detailed report, including the earlier @SQPaidIn
                    ' date in the settled-transaction subquery.
                    mySQL = mySQL & " (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQAsAt) AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQPaidIn GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0))"
                    If OptionsForm.optNetValue.Checked Then
                        'Group Transactions together
                        mySQL = mySQL & " GROUP BY tblCustomers.intNetDue, tblCustomers.strCustName, MASTERTABLE.strInvDepNumber, MASTERTABLE.strInvDocID, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteJournalDate"
                    Else
                        mySQL = mySQL & " ORDER BY tblCustomers.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"
                    End If

                    cmd.CommandText = mySQL
                    cmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    cmd.Parameters.AddWithValue("@SQPaidIn", NextDueDate)
                    cmd.CommandTimeout = 45

                    Dim mAged As Integer
                    Dim mTransDate As Date
                    ' Row layout: 0 intNetDue, 1 to 3 strings, 4 a date, 5 and 6 types, 7 the
                    ' transaction id, 8 the amount, and 9 to 12 the buckets.
                    Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                        With rdr
                            Do While .Read
                                Dim dr As DataRow
                                dr = dsTemp.tblCustomerAged.Rows.Add()
                                dr.Item(0) = CInt(.Item(0))
                                For c As Integer = 1 To 3
                                    dr.Item(c) = CStr(.Item(c))
                                Next
                                ' Reader column 4, the master date, drives ageing; reader column 5
                                ' is the date stored in the row.
                                mTransDate = CDate(.Item(4))
                                dr.Item(4) = CDate(.Item(5))
                                ' Reader columns 6 and 7 go into row columns 5 and 6.
                                For c As Integer = 6 To 7
                                    dr.Item(c - 1) = CInt(.Item(c))
                                Next
                                dr.Item(7) = CLng(.Item(8))
                                dr.Item(8) = CDec(.Item(9))

                                If Not mUseCalAge Then
                                    ' Day ageing into columns 9 to 12, using the same inclusive
                                    ' period limits.
                                    mAged = CInt(DateDiff(DateInterval.Day, mTransDate, OptionsForm.dtpAsAt.Value))

                                    If mAged <= mPeriod1 Then
                                        dr.Item(9) = CDec(.Item(9))
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(0)
                                        dr.Item(12) = CDec(0)
                                    ElseIf mAged <= mPeriod2 Then
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(.Item(9))
                                        dr.Item(11) = CDec(0)
                                        dr.Item(12) = CDec(0)
                                    ElseIf mAged <= mPeriod3 Then
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(.Item(9))
                                        dr.Item(12) = CDec(0)
                                    Else
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(0)
                                        dr.Item(12) = CDec(.Item(9))
                                    End If

                                Else
                                    ' Calendar-month ageing into columns 9 to 12: the as-at month,
                                    ' one month back, two months back, and older.
                                    mAged = CInt(DateDiff(DateInterval.Month, OptionsForm.dtpAsAt.Value, mTransDate))

                                    If mAged >= 0 Then
                                        dr.Item(9) = CDec(.Item(9))
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(0)
                                        dr.Item(12) = CDec(0)
                                    ElseIf mAged = -1 Then
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(.Item(9))
                                        dr.Item(11) = CDec(0)
                                        dr.Item(12) = CDec(0)
                                    ElseIf mAged = -2 Then
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(.Item(9))
                                        dr.Item(12) = CDec(0)
                                    Else
                                        dr.Item(9) = CDec(0)
                                        dr.Item(10) = CDec(0)
                                        dr.Item(11) = CDec(0)
                                        dr.Item(12) = CDec(.Item(9))
                                    End If

                                End If

                            Loop
                            .Close()
                        End With
                    End Using

                    'Check there is data to show
                    If dsTemp.Tables(0).Rows.Count = 0 Then
                        Throw New Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If

                    'Set up crystal Report
                    CType(cReportDTG, CrystalDecisions.CrystalReports.Engine.ReportDocument).SetDataSource(dsTemp)

                    Dim CoName As New CrystalDecisions.Shared.ParameterValues()
                    CoName.AddValue(Common.Settings.mSysVariables.PL_CurrentCompanyName)
                    CType(cReportDTG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("CoName").CurrentValues = CoName

                    Dim AsAt As New CrystalDecisions.Shared.ParameterValues()
                    AsAt.AddValue(OptionsForm.dtpAsAt.Value)
                    CType(cReportDTG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("AsAt").CurrentValues = AsAt

                    If Not mUseCalAge Then
                        Dim Period2 As New CrystalDecisions.Shared.ParameterValues()
                        Period2.AddValue(CStr(mPeriod1 + 1) & " - " & CStr(mPeriod2))
                        CType(cReportDTG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period2Name").CurrentValues = Period2

                        Dim Period3 As New CrystalDecisions.Shared.ParameterValues()
                        Period3.AddValue(CStr(mPeriod2 + 1) & " - " & CStr(mPeriod3))
                        CType(cReportDTG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period3Name").CurrentValues = Period3

                        Dim Period4 As New CrystalDecisions.Shared.ParameterValues()
                        Period4.AddValue(CStr(mPeriod3) & "+")
                        CType(cReportDTG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period4Name").CurrentValues = Period4
                    Else
                        Dim Period2 As New CrystalDecisions.Shared.ParameterValues()
                        Period2.AddValue(Format(DateAdd(DateInterval.Month, -1, OptionsForm.dtpAsAt.Value), "MMMM"))
                        CType(cReportDTG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period2Name").CurrentValues = Period2

                        Dim Period3 As New CrystalDecisions.Shared.ParameterValues()
                        Period3.AddValue(Format(DateAdd(DateInterval.Month, -2, OptionsForm.dtpAsAt.Value), "MMMM"))
                        CType(cReportDTG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period3Name").CurrentValues = Period3

                        Dim Period4 As New CrystalDecisions.Shared.ParameterValues()
                        Period4.AddValue("Older")
                        CType(cReportDTG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Period4Name").CurrentValues = Period4
                    End If

                    ' Same Subtotal flag as the plain detailed report.
                    Dim Subtotal As New CrystalDecisions.Shared.ParameterValues()
                    Subtotal.AddValue(OptionsForm.optAllocation.Checked)
                    CType(cReportDTG, CrystalDecisions.CrystalReports.Engine.ReportDocument).ParameterFields.Item("Subtotal").CurrentValues = Subtotal

                    Me.CrystalReportViewer1.ReportSource = cReportDTG
                End If
            End If

        Catch ex As Exception
            'Error encountered, close form
            ErrorDialog.Show(ex, Me)
            ' Reopens the options dialog after any failure, including an empty result. Cancelling
            ' it closes the form if nothing is on screen yet; accepting it starts another build.
            btnRedo.PerformClick()
        Finally
            Try
                ' State is tested as a number here. ConnectionState.Closed is 0, so any other
                ' state leads to Close, and a failing Close is ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#Region " Custom Code to Export and Email "

    ''' <summary>
    ''' The Email items pass True as the third argument and the matching Export items pass False.
    ''' All six pass the report on screen and a title made of the company name, " - " and the form
    ''' caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Same call as the matching Email handler, but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

#End Region

End Class
