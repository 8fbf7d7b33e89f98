Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient

''' <summary>
''' Report window for the SMS log, fed by the options chosen in frmRptSMSLogSetup.
''' </summary>
Public Class frmRptSMSLog

#Region " Global text variables "

    Private OptionsForm As frmRptSMSLogSetup
    Private cReport As crSMSLog

#End Region

#Region " Form Events "

   ''' <summary>
   ''' Errors here are swallowed so that cleanup can never stop the window from closing.
   ''' </summary>
   Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
      Try
        If cReport IsNot Nothing Then cReport.Close()
        Me.CrystalReportViewer1.Dispose()
        GC.WaitForPendingFinalizers()
        System.GC.Collect()
    Catch : End Try
   End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restore first, because BringToFront alone does not un-minimise a window.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        'Fill the report based on the users options
        Dim ofrmRptOptions As frmRptSMSLogSetup
        If OptionsForm Is Nothing Then
            ofrmRptOptions = New frmRptSMSLogSetup
        Else
            ofrmRptOptions = OptionsForm
        End If
        ' The same options form is reused, so earlier choices are kept when redoing the report.
        Dim dr = ofrmRptOptions.ShowDialog(Me)
        If dr <> Windows.Forms.DialogResult.OK Then
            'Else close the form if we aborted the first time
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that is
            ' cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()     'Clean up memory
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch : End Try
            ' Set only after OK, so cancelling the first dialog leaves OptionsForm Nothing.
            OptionsForm = ofrmRptOptions
            Me.RefreshForm()
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            ' Errors are swallowed so that Load still reaches RefreshForm.
            For Each c As Control In CrystalReportViewer1.Controls
                If TypeOf c Is ToolStrip Then c.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch : End Try
        Me.RefreshForm()
    End Sub

#End Region

    ''' <summary>
    ''' Builds the report from OptionsForm. On any failure it reopens the options, which call back
    ''' here after OK.
    ''' </summary>
    Public Sub RefreshForm()

        'First we initialize the options form as needed
        If OptionsForm Is Nothing Then
            ' The options dialog calls RefreshForm again when the user clicks OK.
            btnRedo.PerformClick()
            Return
        End If

        'Else our report is good to go and open the database connection
        Try
            ' The shared connection ends closed in Finally, even if it was already open on entry.
            If cn.State <> ConnectionState.Open Then cn.Open()
            cReport = New crSMSLog

            'Create the base data-set for the report
            Dim DS As New dsSMSLog                'Create empty dataset with no rows
            Dim cmd As New SqlCommand
            cmd.Connection = cn
            Dim sSQL = "SELECT strSentBy, dteEntered, strCellNumber, strMessage, bitReply " &
                       "FROM tblSMSMessages WHERE"
            ' The trailing AND joins onto the date clause, which is always appended next.
            If OptionsForm.optHide.Checked Then sSQL &= " (bitReply = 0) AND"
            ' Removes the time part so BETWEEN compares whole days. A message at 17:45 on the
            ' finish day still matches.
            sSQL &= " (Convert(smalldatetime, Convert(varchar(10), dteEntered, 103), 103) BETWEEN @SQStart AND @SQEnd) "
            sSQL &= "ORDER BY strSentBy,dteEntered,strCellNumber"
            cmd.CommandText = sSQL
            cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            'Open and run the datareader and read the data from the database.
            Using da = cmd.ExecuteReader                'Execute the command on the datareader
                While da.Read
                    Dim row = DS.tblSMSLog.Rows.Add()                     'Need to add a new row
                    ' A NULL in any column makes the conversion throw, and the Catch turns that
                    ' into the error dialog.
                    row(0) = CStr(da(0))
                    row(1) = CDate(da(1))
                    row(2) = CStr(da(2))
                    row(3) = CStr(da(3))
                    row(4) = CBool(da(4))
                End While
                da.Close()
            End Using

            'Check that every thing went well
            If DS.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

            'OK now we can create the report itself
            cReport.SetDataSource(DS)           'Send the message data to the report

            'Fill the company parameter in the top right corner
            Dim CompanyParam = New ParameterValues()            'Parameters sent to the report
            CompanyParam.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = CompanyParam

            'Fill the date range parameters
            Dim dStartParam = New ParameterValues()             'Parameter sent to the report
            dStartParam.AddValue(OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = dStartParam
            Dim dEndParam = New ParameterValues                 'Parameter sent to the report
            dEndParam.AddValue(OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = dEndParam

            'Next we send the report in to the viewer
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception   'On any error we show the error and reopen the options
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try

        End Try

    End Sub

#Region " Export functions "

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The third argument is True for the email items and False for the export items. It is the
        ' only difference between them.
        ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

#End Region

End Class
