' Builds and shows a customer aged-receivables report as at a chosen date. A separate options form
' supplies the settings, and RefreshForm turns them into SQL, runs the SQL on the shared
' connection `cn`, and ages each amount into six day bands. The results fill a typed DataSet,
' which is bound to one of four Crystal report documents: summary or detail, each with or without
' a payment-terms column. Load and the Redo button both lead into RefreshForm, and RefreshForm
' falls back to Redo when no options have been accepted yet or when it fails. The four document
' fields persist between runs so that Redo and closing the form can release them.
Imports NorreLio.Obberen.Common.Settings

''' <summary>
''' Viewer form for the aged-receivables report. It keeps the accepted options form and every report
''' document it has built, so that later runs can reuse the options and close the old documents.
''' </summary>
Public Class frmRptCustAgedR
    ''' <summary>
    ''' Options form from the last dialog that returned OK. It stays Nothing until then, and
    ''' RefreshForm treats Nothing as the signal to open the dialog instead of querying.
    ''' </summary>
    Private OptionsForm As frmRptCustAgedRSet

    ''' <summary>
    ''' One field per report layout: the summary and detail documents, each with and without the
    ''' terms column. RefreshForm replaces only the field for the layout it builds, so the others
    ''' can still hold documents from earlier runs until Redo or FormClosing closes them.
    ''' </summary>
    Private cReport As crCustAgedRSum
    Private cReportG As crCustAgedRGSum
    Private cReportDT As crCustAgedR
    Private cReportDTG As crCustAgedRG

    ''' <summary>
    ''' Closes every report document that was ever created, then releases the viewer and forces a
    ''' collection so the report engine's resources go with the form. Any error during this cleanup
    ''' is swallowed so that closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            If Not cReportG Is Nothing Then cReportG.Close()
            If Not cReportDT Is Nothing Then cReportDT.Close()
            If Not cReportDTG Is Nothing Then cReportDTG.Close()
            Me.CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main form if it is minimised and raises it, leaving this report window open.
    ''' </summary>
    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the stored options form when one exists, so the dialog reopens with the previous
    ''' selections. The first time, it creates a new options form.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim TempForm As frmRptCustAgedRSet
        If OptionsForm Is Nothing Then
            TempForm = New frmRptCustAgedRSet
        Else
            TempForm = OptionsForm
        End If
        ' Only an OK result applies the dialog; any other result leaves OptionsForm unchanged.
        If TempForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' The report window closes when no options were ever accepted or the viewer has
            ' nothing to show. This lets a first-time cancel, or a cancel after a failed run,
            ' dismiss the whole window.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
        Else
            ' Captures the document now on screen before RefreshForm can replace it, so it can be
            ' closed afterwards only if it was actually replaced.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' The previous report documents are closed before new ones are built; the one on
                ' screen is closed once a new one replaces it, so a failed run that is cancelled
                ' leaves it showing. Errors here are ignored so the refresh still runs.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close()
                If Not cReportG Is Nothing AndAlso Not cReportG Is oldReport Then cReportG.Close()
                If Not cReportDT Is Nothing AndAlso Not cReportDT Is oldReport Then cReportDT.Close()
                If Not cReportDTG Is Nothing AndAlso Not cReportDTG Is oldReport Then cReportDTG.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' The options form must be stored before RefreshForm runs, because RefreshForm reads
            ' every setting from OptionsForm.
            OptionsForm = TempForm
            RefreshForm()
            ' If RefreshForm set a new source, the old displayed document is closed here. If the
            ' run threw, the source is unchanged and the old report stays visible.
            If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides the viewer logo and recolours its tool strips, ignoring any error from that cosmetic
    ''' step, then starts the first run.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.CrystalReportViewer1.ShowLogo = False
            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf ctl Is ToolStrip Then ctl.BackColor = Color.FromArgb(&HCF, &HDB, &HE0)
            Next
        Catch
        End Try
        ' On first load OptionsForm is Nothing, so this call opens the options dialog through Redo
        ' rather than querying.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the report from OptionsForm. optSummary picks summary or detail layout and
    ''' chkGroupTerms picks the variant with payment terms. Each branch builds the SQL, reads the
    ''' rows in order, adds aged rows to the DataSet, then binds the CoName, AsAt and, for detail,
    ''' Subtotal parameters. Any exception, including the blank-report one, shows the error and
    ''' reopens the options dialog.
    ''' </summary>
    Public Sub RefreshForm()
        Dim qText As String
        ' Without accepted options there is nothing to query; Redo shows the dialog and, on OK,
        ' calls this method again itself.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            ' The shared connection is opened only when needed and is closed in the Finally block,
            ' whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()
            If OptionsForm.optSummary.Checked Then
                ' Summary without terms produces one row per customer: column 0 is the name,
                ' column 1 the total balance, and columns 2 to 7 the six age bands.
                If OptionsForm.chkGroupTerms.Checked = False Then
                    cReport = New crCustAgedRSum
                    Dim ds As New dsCustAgedRSum
                    Dim sqlCom As New SqlClient.SqlCommand

                    sqlCom.Connection = cn

                    ' Each detail line's due date is the transaction's journal date plus the
                    ' customer's net-due days, computed in SQL. For example, a journal date of 1
                    ' March with intNetDue 30 gives a due date of 31 March.
                    qText = "SELECT MASTERTABLE.strCustName, DATEADD(day, tblCustomers.intNetDue, MASTERTABLE.dteJournalDate) AS DueDate, " &
                    "tblCustTransDT.decAmount " &
                    "FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName " &
                    "INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID " &
                    "WHERE"

                    ' With optAll unchecked, the query is limited to the customer names selected
                    ' in the list view, each passed as its own parameter.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            qText &= " ("
                            For Each lvI As ListViewItem In .lvwNames.SelectedItems
                                ' Placeholders are named by list index, so selected items 2 and 5
                                ' produce @SQCustomer2 and @SQCustomer5. The text grows to " (
                                ' MASTERTABLE.strCustName = @SQCustomer2 OR
                                ' MASTERTABLE.strCustName = @SQCustomer5 OR ".
                                qText &= " MASTERTABLE.strCustName = @SQCustomer" & lvI.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQCustomer" & lvI.Index, lvI.Text)
                            Next
                            ' Drops the four characters of the trailing " OR " left by the loop,
                            ' so the condition can be closed with ") AND".
                            qText = Mid(qText, 1, Len(qText) - 4)
                            qText &= ")" & " AND"
                        End With
                    End If
                    ' Keeps unreversed detail lines journaled up to the as-at date. The NOT IN
                    ' subquery excludes, for the same customer, any transaction ID whose
                    ' unreversed lines up to that date sum to zero, so fully settled transactions
                    ' are left out. ORDER BY on the customer name keeps each customer's lines
                    ' together, which the reading loop depends on.
                    qText &= " tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt" &
                    " AND tblCustTransDT.lngCustTrID NOT IN" &
                    " (SELECT tblCustTransDT.lngCustTrID" &
                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" &
                    " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0" &
                    " AND tblCustTransDT.dteJournalDate <= @SQAsAt2" &
                    " GROUP BY tblCustTransDT.lngCustTrID" &
                    " HAVING SUM(tblCustTransDT.decAmount) = 0)" &
                    " ORDER BY MASTERTABLE.strCustName"
                    sqlCom.CommandText = qText
                    ' Both as-at placeholders receive the same date, so the outer filter and the
                    ' settled-transaction subquery cut off at one point in time.
                    sqlCom.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    sqlCom.Parameters.AddWithValue("@SQAsAt2", OptionsForm.dtpAsAt.Value)
                    ' prevCust starts empty, so the first row read always differs from it and
                    ' opens the first customer row.
                    Dim prevCust As String = ""
                    Dim dueDate As Date
                    Dim days As Long
                    Dim agedRow As DataRow = Nothing
                    Using sqlRead As SqlClient.SqlDataReader = sqlCom.ExecuteReader
                        Do While sqlRead.Read
                            ' A new output row starts whenever the name changes from the previous
                            ' line. The comparison is case-insensitive, so names differing only in
                            ' case are merged into one row.
                            If StrComp(prevCust, CStr(sqlRead(0)), CompareMethod.Text) <> 0 Then
                                ' Before moving on, the previous customer's row is removed if its
                                ' lines net to zero. For example, an invoice of 100 and a payment
                                ' of -100 under different transaction IDs both survive the SQL
                                ' filter, but they total 0 here, so the customer is dropped.
                                If Not agedRow Is Nothing Then
                                    If agedRow.Item(1) = 0D Then
                                        ds.tblCustomerAged.Rows.Remove(agedRow)
                                    End If
                                End If
                                ' Rows.Add with no values appends a row to the table; every amount
                                ' column is then set to zero so the += below starts from a number.
                                agedRow = ds.tblCustomerAged.Rows.Add
                                agedRow.Item(0) = CStr(sqlRead(0))
                                For i As Integer = 1 To 7
                                    agedRow.Item(i) = 0D
                                Next
                            End If
                            prevCust = CStr(sqlRead(0))
                            dueDate = CDate(sqlRead(1))
                            ' Every line adds to the customer total in column 1 and to exactly one
                            ' age band chosen below, so the bands always sum to the total.
                            agedRow.Item(1) += CDec(sqlRead(2))
                            ' Age is the number of days from the due date to the as-at date. A due
                            ' date of 31 March with as-at 30 April gives 30.
                            days = DateDiff(DateInterval.Day, dueDate, OptionsForm.dtpAsAt.Value)
                            ' Bands are: not yet due (0 or fewer days), 1 to 15, 16 to 30, 31 to
                            ' 60, 61 to 90, and over 90. The 30-day example lands in column 4; a
                            ' line due after the as-at date gives a negative count and lands in
                            ' column 2.
                            If days <= 0 Then
                                agedRow.Item(2) += CDec(sqlRead(2))
                            ElseIf days <= 15 Then
                                agedRow.Item(3) += CDec(sqlRead(2))
                            ElseIf days <= 30 Then
                                agedRow.Item(4) += CDec(sqlRead(2))
                            ElseIf days <= 60 Then
                                agedRow.Item(5) += CDec(sqlRead(2))
                            ElseIf days <= 90 Then
                                agedRow.Item(6) += CDec(sqlRead(2))
                            Else
                                agedRow.Item(7) += CDec(sqlRead(2))
                            End If
                        Loop
                        sqlRead.Close()
                    End Using
                    ' The loop only checks a row when the next customer starts, so the last
                    ' customer's zero total has to be checked here after reading ends.
                    If Not agedRow Is Nothing Then
                        If agedRow.Item(1) = 0D Then
                            ds.tblCustomerAged.Rows.Remove(agedRow)
                        End If
                    End If

                    ' An empty table, whether from no matching lines or because every customer
                    ' netted to zero, is raised as an exception. The Catch block then reports it
                    ' and reopens the options dialog.
                    If ds.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    Else
                        cReport.SetDataSource(ds)

                        ' CoName receives the current company name and AsAt the chosen date; each
                        ' needs its own new ParameterValues collection.
                        Dim params As New CrystalDecisions.Shared.ParameterValues
                        params.AddValue(mSysVariables.PL_CurrentCompanyName)
                        cReport.ParameterFields("CoName").CurrentValues = params
                        params = New CrystalDecisions.Shared.ParameterValues
                        params.AddValue(OptionsForm.dtpAsAt.Value)
                        cReport.ParameterFields("AsAt").CurrentValues = params

                        ' Assigning the source displays the report. Redo compares against this
                        ' value to decide whether the old document should be closed.
                        Me.CrystalReportViewer1.ReportSource = cReport
                    End If
                Else
                    ' Summary with terms follows the same steps as above, with the customer's
                    ' net-due days added as column 0. Every later column shifts by one: the name
                    ' is column 1, the total column 2, and the bands columns 3 to 8.
                    cReportG = New crCustAgedRGSum
                    Dim ds As New dsCustAgedRGSum
                    Dim sqlCom As New SqlClient.SqlCommand

                    sqlCom.Connection = cn

                    ' Reader column 0 is intNetDue, so the name, due date and amount are read from
                    ' reader columns 1, 2 and 3 in this branch.
                    qText = "SELECT tblCustomers.intNetDue, MASTERTABLE.strCustName, DATEADD(day, tblCustomers.intNetDue, MASTERTABLE.dteJournalDate) AS DueDate, " &
                    "tblCustTransDT.decAmount" &
                    " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName" &
                    " INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" &
                    " WHERE"

                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            qText &= " ("
                            For Each lvI As ListViewItem In .lvwNames.SelectedItems
                                qText &= " MASTERTABLE.strCustName = @SQCustomer" & lvI.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQCustomer" & lvI.Index, lvI.Text)
                            Next
                            qText = Mid(qText, 1, Len(qText) - 4)
                            qText &= ")" & " AND"
                        End With
                    End If
                    qText &= " tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt" &
                    " AND tblCustTransDT.lngCustTrID NOT IN" &
                    " (SELECT tblCustTransDT.lngCustTrID" &
                    " FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" &
                    " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0" &
                    " AND tblCustTransDT.dteJournalDate <= @SQAsAt2" &
                    " GROUP BY tblCustTransDT.lngCustTrID" &
                    " HAVING SUM(tblCustTransDT.decAmount) = 0)" &
                    " ORDER BY MASTERTABLE.strCustName"
                    sqlCom.CommandText = qText

                    sqlCom.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    sqlCom.Parameters.AddWithValue("@SQAsAt2", OptionsForm.dtpAsAt.Value)

                    Dim prevCust As String = ""
                    Dim dueDate As Date
                    Dim days As Long
                    Dim agedRow As DataRow = Nothing
                    Using sqlRead As SqlClient.SqlDataReader = sqlCom.ExecuteReader
                        Do While sqlRead.Read
                            ' Grouping still depends only on the name, so the terms value stored
                            ' is the one from that customer's first line.
                            If StrComp(prevCust, CStr(sqlRead(1)), CompareMethod.Text) <> 0 Then
                                If Not agedRow Is Nothing Then
                                    If agedRow.Item(2) = 0D Then
                                        ds.tblCustomerAged.Rows.Remove(agedRow)
                                    End If
                                End If
                                ' The terms value is converted with CInt, so a null intNetDue
                                ' would throw here and go to the error dialog.
                                agedRow = ds.tblCustomerAged.Rows.Add
                                agedRow.Item(0) = CInt(sqlRead(0))
                                agedRow.Item(1) = CStr(sqlRead(1))
                                For i As Integer = 2 To 8
                                    agedRow.Item(i) = 0D
                                Next
                            End If
                            prevCust = CStr(sqlRead(1))
                            dueDate = CDate(sqlRead(2))
                            agedRow.Item(2) += CDec(sqlRead(3))
                            ' Same aging as the plain summary: a due date of 31 March with as-at
                            ' 30 April gives 30 days, which falls in the 16-to-30 band, here
                            ' column 5.
                            days = DateDiff(DateInterval.Day, dueDate, OptionsForm.dtpAsAt.Value)
                            If days <= 0 Then
                                agedRow.Item(3) += CDec(sqlRead(3))
                            ElseIf days <= 15 Then
                                agedRow.Item(4) += CDec(sqlRead(3))
                            ElseIf days <= 30 Then
                                agedRow.Item(5) += CDec(sqlRead(3))
                            ElseIf days <= 60 Then
                                agedRow.Item(6) += CDec(sqlRead(3))
                            ElseIf days <= 90 Then
                                agedRow.Item(7) += CDec(sqlRead(3))
                            Else
                                agedRow.Item(8) += CDec(sqlRead(3))
                            End If
                        Loop
                        sqlRead.Close()
                    End Using
                    ' The final customer's zero total is checked here against column 2, the total
                    ' column in this layout.
                    If Not agedRow Is Nothing Then
                        If agedRow.Item(2) = 0D Then
                            ds.tblCustomerAged.Rows.Remove(agedRow)
                        End If
                    End If

                    If ds.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    Else
                        cReportG.SetDataSource(ds)

                        Dim params As New CrystalDecisions.Shared.ParameterValues
                        params.AddValue(mSysVariables.PL_CurrentCompanyName)
                        cReportG.ParameterFields("CoName").CurrentValues = params
                        params = New CrystalDecisions.Shared.ParameterValues
                        params.AddValue(OptionsForm.dtpAsAt.Value)
                        cReportG.ParameterFields("AsAt").CurrentValues = params

                        Me.CrystalReportViewer1.ReportSource = cReportG
                    End If
                End If
            Else
                ' Detail without terms writes one row per reader row with no merging: name,
                ' document ID, due date, two transaction types, transaction ID, amount, and six
                ' band columns.
                If OptionsForm.chkGroupTerms.Checked = False Then
                    ' i is declared here and reused by the column-copy loops below.
                    cReportDT = New crCustAgedR
                    Dim ds As New dsCustAgedR, i As Integer
                    Dim sqlCom As New SqlClient.SqlCommand

                    qText = ""

                    sqlCom.Connection = cn

                    ' Net value sums the lines of each transaction into one amount and reports the
                    ' header's transaction type twice. Otherwise each detail line is returned with
                    ' its own type and amount.
                    If OptionsForm.optNetValue.Checked Then
                        ' ISNULL turns a missing document ID into an empty string, so the CStr
                        ' copy below never meets a database null in that column.
                        qText = "SELECT tblCustomers.strCustName, ISNULL(MASTERTABLE.strInvDocID, '') AS Expr1," &
                       " DATEADD(day, tblCustomers.intNetDue, MASTERTABLE.dteJournalDate) AS DueDate," &
                       " MASTERTABLE.intTransType AS TransType, MASTERTABLE.intTransType AS intTransType," &
                       " tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount" &
                       " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" &
                       " INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName" &
                       " WHERE"
                    Else
                        qText = "SELECT tblCustomers.strCustName, ISNULL(MASTERTABLE.strInvDocID, '') AS Expr1," &
                       " DATEADD(day, tblCustomers.intNetDue, MASTERTABLE.dteJournalDate) AS DueDate," &
                       " MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType," &
                       " tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount" &
                       " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" &
                       " INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName" &
                       " WHERE"

                    End If
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            qText &= " ("
                            For Each lvI As ListViewItem In .lvwNames.SelectedItems
                                qText &= " MASTERTABLE.strCustName = @SQCustomer" & lvI.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQCustomer" & lvI.Index, lvI.Text)
                            Next
                            qText = Mid(qText, 1, Len(qText) - 4)
                            qText &= ")" & " AND"
                        End With
                    End If
                    ' Same settled-transaction exclusion as the summary queries. Here both
                    ' placeholders again receive the as-at date.
                    qText &= " (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" &
                            " AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans" &
                            " INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" &
                            " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0" &
                            " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" &
                            " GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0))"
                    ' The net-value query needs GROUP BY to cover every selected non-aggregate,
                    ' including the journal date used in DueDate. Only the line-level query gets
                    ' an explicit ORDER BY.
                    If OptionsForm.optNetValue.Checked Then
                        qText &= " GROUP BY tblCustomers.strCustName, MASTERTABLE.strInvDocID, tblCustomers.intNetDue, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteJournalDate"
                    Else
                        qText &= " ORDER BY tblCustomers.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"
                    End If
                    sqlCom.CommandText = qText

                    sqlCom.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    sqlCom.Parameters.AddWithValue("@SQPaidIn", OptionsForm.dtpAsAt.Value)

                    Dim dueDate As Date
                    Dim days As Long
                    Dim agedRow As DataRow
                    Using sqlRead As SqlClient.SqlDataReader = sqlCom.ExecuteReader
                        Do While sqlRead.Read
                            ' Unlike the summaries, rows with a zero amount are kept, because no
                            ' totals are checked in the detail layouts.
                            agedRow = ds.tblCustomerAged.Rows.Add
                            ' Reader columns 0 and 1 map one-to-one onto the name and document-ID
                            ' columns; columns 3 and 4, the two transaction types, are converted
                            ' to Integer.
                            For i = 0 To 1
                                agedRow.Item(i) = CStr(sqlRead(i))
                            Next
                            dueDate = CDate(sqlRead(2))
                            agedRow.Item(2) = dueDate
                            For i = 3 To 4
                                agedRow.Item(i) = CInt(sqlRead(i))
                            Next
                            agedRow.Item(5) = CLng(sqlRead(5))
                            agedRow.Item(6) = CDec(sqlRead(6))
                            ' Aging uses the same day count as the summary, but the whole amount
                            ' goes into one band column and the other five are set to zero. An
                            ' amount of 250 that is 45 days past due gives column 10 = 250 and
                            ' columns 7 to 9, 11 and 12 = 0.
                            days = DateDiff(DateInterval.Day, dueDate, OptionsForm.dtpAsAt.Value)
                            If days <= 0 Then
                                agedRow.Item(7) = CDec(sqlRead(6))
                                agedRow.Item(8) = 0D
                                agedRow.Item(9) = 0D
                                agedRow.Item(10) = 0D
                                agedRow.Item(11) = 0D
                                agedRow.Item(12) = 0D
                            ElseIf days <= 15 Then
                                agedRow.Item(7) = 0D
                                agedRow.Item(8) = CDec(sqlRead(6))
                                agedRow.Item(9) = 0D
                                agedRow.Item(10) = 0D
                                agedRow.Item(11) = 0D
                                agedRow.Item(12) = 0D
                            ElseIf days <= 30 Then
                                agedRow.Item(7) = 0D
                                agedRow.Item(8) = 0D
                                agedRow.Item(9) = CDec(sqlRead(6))
                                agedRow.Item(10) = 0D
                                agedRow.Item(11) = 0D
                                agedRow.Item(12) = 0D
                            ElseIf days <= 60 Then
                                agedRow.Item(7) = 0D
                                agedRow.Item(8) = 0D
                                agedRow.Item(9) = 0D
                                agedRow.Item(10) = CDec(sqlRead(6))
                                agedRow.Item(11) = 0D
                                agedRow.Item(12) = 0D
                            ElseIf days <= 90 Then
                                agedRow.Item(7) = 0D
                                agedRow.Item(8) = 0D
                                agedRow.Item(9) = 0D
                                agedRow.Item(10) = 0D
                                agedRow.Item(11) = CDec(sqlRead(6))
                                agedRow.Item(12) = 0D
                            Else
                                agedRow.Item(7) = 0D
                                agedRow.Item(8) = 0D
                                agedRow.Item(9) = 0D
                                agedRow.Item(10) = 0D
                                agedRow.Item(11) = 0D
                                agedRow.Item(12) = CDec(sqlRead(6))
                            End If
                        Loop
                        sqlRead.Close()
                    End Using

                    ' A detail report with no rows is cancelled through the same
                    ' NoDataFoundException path as the summaries.
                    If ds.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    Else
                        cReportDT.SetDataSource(ds)

                        Dim params As New CrystalDecisions.Shared.ParameterValues
                        params.AddValue(mSysVariables.PL_CurrentCompanyName)
                        cReportDT.ParameterFields("CoName").CurrentValues = params
                        params = New CrystalDecisions.Shared.ParameterValues
                        params.AddValue(OptionsForm.dtpAsAt.Value)
                        cReportDT.ParameterFields("AsAt").CurrentValues = params

                        ' Subtotal receives the allocation option's checked state as a Boolean;
                        ' only the detail layouts set this parameter.
                        params = New CrystalDecisions.Shared.ParameterValues
                        params.AddValue(OptionsForm.optAllocation.Checked)
                        cReportDT.ParameterFields("Subtotal").CurrentValues = params

                        Me.CrystalReportViewer1.ReportSource = cReportDT
                    End If
                Else
                    ' Detail with terms matches the plain detail branch, with intNetDue as column
                    ' 0 and every other column shifted by one, so the bands occupy columns 8 to
                    ' 13.
                    cReportDTG = New crCustAgedRG
                    Dim ds As New dsCustAgedRG, i As Integer
                    Dim sqlCom As New SqlClient.SqlCommand

                    qText = ""

                    sqlCom.Connection = cn

                    If OptionsForm.optNetValue.Checked Then
                        qText = "SELECT tblCustomers.intNetDue, tblCustomers.strCustName, ISNULL(MASTERTABLE.strInvDocID, '') AS Expr1," &
                       " DATEADD(day, tblCustomers.intNetDue, MASTERTABLE.dteJournalDate) AS DueDate," &
                       " MASTERTABLE.intTransType AS TransType, MASTERTABLE.intTransType AS intTransType," &
                       " tblCustTransDT.lngCustTrID, SUM(tblCustTransDT.decAmount) AS decAmount" &
                       " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" &
                       " INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName" &
                       " WHERE"
                    Else
                        qText = "SELECT tblCustomers.intNetDue, tblCustomers.strCustName, ISNULL(MASTERTABLE.strInvDocID, '') AS Expr1," &
                       " DATEADD(day, tblCustomers.intNetDue, MASTERTABLE.dteJournalDate) AS DueDate," &
                       " MASTERTABLE.intTransType AS TransType, tblCustTransDT.intTransType," &
                       " tblCustTransDT.lngCustTrID, tblCustTransDT.decAmount" &
                       " FROM tblCustTrans AS MASTERTABLE INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID" &
                       " INNER JOIN tblCustomers ON MASTERTABLE.strCustName = tblCustomers.strCustName" &
                       " WHERE"

                    End If
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            qText &= " ("
                            For Each lvI As ListViewItem In .lvwNames.SelectedItems
                                qText &= " MASTERTABLE.strCustName = @SQCustomer" & lvI.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQCustomer" & lvI.Index, lvI.Text)
                            Next
                            qText = Mid(qText, 1, Len(qText) - 4)
                            qText &= ")" & " AND"
                        End With
                    End If
                    qText &= " (tblCustTransDT.bitReversed = 0) AND (tblCustTransDT.dteJournalDate <= @SQAsAt)" &
                            " AND (tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans" &
                            " INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID" &
                            " WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0" &
                            " AND tblCustTransDT.dteJournalDate <= @SQPaidIn" &
                            " GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0))"
                    If OptionsForm.optNetValue.Checked Then
                        ' intNetDue appears twice in this GROUP BY; the repeat does not change the
                        ' grouping, since duplicate grouping columns collapse to the same groups.
                        qText &= " GROUP BY tblCustomers.intNetDue, tblCustomers.strCustName, MASTERTABLE.strInvDocID, tblCustomers.intNetDue, MASTERTABLE.intTransType, tblCustTransDT.lngCustTrID, MASTERTABLE.dteJournalDate"
                    Else
                        qText &= " ORDER BY tblCustomers.strCustName, tblCustTransDT.lngCustTrID, tblCustTransDT.intTransType"
                    End If
                    sqlCom.CommandText = qText

                    sqlCom.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    sqlCom.Parameters.AddWithValue("@SQPaidIn", OptionsForm.dtpAsAt.Value)

                    Dim dueDate As Date
                    Dim days As Long
                    Dim agedRow As DataRow
                    Using sqlRead As SqlClient.SqlDataReader = sqlCom.ExecuteReader
                        Do While sqlRead.Read
                            agedRow = ds.tblCustomerAged.Rows.Add
                            ' The terms value comes first here, so the name and document ID are
                            ' copied from reader columns 1 and 2, and the due date from column 3.
                            agedRow.Item(0) = CInt(sqlRead(0))
                            For i = 1 To 2
                                agedRow.Item(i) = CStr(sqlRead(i))
                            Next
                            dueDate = CDate(sqlRead(3))
                            agedRow.Item(3) = dueDate
                            For i = 4 To 5
                                agedRow.Item(i) = CInt(sqlRead(i))
                            Next
                            agedRow.Item(6) = CLng(sqlRead(6))
                            agedRow.Item(7) = CDec(sqlRead(7))
                            ' Band placement matches the plain detail layout shifted by one
                            ' column. For example, 10 days past due puts the amount in column 9
                            ' and zeros in columns 8 and 10 to 13.
                            days = DateDiff(DateInterval.Day, dueDate, OptionsForm.dtpAsAt.Value)
                            If days <= 0 Then
                                agedRow.Item(8) = CDec(sqlRead(7))
                                agedRow.Item(9) = 0D
                                agedRow.Item(10) = 0D
                                agedRow.Item(11) = 0D
                                agedRow.Item(12) = 0D
                                agedRow.Item(13) = 0D
                            ElseIf days <= 15 Then
                                agedRow.Item(8) = 0D
                                agedRow.Item(9) = CDec(sqlRead(7))
                                agedRow.Item(10) = 0D
                                agedRow.Item(11) = 0D
                                agedRow.Item(12) = 0D
                                agedRow.Item(13) = 0D
                            ElseIf days <= 30 Then
                                agedRow.Item(8) = 0D
                                agedRow.Item(9) = 0D
                                agedRow.Item(10) = CDec(sqlRead(7))
                                agedRow.Item(11) = 0D
                                agedRow.Item(12) = 0D
                                agedRow.Item(13) = 0D
                            ElseIf days <= 60 Then
                                agedRow.Item(8) = 0D
                                agedRow.Item(9) = 0D
                                agedRow.Item(10) = 0D
                                agedRow.Item(11) = CDec(sqlRead(7))
                                agedRow.Item(12) = 0D
                                agedRow.Item(13) = 0D
                            ElseIf days <= 90 Then
                                agedRow.Item(8) = 0D
                                agedRow.Item(9) = 0D
                                agedRow.Item(10) = 0D
                                agedRow.Item(11) = 0D
                                agedRow.Item(12) = CDec(sqlRead(7))
                                agedRow.Item(13) = 0D
                            Else
                                agedRow.Item(8) = 0D
                                agedRow.Item(9) = 0D
                                agedRow.Item(10) = 0D
                                agedRow.Item(11) = 0D
                                agedRow.Item(12) = 0D
                                agedRow.Item(13) = CDec(sqlRead(7))
                            End If
                        Loop
                        sqlRead.Close()
                    End Using

                    ' As in the other branches, an empty table is turned into an exception and the
                    ' viewer keeps whatever it showed before.
                    If ds.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    Else
                        cReportDTG.SetDataSource(ds)

                        Dim params As New CrystalDecisions.Shared.ParameterValues
                        params.AddValue(mSysVariables.PL_CurrentCompanyName)
                        cReportDTG.ParameterFields("CoName").CurrentValues = params
                        params = New CrystalDecisions.Shared.ParameterValues
                        params.AddValue(OptionsForm.dtpAsAt.Value)
                        cReportDTG.ParameterFields("AsAt").CurrentValues = params

                        params = New CrystalDecisions.Shared.ParameterValues
                        params.AddValue(OptionsForm.optAllocation.Checked)
                        cReportDTG.ParameterFields("Subtotal").CurrentValues = params

                        Me.CrystalReportViewer1.ReportSource = cReportDTG
                    End If
                End If
            End If
        Catch ex As Exception
            ' Every failure in the four branches ends here, including a SQL error or a blank
            ' report.
            ErrorDialog.Show(ex, Me)
            ' Reopens the options dialog so the user can change the settings. If they cancel and
            ' the viewer has no report, Redo closes this form; if they accept, Redo runs this
            ' method again.
            btnRedo.PerformClick()
        Finally
            Try
                ' A nonzero ConnectionState is treated as true, so any state other than Closed
                ' leads to Close. Errors while closing are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Each export handler passes the report now on screen and a title of the company name, a dash
    ''' and this form's caption, such as "Company - Aged Receivables". The Email handlers pass True
    ''' as the third argument and otherwise match the Export handlers.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' The Export handlers repeat the Email ones with False as the third argument, so the same
    ''' document and title are used.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

End Class
