' Shows a Crystal report of invoice documents whose journal date falls in a chosen range and which
' have no sales name and are neither history nor reserved. The options dialog supplies the start
' and finish dates. RefreshForm reads the rows over the shared connection into a typed dataset,
' sets the report parameters and hands the report to the viewer. Load calls RefreshForm, which
' first goes through the Redo button to get dates. The toolbar items export or email whatever
' report the viewer holds.
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared

Public Class frmRptPersonsMiss
    ''' <summary>
    ''' Stays Nothing until the dialog is first confirmed with OK, and RefreshForm treats Nothing as
    ''' a cue to ask for dates first. Keeping the confirmed instance means a later Redo reopens it
    ''' with the dates last used.
    ''' </summary>
    Private OptionsForm As frmRptPersonsMissSet

#Region " ****** PRIVATE OBJECTS ******** "
    Private cReport As crPersonsMiss
#End Region

#Region " ****** FORM SUBROUTINES ******** "
    ''' <summary>
    ''' Releases the report and viewer when the form closes, and swallows any error so the close
    ''' always goes ahead.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            'UPDATE THIS ON EVERY REPORT VIEWER FORM
            If cReport IsNot Nothing Then
                cReport.Close()
            End If
            CrystalReportViewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim OpForm As frmRptPersonsMissSet
        ' Reuses the confirmed dialog when there is one, so its date pickers keep their last
        ' values.
        OpForm = If(OptionsForm Is Nothing, New frmRptPersonsMissSet(), OptionsForm)
        Select Case OpForm.ShowDialog(Me)
            Case Windows.Forms.DialogResult.OK
                ' The report on screen stays open until a new one replaces it, so a failed run
                ' that is cancelled leaves it showing.
                Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
                Try
                    ' Closes cReport only when the viewer is not showing it. That is the case
                    ' after a failed run, such as an empty result, where a fresh report was built
                    ' but never assigned.
                    If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then
                        cReport.Close()
                    End If
                    System.GC.WaitForPendingFinalizers()
                    System.GC.Collect()
                Catch
                End Try
                OptionsForm = OpForm
                RefreshForm()
                ' Closes the old report only once the viewer has been given a new one. After a
                ' failed run ReportSource is unchanged, so the old report stays open and visible.
                If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
            Case Else
                ' On Cancel the form closes if no dates were ever confirmed or nothing is on
                ' screen; otherwise the current report stays.
                If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
        End Select
    End Sub
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            ' Recolours the viewer's toolbar. Errors are ignored so that loading still reaches
            ' RefreshForm.
            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf (ctl) Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try
        RefreshForm()
    End Sub
    Public Sub RefreshForm()
        ' With no options yet, clicking Redo opens the dialog, and its OK branch calls RefreshForm
        ' again with OptionsForm set. This call then stops.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If
        Try
            'OPEN THE CONNECTION
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            cReport = New crPersonsMiss
            Dim DS As New dsPersonsMiss
            Dim CMD As New SqlCommand
            CMD.Connection = mSystemVariables.cn
            ' BETWEEN includes both ends. The bounds are the two picker values bound as
            ' parameters, not text pasted into the SQL.
            CMD.CommandText = "SELECT strInvDocID, dteSystemDate, dteJournalDate, strUserName, lngJourID, strCustName, decTotal FROM tblInvoiceDoc WHERE (bitHistoryTrans = 0) AND (bitReserved = 0) AND (strSalesName IS NULL) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) ORDER BY strInvDocID"
            CMD.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
            CMD.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
            Dim Row As DataRow
            Using dr As SqlDataReader = CMD.ExecuteReader
                While dr.Read
                    Row = DS.tblPersonsMiss.Rows.Add
                    ' Columns are copied by position in SELECT order. CStr, CDate, CLng and CDec
                    ' throw on a database NULL, so such a row sends the whole run to the Catch.
                    Row(0) = CStr(dr.Item(0))
                    Row(1) = CDate(dr.Item(1))
                    Row(2) = CDate(dr.Item(2))
                    Row(3) = CStr(dr.Item(3))
                    Row(4) = CLng(dr.Item(4))
                    Row(5) = CStr(dr.Item(5))
                    Row(6) = CDec(dr.Item(6))
                End While
                dr.Close()
            End Using

            'CHECK TO SEE IF THE ITEM EXISTS
            If DS.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            'SET THE DATASET
            cReport.SetDataSource(DS)
            ' Each parameter gets its own ParameterValues. The names CoName, StartDate and
            ' FinishDate must match those defined in the report.
            Dim PV As ParameterValues

            'COMPANY NAME
            PV = New ParameterValues()
            PV.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = PV
            'START DATE
            PV = New ParameterValues()
            PV.AddValue(OptionsForm.dtpStart.Value)
            cReport.ParameterFields("StartDate").CurrentValues = PV
            'END DATE
            PV = New ParameterValues()
            PV.AddValue(OptionsForm.dtpFinish.Value)
            cReport.ParameterFields("FinishDate").CurrentValues = PV

            'SET THE REPORT
            CrystalReportViewer1.ReportSource = cReport
        Catch ex As Exception
            ' Both the empty-result exception and any query or report error land here. The error
            ' is shown and the dialog reopens so the user can pick other dates or cancel.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' The shared connection is closed whether the run succeeds or fails. The next run
                ' reopens it because of the state check at the top.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region " ****** EVENTS ******** "
    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The email items pass True as the third argument, while the matching export items below
        ' pass False; the other arguments are the same.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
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
#End Region

End Class
