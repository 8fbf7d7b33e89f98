' Shows a Crystal report of open order documents (intDocType 1, bitCleared 0) for the customers
' picked in a setup dialog, either one row per document or one row per line. Loading the form
' calls RefreshForm, which clicks btnRedo to show the setup dialog while no options have been
' accepted. An OK there stores the dialog in OptionsForm and calls RefreshForm again to query,
' fill a typed dataset and hand it to the viewer. Any failure while building shows the error and
' reopens the dialog, so the user retries or cancels. The shared connection mSystemVariables.cn is
' opened for each run and closed afterwards.
Option Explicit On
Option Strict On

Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Controls
Imports NorreLio.Obberen.Common.Setup
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient

Public Class frmRptPendingSO


    ''' <summary>
    ''' Setup dialog last accepted with OK, or Nothing until then; RefreshForm takes Nothing as the
    ''' cue to ask for options, and Redo reopens this same instance so earlier choices are kept.
    ''' </summary>
    Private OptionsForm As frmRptPendingSOSetup
    ''' <summary>
    ''' Report documents for the summary and detail layouts; each run creates a new one of the
    ''' chosen kind, and older ones are closed by btnRedo_Click or when the form closes.
    ''' </summary>
    Private cReport As crPendingSOSummary
    Private cReportDT As crPendingSO

    ''' <summary>
    ''' Closes both report documents and disposes the viewer before forcing a collection, so report
    ''' resources are released promptly; any error is swallowed so closing is never blocked.
    ''' </summary>
    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        Try
            If cReport IsNot Nothing Then cReport.Close()
            If cReportDT IsNot Nothing Then cReportDT.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click
        Dim frm As frmRptPendingSOSetup

        If OptionsForm Is Nothing Then
            frm = New frmRptPendingSOSetup()
        Else
            frm = OptionsForm
        End If
        If frm.ShowDialog(Me) <> DialogResult.OK Then
            ' Uses Or, so both sides are evaluated; cancelling closes the form when nothing was
            ' ever accepted or no report is showing, otherwise the current report stays.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
            Exit Sub
        End If

        ' Taken before RefreshForm swaps the viewer's source, so it can be closed only if a new
        ' report really replaced it.
        Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
        Try
            ' Earlier report documents are released only after OK, so cancelling keeps the one on
            ' screen. The one on screen is closed only once a new one replaces it, so a failed run
            ' that is cancelled leaves it showing too.
            If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
            If cReportDT IsNot Nothing AndAlso cReportDT IsNot oldReport Then cReportDT.Close()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
        ' The dialog is stored before RefreshForm runs, since RefreshForm reads the summary option
        ' and selected names from it.
        OptionsForm = frm
        RefreshForm()
        If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()

    End Sub


    Private Sub frmCrystalViewer2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf ctl Is ToolStrip Then ctl.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch
        End Try

        ' On first load OptionsForm is Nothing, so this opens the setup dialog rather than
        ' querying.
        RefreshForm()
    End Sub

    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            ' The Redo handler calls back into RefreshForm on OK, so this call returns only after
            ' that nested run ends.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            'open the connection if it is not open
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim cPVs As CrystalDecisions.Shared.ParameterValues
            If OptionsForm.optSummary.Checked = True Then
                Dim cc As String
                Dim i As ListViewItem

                cReport = New crPendingSOSummary
                Dim DT As New dsPendingSOSummary


                ' One query per selected customer name; rows for every customer accumulate in the
                ' same table, each tagged with that name in column 0.
                For Each i In OptionsForm.lvwNames.SelectedItems
                    cc = i.Text
                    ' Groups lines by document and gives the value still outstanding: the full
                    ' total including tax when summed quantity equals summed remaining, otherwise
                    ' the average price per unit times the remaining units. Example: lines
                    ' totalling 900 plus 100 tax, quantity 10, remaining 4, give 1000 / 10 * 4 =
                    ' 400.
                    Dim cmd As New SqlCommand("SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal, CASE SUM(tblOrderDocDT.decQty) WHEN SUM(tblOrderDocDT.decQtyRemaining) " & _
                    "THEN (SUM(tblOrderDocDT.decLineTotExc) + SUM(tblOrderDocDT.decLineTaxAmt)) ELSE ((SUM(tblOrderDocDT.decLineTotExc) + SUM(tblOrderDocDT.decLineTaxAmt)) / SUM(tblOrderDocDT.decQty)) * SUM(tblOrderDocDT.decQtyRemaining) END " & _
                    "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID WHERE (tblOrderDoc.intDocType = 1) AND (tblOrderDoc.bitCleared = 0) AND (strCustName = @SQCustomer) " & _
                    "GROUP BY tblOrderDoc.strOrdDocID, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal ORDER BY tblOrderDoc.dteJournalDate", mSystemVariables.cn)
                    cmd.Parameters.AddWithValue("@SQCustomer", cc)
                    Using rdr As SqlDataReader = cmd.ExecuteReader
                        While rdr.Read
                            ' Columns 0 to 5 of the summary table are customer, document ID,
                            ' journal date, required date, document total and outstanding value,
                            ' in the SELECT's order after the customer.
                            Dim DR As DataRow = DT.tblPendingSO.Rows.Add
                            DR(0) = cc
                            DR(1) = CStr(rdr(0))
                            DR(2) = CDate(rdr(1))
                            DR(3) = CDate(rdr(2))
                            DR(4) = CDec(rdr(3))
                            DR(5) = CDec(rdr(4))
                        End While
                        rdr.Close()
                    End Using
                Next

                ' No selected names, or no open documents for them, leaves the table empty; the
                ' exception sends control to the catch block, which reopens the dialog.
                If DT.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                cReport.SetDataSource(DT)

                cPVs = New CrystalDecisions.Shared.ParameterValues
                ' Company name is passed through the report parameter CoName rather than the
                ' dataset.
                cPVs.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = cPVs

                CrystalReportViewer1.ReportSource = cReport

            Else
                'open the connection if it is not open
                If mSystemVariables.cn.State <> ConnectionState.Open Then
                    mSystemVariables.cn.Open()
                End If


                cReportDT = New crPendingSO
                Dim DT2 As New dsPendingSO

                Dim cc As String
                For Each i As ListViewItem In OptionsForm.lvwNames.SelectedItems
                    cc = i.Text
                    ' Same outstanding-value rule as the summary, but per line and without
                    ' grouping. Example: a line of 200 plus 20 tax, quantity 5, remaining 2, gives
                    ' 220 / 5 * 2 = 88; a line with nothing yet delivered gives its full 220.
                    Dim cmd As New SqlCommand("SELECT tblOrderDoc.strOrdDocID, tblOrderDoc.dteJournalDate, tblOrderDoc.dteRequired, tblOrderDoc.decTotal, CASE tblOrderDocDT.decQty WHEN tblOrderDocDT.decQtyRemaining " & _
                    "THEN (tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineTaxAmt) ELSE ((tblOrderDocDT.decLineTotExc + tblOrderDocDT.decLineTaxAmt) / tblOrderDocDT.decQty) * tblOrderDocDT.decQtyRemaining END, tblOrderDocDT.strPartNumber, " & _
                    "tblOrderDocDT.decQty, tblOrderDocDT.decQtyRemaining FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID WHERE (tblOrderDoc.intDocType = 1) AND (tblOrderDoc.bitCleared = 0) AND " & _
                    "(strCustName = @SQCustomer) ORDER BY tblOrderDoc.dteJournalDate", mSystemVariables.cn)
                    cmd.Parameters.AddWithValue("@SQCustomer", cc)
                    Using rdr As SqlDataReader = cmd.ExecuteReader
                        While rdr.Read
                            ' Detail columns 6 to 8 add part number, ordered quantity and
                            ' remaining quantity after the six summary-style columns.
                            Dim DR As DataRow = DT2.tblPendingSO.Rows.Add
                            DR(0) = cc
                            DR(1) = CStr(rdr(0))
                            DR(2) = CDate(rdr(1))
                            DR(3) = CDate(rdr(2))
                            DR(4) = CDec(rdr(3))
                            DR(5) = CDec(rdr(4))
                            DR(6) = CStr(rdr(5))
                            DR(7) = CDec(rdr(6))
                            DR(8) = CDec(rdr(7))
                        End While
                        rdr.Close()
                    End Using

                Next
                If DT2.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                cReportDT.SetDataSource(DT2)

                cPVs = New CrystalDecisions.Shared.ParameterValues
                cPVs.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = cPVs


                CrystalReportViewer1.ReportSource = cReportDT

            End If

        Catch ex As Exception
            ' Reopening the setup dialog after the error lets the user change options; cancelling
            ' there closes the form if no report is showing.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' Runs on success and failure alike, so the shared connection is left closed
                ' between runs; a failed close is ignored.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try

        End Try
    End Sub

    ''' <summary>
    ''' The email and export items for each format make the same call except the third argument,
    ''' True for email items and False for export items; the title combines company name and form
    ''' caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(sender As Object, e As EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(mSysVariables.PL_CurrentCompanyName + " - " + Me.Text, CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As Object, e As EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(mSysVariables.PL_CurrentCompanyName + " - " + Me.Text, CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As Object, e As EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(mSysVariables.PL_CurrentCompanyName + " - " + Me.Text, CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As Object, e As EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(mSysVariables.PL_CurrentCompanyName + " - " + Me.Text, CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As Object, e As EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(mSysVariables.PL_CurrentCompanyName + " - " + Me.Text, CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(sender As Object, e As EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(mSysVariables.PL_CurrentCompanyName + " - " + Me.Text, CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub
End Class
