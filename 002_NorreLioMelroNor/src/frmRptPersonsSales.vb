' Shows a Crystal Reports sales-by-salesperson report over a chosen date range. The report is
' either a per-part summary or a per-invoice-line detail, built from the invoice tables. On load,
' RefreshForm finds no accepted setup and clicks btnRedo to show the setup dialog; btnRedo stores
' the accepted dialog in OptionsForm and calls RefreshForm again. RefreshForm builds a
' parameterised query from the dialog's selections, copies the rows into a typed dataset and binds
' it to a new report object shown in the viewer. Any failure, including an empty result, shows the
' error and reopens the dialog, and cancelling it with nothing on screen closes the form.
Imports NorreLio.Obberen.Common

Public Class frmRptPersonsSales

    ''' <summary>
    ''' Setup dialog whose choices were last accepted. It stays Nothing until one is confirmed, and
    ''' RefreshForm reads every filter and both dates from it.
    ''' </summary>
    Private OptionsForm As frmRptPersonsSalesSetup

    ''' <summary>
    ''' Summary report object, created anew on each summary run and closed when replaced or when the
    ''' form closes.
    ''' </summary>
    Private cReport As crPersonsSalesSum
    ''' <summary>
    ''' Detail report object, used when the summary option is not checked and handled the same way
    ''' as cReport.
    ''' </summary>
    Private cReportDT As crPersonsSales

    ''' <summary>
    ''' Releases both report objects and the viewer, then forces a collection so their resources are
    ''' freed as the form goes. Any exception is swallowed so it cannot stop the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        Try
            If Not cReport Is Nothing Then cReport.Close()
            If Not cReportDT Is Nothing Then cReportDT.Close()
            CrystalReportViewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()

        Catch
        End Try

    End Sub

#Region "Screen Navigation"

    ''' <summary>
    ''' Brings the main form forward, restoring it first if minimised, while this report form stays
    ''' open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()

    End Sub


    ''' <summary>
    ''' Reuses the stored dialog so earlier choices show again, or creates a fresh one the first
    ''' time. It is also reached from RefreshForm, both before any setup exists and from its error
    ''' handler, so a failed run loops back here until a run succeeds or the user cancels.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim OptionsDialog As frmRptPersonsSalesSetup

        If OptionsForm Is Nothing Then
            OptionsDialog = New frmRptPersonsSalesSetup
        Else
            OptionsDialog = OptionsForm
        End If

        If OptionsDialog.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes only if no setup was ever accepted or nothing is on
            ' screen. After a failed first run OptionsForm is already set but ReportSource is
            ' still Nothing, so cancelling then closes the form.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
        Else
            'Clean up previous reports for the new setup
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' The old reports not on screen are released before new ones are created, because
                ' RefreshForm replaces cReport or cReportDT; the one on screen is closed once a new
                ' one replaces it, so a failed run that is cancelled leaves it showing.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close()
                If Not cReportDT Is Nothing AndAlso Not cReportDT Is oldReport Then cReportDT.Close()
                ' Forces a collection so the released reports free their resources before the new
                ' query runs.
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try

            ' OptionsForm must be set before RefreshForm, which reads every choice from it and
            ' would otherwise open the dialog again.
            OptionsForm = OptionsDialog
            RefreshForm()
            ' A failed RefreshForm reopens the dialog from its own Catch, so a later retry may
            ' already have replaced the viewer source by the time this runs. The identity check
            ' compares against whatever is on screen now.
            If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Hides the viewer logo and tints the viewer's built-in toolbar. Styling errors are ignored so
    ''' the report still loads.
    ''' </summary>
    Private Sub ME_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            CrystalReportViewer1.ShowLogo = False

            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf (ctl) Is ToolStrip Then
                    With ctl
                        .BackColor = Color.FromArgb(207, 219, 224)
                    End With
                End If
            Next

        Catch
        End Try

        ' Runs after styling, so the first report appears in the styled viewer. With no options
        ' yet, it opens the setup dialog instead.
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Both branches take the same steps: an item filter, an optional name filter, fixed status and
    ''' date conditions, a reader loop into a typed dataset, an empty check, then binding and report
    ''' parameters.
    ''' </summary>
    Public Sub RefreshForm()

        If OptionsForm Is Nothing Then
            ' Without accepted options there is nothing to query. The dialog handler calls back
            ' here once the user confirms.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try

            ' Opened only if needed; the Finally block closes it after the run, whether or not the
            ' run succeeded.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            If OptionsForm.optSummary.Checked Then

                cReport = New crPersonsSalesSum
                Dim ds As New dsCustSalesSummary
                Dim cmd As New SqlClient.SqlCommand
                Dim strSQL As String
                Dim blnWhere As Boolean

                blnWhere = False
                cmd.Connection = cn

                ' Groups by salesperson and part, returning line count, total quantity, total
                ' sales divided by total quantity, and total sales. For example, lines of qty 2 at
                ' 10 and qty 3 at 20 give count 2, qty 5, per item 30 / 5 = 6 and total 30. The
                ' text ends in WHERE, so each item branch appends a condition.
                strSQL = "SELECT tblInvoiceDoc.strSalesName, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, COUNT(tblInvoiceDocDT.strPartNumber), SUM(tblInvoiceDocDT.decQty), SUM(tblInvoiceDocDT.decLineTotExc) / SUM(tblInvoiceDocDT.decQty), SUM(tblInvoiceDocDT.decLineTotExc) FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID WHERE"

                With OptionsForm
                    ' Here the item list holds account sets, and a part matches through its
                    ' account set in tblInv.
                    If .optAcctSets.Checked Then
                        blnWhere = True
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"

                        ' Builds an OR list with one parameter per selected entry, named by its
                        ' list index: indexes 0 and 3 give @SQAcctSet0 and @SQAcctSet3. Mid then
                        ' strips the trailing " OR ", which is exactly four characters. When every
                        ' entry is selected, no parameters are added and a match-all LIKE pattern
                        ' replaces the list.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " strAcctSet = @SQAcctSet" & item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQAcctSet" & item.Index, item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " strAcctSet LIKE '%%'"
                        End If

                        strSQL &= ")) "

                    ' Here the item list holds asset GL account numbers. A part qualifies when its
                    ' account set's asset account is among those selected, with the same OR-list
                    ' and all-selected handling as above.
                    ElseIf .optAssets.Checked Then
                        blnWhere = True
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"

                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " tblAccounts.intGLNumber = @SQGLNumber" & item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQGLNumber" & item.Index, item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If

                        strSQL &= ")) "

                    Else
                        ' In plain part mode each selected part number is matched directly, with
                        ' no all-selected shortcut.
                        strSQL &= " ("
                        blnWhere = True

                        For Each item As ListViewItem In .lvwItems.SelectedItems
                            strSQL &= "tblInvoiceDocDT.strPartNumber = @SQPartNumber" & item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQPartNumber" & item.Index, item.Text)
                        Next

                        strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        strSQL &= ") "
                    End If

                    ' Every item branch above sets blnWhere, so this always appends AND. The name
                    ' filter is added only when some names are left unselected.
                    If .lvwNames.Items.Count <> .lvwNames.SelectedItems.Count Then
                        If blnWhere Then
                            strSQL &= "AND ("
                        Else
                            strSQL &= "WHERE ("
                        End If

                        blnWhere = True

                        ' Uses the same OR-list pattern over salesperson names. Its parameter
                        ' prefix differs from the item filter's, so indexes from the two lists
                        ' cannot collide.
                        For Each item As ListViewItem In .lvwNames.SelectedItems
                            strSQL &= "tblInvoiceDoc.strSalesName = @SQCustName" & item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQCustName" & item.Index, item.Text)
                        Next

                        strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        strSQL &= ") "
                    End If

                End With

                ' Adds the fixed conditions: a salesperson must be present, history transactions
                ' are left out, and the journal date must fall within the chosen range, ends
                ' included.
                If blnWhere Then
                    strSQL &= "AND "
                Else
                    strSQL &= "WHERE "
                End If

                ' HAVING drops groups whose quantity totals zero, which is the same sum the
                ' per-item column divides by.
                strSQL &= "(tblInvoiceDoc.strSalesName IS NOT NULL) AND (tblInvoiceDoc.bitHistoryTrans = 0) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) GROUP BY tblInvoiceDoc.strSalesName, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc HAVING SUM(tblInvoiceDocDT.decQty) <> 0 ORDER BY tblInvoiceDoc.strSalesName, tblInvoiceDocDT.strPartNumber"

                cmd.CommandText = strSQL
                ' The date parameters are added last, and their names differ from every per-entry
                ' name added during filtering.
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' Copies reader columns into the typed table by position, so the SELECT order must
                ' match the table's column order. CStr, CDec and the other casts throw on a
                ' database null, and that exception lands in the Catch below.
                Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    While rdr.Read
                        Dim dr As DataRow = ds.tblCustSales.Rows.Add
                        For i As Integer = 0 To 2    '=== Sales Name, Part Number, Part Description
                            dr(i) = CStr(rdr.Item(i))
                        Next
                        ' COUNT comes back as an integer and is widened to Long for the dataset
                        ' column.
                        dr(3) = CLng(rdr.Item(3))   '=== Sales Invoice Lines

                        For i As Integer = 4 To 6    '=== Qty, Sales Per Item, Total Sales
                            dr(i) = CDec(rdr.Item(i))
                        Next
                    End While
                    rdr.Close()
                End Using

                ' An empty result is raised as an exception so it takes the same error-and-reopen
                ' path as a failed query.
                If ds.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReport.SetDataSource(ds)

                'Set the header parameter collections every time the report is called
                Dim myParameterFields2 As New CrystalDecisions.Shared.ParameterValues
                myParameterFields2.AddValue(Settings.mSysVariables.PL_CurrentCompanyName)
                ' Each parameter name must match one defined in the report, and each gets a fresh
                ' value collection.
                cReport.ParameterFields("CoName").CurrentValues = myParameterFields2

                Dim myParameterFields4 As New CrystalDecisions.Shared.ParameterValues
                myParameterFields4.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = myParameterFields4

                Dim myParameterFields5 As New CrystalDecisions.Shared.ParameterValues
                myParameterFields5.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("FinishDate").CurrentValues = myParameterFields5

                ' The viewer switches only after a complete build, so a failure anywhere above
                ' leaves the previous report on screen.
                CrystalReportViewer1.ReportSource = cReport

            Else
                ' Detail branch: one report row per invoice line rather than per salesperson and
                ' part.
                cReportDT = New crPersonsSales
                Dim ds As New dsCustSales
                Dim cmd As New SqlClient.SqlCommand
                Dim strSQL As String
                Dim blnWhere As Boolean

                blnWhere = False
                cmd.Connection = cn

                ' Returns each line's journal date, invoice ID, reference, journal number,
                ' quantity, unit price and line total. The filter building below mirrors the
                ' summary branch.
                strSQL = "SELECT tblInvoiceDoc.strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strReference, tblInvoiceDoc.lngJourID, tblInvoiceDocDT.decQty, tblInvoiceDocDT.decPriceEaExc, tblInvoiceDocDT.decLineTotExc FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID WHERE"

                With OptionsForm
                    If .optAcctSets.Checked Then
                        blnWhere = True
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"

                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " strAcctSet = @SQAcctSet" & item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQAcctSet" & item.Index, item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " strAcctSet LIKE '%%'"
                        End If

                        strSQL &= ")) "

                    ElseIf .optAssets.Checked Then
                        blnWhere = True
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"

                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " tblAccounts.intGLNumber = @SQGLNumber" & item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQGLNumber" & item.Index, item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If

                        strSQL &= ")) "

                    Else
                        blnWhere = True
                        strSQL &= " ("

                        For Each item As ListViewItem In .lvwItems.SelectedItems
                            strSQL &= "tblInvoiceDocDT.strPartNumber = @SQPartNumber" & item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQPartNumber" & item.Index, item.Text)
                        Next

                        strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        strSQL &= ") "
                    End If

                    If .lvwNames.Items.Count <> .lvwNames.SelectedItems.Count Then
                        If blnWhere Then
                            strSQL &= "AND ("
                        Else
                            strSQL &= "WHERE ("
                        End If

                        blnWhere = True

                        For Each item As ListViewItem In .lvwNames.SelectedItems
                            strSQL &= "tblInvoiceDoc.strSalesName = @SQCustName" & item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQCustName" & item.Index, item.Text)
                        Next

                        strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        strSQL &= ") "
                    End If

                End With

                If blnWhere Then
                    strSQL &= "AND "
                Else
                    strSQL &= "WHERE "
                End If

                ' There is no grouping here, so zero-quantity lines are kept. Rows are ordered by
                ' salesperson, then date, then part.
                strSQL &= "(tblInvoiceDoc.strSalesName IS NOT NULL) AND (tblInvoiceDoc.bitHistoryTrans = 0) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) ORDER BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber"

                cmd.CommandText = strSQL
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' The mapping is positional as in the summary: column 1 is cast to Date, column 6
                ' to Long, and the last three to Decimal.
                Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    While rdr.Read
                        Dim dr As DataRow = ds.tblCustSales.Rows.Add
                        dr(0) = CStr(rdr.Item(0))
                        dr(1) = CType(rdr.Item(1), Date)
                        For i As Integer = 2 To 5    '=== PartNumber, PartDescription, InvoiceID, Reference
                            dr(i) = CStr(rdr.Item(i))
                        Next
                        dr(6) = CType(rdr.Item(6), Long)

                        For i As Integer = 7 To 9    '=== Qty, Price Exc, Line Total Exc
                            dr(i) = CDec(rdr.Item(i))
                        Next
                    End While
                    rdr.Close()
                End Using

                ' An empty detail result also takes the error-and-reopen path.
                If ds.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReportDT.SetDataSource(ds)

                'Set the header parameter collections every time the report is called
                Dim myParameterFields2 As New CrystalDecisions.Shared.ParameterValues
                myParameterFields2.AddValue(Settings.mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = myParameterFields2

                Dim myParameterFields4 As New CrystalDecisions.Shared.ParameterValues
                myParameterFields4.AddValue(OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = myParameterFields4

                Dim myParameterFields5 As New CrystalDecisions.Shared.ParameterValues
                myParameterFields5.AddValue(OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("FinishDate").CurrentValues = myParameterFields5

                ' Replaces the viewer source only after the detail build has completed.
                CrystalReportViewer1.ReportSource = cReportDT
            End If

        Catch ex As Exception
            ' Shows the error, then reopens the setup dialog. Accepting the dialog reruns this
            ' method, so this handler can repeat until a run succeeds or the user cancels.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()

        Finally
            Try
                ' Errors while closing are swallowed so they cannot replace the outcome above.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

#Region "Exporting and Emailing"

    ''' <summary>
    ''' The email and export handlers differ only in the export method and the third argument, which
    ''' is True for the email items and False for the export items. Each names the output after the
    ''' current company and this form's caption, and passes whatever the viewer is showing.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

#End Region

End Class
