' Builds and shows a Crystal Reports gross-profit report for the customers chosen in a setup
' dialog, either as one summed row per invoice or as one row per invoice line. btnRedo shows the
' dialog and, on OK, stores it, closes the reports not on screen and calls RefreshForm.
' RefreshForm queries each selected customer, fills a typed dataset, sets the report parameters
' and puts the report in the viewer. On first load RefreshForm finds no options and clicks
' btnRedo, which calls RefreshForm back once the dialog is accepted. Any failure shows the error
' and reopens the dialog, and the export and email handlers act on whatever report the viewer
' currently holds.
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptGPbyInv
    ''' <summary>
    ''' Stays Nothing until a dialog has been accepted with OK; RefreshForm treats Nothing as the
    ''' signal to ask for options first, and reusing the stored dialog keeps the previous choices.
    ''' </summary>
    Private OptionsForm As frmRptGPbyInvSetup
    ''' <summary>
    ''' Summary report; only one of this and cReportDT is on screen at a time, but both are kept so
    ''' each can be closed.
    ''' </summary>
    Private cReport As crInvoiceGPSum
    Private cReportDT As crInvoiceGP

    ''' <summary>
    ''' Errors are swallowed so that cleanup can never stop the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' dis-associate reportsviewer from reports in an attempt to ensure
        ' they are properly disposed of
        Try
            ' Close the reports rather than disposing them through the viewer.
            If cReport IsNot Nothing Then cReport.Close()
            If cReportDT IsNot Nothing Then cReportDT.Close()

            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Leaves this form open and only restores the main form if minimized and raises it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = Windows.Forms.FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = Windows.Forms.FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim loptions As frmRptGPbyInvSetup
        ' A cancelled fresh dialog is never stored, so OptionsForm only ever holds a dialog that
        ' returned OK.
        If OptionsForm Is Nothing Then loptions = New frmRptGPbyInvSetup() Else loptions = Me.OptionsForm
        ' Comparisons group left to right, so this reads (ShowDialog = OK) = False and is true for
        ' any result other than OK.
        If loptions.ShowDialog(Me) = Windows.Forms.DialogResult.OK = False Then
            ' After a cancel the form closes only if no options were ever accepted or nothing is
            ' on screen; otherwise the current report stays visible.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' close and dispose the report that we open at
            ' start to save memory
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
            Try
                ' Both old reports not on screen are closed before new ones are built in RefreshForm.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                If cReportDT IsNot Nothing AndAlso cReportDT IsNot oldReport Then cReportDT.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            ' Must be set before RefreshForm, which reads every choice from OptionsForm.
            OptionsForm = loptions
            RefreshForm()
            ' Rerunning the same kind of report gives a trace: oldReport is the previous cReport,
            ' RefreshForm assigns a new cReport to the viewer, so the two differ and the old one
            ' is closed here.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' The toolbar tint is cosmetic, so its errors are ignored and the report is still built.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' see if I can set the ToolStrip backcolor so that it
        ' integrates more easily with the rest of my UI's 
        ' colours
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each ctrl As Control In CrystalReportViewer1.Controls
                If TypeOf ctrl Is ToolStrip Then ctrl.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch
        End Try
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Called from Load and from btnRedo; the viewer source is assigned only after every query and
    ''' parameter succeeds, so a failure leaves the previous report on screen.
    ''' </summary>
    Overloads Sub RefreshForm()
        ' added try...catch to capture problems in report
        ' - bugs in your report layout or design mode
        ' only can really be caught at runtime when the
        ' report is applied to the data
        If OptionsForm Is Nothing Then
            ' PerformClick runs btnRedo, which on OK calls RefreshForm again with the options set;
            ' Exit Sub stops this outer call from building a report with Nothing.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' One open connection serves every customer query and is closed in Finally.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            If OptionsForm.optSummary.Checked = True Then
                cReport = New crInvoiceGPSum
                Dim myDataset As New dsInvoiceGPSum
                ' Rows from all customers build up in one table, grouped by customer in selection
                ' order and by invoice ID within each; with no customer selected the table stays
                ' empty and the blank check below cancels the run.
                For Each li As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    ' Grouping gives one row per invoice with revenue and COGS summed over its
                    ' lines; BETWEEN includes both ends and compares against the full DateTime
                    ' values from the pickers, time part included.
                    Dim cmd As New SqlClient.SqlCommand("SELECT tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strCustName, SUM(tblInvTrackingDT.decRevenue), SUM(tblInvTrackingDT.decCOGS) FROM tblInvoiceDoc INNER JOIN tblInvTracking ON tblInvoiceDoc.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID WHERE (tblInvoiceDoc.strCustName = @SQCustName) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) GROUP BY tblInvoiceDoc.strInvDocID, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strCustName ORDER BY tblInvoiceDoc.strInvDocID", mSystemVariables.cn)
                    cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                    cmd.Parameters.AddWithValue("@SQCustName", li.Text)
                    Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                        Do While rdr.Read
                            ' Rows.Add with no values adds a row of defaults, which is then filled
                            ' by position, so the dataset column order must match the SELECT
                            ' order.
                            Dim dr As DataRow = myDataset.tblCOGS.Rows.Add()
                            ' A NULL in any column makes these conversions throw, which sends the
                            ' run to the Catch and back to the dialog.
                            dr(0) = CDate(rdr(0))
                            dr(1) = CStr(rdr(1))
                            dr(2) = CStr(rdr(2))
                            dr(3) = CDec(rdr(3))
                            dr(4) = CDec(rdr(4))
                        Loop
                        rdr.Close()
                    End Using
                Next

                ' add in a check to be safe - no use creating a blank
                ' report - BEWARE! can throw other important
                ' errors (such as missing fields, parameters,
                ' bad parameter names, etc)
                If myDataset.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                ' The parameter names CoName, StartDate and EndDate must exist in the report
                ' definition; a mismatch throws into the Catch.
                cReport.SetDataSource(myDataset)
                ' create a ParameterValues object with
                ' a ParameterDiscreteValue added to it.
                Dim myPV1 As New ParameterValues
                myPV1.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = myPV1

                Dim myPV2 As New ParameterValues
                myPV2.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = myPV2

                Dim myPV3 As New ParameterValues
                myPV3.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("EndDate").CurrentValues = myPV3


                CrystalReportViewer1.ReportSource = cReport
            Else
                cReportDT = New crInvoiceGP
                Dim myDataset2 As New dsInvoiceGP
                For Each li As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    ' Unlike the summary query this has no grouping and returns one row per
                    ' tracking line, with its quantity negated.
                    Dim cmd As New SqlClient.SqlCommand("SELECT tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strCustName, tblInvTrackingDT.decQty * -1, tblInvTrackingDT.strPartNumber, tblInvTrackingDT.decRevenue, tblInvTrackingDT.decCOGS FROM tblInvoiceDoc INNER JOIN tblInvTracking ON tblInvoiceDoc.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID WHERE (tblInvoiceDoc.strCustName = @SQCustName) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) ORDER BY tblInvoiceDoc.strInvDocID", mSystemVariables.cn)
                    cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                    cmd.Parameters.AddWithValue("@SQCustName", li.Text)
                    Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                        Do While rdr.Read
                            ' Seven columns filled by position, with the part number as text at
                            ' index 4 between quantity and revenue.
                            Dim dr As DataRow = myDataset2.tblCOGS.Rows.Add()
                            dr(0) = CDate(rdr(0))
                            dr(1) = CStr(rdr(1))
                            dr(2) = CStr(rdr(2))
                            dr(3) = CDec(rdr(3))
                            dr(4) = CStr(rdr(4))
                            dr(5) = CDec(rdr(5))
                            dr(6) = CDec(rdr(6))
                        Loop
                        rdr.Close()
                    End Using
                Next

                ' add in a check to be safe - no use creating a blank
                ' report - BEWARE! can throw other important
                ' errors (such as missing fields, parameters,
                ' bad parameter names, etc)
                If myDataset2.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReportDT.SetDataSource(myDataset2)
                ' create a ParameterValues object with
                ' a ParameterDiscreteValue added to it.
                Dim myPV1 As New ParameterValues
                myPV1.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = myPV1

                Dim myPV2 As New ParameterValues
                myPV2.AddValue(OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = myPV2

                Dim myPV3 As New ParameterValues
                myPV3.AddValue(OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("EndDate").CurrentValues = myPV3


                CrystalReportViewer1.ReportSource = cReportDT
            End If

        Catch ex As Exception
            ' The report object created for this failed run stays referenced in its field until
            ' the next accepted Redo or the form closing closes it.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
            Exit Sub
        Finally
            Try
                ' Finally runs even after the Exit Sub in Catch; by then the nested run started by
                ' PerformClick may already have closed the connection, and the state check then
                ' skips a second Close.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Title is the company name and form caption; the third argument is the only difference
    ''' between the email handlers (True) and the matching export handlers (False).
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
