''' <summary>
''' Shows a Crystal report listing uncleared type-2 order documents for the customers picked in a
''' modal options dialog. Loading the form calls RefreshForm, which opens that dialog through
''' btnRedo while no options have been accepted. Once the dialog returns OK, RefreshForm queries
''' each selected customer, fills a typed dataset and gives a new cReport to the viewer. OptionsForm
''' and cReport are shared by the redo handler, RefreshForm and the closing handler. A cancelled
''' dialog with no report on screen closes the form, and the menu handlers export whatever the
''' viewer is currently showing.
''' </summary>
Public Class frmRptOpenQU

    ' ** Form Variables **
    Dim OptionsForm As frmRptOpenQUSet
    ''' <summary>
    ''' Holds the report last created by RefreshForm, which after a failed run may differ from the
    ''' viewer's ReportSource until btnRedo_Click reconciles them.
    ''' </summary>
    Dim cReport As crOpenQU

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Errors here are swallowed so that the form always finishes closing.
            If Not cReport Is Nothing Then cReport.Close()
            CrystalReportViewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Bring up options form - reuse form if already there
        Dim tmpOptionsForm As frmRptOpenQUSet
        ' Reusing the stored instance brings back the list selections from the previous run.
        If OptionsForm Is Nothing Then tmpOptionsForm = New frmRptOpenQUSet() Else tmpOptionsForm = OptionsForm
        If tmpOptionsForm.ShowDialog(Me) <> DialogResult.OK Then
            ' If cancel is pressed and we have no report to display, exit
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' Run Report - the earlier report stays open until a new one replaces it in the viewer
            Dim oldReport As crOpenQU = cReport
            OptionsForm = tmpOptionsForm
            RefreshForm()
            ' Clean up
            Try
                ' If the viewer still shows the old report, the run failed, so the half-built new
                ' report is closed and cReport points back at what is displayed. Otherwise the run
                ' succeeded and the superseded report is closed.
                If CrystalReportViewer1.ReportSource Is oldReport Then
                    If Not cReport Is oldReport Then cReport.Close()
                    cReport = oldReport
                ElseIf Not oldReport Is Nothing Then
                    oldReport.Close()
                End If
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Failures in this cosmetic setup are ignored so that the report still runs.
        Try
            ' Hide Logo
            CrystalReportViewer1.ShowLogo = False
            ' Change toolstrip colour
            For Each Ctrl As System.Windows.Forms.Control In CrystalReportViewer1.Controls
                If TypeOf Ctrl Is System.Windows.Forms.ToolStrip Then
                    Ctrl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        ' Check that there was not a problem with the report options selection
        If OptionsForm Is Nothing Then
            ' The redo handler calls RefreshForm again once the dialog returns OK, so this call
            ' must stop here.
            btnRedo.PerformClick()
            Exit Sub
        End If

        ' Run Report
        Try
            ' Setup connection
            If NorreLio.MelroNor.cn.State <> ConnectionState.Open Then cn.Open()
            ' The report is created before any query, so a failure leaves cReport on an unused
            ' report that btnRedo_Click closes.
            Me.cReport = New crOpenQU()
            Dim ds As New dsOpenQU
            ' Populate datasource
            For Each item As ListViewItem In OptionsForm.lvwNames.SelectedItems
                ' Each selected customer gets its own query, so rows are grouped in selection
                ' order and sorted by date within each customer.
                Dim sqlLines As New SqlClient.SqlCommand("select T1.strOrdDocID, T1.strReference, T1.dteJournalDate, T1.decSubTotal, T1.decVAT, T1.decTotal from tblOrderDoc T1 where T1.intDocType = 2 and T1.bitCleared = 0 and T1.strCustName = @SQCustomer order by dteJournalDate", cn)
                sqlLines.Parameters.AddWithValue("@SQCustomer", item.Text)
                Using dtrLines As SqlClient.SqlDataReader = sqlLines.ExecuteReader
                    While dtrLines.Read()
                        Dim Row As DataRow = ds.tblOpenQuotes.Rows.Add()
                        ' Column 0 stores the customer name from the list item. The amounts are
                        ' stored as formatted text, so 1234.5 becomes "1,234.50".
                        Row(0) = item.Text
                        Row(1) = CStr(dtrLines.Item(0))
                        Row(2) = CStr(dtrLines.Item(1))
                        Row(3) = CDate(dtrLines.Item(2))
                        Row(4) = Format(CDec(dtrLines.Item(3)), "#,##0.00")
                        Row(5) = Format(CDec(dtrLines.Item(4)), "#,##0.00")
                        Row(6) = Format(CDec(dtrLines.Item(5)), "#,##0.00")
                    End While
                    dtrLines.Close()
                End Using
            Next
            ' An empty selection or no matching documents leads here, and the catch below reports
            ' it and reopens the options.
            If ds.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            ' Pass datasource


            cReport.SetDataSource(ds)
            ' Pass values to formula fields
            Dim pvCurrentCompanyName As New CrystalDecisions.Shared.ParameterValues ' Setup Parameter Values for formulae
            ' Fills the report's CoName parameter with the current company name.
            pvCurrentCompanyName.AddValue(Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = pvCurrentCompanyName
            ' Set report source for viewer
            CrystalReportViewer1.ReportSource = cReport
        Catch ex As Exception
            ' Display and clear error 
            ErrorDialog.Show(ex, Me)
            ' Reopens the options after any error; cancelling there closes the form if nothing is
            ' displayed.
            btnRedo.PerformClick()
        Finally
            ' Close connection
            Try
                ' The state enum converts to Boolean, so any state other than Closed (zero) closes
                ' the connection.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub



    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email handlers differ from the export handlers only in passing True as the third
        ' argument. All of them build the title by joining the company name and the form caption
        ' with " - ".
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

End Class
