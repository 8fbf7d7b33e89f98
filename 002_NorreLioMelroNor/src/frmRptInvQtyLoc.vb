' Shows an inventory quantity report for one stock location, built from a SQL query whose filters
' come from a setup dialog. Load calls RefreshForm, and while no options exist RefreshForm clicks
' Redo instead. Redo shows the dialog, stores it in OptionsForm on OK and calls RefreshForm again.
' RefreshForm fills a typed dataset from a data reader, binds it to a new report, sets the company
' and location parameters and puts the report in the viewer. Failures and empty results show the
' error dialog and reopen setup. The menu items pass the viewer's current report to the export
' helpers.
Imports NorreLio.Obberen.Common.Settings
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Public Class frmRptInvQtyLoc
    ''' <summary>
    ''' Nothing until the first OK, then reused so the dialog reopens with the earlier choices.
    ''' </summary>
    Private OptionsForm As frmRptInvQtyLocSetup
    ''' <summary>
    ''' The report most recently built by RefreshForm; if a run failed after building it, it is not
    ''' the one in the viewer.
    ''' </summary>
    Private cReport As crInvQtySumLoc

    ''' <summary>
    ''' Closes the report and disposes the viewer, then forces finalization and collection; errors
    ''' are swallowed so they never block closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            Me.CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim clReport As frmRptInvQtyLocSetup

        ' Reuses the stored dialog so its selections persist between runs.
        If OptionsForm Is Nothing Then clReport = New frmRptInvQtyLocSetup Else clReport = OptionsForm
        If clReport.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes if there are no options yet or nothing is on screen;
            ' otherwise the current report stays shown.
            If (OptionsForm Is Nothing) Or (CrystalReportViewer1.ReportSource Is Nothing) Then Close()
            Exit Sub
        End If

        ' Captured before RefreshForm can replace the viewer's source, so it can be closed
        ' afterwards.
        Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
        Try
            ' Closes a previous report not on screen before RefreshForm builds a new one; the one
            ' on screen is closed once a new one replaces it, so a failed run that is cancelled
            ' leaves it showing.
            If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try

        ' Stored only after OK, so RefreshForm always reads confirmed options.
        OptionsForm = clReport
        RefreshForm()
        ' The old report is closed only if RefreshForm put a different report in the viewer; after
        ' a failed run it is still showing and stays open.
        If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
    End Sub
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.CrystalReportViewer1.ShowLogo = False
            For Each ctrl As Control In Me.CrystalReportViewer1.Controls
                ' Recolours the viewer's own toolstrips; any failure here is ignored and loading
                ' continues.
                If TypeOf ctrl Is ToolStrip Then ctrl.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(CType(207, Byte))), CInt(CByte(CType(219, Byte))), CInt(CByte(CType(224, Byte))))
            Next
        Catch
        End Try

        ' On first load OptionsForm is Nothing, so this opens the setup dialog through Redo.
        RefreshForm()
    End Sub
    Public Sub RefreshForm()

        Dim cmd As SqlClient.SqlCommand
        Dim sSQL As String
        Dim rpt As dsInvQtySum
        Dim dr As DataRow
        Dim x As Integer
        Dim y As Decimal

        'If we can't see the clReport options then just exit this form.
        If OptionsForm Is Nothing Then
            ' Redo calls RefreshForm again on OK and closes the form on cancel, so the report is
            ' built in that nested call.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened here and closed again in the Finally block.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            cReport = New crInvQtySumLoc
            rpt = New dsInvQtySum
            ''Below is the SQL that will run the report
            cmd = New SqlClient.SqlCommand
            cmd.Connection = mSystemVariables.cn

            ' Expr1 is the shortfall: (on hand + on order − reorder point − allocated) × −1; e.g.
            ' 5 on hand, 2 on order, reorder 10, 3 allocated gives (7 − 13) × −1 = 6. Only type 1
            ' items are read, and the text ends in AND, so each branch below must append a
            ' condition.
            sSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decOnHand, tblInvExt.intReorderPoint, tblInvExt.decOnOrder, tblInvExt.decAlloc, ((tblInvExt.decOnHand + tblInvExt.decOnOrder) - (tblInvExt.intReorderPoint + tblInvExt.decAlloc)) * - 1 AS Expr1 FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE (tblInv.intType = 1) AND"
            If OptionsForm.chkToOrder.Checked Then
                ' Keeps only items that are short, i.e. whose Expr1 is positive.
                sSQL &= " ((tblInvExt.decOnHand + tblInvExt.decOnOrder) - (tblInvExt.intReorderPoint + tblInvExt.decAlloc) < 0) AND"
            Else
                ' Otherwise drops only items whose four quantities add up to zero.
                sSQL &= " ((tblInvExt.decOnHand + tblInvExt.intReorderPoint + tblInvExt.decOnOrder + tblInvExt.decAlloc) <> 0) AND"
            End If
            With OptionsForm
                If .optAcctSets.Checked Then
                    sSQL &= "("
                    ' When every item is selected no parameters are added, and LIKE '%%' matches
                    ' any non-null value.
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each lsvItem As ListViewItem In .lvwItems.SelectedItems
                            ' Each parameter name carries the item's list index, so names are
                            ' unique within one query.
                            sSQL &= " tblInv.strAcctSet = @SQAcctSet" & lsvItem.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQAcctSet" & lsvItem.Index, lsvItem.Text)
                        Next
                        ' Removes the trailing " OR " left by the loop.
                        sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                    Else
                        sSQL &= " tblInv.strAcctSet LIKE '%%'"
                    End If
                    sSQL &= ") "
                ElseIf .optAssets.Checked Then
                    ' Matches parts whose account set's asset GL account is among the selected
                    ' accounts.
                    sSQL &= " (tblInv.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each lsvItem As ListViewItem In .lvwItems.SelectedItems
                            sSQL &= " tblAccounts.intGLNumber = @SQGLNumber" & lsvItem.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQGLNumber" & lsvItem.Index, lsvItem.Text)
                        Next
                        sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                    Else
                        sSQL &= " tblAccounts.intGLNumber LIKE '%%'"
                    End If
                    sSQL &= ")) "
                ElseIf .optCategory.Checked Then
                    sSQL &= " ("
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each lsvItem As ListViewItem In .lvwItems.SelectedItems
                            sSQL &= " tblInv.strCategory = @SQCategory" & lsvItem.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQCategory" & lsvItem.Index, lsvItem.Text)
                        Next
                        sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                    Else
                        sSQL &= " tblInv.strCategory LIKE '%%'"
                    End If
                    sSQL &= ") "
                Else
                    sSQL &= " ("
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each lsvItem As ListViewItem In .lvwItems.SelectedItems
                            sSQL &= "tblInv.strPartNumber = @SQPartNumber" & lsvItem.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQPartNumber" & lsvItem.Index, lsvItem.Text)
                        Next
                        sSQL = Mid(sSQL, 1, Len(sSQL) - 4)
                    Else
                        sSQL &= "tblInv.strPartNumber LIKE '%%'"
                    End If
                    sSQL &= ") "
                End If
                ''Location lookup
                sSQL &= "AND (tblInvExt.strLocName = @SQLoc) "
                cmd.Parameters.AddWithValue("@SQLoc", OptionsForm.cboLocation.Text)
            End With

            ' Sort order follows a system setting: description when set, part number otherwise.
            If Not mSystemVariables.PL_InvSortDescription Then sSQL &= "ORDER BY tblInv.strPartNumber" Else sSQL &= "ORDER BY tblInv.strDesc"
            cmd.CommandText = sSQL
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    dr = rpt.tblInvQty.Rows.Add
                    dr.Item(0) = CStr(rdr.Item(0))    'Part Number
                    dr.Item(1) = CStr(rdr.Item(1))    'Description
                    ' Reader columns 2–5 are on hand, reorder point, on order and allocated, in
                    ' SELECT order.
                    For x = 2 To 5
                        dr.Item(x) = CDec(rdr.Item(x))
                    Next
                    y = CDec(rdr.Item(6))
                    ' Surpluses are reported as zero shortfall, e.g. an Expr1 of −4 is stored as
                    ' 0.
                    If y < 0 Then y = 0
                    dr.Item(6) = y
                End While

                rdr.Close()
            End Using

            ' An empty result is raised as an error so the Catch shows it and reopens setup.
            If rpt.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            'Set the data source location to field in the report.
            cReport.SetDataSource(rpt)

            'Fill in Main Report Fields
            Dim pV As ParameterValues
            pV = New ParameterValues
            pV.AddValue(mSysVariables.PL_CurrentCompanyName)
            ' Parameter names must match the fields defined in the report.
            cReport.ParameterFields.Item("CoName").CurrentValues = pV

            pV = Nothing
            pV = New ParameterValues
            pV.AddValue(OptionsForm.cboLocation.Text)
            cReport.ParameterFields.Item("Location").CurrentValues = pV

            ' Assigned last, so the viewer shows a new report only when every earlier step
            ' succeeded.
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Reopens setup after any failure; cancelling there keeps an earlier report or closes
            ' the form.
            btnRedo.PerformClick()
        Finally
            Try
                ' Any state other than Closed (zero) triggers a close; errors while closing are
                ' ignored.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The title joins the company name and the form caption; the third argument is True for
        ' the email items and False for the export items.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
