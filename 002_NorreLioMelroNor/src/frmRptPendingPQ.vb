' Builds a Crystal report of uncleared order documents whose intDocType is 2 for the vendors
' picked in frmRptPendingPQSetup, either one row per document (summary) or one row per document
' line (detail), and lets the user email or export it. Loading the form calls RefreshForm, which,
' with no accepted options, clicks btnRedo to show the setup dialog. On OK, btnRedo stores the
' dialog in OptionsForm and calls RefreshForm again to query each vendor, fill a dataset and hand
' it to the viewer. A failure in RefreshForm shows the error and reopens the dialog, and the
' report documents are closed when replaced or when the form closes.
Imports NorreLio.Obberen.Common.CommonModule
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptPendingPQ
    ''' <summary>
    ''' Nothing until the setup dialog is first accepted; after that the same dialog instance is
    ''' reopened, so earlier selections are kept.
    ''' </summary>
    Private OptionsForm As frmRptPendingPQSetup
    ''' <summary>
    ''' Only the latest summary and detail report documents are held; btnRedo and FormClosing close
    ''' them.
    ''' </summary>
    Private cReport As crPendingPQSummary
    Private cReportDT As crPendingPQ

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Both kinds are closed because the user may have switched between summary and detail
            ' during the session.
            If cReport IsNot Nothing Then cReport.Close()
            If cReportDT IsNot Nothing Then cReportDT.Close()

            ' Errors while tearing down are swallowed so that closing the form cannot be blocked.
            CrystalReportViewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' A minimized main form is restored first, because BringToFront alone would leave it
        ' minimized.
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim tmpOptForm As frmRptPendingPQSetup

        ' The first dialog is new; later ones reuse OptionsForm so vendor and layout choices
        ' persist between runs.
        If OptionsForm Is Nothing Then
            tmpOptForm = New frmRptPendingPQSetup
        Else
            tmpOptForm = OptionsForm
        End If

        If tmpOptForm.ShowDialog(Me) <> DialogResult.OK Then
            ' A cancel closes the form only if no options were ever accepted or nothing is on
            ' screen; otherwise the current report stays.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that is
            ' cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' A report still shown in the viewer is left open here and is closed below only
                ' once it has been replaced.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                If cReportDT IsNot Nothing AndAlso cReportDT IsNot oldReport Then cReportDT.Close()

                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try

            ' OptionsForm must be set before RefreshForm, or RefreshForm would find it Nothing and
            ' click btnRedo again.
            OptionsForm = tmpOptForm
            RefreshForm()
            ' If RefreshForm failed, the viewer still holds oldReport, so it is not closed.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each cControl As Control In CrystalReportViewer1.Controls
                If TypeOf cControl Is ToolStrip Then
                    cControl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try

        ' On first load this opens the setup dialog through btnRedo rather than building a report.
        RefreshForm()
    End Sub

    Sub RefreshForm()
        If OptionsForm Is Nothing Then
            ' The OK path of btnRedo calls RefreshForm itself, so exiting here avoids building the
            ' report twice.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Dim DataDS As dsPendingPQSummary
        Dim DataDSDT As dsPendingPQ
        Dim DescParam As CrystalDecisions.Shared.ParameterValues, Row As DataRow

        Try
            ' Opened only when needed; the Finally block closes it again whether or not the report
            ' builds.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Create Data Object and set data source for Crystal Report
            If OptionsForm.optSummary.Checked = True Then
                ' A fresh report document and dataset are created on every run, so rows from
                ' earlier runs never carry over.
                cReport = New crPendingPQSummary : DataDS = New dsPendingPQSummary

                'Append total value to DS
                For Each vendor As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    ' One query per selected vendor returns one row per document, with the value
                    ' still outstanding: if the summed ordered quantity equals the summed
                    ' remaining quantity, it is the full line total plus tax; otherwise it is that
                    ' total divided by ordered quantity times remaining quantity. For example, a
                    ' total of 90 plus tax of 10 with 10 ordered and 4 remaining gives 100 / 10 *
                    ' 4 = 40.
                    With New SqlClient.SqlCommand("SELECT tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, tblOrderDocP.decTotal, " & _
                                                  "CASE SUM(tblOrderDocPDT.decBuyQty) WHEN SUM(tblOrderDocPDT.decBuyQtyRemain) THEN (SUM(tblOrderDocPDT.decLineTotExc) + SUM(tblOrderDocPDT.decLineTaxAmt)) " & _
                                                  "ELSE ((SUM(tblOrderDocPDT.decLineTotExc) + SUM(tblOrderDocPDT.decLineTaxAmt)) / SUM(tblOrderDocPDT.decBuyQty)) * SUM(tblOrderDocPDT.decBuyQtyRemain) END " & _
                                                  "FROM tblOrderDocP " & _
                                                  "INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID " & _
                                                  "WHERE (tblOrderDocP.intDocType = 2) AND (tblOrderDocP.bitCleared = 0) AND (strVendname = @SQVendor) " & _
                                                  "GROUP BY tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, tblOrderDocP.decTotal " & _
                                                  "ORDER BY tblOrderDocP.dteJournalDate", cn)

                        ' Vendors are matched by the list item's text, which is also written into
                        ' column 0 of each row.
                        .Parameters.AddWithValue("@SQVendor", vendor.Text)

                        Using rdr As SqlClient.SqlDataReader = .ExecuteReader
                            While rdr.Read
                                ' Rows.Add with no values appends an empty row and returns it;
                                ' columns are then filled by position, in the order of the SELECT
                                ' list.
                                Row = DataDS.tblPendingPQ.Rows.Add

                                Row(0) = vendor.Text
                                Row(1) = CStr(rdr(0))
                                ' Each column is cast directly, so a NULL date or amount raises an
                                ' exception that the Catch below handles.
                                Row(2) = CDate(rdr(1))
                                Row(3) = CDate(rdr(2))
                                Row(4) = CDec(rdr(3))
                                Row(5) = CDec(rdr(4))
                            End While

                            rdr.Close()
                        End Using

                    End With

                Next

                ' With no vendor selected or no matching documents, this throws so that the Catch
                ' shows the message and reopens the dialog.
                If DataDS.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReport.SetDataSource(DataDS)

                DescParam = New CrystalDecisions.Shared.ParameterValues
                DescParam.AddValue(mSysVariables.PL_CurrentCompanyName)
                ' The report's CoName parameter receives the current company name.
                cReport.ParameterFields("CoName").CurrentValues = DescParam

                CrystalReportViewer1.ReportSource = cReport
            Else
                cReportDT = New crPendingPQ : DataDSDT = New dsPendingPQ

                'Append total value to DS
                For Each vendor As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    ' Unlike the summary query, this one has no GROUP BY, so the outstanding value
                    ' is worked out per line with the same rule: a line of 50 plus tax of 5 with 5
                    ' ordered and 2 remaining gives 55 / 5 * 2 = 22.
                    With New SqlClient.SqlCommand("SELECT tblOrderDocP.strOrdPDocID, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, tblOrderDocP.decTotal, " & _
                                                  "CASE tblOrderDocPDT.decBuyQty WHEN tblOrderDocPDT.decBuyQtyRemain THEN (tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) " & _
                                                  "ELSE ((tblOrderDocPDT.decLineTotExc + tblOrderDocPDT.decLineTaxAmt) / tblOrderDocPDT.decBuyQty) * tblOrderDocPDT.decBuyQtyRemain END, " & _
                                                  "tblOrderDocPDT.strPartNumber, tblOrderDocPDT.strBuyUnit, tblOrderDocPDT.decBuyQty, tblOrderDocPDT.decBuyQtyRemain " & _
                                                  "FROM tblOrderDocP " & _
                                                  "INNER JOIN tblOrderDocPDT ON tblOrderDocP.strOrdPDocID = tblOrderDocPDT.strOrdPDocID " & _
                                                  "WHERE (tblOrderDocP.intDocType = 2) AND (tblOrderDocP.bitCleared = 0) AND (strVendname = @SQVendor) " & _
                                                  "ORDER BY tblOrderDocP.dteJournalDate", cn)

                        .Parameters.AddWithValue("@SQVendor", vendor.Text)

                        Using rdr As SqlClient.SqlDataReader = .ExecuteReader
                            While rdr.Read
                                Row = DataDSDT.tblPendingPQ.Rows.Add

                                Row(0) = vendor.Text
                                Row(1) = CStr(rdr(0))
                                Row(2) = CDate(rdr(1))
                                Row(3) = CDate(rdr(2))
                                Row(4) = CDec(rdr(3))
                                Row(5) = CDec(rdr(4))
                                ' Columns 6 to 9 carry the part number, buying unit and ordered
                                ' and remaining quantities from the last four SELECT columns.
                                Row(6) = CStr(rdr(5))
                                Row(7) = CStr(rdr(6))
                                Row(8) = CDec(rdr(7))
                                Row(9) = CDec(rdr(8))
                            End While

                            rdr.Close()
                        End Using
                    End With

                Next

                ' Same empty-result rule as the summary branch.
                If DataDSDT.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReportDT.SetDataSource(DataDSDT)

                DescParam = New CrystalDecisions.Shared.ParameterValues
                DescParam.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = DescParam

                CrystalReportViewer1.ReportSource = cReportDT
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' The dialog reopens with the previous selections; cancelling it keeps any report
            ' already shown, or closes the form if none is shown.
            btnRedo.PerformClick()
        Finally
            Try
                ' State is tested as a number, so any state other than Closed (zero) leads to
                ' Close.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The title combines the company name with the form's caption; the email handlers differ
        ' from the export handlers only in passing True as the third argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Acts on whatever report the viewer holds at the time, summary or detail.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
