' Shows an inventory sales report in a Crystal Reports viewer for a date range and a filter chosen
' in a setup dialog, as either one row per part (summary) or one row per sales line (detail).
' Loading the form calls RefreshForm, which on the first run opens the setup dialog through the
' Redo button; accepting the dialog stores it and calls RefreshForm again, and cancelling it on
' the first run closes the form. RefreshForm builds a parameterized query from the dialog's
' choices and reads the results over the shared connection into a typed dataset, adding a gross
' margin percentage to each row. It then binds that dataset, the company name and the dates to a
' new report document. Any error, including an empty result, shows an error dialog and reopens the
' setup dialog. The export and email buttons pass whichever report is on screen to the export
' helpers.
Imports C1.C1Report
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.DAL
Imports NorreLio.ObberenControls

Public Class frmRptInvSales
    ''' <summary>
    ''' The setup dialog the user last accepted with OK. It stays Nothing until the first OK, and
    ''' RefreshForm reads every query choice from its controls. Keeping it means Redo reopens the
    ''' dialog with the previous selections still set.
    ''' </summary>
    Private OptionsForm As frmRptInvSalesSetup
    ''' <summary>
    ''' Report document for the summary layout, recreated on each summary run and closed by Redo or
    ''' when the form closes.
    ''' </summary>
    Private cReport As crInvSalesSummary
    ''' <summary>
    ''' Report document for the detail layout, handled the same way as the summary document.
    ''' </summary>
    Private cReportDT As crInvSales

#Region " Form Methods "
    ''' <summary>
    ''' Closes both report documents and disposes the viewer before forcing a collection. The empty
    ''' Catch swallows any error so that the form still closes.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If Not cReport Is Nothing Then
                cReport.Close()
            End If

            If Not cReportDT Is Nothing Then
                cReportDT.Close()
            End If
            Me.CrystalReportViewer1.Dispose()

            'forces the clearance of memory
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

#End Region

#Region " Ribbon and Toolbar Options "
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        'Display the main form
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' A new setup dialog is created only on the first run. Later runs reuse OptionsForm, so
        ' the user edits the last accepted settings instead of starting over.
        Dim dlgResult As DialogResult
        Dim frmO As frmRptInvSalesSetup
        If OptionsForm Is Nothing Then
            frmO = New frmRptInvSalesSetup
        Else
            frmO = OptionsForm
        End If
        dlgResult = frmO.ShowDialog(Me)
        If dlgResult <> Windows.Forms.DialogResult.OK Then
            'If they cancel, and its not the first run through (or some error happened) then close the form 
            If OptionsForm Is Nothing Or Me.CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
            End If
            Exit Sub
        Else
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' Earlier report documents not on screen are closed before RefreshForm replaces
                ' them with new instances; the one on screen is closed once a new one replaces it,
                ' so a failed run that is cancelled leaves it showing. Errors here are ignored so
                ' the rebuild still runs.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then
                    cReport.Close()
                End If
                If Not cReportDT Is Nothing AndAlso Not cReportDT Is oldReport Then
                    cReportDT.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try
            ' OptionsForm must be set before RefreshForm, because RefreshForm treats Nothing as
            ' "not set up yet" and would call this handler again.
            OptionsForm = frmO
            Me.RefreshForm()
            ' The report that was on screen is closed only if RefreshForm put a different document
            ' into the viewer. If the run failed, the viewer may still hold it, and closing it
            ' here would blank the display.
            If Not oldReport Is Nothing AndAlso Not oldReport Is Me.CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Hides the viewer's logo and tints its toolstrips. The empty Catch ensures these
            ' cosmetic steps never stop the report from loading.
            Me.CrystalReportViewer1.ShowLogo = False
            For Each objControl As Control In Me.CrystalReportViewer1.Controls
                'this sets the back colour of all the toolstrip items in the report viewer
                If TypeOf objControl Is ToolStrip Then objControl.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch : End Try

        Me.RefreshForm()

    End Sub

    ''' <summary>
    ''' Builds and shows the report from OptionsForm's current settings. When OptionsForm is
    ''' Nothing, it only opens setup through Redo, which calls back here after OK.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' Opens the shared connection only when it isn't already open. The Finally block
            ' closes it again whether the run succeeds or fails.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' The Summary option selects the grouped query and summary report; any other choice
            ' gives the per-line detail query and report.
            If OptionsForm.optSummary.Checked = True Then
                Me.cReport = New crInvSalesSummary
                Dim data As New dsInvSalesSummary
                Dim cmd As New SqlCommand()
                cmd.Connection = mSystemVariables.cn
                ' Reader columns: 0 part number, 1 description, 2 count of detail rows, 3 summed
                ' quantity with its sign flipped, 4 revenue, 5 COGS, 6 revenue minus COGS. The
                ' fill loop below depends on this order.
                Dim strSQL As String = "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, COUNT(tblInvTrackingDT.strPartNumber), " _
                            & "SUM(tblInvTrackingDT.decQty) * - 1 AS Qty, SUM(tblInvTrackingDT.decRevenue), SUM(tblInvTrackingDT.decCOGS), SUM(tblInvTrackingDT.decRevenue) " _
                            & "- SUM(tblInvTrackingDT.decCOGS) AS PROFIT FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " _
                            & "INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber WHERE"
                With OptionsForm
                    ' Exactly one WHERE filter is added: account set, GL asset account, category,
                    ' or part number (the fallback).
                    If .optAcctSets.Checked = True Then 'Account set section
                        strSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        ' When the list is empty, both counts are 0, so this also takes the LIKE
                        ' '%%' branch. That pattern matches every non-null value, which means no
                        ' further filtering.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then 'if selected all, just fool it
                            ' Each selected item adds an equality test joined by OR. Its parameter
                            ' is named with the item's list index, so names never repeat within a
                            ' query.
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " tblInv.strAcctSet = @SQAcctSet" & Item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQAcctSet" & Item.Index, Item.Text)
                            Next
                            ' Removes the trailing " OR " (four characters). For example, items 0
                            ' and 3 give "...= @SQAcctSet0 OR  tblInv.strAcctSet = @SQAcctSet3 OR
                            ' ", which is cut to end at "@SQAcctSet3".
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " tblInv.strAcctSet LIKE '%%'"
                        End If
                        strSQL &= ")) "
                    ElseIf .optAssets.Checked = True Then 'GL Number section
                        ' Keeps parts whose account set's asset GL account is one of the selected
                        ' GL numbers.
                        strSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON " _
                                & "tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON " _
                                & "tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then 'if selected all, just fool it
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " tblAccounts.intGLNumber = @SQGLNumber" & Item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQGLNumber" & Item.Index, Item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        strSQL &= ")) "
                    ElseIf .optCategory.Checked = True Then 'Category section
                        strSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then 'if selected all, just fool it
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " strCategory = @SQCategory" & Item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQCategory" & Item.Index, Item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " strCategory LIKE '%%'"
                        End If
                        strSQL &= ")) "
                    Else 'part number section
                        strSQL &= " ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then 'if selected all, just fool it
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= "tblInvTrackingDT.strPartNumber = @SQPartNumber" & Item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQPartNumber" & Item.Index, Item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= "tblInvTrackingDT.strPartNumber LIKE '%%'"
                        End If
                        strSQL &= ") "
                    End If
                End With

                ' BETWEEN includes both the start and finish values. Grouping by part number and
                ' description gives one output row per part.
                strSQL &= " AND (tblInvTracking.intModule = 2) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) " _
                            & "GROUP BY tblInvTrackingDT.strPartNumber, tblInv.strDesc"
                ' The program-wide PL_InvSortDescription setting chooses whether rows are ordered
                ' by part number or by description.
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY tblInvTrackingDT.strPartNumber"
                Else
                    strSQL &= " ORDER BY tblInv.strDesc"
                End If
                cmd.CommandText = strSQL
                ' The date parameters are added after the filter loop, so their names never clash
                ' with the index-named filter parameters.
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                Using dr As SqlDataReader = cmd.ExecuteReader()
                    While dr.Read
                        ' Rows.Add with no arguments appends an empty row that is then filled by
                        ' column index. The typed table's columns must follow the reader's column
                        ' order.
                        Dim dRow As DataRow = data.tblInvSales.Rows.Add
                        dRow(0) = CStr(dr(0)) ' part number
                        dRow(1) = CStr(dr(1)) ' description
                        dRow(2) = CLng(dr(2)) ' count
                        ' Copies quantity, revenue, COGS and profit (reader columns 3 to 6) into
                        ' the same positions in the row.
                        For l = 3 To 6
                            dRow(l) = CDec(dr(l))
                        Next
                        Dim Revenue As Decimal = CDec(dr(4))
                        Dim COGS As Decimal = CDec(dr(5))
                        Dim GM As Decimal
                        ' Gross margin is (1 - COGS / Revenue) × 100, rounded to one decimal. For
                        ' example, revenue 200 and COGS 150 give 25.0, and revenue 0 gives 0 to
                        ' avoid dividing by zero.
                        If Revenue = 0 Then
                            GM = 0
                        Else
                            GM = (1 - (COGS / Revenue)) * 100
                            GM = Math.Round(GM, 1)
                        End If
                        dRow(7) = GM
                    End While
                    dr.Close()
                End Using

                ' An empty result is raised as NoDataFoundException. The Catch below shows it and
                ' reopens setup, so a blank report is never placed in the viewer.
                If data.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                Me.cReport.SetDataSource(data)
                ' The report's CoName, StartDate and FinishDate parameters must all be given
                ' values before the document is assigned to the viewer. The dates are the same
                ' picker values used in the query.
                Dim crParam As New CrystalDecisions.Shared.ParameterValues
                crParam.AddValue(Settings.mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = crParam

                Dim crParam1 As New CrystalDecisions.Shared.ParameterValues
                crParam1.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = crParam1

                Dim crParam2 As New CrystalDecisions.Shared.ParameterValues
                crParam2.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("FinishDate").CurrentValues = crParam2
                ' The summary report appears only after every step has succeeded; any earlier
                ' exception leaves the previous report in the viewer.
                Me.CrystalReportViewer1.ReportSource = Me.cReport

            Else
                Me.cReportDT = New crInvSales
                Dim data As New dsInvSales
                Dim cmd As New SqlCommand()
                cmd.Connection = mSystemVariables.cn
                ' Detail reader columns: 0 part, 1 description, 2 journal date, 3 source, 4
                ' journal ID, 5 quantity with its sign flipped, 6 revenue, 7 COGS, 8 profit. Each
                ' row is one line, not a group.
                Dim strSQL As String = "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTracking.dteJournalDate, " _
                            & "tblInvTracking.strSource, tblInvTracking.lngJourID, (tblInvTrackingDT.decQty * -1), " _
                            & "tblInvTrackingDT.decRevenue, tblInvTrackingDT.decCOGS, (tblInvTrackingDT.decRevenue " _
                            & "- tblInvTrackingDT.decCOGS) AS PROFIT FROM tblInvTrackingDT INNER JOIN tblInvTracking " _
                            & "ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInv " _
                            & "ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber WHERE"
                ' Builds the same four-way filter as the summary branch, with the same parameter
                ' names and OR trimming.
                With OptionsForm
                    If .optAcctSets.Checked = True Then 'Account set section
                        strSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then 'if selected all, just fool it
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " tblInv.strAcctSet = @SQAcctSet" & Item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQAcctSet" & Item.Index, Item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " tblInv.strAcctSet LIKE '%%'"
                        End If
                        strSQL &= ")) "
                    ElseIf .optAssets.Checked = True Then 'GL Number section
                        strSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON " _
                                & "tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON " _
                                & "tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then 'if selected all, just fool it
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " tblAccounts.intGLNumber = @SQGLNumber" & Item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQGLNumber" & Item.Index, Item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        strSQL &= ")) "
                    ElseIf .optCategory.Checked = True Then 'Category section
                        strSQL &= " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then 'if selected all, just fool it
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " strCategory = @SQCategory" & Item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQCategory" & Item.Index, Item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " strCategory LIKE '%%'"
                        End If
                        strSQL &= ")) "
                    Else 'part number section
                        strSQL &= " ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then 'if selected all, just fool it
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= "tblInvTrackingDT.strPartNumber = @SQPartNumber" & Item.Index & " OR "
                                cmd.Parameters.AddWithValue("@SQPartNumber" & Item.Index, Item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= "tblInvTrackingDT.strPartNumber LIKE '%%'"
                        End If
                        strSQL &= ") "
                    End If
                End With

                ' There is no GROUP BY here. Ordering puts each part's lines together by date and
                ' then by source, with the description order coming first when that setting is on.
                strSQL &= " AND (tblInvTracking.intModule = 2) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL &= " ORDER BY tblInvTrackingDT.strPartNumber, tblInvTracking.dteJournalDate, " _
                            & "tblInvTracking.strSource"
                Else
                    strSQL &= " ORDER BY tblInv.strDesc, tblInvTrackingDT.strPartNumber, tblInvTracking.dteJournalDate, " _
                            & "tblInvTracking.strSource"
                End If
                cmd.CommandText = strSQL
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                Using dr As SqlDataReader = cmd.ExecuteReader()
                    While dr.Read
                        Dim dRow As DataRow = data.tblInvSales.Rows.Add
                        dRow(0) = CStr(dr(0)) ' part number
                        dRow(1) = CStr(dr(1)) ' description
                        dRow(2) = CDate(dr(2)) ' date
                        dRow(3) = CStr(dr(3)) ' source
                        dRow(4) = CInt(dr(4)) ' journal
                        ' Copies quantity, revenue, COGS and profit (reader columns 5 to 8). The
                        ' margin then goes into column 9, using the same formula and zero-revenue
                        ' rule as the summary.
                        For l = 5 To 8
                            dRow(l) = CDec(dr(l))
                        Next
                        Dim Revenue As Decimal = CDec(dr(6))
                        Dim COGS As Decimal = CDec(dr(7))
                        Dim GM As Decimal
                        If Revenue = 0 Then
                            GM = 0
                        Else
                            GM = (1 - (COGS / Revenue)) * 100
                            GM = Math.Round(GM, 1)
                        End If
                        dRow(9) = GM
                    End While
                    dr.Close()
                End Using

                If data.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                Me.cReportDT.SetDataSource(data)
                Dim crParam As New CrystalDecisions.Shared.ParameterValues
                crParam.AddValue(Settings.mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = crParam

                Dim crParam1 As New CrystalDecisions.Shared.ParameterValues
                crParam1.AddValue(OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = crParam1

                Dim crParam2 As New CrystalDecisions.Shared.ParameterValues
                crParam2.AddValue(OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("FinishDate").CurrentValues = crParam2
                Me.CrystalReportViewer1.ReportSource = Me.cReportDT

            End If

            ' Exit Try skips the Catch and goes straight to Finally, which closes the connection.
            Exit Try
        Catch ex As Exception
            ' Shows the error, then reopens the setup dialog so the user can change settings.
            ' Cancelling that dialog closes the form if no report is on screen.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closes the shared connection unless it is already closed. The nested empty Catch
                ' ensures a failure here can't hide the outcome of the run.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The title is "company name - form caption". The email buttons pass True as the third
        ' argument and the export buttons pass False; otherwise the calls are the same.
        Call clExportReports.ExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' DirectCast throws if ReportSource holds something other than a ReportDocument; a Nothing
        ' source passes through as Nothing. The PDF handlers pass ReportSource without a cast.
        Call clExportReports.ExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), DirectCast(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        Call clExportReports.ExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), DirectCast(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same as the email PDF handler except for the False flag.
        Call clExportReports.ExportToPDF(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ' Same as the email Excel handler except for the False flag.
        Call clExportReports.ExportToExcel(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), DirectCast(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ' Same as the email Word handler except for the False flag.
        Call clExportReports.ExportToWord(String.Format("{0} - {1}", Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), DirectCast(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

#End Region

End Class
