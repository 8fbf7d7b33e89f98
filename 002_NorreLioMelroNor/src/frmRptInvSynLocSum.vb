' Shows a Crystal Reports summary of inventory value per location, either as current totals or as
' totals as at a chosen date. The setup dialog kept in OptionsForm drives the choice. On load,
' RefreshForm clicks Redo when no setup has been accepted yet, and Redo stores the accepted dialog
' and calls RefreshForm again. RefreshForm then queries the shared connection cn, fills a typed
' dataset and binds a new report to the viewer. The export and email buttons pass whatever report
' the viewer currently holds.
Option Strict On

Imports CrystalDecisions.Windows.Forms
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common
Imports System.Object

Public Class frmRptInvSynLocSum
    ''' <summary>
    ''' Last accepted setup dialog, reused so earlier choices reappear; while it is Nothing,
    ''' RefreshForm prompts instead of running a query.
    ''' </summary>
    Private OptionsForm As frmRptInvSynLocSumSetup
    ''' <summary>
    ''' Report built by the latest RefreshForm run, closed when the form closes or when a new run
    ''' replaces it.
    ''' </summary>
    Private cReport As crInvSynLocSum

    ''' <summary>
    ''' Releases the report and viewer and then forces a collection; any error here is swallowed so
    ''' closing always goes ahead.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If cReport IsNot Nothing Then
                cReport.Close()
            End If
            CrystalReportViewer1.Dispose()

            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' A minimized main form must be restored first, or BringToFront would leave it hidden.
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim F As frmRptInvSynLocSumSetup

        'Open up the Settings Selection form
        If OptionsForm Is Nothing Then
            F = New frmRptInvSynLocSumSetup
        Else
            F = OptionsForm
        End If

        ' On cancel, the form closes when no setup was ever accepted or nothing is on screen;
        ' otherwise the current report stays.
        If F.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close() : Exit Sub
        Else
            'dispose of the previous report object if it exists
            ' The report on screen stays open until a new one replaces it, so a failed run that is
            ' cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' Only a report that never reached the viewer is closed here; the displayed one is
                ' handled after the refresh.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then
                    cReport.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            'Make the new report
            OptionsForm = F
            RefreshForm()
            ' The old report is closed only once the viewer shows a different one, so a failed
            ' refresh leaves it open and visible.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
      
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            ' Recolours the viewer's toolbars; failures are ignored so the report still loads.
            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf ctl Is ToolStrip Then
                    ctl.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try
        RefreshForm()

    End Sub

    ''' <summary>
    ''' Builds and shows the report for the options in OptionsForm, opening cn for the run and
    ''' always closing it at the end.
    ''' </summary>
    Public Sub RefreshForm()

        If OptionsForm Is Nothing Then
            ' Redo's OK path calls back into this method, so the prompt repeats until the user
            ' accepts or cancels.
            btnRedo.PerformClick()
        Else
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                If OptionsForm.optCurrent.Checked = True Then

                    cReport = New crInvSynLocSum
                    Dim ds As New dsInvSynLocSum

                    Dim cmd As New SqlClient.SqlCommand With {.Connection = cn}
                    ' Current mode sums decValue per location straight from tblInvExt, so only
                    ' locations with rows there appear, sorted by name.
                    Dim sql As String = "SELECT strLocName, SUM(decValue) FROM tblInvExt GROUP BY strLocName ORDER BY strLocName"

                    cmd.CommandText = sql


                    Using DR As SqlClient.SqlDataReader = cmd.ExecuteReader()
                        While DR.Read
                            ' Each reader row becomes a dataset row with the location name in
                            ' column 0 and its total in column 1.
                            With ds.tblInvSyn.Rows.Add
                                .Item(0) = CStr(DR(0))
                                .Item(1) = CDec(DR(1))
                            End With
                        End While
                        DR.Close()
                    End Using
                    'Check for no data
                    If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                    ' The dataset is bound before the CoName and ReportPara parameters are set;
                    ' ReportPara carries the mode label, here " (Current)".
                    cReport.SetDataSource(ds)
                    'Set Company Name
                    Dim CPV As New CrystalDecisions.Shared.ParameterValues
                    CPV.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReport.ParameterFields("CoName").CurrentValues = CPV

                    Dim CPV2 As New CrystalDecisions.Shared.ParameterValues
                    CPV2.AddValue(" (Current)")
                    cReport.ParameterFields("ReportPara").CurrentValues = CPV2

                    CrystalReportViewer1.ReportSource = Me.cReport
                Else
                    cReport = New crInvSynLocSum
                    Dim ds As New dsInvSynLocSum

                    Dim cmd As New SqlClient.SqlCommand With {.Connection = cn}

                    ' As-at mode lists every location in tblInvLoc, taking its opening value plus
                    ' all tracking detail values journalled on or before the chosen date; ISNULL
                    ' makes empty sums 0. Example: opening 500, a +200 movement before the date
                    ' and a -50 movement after it give 700.
                    Dim sql As String = "SELECT strLocName,(SELECT ISNULL(SUM(decOpenValue),0) FROM tblInvExt WHERE strLocName = MasterTable.strLocName) + " & _
                            "(SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                            "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND (tblInvTrackingDT.strLocName = MasterTable.strLocName)) " & _
                            "FROM tblInvLoc as MasterTable"

                    cmd.CommandText = sql
                    ' The as-at date is passed as a command parameter rather than concatenated
                    ' into the SQL.
                    cmd.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)

                    Using DR As SqlClient.SqlDataReader = cmd.ExecuteReader()
                        While DR.Read
                            With ds.tblInvSyn.Rows.Add
                                .Item(0) = CStr(DR(0))
                                .Item(1) = CDec(DR(1))
                            End With
                        End While
                        DR.Close()
                    End Using
                    'Check for no data
                    If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                    cReport.SetDataSource(ds)
                    'Set Company Name
                    Dim CPV As New CrystalDecisions.Shared.ParameterValues
                    CPV.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReport.ParameterFields("CoName").CurrentValues = CPV

                    Dim CPV2 As New CrystalDecisions.Shared.ParameterValues
                    ' Builds a label like " (As At: <date>)" using the system short date format.
                    CPV2.AddValue(" (As At: " & Format(OptionsForm.dtpAsAt.Value, "SHORT DATE") & ")")
                    cReport.ParameterFields("ReportPara").CurrentValues = CPV2

                    CrystalReportViewer1.ReportSource = Me.cReport
                End If

            Catch ex As Exception
                ' Any failure, including the no-data case, is reported and the setup dialog
                ' reopens so the user can change the options.
                ErrorDialog.Show(ex, Me)
                btnRedo.PerformClick()
            Finally
                Try
                    ' Runs on every outcome; an error while closing the connection is ignored.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If

    End Sub
    ''' <summary>
    ''' The email handlers pass True as the third argument and the export handlers pass False. Each
    ''' title is the company name plus the form caption. PDF takes the report source as it is, while
    ''' Excel and Word cast it to ReportDocument.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub
End Class
