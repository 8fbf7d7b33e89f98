''' <summary>
''' Shows a Crystal report of recorded price changes per part and pricelist, for a date range and an
''' optional set of parts chosen on a setup dialog. On load, RefreshForm finds no saved options and
''' triggers btnRedo, which shows the dialog and, on OK, keeps it in OptionsForm and calls
''' RefreshForm again to query the database, fill a typed dataset and bind a new report to the
''' viewer. A failed or empty run reports the error and reopens the dialog, and cancelling it closes
''' the form if no report is on screen yet. The menu handlers pass the report on screen to the
''' export helpers.
''' </summary>
Public Class frmRptInvPricelistTracking
    Private OptionsForm As frmRptInvPricelistTrackingSetup
    Private cReport As crInvPricelistTracking

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Closes the last built report, then disposes the viewer and forces a collection; any
            ' error here is ignored so the form still closes.
            If IsNothing(cReport) = False Then
                cReport.Close()
            End If
            Me.CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers() : GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim RptSetupForm As frmRptInvPricelistTrackingSetup

        ' The dialog is created only once and then reused, so the user's earlier selections are
        ' kept between runs.
        If OptionsForm Is Nothing Then
            RptSetupForm = New frmRptInvPricelistTrackingSetup
        Else
            RptSetupForm = OptionsForm
        End If

        If RptSetupForm.ShowDialog(Me) <> DialogResult.OK Then
            ' On cancel the form closes only when no run has been accepted yet or nothing is
            ' displayed; otherwise the current report stays on screen.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
            End If
        Else
            ' Captured before the rerun so it can be compared with whatever RefreshForm leaves in
            ' the viewer.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' A previous report not on screen is closed before RefreshForm builds a new one;
                ' the one on screen is closed once a new one replaces it, so a failed run that is
                ' cancelled leaves it showing.
                If IsNothing(cReport) = False AndAlso Not cReport Is oldReport Then cReport.Close()
                GC.WaitForPendingFinalizers() : GC.Collect()
            Catch
            End Try

            OptionsForm = RptSetupForm
            RefreshForm()
            ' Closed only when RefreshForm put a new report in its place; after a failed run the
            ' viewer still shows it, so it is kept.
            If IsNothing(oldReport) = False AndAlso Not oldReport Is Me.CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False

            ' Every toolbar inside the viewer is recoloured; failures here are ignored so loading
            ' still reaches RefreshForm.
            For Each subctrl As Control In Me.CrystalReportViewer1.Controls

                If TypeOf subctrl Is ToolStrip Then
                    subctrl.BackColor = System.Drawing.Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))

                End If

            Next

        Catch
        End Try
        Me.RefreshForm()
    End Sub

    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            ' With no options yet the dialog runs first, and its OK path calls back into this
            ' method.
            btnRedo.PerformClick()
        Else

            Try
                ' The shared connection is opened if needed and closed again in the Finally block,
                ' whatever the outcome.
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                ' A new report is created before any query, so cReport can point to one that never
                ' reaches the viewer if a later step throws.
                cReport = New crInvPricelistTracking
                Dim ds As New dsInvPricelistTracking

                ' Populate Dataset with required data
                Dim cmdSource As New SqlClient.SqlCommand
                cmdSource.Connection = mSystemVariables.cn

                Dim strSQL As String = ""
                ' Select the CHANGES FROM the filtered parts
                strSQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvPriceTracking.dteUpdatedDate, " _
                                  & "tblInvPriceTracking.strUserName, tblInvPriceTracking.strSource, tblPricelists.strPricelist, " _
                                  & "tblPricelists.strDesc, tblInvPriceTracking.decPriceFrom, tblInvPriceTracking.decPriceTo " _
                                  & "FROM tblInv INNER JOIN " _
                                  & "tblInvPriceTracking ON tblInv.strPartNumber = tblInvPriceTracking.strPartNumber INNER JOIN " _
                                  & "tblPricelists ON tblInvPriceTracking.strPricelist = tblPricelists.strPricelist " _
                                  & "WHERE (tblInvPriceTracking.dteUpdatedDate >= @SQStart) AND (tblInvPriceTracking.dteUpdatedDate <= @SQFinish) " _
                                  & "AND ("

                ' When every part in the list is selected, none is selected, or the list is empty,
                ' no per-part filter is built and all parts are matched instead.
                If OptionsForm.lvwItems.SelectedItems.Count > 0 AndAlso Not (OptionsForm.lvwItems.Items.Count = OptionsForm.lvwItems.SelectedItems.Count) Then
                    For Each lvItem As ListViewItem In OptionsForm.lvwItems.SelectedItems
                        ' Each parameter name carries the item's list index, which keeps names
                        ' unique; with items 1 and 3 selected this yields two equality tests
                        ' joined by OR, followed by a trailing " OR " of four characters.
                        strSQL = strSQL & " tblInvPriceTracking.strPartNumber = @SQstrPartNumber" & lvItem.Index & " OR "
                        cmdSource.Parameters.AddWithValue("@SQstrPartNumber" & lvItem.Index, lvItem.Text)
                    Next
                    strSQL = Mid(strSQL, 1, Len(strSQL) - 4) 'cuts of the last OR

                Else
                    ' Keeps the parenthesised condition well formed when no part list is applied.
                    strSQL = strSQL & " tblInvPriceTracking.strPartNumber LIKE '%%'"

                End If

                ' Rows are ordered by tracking id.
                strSQL = strSQL & ") ORDER BY tblInvPriceTracking.lngInvPriceTrackID"

                cmdSource.CommandText = strSQL
                ' Both dates are taken from the dialog's pickers as they stand, and the range
                ' includes both ends.
                cmdSource.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmdSource.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)

                Using myReader As SqlClient.SqlDataReader = cmdSource.ExecuteReader
                    While myReader.Read
                        Dim newRow As DataRow = ds.tblInvPricelistTracking.Rows.Add
                        ' Columns are copied by position, so they must stay in the SELECT order; a
                        ' null value fails the conversion and sends the run to the error handler.
                        newRow(0) = CStr(myReader(0))
                        newRow(1) = CStr(myReader(1))
                        newRow(2) = CDate(myReader(2))
                        newRow(3) = CStr(myReader(3))
                        newRow(4) = CStr(myReader(4))
                        newRow(5) = CStr(myReader(5))
                        newRow(6) = CStr(myReader(6))
                        newRow(7) = CDec(myReader(7))
                        newRow(8) = CDec(myReader(8))

                    End While
                    myReader.Close()
                End Using

                ' An empty result is treated as an error, so the user is told and the dialog
                ' reopens.
                If ds.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReport.SetDataSource(ds)

                ' update the values in the parameters
                Dim paramValue As New CrystalDecisions.Shared.ParameterValues
                paramValue.AddValue(NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName)
                ' The report's CoName parameter receives the current company name.
                cReport.ParameterFields("CoName").CurrentValues = paramValue

                Me.CrystalReportViewer1.ReportSource = cReport
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                ' Reopening the dialog lets the user adjust the options; OptionsForm is already
                ' set, so cancelling closes the form only if nothing is displayed.
                btnRedo.PerformClick()
            Finally
                Try
                    ' Errors while closing the connection are ignored so they cannot hide the
                    ' outcome of the run.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Each title is the company name, a dash and the form caption; the email handlers pass
        ' True as the third argument and the export handlers pass False.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", _
        NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", _
        NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", _
        NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", _
        NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", _
        NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", _
        NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

End Class
