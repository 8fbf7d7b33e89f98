' Shows a vendor aged-balance report in a Crystal viewer, built from an options dialog whose
' choices select one of four report variants: summary or detail, each with or without the vendor's
' net-due days carried on every row. Loading the form calls RefreshForm. With no options stored
' yet, RefreshForm clicks btnRedo to show the dialog, and confirming the dialog stores it and
' calls RefreshForm again, so both paths end in the same build. RefreshForm opens the shared
' connection and runs a parameterised query. It ages each amount into day buckets by how far the
' as-at date is past the due date, fills a typed data set, and hands that data set to the report
' with the company name and as-at date. Any failure, including an empty result, shows the error
' and reopens the dialog; cancelling that dialog closes the form if no options were stored or
' nothing is on screen.
Imports NorreLio.Obberen.Common.Settings
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings.mSysVariables
Imports NorreLio.Obberen.Common

Public Class frmRptVendorAgedR

    ''' <summary>
    ''' Options dialog from the last confirmed run, kept so the dialog reopens with the earlier
    ''' choices and so RefreshForm can read them. It stays Nothing until the first OK, and
    ''' RefreshForm treats Nothing as the sign that it must ask for options first.
    ''' </summary>
    Private OptionsForm As frmRptVendorAgedRSet
    ''' <summary>
    ''' Only one of the four reports is built per run. The others may still hold an earlier report,
    ''' so all four are closed on a rebuild (the one on screen once a new one replaces it) and
    ''' when the form closes.
    ''' </summary>
    Private cReport As crVendorAgedRSum
    ''' <summary>
    ''' Summary variant that also carries intNetDue as column 0.
    ''' </summary>
    Private cReportG As crVendorAgedRGSum
    ''' <summary>
    ''' Detail variant: one data set row per transaction line.
    ''' </summary>
    Private cReportDT As crVendorAgedR
    ''' <summary>
    ''' Detail variant that also carries intNetDue as column 0.
    ''' </summary>
    Private cReportDTG As crVendorAgedRG

        Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
            ' This code closes the report so that when you return to the report it generates
            ' again. For some reason the form remembers all of the criteria of the last 
            ' generated report.
        Try
            ' Only variants that have been built exist to be closed, and the Try swallows errors
            ' so the form always finishes closing.
            If cReport IsNot Nothing Then cReport.Close()
            If cReportG IsNot Nothing Then cReportG.Close()
            If cReportDT IsNot Nothing Then cReportDT.Close()
            If cReportDTG IsNot Nothing Then cReportDTG.Close()
            Me.CrystalReportViewer1.Dispose()
            ' Pending finalizers run first and a collection follows, so objects released by the
            ' closes above are reclaimed now.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main window forward, restoring it first if minimised, without closing or hiding
    ''' this report.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim OptForm As frmRptVendorAgedRSet
        ' The first run creates a fresh dialog; later runs reuse the stored one so its selections
        ' remain as the user left them.
        If OptionsForm Is Nothing Then
            OptForm = New frmRptVendorAgedRSet
        Else
            OptForm = OptionsForm
        End If
        If OptForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                ' clean up the last report
                Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
                Try
                    ' Each close is guarded because only the variants used so far exist. The one
                    ' on screen is closed only once a new one replaces it, so a failed run that is
                    ' cancelled leaves it showing. Errors are ignored so cleanup never blocks the
                    ' new report.
                    If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                    If cReportG IsNot Nothing AndAlso cReportG IsNot oldReport Then cReportG.Close()
                    If cReportDT IsNot Nothing AndAlso cReportDT IsNot oldReport Then cReportDT.Close()
                    If cReportDTG IsNot Nothing AndAlso cReportDTG IsNot oldReport Then cReportDTG.Close()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try

                ' Stored before RefreshForm, which reads its controls. On the first run, this
                ' assignment is what stops RefreshForm from calling btnRedo again.
                OptionsForm = OptForm
                RefreshForm()
                ' Closed only when the viewer now shows another document. If the rebuild failed
                ' and the nested options dialog was cancelled, the viewer still shows oldReport,
                ' so it is kept.
                If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        Else
            ' Cancelling before any report exists closes the form, since there is nothing to show.
            ' Once a report is on screen, cancelling leaves it in place.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Styles the viewer and then starts the first build. The styling is wrapped so that an error
    ''' there cannot stop RefreshForm from running.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.CrystalReportViewer1.ShowLogo = False
            Try
                For Each objcontrol As Control In Me.CrystalReportViewer1.Controls
                    ' Only the viewer's toolstrip children are recoloured; other child controls
                    ' keep their look.
                    If TypeOf objcontrol Is ToolStrip Then objcontrol.BackColor = Color.FromArgb(207, 219, 224)
                Next
            Catch
            End Try
        Catch
        End Try
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds the variant chosen in OptionsForm and puts it in the viewer. The four branches share
    ''' one shape: create the report and data set, build the SQL, read the rows, bucket the amounts,
    ''' reject an empty result, then set the data source and parameters.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            ' Without stored options, this defers to btnRedo, whose OK path sets OptionsForm and
            ' calls back here, so the build only runs once options exist.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened only if needed, and the Finally block closes it
            ' again whatever happens.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' optSummary gives one summed row per vendor; otherwise there is one row per
            ' transaction line. chkGroupTerms adds intNetDue as a leading column.
            If OptionsForm.optSummary.Checked = True Then
                If OptionsForm.chkGroupTerms.Checked = False Then
                    Me.cReport = New crVendorAgedRSum
                    Dim cDataSet As New dsVendorAgedRSum
                    Dim SQLcmd As New SqlClient.SqlCommand
                    SQLcmd.Connection = mSystemVariables.cn
                    ' The due date is the transaction's journal date plus the vendor's net-due
                    ' days; for example, an intNetDue of 30 puts it 30 days after the journal
                    ' date. Each returned row is one detail line's amount.
                    Dim strSQL As String = "SELECT MASTERTABLE.strVendName, DATEADD(day, tblVendors.intNetDue, MASTERTABLE.dteJournalDate) AS DueDate, tblVendTransDT.decAmount" & _
                                           " FROM tblVendTrans AS MASTERTABLE INNER JOIN tblVendors ON MASTERTABLE.strVendName = tblVendors.strVendName" & _
                                           " INNER JOIN tblVendTransDT ON MASTERTABLE.lngVendTrID = tblVendTransDT.lngVendTrID" & _
                                           " WHERE"
                    ' When not all vendors are wanted, each selected list item adds an OR term
                    ' with its own parameter named by its list index. For example, items 0 and 3
                    ' give @SQVendor0 and @SQVendor3, so names are passed as values rather than
                    ' spliced into the SQL text.
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSQL += " ("
                            For Each item As ListViewItem In .lvwNames.SelectedItems
                                strSQL += " MASTERTABLE.strVendName = @SQVendor" & item.Index & " OR "
                                SQLcmd.Parameters.AddWithValue("@SQVendor" & item.Index, item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4) 'Removes Last ' OR '
                            strSQL += ") AND"
                        End With
                    End If
                    ' Keeps non-reversed lines dated on or before the as-at date. It also drops
                    ' every transaction whose non-reversed lines up to that date sum to zero for
                    ' this vendor, so fully settled transactions never reach the buckets. The loop
                    ' below relies on the ORDER BY vendor name.
                    strSQL += " tblVendTransDT.bitReversed = 0 AND tblVendTransDT.dteJournalDate <= @SQAsAt" & _
                                           " AND tblVendTransDT.lngVendTrID NOT IN" & _
                                                   " (SELECT tblVendTransDT.lngVendTrID" & _
                                                       " FROM tblVendTrans INNER JOIN" & _
                                                           " tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID" & _
                                                       " WHERE tblVendTrans.strVendName = MASTERTABLE.strVendName AND tblVendTransDT.bitReversed = 0 AND tblVendTransDT.dteJournalDate <= @SQAsAt2" & _
                                                       " GROUP BY tblVendTransDT.lngVendTrID" & _
                                                       " HAVING SUM(tblVendTransDT.decAmount) = 0)" & _
                                           " ORDER BY MASTERTABLE.strVendName"
                    SQLcmd.CommandText = strSQL
                    ' Both placeholders take the same as-at value: one for the outer filter and
                    ' one inside the correlated subquery.
                    SQLcmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    SQLcmd.Parameters.AddWithValue("@SQAsAt2", OptionsForm.dtpAsAt.Value)

                    ' Control-break state: currentnewrow is the vendor row being summed, and a new
                    ' one starts whenever the name differs from the previous row's name.
                    Dim lastvendname As String = ""
                    Dim currentnewrow As DataRow = Nothing
                    Dim duedate As Date

                    Using reader As SqlDataReader = SQLcmd.ExecuteReader()
                        Do While reader.Read()
                            ' StrComp with CompareMethod.Text ignores case, so names differing
                            ' only in case count as one vendor as long as the query returns them
                            ' next to each other.
                            If StrComp(lastvendname, CStr(reader(0)), CompareMethod.Text) <> 0 Then
                                ' Before starting the next vendor, the finished row is removed if
                                ' its total in column 1 is exactly zero, so vendors whose open
                                ' amounts cancel out are left off.
                                If currentnewrow IsNot Nothing Then
                                    If currentnewrow(1) = 0D Then
                                        cDataSet.tblVendorAged.Rows.Remove(currentnewrow)
                                    End If
                                End If
                                ' Columns: 0 vendor name, 1 total, 2 not yet due, 3 one to 15
                                ' days, 4 16 to 30, 5 31 to 60, 6 61 to 90, 7 over 90. The numeric
                                ' columns start at zero so the additions below work.
                                currentnewrow = cDataSet.tblVendorAged.Rows.Add()
                                currentnewrow(0) = CStr(reader(0))
                                For i As Int32 = 1 To 7
                                    currentnewrow(i) = 0D
                                Next
                            End If
                            lastvendname = CStr(reader(0))
                            duedate = CDate(reader(1))
                            ' Every amount is added to the total and to exactly one bucket, so
                            ' column 1 equals the sum of columns 2 to 7.
                            currentnewrow(1) += CDec(reader(2))
                            ' DateDiff counts days from the due date to the as-at date. Due 20
                            ' days before as-at gives 20, which lands in column 4; due 5 days
                            ' after gives -5, which lands in column 2. Bounds are inclusive, so 15
                            ' goes to column 3 and 90 to column 6.
                            Dim daydiff As Int64 = DateDiff(DateInterval.Day, duedate, OptionsForm.dtpAsAt.Value)
                            If daydiff <= 0 Then
                                currentnewrow(2) += CDec(reader(2))
                            ElseIf daydiff <= 15 Then
                                currentnewrow(3) += CDec(reader(2))
                            ElseIf daydiff <= 30 Then
                                currentnewrow(4) += CDec(reader(2))
                            ElseIf daydiff <= 60 Then
                                currentnewrow(5) += CDec(reader(2))
                            ElseIf daydiff <= 90 Then
                                currentnewrow(6) += CDec(reader(2))
                            Else
                                currentnewrow(7) += CDec(reader(2))
                            End If
                        Loop
                        reader.Close()
                    End Using
                    ' The last vendor has no following name change, so its zero-total check is
                    ' repeated here.
                    If currentnewrow IsNot Nothing Then
                        If currentnewrow(1) = 0D Then
                            cDataSet.tblVendorAged.Rows.Remove(currentnewrow)
                        End If
                    End If
                    ' An empty result throws NoDataFoundException, which the Catch below shows
                    ' before reopening the options dialog.
                    If cDataSet.Tables(0).Rows.Count = 0 Then
                        Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    ' The report receives the filled data set, then its CoName and AsAt
                    ' parameters; each ParameterValues holds the single value for one field.
                    Me.cReport.SetDataSource(cDataSet)
                    Dim crParameterValues As New ParameterValues
                    crParameterValues.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReport.ParameterFields("CoName").CurrentValues = crParameterValues
                    Dim crParameterValues1 As New ParameterValues
                    crParameterValues1.AddValue(OptionsForm.dtpAsAt.Value)
                    cReport.ParameterFields("AsAt").CurrentValues = crParameterValues1
                    ' btnRedo later compares this ReportSource against the old report to decide
                    ' whether to close the old one.
                    Me.CrystalReportViewer1.ReportSource = cReport
                Else
                    ' Same steps as the summary branch, but intNetDue is selected first, so every
                    ' column index is one higher: 0 net-due days, 1 name, 2 total, 3 to 8 buckets.
                    Me.cReportG = New crVendorAgedRGSum
                    Dim cDataSet As New dsVendorAgedRGSum
                    Dim SQLcmd As New SqlClient.SqlCommand
                    SQLcmd.Connection = mSystemVariables.cn
                    Dim strSQL As String = "SELECT tblVendors.intNetDue, MASTERTABLE.strVendName, DATEADD(day, tblVendors.intNetDue, MASTERTABLE.dteJournalDate) AS DueDate, tblVendTransDT.decAmount" & _
                                           " FROM tblVendTrans AS MASTERTABLE INNER JOIN tblVendors ON MASTERTABLE.strVendName = tblVendors.strVendName" & _
                                           " INNER JOIN tblVendTransDT ON MASTERTABLE.lngVendTrID = tblVendTransDT.lngVendTrID" & _
                                           " WHERE"
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSQL += " ("
                            For Each item As ListViewItem In .lvwNames.SelectedItems
                                strSQL += " MASTERTABLE.strVendName = @SQVendor" & item.Index & " OR "
                                SQLcmd.Parameters.AddWithValue("@SQVendor" & item.Index, item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4) 'Removes Last ' OR '
                            strSQL += ") AND"
                        End With
                    End If
                    strSQL += " tblVendTransDT.bitReversed = 0 AND tblVendTransDT.dteJournalDate <= @SQAsAt" & _
                                           " AND tblVendTransDT.lngVendTrID NOT IN" & _
                                                   " (SELECT tblVendTransDT.lngVendTrID" & _
                                                       " FROM tblVendTrans INNER JOIN" & _
                                                           " tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID" & _
                                                       " WHERE tblVendTrans.strVendName = MASTERTABLE.strVendName AND tblVendTransDT.bitReversed = 0 AND tblVendTransDT.dteJournalDate <= @SQAsAt2" & _
                                                       " GROUP BY tblVendTransDT.lngVendTrID" & _
                                                       " HAVING SUM(tblVendTransDT.decAmount) = 0)" & _
                                           " ORDER BY MASTERTABLE.strVendName"
                    SQLcmd.CommandText = strSQL
                    SQLcmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    SQLcmd.Parameters.AddWithValue("@SQAsAt2", OptionsForm.dtpAsAt.Value)

                    Dim lastvendname As String = ""
                    Dim currentnewrow As DataRow = Nothing
                    Dim duedate As Date

                    Using reader As SqlDataReader = SQLcmd.ExecuteReader()
                        Do While reader.Read()
                            If StrComp(lastvendname, CStr(reader(1)), CompareMethod.Text) <> 0 Then
                                If currentnewrow IsNot Nothing Then
                                    ' The zero test is on column 2 here because the total moved
                                    ' one place to the right.
                                    If currentnewrow(2) = 0D Then
                                        cDataSet.tblVendorAged.Rows.Remove(currentnewrow)
                                    End If
                                End If
                                currentnewrow = cDataSet.tblVendorAged.Rows.Add()
                                ' Net-due days come from tblVendors joined by name and are written
                                ' once, when the vendor row is created from its first query row.
                                currentnewrow(0) = CInt(reader(0))
                                currentnewrow(1) = CStr(reader(1))
                                For i As Int32 = 2 To 8
                                    currentnewrow(i) = 0D
                                Next
                            End If
                            lastvendname = CStr(reader(1))
                            duedate = CDate(reader(2))
                            currentnewrow(2) += CDec(reader(3))
                            ' Same thresholds as the plain summary, shifted one column; for
                            ' example, 45 days past due adds to column 6.
                            Dim daydiff As Int64 = DateDiff(DateInterval.Day, duedate, OptionsForm.dtpAsAt.Value)
                            If daydiff <= 0 Then
                                currentnewrow(3) += CDec(reader(3))
                            ElseIf daydiff <= 15 Then
                                currentnewrow(4) += CDec(reader(3))
                            ElseIf daydiff <= 30 Then
                                currentnewrow(5) += CDec(reader(3))
                            ElseIf daydiff <= 60 Then
                                currentnewrow(6) += CDec(reader(3))
                            ElseIf daydiff <= 90 Then
                                currentnewrow(7) += CDec(reader(3))
                            Else
                                currentnewrow(8) += CDec(reader(3))
                            End If
                        Loop
                        reader.Close()
                    End Using
                    If currentnewrow IsNot Nothing Then
                        If currentnewrow(2) = 0D Then
                            cDataSet.tblVendorAged.Rows.Remove(currentnewrow)
                        End If
                    End If
                    If cDataSet.Tables(0).Rows.Count = 0 Then
                        Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    Me.cReportG.SetDataSource(cDataSet)
                    Dim crParameterValues As New ParameterValues
                    crParameterValues.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReportG.ParameterFields("CoName").CurrentValues = crParameterValues
                    Dim crParameterValues1 As New ParameterValues
                    crParameterValues1.AddValue(OptionsForm.dtpAsAt.Value)
                    cReportG.ParameterFields("AsAt").CurrentValues = crParameterValues1
                    Me.CrystalReportViewer1.ReportSource = cReportG
                End If
            Else
                If OptionsForm.chkGroupTerms.Checked = False Then
                    ' The detail variant adds one data set row per transaction line, with no
                    ' per-vendor summing and no zero-total removal.
                    Me.cReportDT = New crVendorAgedR
                    Dim cDataSet As New dsVendorAgedR
                    Dim SQLcmd As New SqlClient.SqlCommand
                    SQLcmd.Connection = mSystemVariables.cn
                    ' ISNULL turns a missing document ID into an empty string so the CStr below
                    ' does not receive DBNull. Both the header and the line transaction types are
                    ' returned.
                    Dim strSQL As String = "SELECT tblVendors.strVendName, ISNULL(MASTERTABLE.strInvPDocID, '') AS Expr1, DATEADD(day, tblVendors.intNetDue, MASTERTABLE.dteJournalDate) AS DueDate, MASTERTABLE.intTransType AS TransType, tblVendTransDT.intTransType, tblVendTransDT.lngVendTrID, tblVendTransDT.decAmount" & _
                                           " FROM tblVendTrans AS MASTERTABLE INNER JOIN tblVendTransDT ON MASTERTABLE.lngVendTrID = tblVendTransDT.lngVendTrID" & _
                                           " INNER JOIN tblVendors ON MASTERTABLE.strVendName = tblVendors.strVendName" & _
                                           " WHERE"
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSQL += " ("
                            For Each item As ListViewItem In .lvwNames.SelectedItems
                                strSQL += " MASTERTABLE.strVendName = @SQVendor" & item.Index & " OR "
                                SQLcmd.Parameters.AddWithValue("@SQVendor" & item.Index, item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4) 'Removes Last ' OR '
                            strSQL += ") AND"
                        End With
                    End If
                    ' Same filters as the summary query. Ordering by vendor, transaction ID and
                    ' line type keeps each transaction's lines together in the report data.
                    strSQL += " (tblVendTransDT.bitReversed = 0) AND (tblVendTransDT.dteJournalDate <= @SQAsAt)" & _
                                           " AND (tblVendTransDT.lngVendTrID NOT IN" & _
                                                   " (SELECT tblVendTransDT.lngVendTrID" & _
                                                       " FROM tblVendTrans INNER JOIN" & _
                                                           " tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID" & _
                                                       " WHERE tblVendTrans.strVendName = MASTERTABLE.strVendName AND tblVendTransDT.bitReversed = 0 AND tblVendTransDT.dteJournalDate <= @SQPaidIn" & _
                                                       " GROUP BY tblVendTransDT.lngVendTrID" & _
                                                       " HAVING SUM(tblVendTransDT.decAmount) = 0))" & _
                                           " ORDER BY MASTERTABLE.strVendName, tblVendTransDT.lngVendTrID, tblVendTransDT.intTransType"
                    SQLcmd.CommandText = strSQL
                    SQLcmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    ' @SQPaidIn carries the same as-at date into the subquery.
                    SQLcmd.Parameters.AddWithValue("@SQPaidIn", OptionsForm.dtpAsAt.Value)
                    Dim duedate As Date
                    Dim newrow As DataRow
                    Using reader As SqlDataReader = SQLcmd.ExecuteReader()
                        Do While reader.Read()
                            ' Columns: 0 name, 1 document ID, 2 due date, 3 header type, 4 line
                            ' type, 5 transaction ID, 6 amount, 7 to 12 the six age buckets.
                            newrow = cDataSet.tblVendorAged.Rows.Add()
                            For i As Int32 = 0 To 1
                                newrow(i) = CStr(reader(i))
                            Next
                            duedate = CDate(reader(2))
                            newrow(2) = duedate
                            For i As Int32 = 3 To 4
                                newrow(i) = CInt(reader(i))
                            Next
                            newrow(5) = CLng(reader(5))
                            newrow(6) = CDec(reader(6))
                            ' Same thresholds as the summary: the amount goes into one of columns
                            ' 7 to 12 and the other five are set to 0D. For example, 45 days past
                            ' due puts the amount in column 10.
                            Dim daydiff As Int64 = DateDiff(DateInterval.Day, duedate, OptionsForm.dtpAsAt.Value)
                            If daydiff <= 0 Then
                                newrow(7) = CDec(reader(6))
                                newrow(8) = 0D
                                newrow(9) = 0D
                                newrow(10) = 0D
                                newrow(11) = 0D
                                newrow(12) = 0D
                            ElseIf daydiff <= 15 Then
                                newrow(7) = 0D
                                newrow(8) = CDec(reader(6))
                                newrow(9) = 0D
                                newrow(10) = 0D
                                newrow(11) = 0D
                                newrow(12) = 0D
                            ElseIf daydiff <= 30 Then
                                newrow(7) = 0D
                                newrow(8) = 0D
                                newrow(9) = CDec(reader(6))
                                newrow(10) = 0D
                                newrow(11) = 0D
                                newrow(12) = 0D
                            ElseIf daydiff <= 60 Then
                                newrow(7) = 0D
                                newrow(8) = 0D
                                newrow(9) = 0D
                                newrow(10) = CDec(reader(6))
                                newrow(11) = 0D
                                newrow(12) = 0D
                            ElseIf daydiff <= 90 Then
                                newrow(7) = 0D
                                newrow(8) = 0D
                                newrow(9) = 0D
                                newrow(10) = 0D
                                newrow(11) = CDec(reader(6))
                                newrow(12) = 0D
                            Else
                                newrow(7) = 0D
                                newrow(8) = 0D
                                newrow(9) = 0D
                                newrow(10) = 0D
                                newrow(11) = 0D
                                newrow(12) = CDec(reader(6))
                            End If
                        Loop
                        reader.Close()
                    End Using
                    ' Here, emptiness means the query returned no lines at all, since no rows are
                    ' removed after reading.
                    If cDataSet.Tables(0).Rows.Count = 0 Then
                        Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    ' Same parameter set-up as the summary variants: CoName is the current company
                    ' and AsAt is the chosen date.
                    Me.cReportDT.SetDataSource(cDataSet)
                    Dim crParameterValues As New ParameterValues
                    crParameterValues.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReportDT.ParameterFields("CoName").CurrentValues = crParameterValues
                    Dim crParameterValues2 As New ParameterValues
                    crParameterValues2.AddValue(OptionsForm.dtpAsAt.Value)
                    cReportDT.ParameterFields("AsAt").CurrentValues = crParameterValues2
                    Me.CrystalReportViewer1.ReportSource = cReportDT
                Else
                    ' Grouped detail: intNetDue leads, so name and document ID are columns 1 and
                    ' 2, due date 3, types 4 and 5, transaction ID 6, amount 7, and buckets 8 to
                    ' 13.
                    Me.cReportDTG = New crVendorAgedRG
                    Dim cDataSet As New dsVendorAgedRG
                    Dim SQLcmd As New SqlClient.SqlCommand
                    SQLcmd.Connection = mSystemVariables.cn
                    Dim strSQL As String = "SELECT tblVendors.intNetDue, tblVendors.strVendName, ISNULL(MASTERTABLE.strInvPDocID, '') AS Expr1, DATEADD(day, tblVendors.intNetDue, MASTERTABLE.dteJournalDate) AS DueDate, MASTERTABLE.intTransType AS TransType, tblVendTransDT.intTransType, tblVendTransDT.lngVendTrID, tblVendTransDT.decAmount" & _
                                           " FROM tblVendTrans AS MASTERTABLE INNER JOIN tblVendTransDT ON MASTERTABLE.lngVendTrID = tblVendTransDT.lngVendTrID" & _
                                           " INNER JOIN tblVendors ON MASTERTABLE.strVendName = tblVendors.strVendName" & _
                                           " WHERE"
                    If OptionsForm.optAll.Checked = False Then
                        With OptionsForm
                            strSQL += " ("
                            For Each item As ListViewItem In .lvwNames.SelectedItems
                                strSQL += " MASTERTABLE.strVendName = @SQVendor" & item.Index & " OR "
                                SQLcmd.Parameters.AddWithValue("@SQVendor" & item.Index, item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4) 'Removes Last ' OR '
                            strSQL += ") AND"
                        End With
                    End If
                    strSQL += " (tblVendTransDT.bitReversed = 0) AND (tblVendTransDT.dteJournalDate <= @SQAsAt)" & _
                                           " AND (tblVendTransDT.lngVendTrID NOT IN" & _
                                                   " (SELECT tblVendTransDT.lngVendTrID" & _
                                                       " FROM tblVendTrans INNER JOIN" & _
                                                           " tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID" & _
                                                       " WHERE tblVendTrans.strVendName = MASTERTABLE.strVendName AND tblVendTransDT.bitReversed = 0 AND tblVendTransDT.dteJournalDate <= @SQPaidIn" & _
                                                       " GROUP BY tblVendTransDT.lngVendTrID" & _
                                                       " HAVING SUM(tblVendTransDT.decAmount) = 0))" & _
                                           " ORDER BY MASTERTABLE.strVendName, tblVendTransDT.lngVendTrID, tblVendTransDT.intTransType"
                    SQLcmd.CommandText = strSQL
                    SQLcmd.Parameters.AddWithValue("@SQAsAt", OptionsForm.dtpAsAt.Value)
                    SQLcmd.Parameters.AddWithValue("@SQPaidIn", OptionsForm.dtpAsAt.Value)
                    Dim duedate As Date
                    Dim daydiff As Int64
                    Dim newrow As DataRow
                    Using reader As SqlDataReader = SQLcmd.ExecuteReader()
                        Do While reader.Read()
                            newrow = cDataSet.tblVendorAged.Rows.Add()
                            newrow(0) = CInt(reader(0))
                            For i As Int32 = 1 To 2
                                newrow(i) = CStr(reader(i))
                            Next
                            duedate = CDate(reader(3))
                            newrow(3) = duedate
                            For i As Int32 = 4 To 5
                                newrow(i) = CInt(reader(i))
                            Next
                            newrow(6) = CLng(reader(6))
                            newrow(7) = CDec(reader(7))
                            ' For example, 100 days past due exceeds 90, so the amount goes to
                            ' column 13 and columns 8 to 12 stay zero.
                            daydiff = DateDiff(DateInterval.Day, duedate, OptionsForm.dtpAsAt.Value)
                            If daydiff <= 0 Then
                                newrow(8) = CDec(reader(7))
                                newrow(9) = 0D
                                newrow(10) = 0D
                                newrow(11) = 0D
                                newrow(12) = 0D
                                newrow(13) = 0D
                            ElseIf daydiff <= 15 Then
                                newrow(8) = 0D
                                newrow(9) = CDec(reader(7))
                                newrow(10) = 0D
                                newrow(11) = 0D
                                newrow(12) = 0D
                                newrow(13) = 0D
                            ElseIf daydiff <= 30 Then
                                newrow(8) = 0D
                                newrow(9) = 0D
                                newrow(10) = CDec(reader(7))
                                newrow(11) = 0D
                                newrow(12) = 0D
                                newrow(13) = 0D
                            ElseIf daydiff <= 60 Then
                                newrow(8) = 0D
                                newrow(9) = 0D
                                newrow(10) = 0D
                                newrow(11) = CDec(reader(7))
                                newrow(12) = 0D
                                newrow(13) = 0D
                            ElseIf daydiff <= 90 Then
                                newrow(8) = 0D
                                newrow(9) = 0D
                                newrow(10) = 0D
                                newrow(11) = 0D
                                newrow(12) = CDec(reader(7))
                                newrow(13) = 0D
                            Else
                                newrow(8) = 0D
                                newrow(9) = 0D
                                newrow(10) = 0D
                                newrow(11) = 0D
                                newrow(12) = 0D
                                newrow(13) = CDec(reader(7))
                            End If
                        Loop
                        reader.Close()
                    End Using
                    ' Same blank check as the other variants, raising the same exception for the
                    ' Catch below.
                    If cDataSet.Tables(0).Rows.Count = 0 Then
                        Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    Me.cReportDTG.SetDataSource(cDataSet)
                    Dim crParameterValues As New ParameterValues
                    crParameterValues.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReportDTG.ParameterFields("CoName").CurrentValues = crParameterValues
                    Dim crParameterValues2 As New ParameterValues
                    crParameterValues2.AddValue(OptionsForm.dtpAsAt.Value)
                    cReportDTG.ParameterFields("AsAt").CurrentValues = crParameterValues2
                    Me.CrystalReportViewer1.ReportSource = cReportDTG
                End If
            End If
        Catch ex As Exception
            ' Every failure, including database errors and the blank-report exception, is shown
            ' and then the options dialog reopens. If the user cancels it while nothing is on
            ' screen, btnRedo closes the form.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' This nests a btnRedo call inside the one that may have started this build, and a new
            ' OK runs RefreshForm again from inside it.
            btnRedo.PerformClick()
        Finally
            Try
                ' Closes the shared connection after every build, success or failure; any error
                ' from closing is ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Sends whatever the viewer shows, titled with the company name and form caption. It
        ' differs from the tsmExport_PDF handler only in passing True as the third argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' Same as the PDF email handler but through ExportToExcel.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        ' Same as the PDF email handler but through ExportToWord.
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the PDF email handler but with False as the third argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ' Excel counterpart of the PDF export handler, also passing False.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ' Word counterpart of the PDF export handler, also passing False.
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

End Class
