' Shows a stock count as a Crystal report: a setup dialog picks the count and location,
' RefreshForm reads that count's lines and its journal's accounts from SQL Server into a typed
' dataset, and the viewer displays the result. Load calls RefreshForm, which routes through
' btnRedo to show the dialog while no options have been accepted. Accepting the dialog stores it
' in OptionsForm and calls RefreshForm again. cReport holds the latest built report, which may
' differ from the one on screen if a run failed, so both are closed with care on redo and on
' close.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings
Public Class frmRptInvCountStock
    ''' <summary>
    ''' Kept after its first OK so later redo runs reopen the same dialog with the previous choices;
    ''' Nothing means no report has been requested yet.
    ''' </summary>
    Private OptionsForm As frmRptInvCountStockSetup
    ''' <summary>
    ''' Report built by the most recent RefreshForm run, even if that run failed before handing it
    ''' to the viewer.
    ''' </summary>
    Private cReport As crStockCount

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Releases the report and viewer on close; any error is swallowed, so a problem here does
        ' not stop the form from closing.
        Try
            If Not cReport Is Nothing Then
                cReport.Close()
            End If
            CrystalReportViewer1.Dispose()

            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub
   
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main window if minimized, then brings it forward; this form stays open.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If

        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim dlgResult As DialogResult
        Dim OpForm As frmRptInvCountStockSetup

        ' Reuses the accepted dialog so its selections persist; a fresh one is adopted only once
        ' OK is pressed.
        If OptionsForm Is Nothing Then
            OpForm = New frmRptInvCountStockSetup
        Else
            OpForm = OptionsForm
        End If

        dlgResult = OpForm.ShowDialog(Me)

        If dlgResult <> Windows.Forms.DialogResult.OK Then
            ' Cancelling closes this form when nothing has been accepted yet or nothing is on
            ' screen, for example when the very first dialog opened from Load is cancelled;
            ' otherwise the current report stays.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Close()
            Else
                'don't exit
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that is
            ' cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' Closes a report left over from a failed run, but not the one the viewer still
                ' displays.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then
                    cReport.Close()
                End If

                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            OptionsForm = OpForm

            RefreshForm()
            ' The previous report is closed only after the new one has replaced it; if RefreshForm
            ' failed, the viewer still holds oldReport and it is kept.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try 'Set the background for some toolstrip's
            'Crystal Report Toolstrip
            Me.CrystalReportViewer1.ShowLogo = False
            ' Walks the viewer's child controls and tints each toolstrip; failures are ignored so
            ' the report still loads.
            Dim enums As IEnumerator
            Dim t As Control

            Try
                enums = Me.CrystalReportViewer1.Controls.GetEnumerator
                While enums.MoveNext

                    t = enums.Current
                    If TypeOf t Is ToolStrip Then t.BackColor = Color.FromArgb(207, 219, 224)
                End While

            Finally
                If TypeOf enums Is IDisposable Then
                    TryCast(enums, IDisposable).Dispose()
                End If
            End Try
        Catch
        End Try

        ' With no options yet, this opens the setup dialog through btnRedo.
        RefreshForm()
    End Sub


    ''' <summary>
    ''' Builds and shows the report for the count selected in OptionsForm. Without options it hands
    ''' off to btnRedo, which calls back here after OK. Any error, including an empty result, is
    ''' shown and the setup dialog reopened so the user can pick again or cancel.
    ''' </summary>
    Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened here if needed and closed in Finally whatever
            ' happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            cReport = New crStockCount

            Dim cDS As New dsStockCount


            ' Journal ID taken from the first detail row; it stays 0 when the count has no lines,
            ' and the empty check below then cancels the report.
            Dim lngID As Long = 0

            Dim cmd As New SqlClient.SqlCommand("SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, tblInvTrackingDT.decOnHand, " & _
                                                "tblInvTrackingDT.decQty, tblInvTracking.lngJourID " & _
                                                "FROM tblInvTrackingDT INNER JOIN " & _
                                                "tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN " & _
                                                "tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber " & _
                                                "WHERE tblInvTrackingDT.lngInvTrackID = @SQDocID", cn)
            ' The selected list item's text is the tracking document ID; with nothing selected
            ' this index throws and the catch reopens the dialog.
            cmd.Parameters.AddWithValue("@SQDocID", OptionsForm.lvwStockCounts.SelectedItems(0).Text)
            Using myReader As SqlDataReader = cmd.ExecuteReader

                While myReader.Read
                    ' Dataset columns are filled by position: part number, description, decOnHand
                    ' into both columns 2 and 3, then decQty.
                    Dim pRow As DataRow = cDS.tblStockCount.Rows.Add()
                    pRow(0) = CStr(myReader(0))
                    pRow(1) = CStr(myReader(1))
                    pRow(2) = CDec(myReader(2))
                    'Obberen 2014 
                    pRow(3) = CDec(myReader(2))
                    pRow(4) = CDec(myReader(3))
                    If lngID = 0 Then lngID = CLng(myReader(4))

                End While
                myReader.Close()
            End Using


            Dim strAccountID As String = ""
            Dim strExpAcctDesc As String = ""

            Dim cmd2 As New SqlClient.SqlCommand("SELECT tblJournalEnt.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType " & _
                                                "FROM tblJournalEnt INNER JOIN " & _
                                                "tblAccounts ON tblJournalEnt.intGLNumber = tblAccounts.intGLNumber " & _
                                                "WHERE tblJournalEnt.lngJourID = @SQDocID", cn)
            cmd2.Parameters.AddWithValue("@SQDocID", lngID)
            Using myReader2 As SqlDataReader = cmd2.ExecuteReader

                While myReader2.Read
                    ' Only accounts with type 5 are kept; if several journal lines match, the last
                    ' one read wins, and if none match both parameters stay empty strings.
                    If CInt(myReader2(2)) = 5 Then
                        strAccountID = myReader2(0)
                        strExpAcctDesc = myReader2(1)
                    End If
                End While
                myReader2.Close()

            End Using

            ' The check comes after both queries, so an empty count still runs the journal lookup
            ' with ID 0 before being cancelled.
            If cDS.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If


            cReport.SetDataSource(cDS)

            Dim paramFields As New CrystalDecisions.Shared.ParameterValues
            ' Date and comment come from the selected item's third and fourth columns; the date
            ' text must convert with CDate or the run fails into the catch.
            paramFields.AddValue(CDate(OptionsForm.lvwStockCounts.SelectedItems(0).SubItems(2).Text))
            cReport.ParameterFields("Date").CurrentValues = paramFields

            paramFields = New CrystalDecisions.Shared.ParameterValues
            paramFields.AddValue(OptionsForm.lvwStockCounts.SelectedItems(0).SubItems(3).Text)
            cReport.ParameterFields("Comment").CurrentValues = paramFields

            paramFields = New CrystalDecisions.Shared.ParameterValues
            ' Location is taken from the dialog's combo text as displayed.
            paramFields.AddValue(OptionsForm.cboLocation.Text)
            cReport.ParameterFields("Location").CurrentValues = paramFields

            paramFields = New CrystalDecisions.Shared.ParameterValues
            paramFields.AddValue(strAccountID)
            cReport.ParameterFields("ExpAcct").CurrentValues = paramFields

            paramFields = New CrystalDecisions.Shared.ParameterValues
            paramFields.AddValue(strExpAcctDesc)
            cReport.ParameterFields("ExpAcctDesc").CurrentValues = paramFields


            'Obberen 2014      
            paramFields = New CrystalDecisions.Shared.ParameterValues
            paramFields.AddValue("Variance +/-")
            cReport.ParameterFields("VarianceTitle").CurrentValues = paramFields

            ' Assigned last, so a failure anywhere above leaves the previous report on screen
            ' while cReport holds the unfinished one.
            CrystalReportViewer1.ReportSource = cReport


        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Reopens the dialog from inside RefreshForm; cancelling it keeps the report on
            ' screen, or closes the form if none is shown.
            btnRedo.PerformClick()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try


    End Sub


    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Title is the company name and form caption; the email handlers pass True as the third
        ' argument and the export handlers pass False, with the other arguments the same.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                 CrystalReportViewer1.ReportSource, _
                 True, _
                 "", _
                 False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                 CrystalReportViewer1.ReportSource, _
                 True, _
                 "", _
                 False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                 CrystalReportViewer1.ReportSource, _
                 True, _
                 "", _
                 False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the email PDF item but with the third argument False.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                 CrystalReportViewer1.ReportSource, _
                 False, _
                 "", _
                 False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                 CrystalReportViewer1.ReportSource, _
                 False, _
                 "", _
                 False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), _
                 CrystalReportViewer1.ReportSource, _
                 False, _
                 "", _
                 False)
    End Sub
End Class
