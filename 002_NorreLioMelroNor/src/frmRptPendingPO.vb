' Shows a Crystal Reports view of uncleared purchase order documents of type 1 for the vendors
' picked on a setup dialog, either as one row per order or as one row per order line. Loading the
' form calls RefreshForm, which clicks Redo to show the dialog while no setup has been accepted.
' An OK there stores the dialog in OptionsForm and calls RefreshForm again. RefreshForm fills a
' typed dataset over the shared connection, binds it to a new report document and puts that in the
' viewer; any failure shows the error and reopens the dialog.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptPendingPO
    ''' <summary>
    ''' The setup dialog accepted last, reused on each Redo so its earlier choices stay selected;
    ''' Nothing means no run has been set up yet.
    ''' </summary>
    Dim OptionsForm As frmRptPendingPOSetup
    ''' <summary>
    ''' Only the latest summary and detail report documents are held, and whichever is displayed is
    ''' also the viewer's ReportSource.
    ''' </summary>
    Dim cReport As crPendingPOSummary
    Dim cReportDT As crPendingPO

    ''' <summary>
    ''' Releases both report documents and the viewer, then forces a collection; errors are
    ''' swallowed so they cannot stop the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            If Not cReportDT Is Nothing Then cReportDT.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim setupForm As frmRptPendingPOSetup

        ' A new dialog is made only on the first run; later runs reopen the stored one with the
        ' user's last vendor and layout choices.
        If OptionsForm Is Nothing Then setupForm = New frmRptPendingPOSetup Else setupForm = OptionsForm

        If setupForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
            Try
                ' The earlier report documents not on screen are closed before new ones replace
                ' them; the one on screen is closed once a new one replaces it, so a failed run
                ' that is cancelled leaves it showing. Errors are ignored so a redo is never
                ' blocked.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close()
                If Not cReportDT Is Nothing AndAlso Not cReportDT Is oldReport Then cReportDT.Close()

                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Storing the dialog before calling RefreshForm is what keeps RefreshForm from
            ' clicking Redo again in a loop.
            OptionsForm = setupForm
            RefreshForm()
            If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        Else
            ' On cancel, the form closes when no setup was ever accepted or the viewer is empty;
            ' otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
            End If
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            CrystalReportViewer1.ShowLogo = False

            Dim tlb As ToolStrip
            ' Only the viewer's ToolStrip children are recoloured, and styling errors are ignored.
            For Each crCOntrol As Control In CrystalReportViewer1.Controls
                tlb = TryCast(crCOntrol, ToolStrip)
                If Not tlb Is Nothing Then
                    tlb.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try
        ' Outside the Try, so a styling failure never skips the first run, which on a fresh form
        ' opens the setup dialog.
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        ' The Redo click shows the dialog, and on OK it calls back into RefreshForm, so this call
        ' just returns.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened only if needed and closed in Finally; a nested
            ' RefreshForm reached through Redo opens and closes it on its own.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            If OptionsForm.optSummary.Checked Then
                cReport = New crPendingPOSummary
                Dim dsPending As New dsPendingPOSummary
                ' Runs one query per selected vendor and tags each row with the vendor's text in
                ' column 0. With no vendor selected, the dataset stays empty and the blank-report
                ' exception below is raised.
                For Each Vend As ListViewItem In OptionsForm.lvwNames.SelectedItems

                    ' Groups lines per order and returns the remaining value including tax. When
                    ' summed ordered quantity equals summed remaining quantity, the full total is
                    ' used; otherwise the total is scaled by remaining over ordered. Example: 100
                    ' plus 10 tax, 10 ordered and 4 remaining give 110 / 10 * 4 = 44.
                    Dim cmd As New SqlCommand( _
                    "SELECT tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, " & _
                            "tblOrderDocP.decTotal, CASE SUM(tblOrderDocPDT.decBuyQty) " & _
                              "WHEN SUM(tblOrderDocPDT.decBuyQtyRemain) THEN (SUM(tblOrderDocPDT.decLineTotExc) + SUM(tblOrderDocPDT.decLineTaxAmt)) " & _
                              "ELSE ((SUM(tblOrderDocPDT.decLineTotExc) + SUM(tblOrderDocPDT.decLineTaxAmt)) / SUM(tblOrderDocPDT.decBuyQty)) " & _
                                   "* SUM(tblOrderDocPDT.decBuyQtyRemain) END " & _
                     "FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID " & _
                    "WHERE (tblOrderDocP.intDocType = 1) AND (tblOrderDocP.bitCleared = 0) AND (strVendname = @SQVendor) " & _
                    "GROUP BY tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, " & _
                           "tblOrderDocP.decTotal " & _
                    "ORDER BY tblOrderDocP.dteJournalDate", mSystemVariables.cn)
                    cmd.Parameters.AddWithValue("@SQVendor", Vend.Text)
                    Using rdr As SqlDataReader = cmd.ExecuteReader
                        Do While rdr.Read
                            With dsPending.tblPendingPO.Rows.Add
                                .Item(0) = Vend.Text
                                .Item(1) = CType(rdr.Item(0), String)
                                .Item(2) = CType(rdr.Item(1), DateTime)
                                .Item(3) = CType(rdr.Item(2), DateTime)
                                .Item(4) = CType(rdr.Item(3), Decimal)
                                .Item(5) = CType(rdr.Item(4), Decimal)
                            End With
                        Loop
                        rdr.Close()
                    End Using
                Next

                ' An empty result becomes an exception, so the Catch reports it and reopens the
                ' setup dialog instead of showing a blank report.
                If dsPending.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReport.SetDataSource(dsPending)

                Dim pm As New ParameterValues
                pm.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = pm

                CrystalReportViewer1.ReportSource = cReport
            Else
                cReportDT = New crPendingPO
                Dim dsPending As New dsPendingPO
                For Each Vend As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    ' Uses the same filter as the summary, but with one row per order line plus
                    ' part number, buy unit and both quantities. The remaining value is prorated
                    ' per line: 50 plus 5 tax, 5 ordered and 2 remaining give 55 / 5 * 2 = 22.
                    Dim cmd As New SqlCommand( _
                    "SELECT tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, tblOrderDocP.decTotal, " & _
                        "CASE tblOrderDocPDT.decBuyQty WHEN tblOrderDocPDT.decBuyQtyRemain THEN (tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) " & _
                        "ELSE ((tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) / tblOrderDocPDT.decBuyQty) " & _
                        "* tblOrderDocPDT.decBuyQtyRemain END, tblOrderDocPDT.strPartNumber, tblOrderDocPDT.strBuyUnit, " & _
                        "tblOrderDocPDT.decBuyQty, tblOrderDocPDT.decBuyQtyRemain " & _
                    "FROM tblOrderDocP INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID " & _
                    "WHERE (tblOrderDocP.intDocType = 1) AND (tblOrderDocP.bitCleared = 0) AND (strVendname = @SQVendor) " & _
                    "ORDER BY tblOrderDocP.dteJournalDate", mSystemVariables.cn)
                    cmd.Parameters.AddWithValue("@SQVendor", Vend.Text)
                    Using rdr As SqlDataReader = cmd.ExecuteReader
                        Do While rdr.Read
                            With dsPending.tblPendingPO.Rows.Add
                                .Item(0) = Vend.Text
                                .Item(1) = CType(rdr.Item(0), String)
                                .Item(2) = CType(rdr.Item(1), DateTime)
                                .Item(3) = CType(rdr.Item(2), DateTime)
                                .Item(4) = CType(rdr.Item(3), Decimal)
                                .Item(5) = CType(rdr.Item(4), Decimal)
                                .Item(6) = CType(rdr.Item(5), String)
                                .Item(7) = CType(rdr.Item(6), String)
                                .Item(8) = CType(rdr.Item(7), Decimal)
                                .Item(9) = CType(rdr.Item(8), Decimal)
                            End With
                        Loop
                        rdr.Close()
                    End Using
                Next

                If dsPending.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReportDT.SetDataSource(dsPending)

                Dim pm As New ParameterValues
                pm.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = pm

                CrystalReportViewer1.ReportSource = cReportDT
            End If

        Catch ex As Exception
            ' After the error is shown the dialog reopens; cancelling it closes the form when the
            ' viewer has no report.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' Closing errors are ignored so they cannot mask the outcome of the run.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Each export handler names its output from the company name and the form caption and
        ' passes the viewer's current report. The email items pass True as the third argument
        ' where the Export items pass False.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
