' Builds one of four tax reports for a chosen date range and shows it in the Crystal Reports
' viewer. Rows come from SQL Server, are copied into a typed dataset and bound to a new report
' document. Load calls RefreshForm, which sends control to Redo until the setup dialog has been
' accepted once. Redo then stores the dialog and calls RefreshForm again. The four report fields
' keep the latest document of each kind until Redo or form closing closes them. A failed run shows
' the error and reopens the dialog. The menu items hand whatever report is on screen to shared
' export routines.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings


Public Class frmRptTaxes

    ''' <summary>
    ''' Nothing until the setup dialog is first accepted, which is how RefreshForm knows it has no
    ''' options yet. The same dialog instance is reused afterwards, so its controls keep the last
    ''' choices.
    ''' </summary>
    Private OptionsForm As frmRptTaxesSetup
    ''' <summary>
    ''' Each run assigns a new document to just one of these four fields. The others may still hold
    ''' documents from earlier runs of other kinds until Redo or form closing closes them.
    ''' </summary>
    Private cReport As crTaxSummary
    Private cReportDT As crTaxDetail
    Private cReportTC As crTaxSummaryCodes
    Private cReportG As crTaxDetailInv

    ''' <summary>
    ''' Closes every report document built so far, then disposes the viewer. Any exception is
    ''' swallowed so that cleanup cannot stop the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If cReport IsNot Nothing Then
                cReport.Close()
            End If

            If cReportDT IsNot Nothing Then
                cReportDT.Close()
            End If

            If cReportTC IsNot Nothing Then
                cReportTC.Close()
            End If

            If cReportG IsNot Nothing Then
                cReportG.Close()
            End If

            CrystalReportViewer1.Dispose()

            ' Lets pending finalizers run and then forces a collection, so the closed report
            ' objects are reclaimed at once instead of whenever the runtime chooses.
            GC.WaitForPendingFinalizers()
            GC.Collect()

        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Only brings the main form forward; this report form stays open behind it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Shows the setup dialog and, on OK, rebuilds the report. A new dialog is created only when
    ''' none has been accepted yet. Otherwise the stored one is shown again with its previous
    ''' settings.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim OptForm As frmRptTaxesSetup
        If OptionsForm Is Nothing Then
            OptForm = New frmRptTaxesSetup
        Else
            OptForm = OptionsForm
        End If

        If OptForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes if no options were ever accepted or nothing is on screen.
            ' Otherwise the current report simply stays.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that is
            ' cancelled leaves it showing.
            Dim oldReport As ReportDocument = TryCast(CrystalReportViewer1.ReportSource, ReportDocument)
            Try
                ' Documents are compared by reference with the one on screen. For example, if
                ' cReportDT is showing and cReport is left from an earlier summary run, cReport is
                ' closed and cReportDT is kept.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then
                    cReport.Close()
                End If
                If cReportDT IsNot Nothing AndAlso cReportDT IsNot oldReport Then
                    cReportDT.Close()
                End If
                If cReportTC IsNot Nothing AndAlso cReportTC IsNot oldReport Then
                    cReportTC.Close()
                End If
                If cReportG IsNot Nothing AndAlso cReportG IsNot oldReport Then
                    cReportG.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch

            End Try
            ' Must be stored before RefreshForm runs. RefreshForm reads every option from
            ' OptionsForm, and with Nothing there it would reopen the dialog instead of building.
            OptionsForm = OptForm
            RefreshForm()
            ' Handles a rerun of the same kind. cReportDT now points to a new document, and the
            ' old one the viewer showed is closed here. If RefreshForm failed before assigning
            ' ReportSource, the old report is still showing and is left open.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Cosmetic setup of the viewer comes first; a failure there is ignored so that the report
    ''' still loads.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            'Hide the logo
            CrystalReportViewer1.ShowLogo = False

            'Recolour the viewer's toolbar
            Dim repView As Control
            ' Only ToolStrip children of the viewer are recoloured; other child controls keep
            ' their colours.
            For Each repView In CrystalReportViewer1.Controls
                If TypeOf repView Is ToolStrip Then
                    repView.BackColor = Color.FromArgb(&HCF, &HDB, &HE0)

                End If
            Next

        Catch

        End Try

        ' On first load OptionsForm is Nothing, so this call goes through Redo and opens the setup
        ' dialog.
        Call Me.RefreshForm()

    End Sub

    ''' <summary>
    ''' Picks the report from the dialog: optDetail, then optGrouped, otherwise a summary with or
    ''' without tax codes. Every branch runs the same steps. It queries the inclusive date range,
    ''' copies columns by position into a typed dataset, and rejects an empty result. It then binds
    ''' the dataset, sets the CoName and ReportTitle parameters and hands the document to the
    ''' viewer.
    ''' </summary>
    Public Sub RefreshForm()

        ' Without options, Redo shows the dialog and calls back into this method on OK. Exiting
        ' here keeps the rest from running with no options.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened only when needed and is closed again in the Finally
            ' block, whether the run succeeds or fails.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' OPTION DETAIL SECTION   
            If OptionsForm.optDetail.Checked Then

                cReportDT = New crTaxDetail
                Dim ds As New dsTaxDetail   ' create instance of report  dataset  

                '=============================================================================
                Dim sqlDT As New SqlCommand
                sqlDT.Connection = cn
                ' The inner join drops tax headers that have no detail lines. Document number and
                ' vendor/customer name come back as one concatenated column. The ordering matches
                ' the report's grouping, which ends with the journal date.
                sqlDT.CommandText = "SELECT tblTaxDT.strTaxName, tblTaxDT.intStatus, tblTaxDT.bitRefundable, " & _
                    "tblTaxDT.intType, tblTax.dteJournalDate, tblTax.strDocNumber + ', ' + tblTax.strVendCustName, tblTaxDT.decAmtSubTax, " & _
                    "tblTaxDT.decTaxAmt, tblTaxDT.decTotOthTax, tblTax.lngTaxID " & _
                    "FROM tblTax INNER JOIN tblTaxDT ON tblTax.lngTaxID = tblTaxDT.lngTaxID " & _
                    "WHERE dteJournalDate >= @SQStart AND dteJournalDate <= @SQFinish " & _
                    "ORDER BY tblTaxDT.strTaxName, tblTaxDT.intStatus, tblTaxDT.bitRefundable, " & _
                    "tblTaxDT.intType, tblTax.dteJournalDate"
                sqlDT.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                sqlDT.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                ' Rows.Add with no arguments adds a row holding default values, which is then
                ' filled by position. The SELECT order and the dataset column order must therefore
                ' stay in step.
                Using dr As SqlDataReader = sqlDT.ExecuteReader
                    While dr.Read
                        Dim newRow As DataRow = ds.tblTax.Rows.Add()
                        ' CType throws on a database null. A null in any selected column ends the
                        ' run in the Catch below, which shows the error and reopens the dialog.
                        newRow(0) = CType(dr(0), String)                                    'Tax Name
                        newRow(1) = CType(dr(1), Integer)                                   'Status
                        newRow(2) = CType(dr(2), Boolean)                                   'Refundable
                        newRow(3) = CType(dr(3), Integer)                                   'Type
                        newRow(4) = CType(dr(4), Date)                                      'dteDate
                        newRow(5) = CType(dr(5), String)                                    'strDocNumber & strVendCustName
                        newRow(6) = CType(dr(6), Decimal)                                   'Amount subject
                        newRow(7) = CType(dr(7), Decimal)                                   'Tax amount
                        newRow(8) = CType(dr(8), Decimal)                                   'other taxes amount
                        newRow(9) = CType(dr(9), Long)                                      'lngTaxID
                    End While
                    dr.Close()
                End Using

                ' An empty result is thrown rather than shown as a blank report. The Catch below
                ' then reports it and reopens the setup dialog.
                If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                cReportDT.SetDataSource(ds)

                ' The report must define parameter fields named CoName and ReportTitle, or these
                ' assignments throw.
                Dim fields As New ParameterValues
                fields.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = fields  ' include report pass val to field 

                Dim ReportTitle As String = ""
                ' SHORT DATE formats with the current culture's short date pattern, so the title's
                ' dates follow the machine's regional settings.
                ReportTitle = "Tax Detail " & Format(OptionsForm.dtpStart.Value, "SHORT DATE") & " to " & Format(OptionsForm.dtpFinish.Value, "SHORT DATE")
                Dim titles As New ParameterValues
                titles.AddValue(ReportTitle)
                cReportDT.ParameterFields("ReportTitle").CurrentValues = titles

                CrystalReportViewer1.ReportSource = cReportDT

                ' OPTION GROUPED SECTION   
            ElseIf OptionsForm.optGrouped.Checked Then

                cReportG = New crTaxDetailInv
                Dim ds As New dsTaxDetailInv   ' create instance of report  dataset  

                '=============================================================================
                Dim sqlG As New SqlCommand
                sqlG.Connection = cn
                ' Reads tblTax alone, with no join, so there is one row per tax header whether or
                ' not it has detail lines. Rows are ordered by type, then by journal date.
                sqlG.CommandText = "SELECT tblTax.intType, tblTax.dteJournalDate, " & _
                    "tblTax.strDocNumber, tblTax.strVendCustName, decAmount, decVAT, decTotal " & _
                    "FROM tblTax " & _
                    "WHERE dteJournalDate >= @SQStart AND dteJournalDate <= @SQFinish " & _
                    "ORDER BY tblTax.intType, tblTax.dteJournalDate"
                sqlG.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                sqlG.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                Using dr As SqlDataReader = sqlG.ExecuteReader
                    While dr.Read
                        Dim newRow As DataRow = ds.tblTax.Rows.Add()
                        newRow(0) = CType(dr(0), Integer)                                    'Type
                        newRow(1) = CType(dr(1), Date)                                      'dteDate
                        newRow(2) = CType(dr(2), String)                                    'strDocNumber 
                        newRow(3) = CType(dr(3), String)                                    'strVendCustName
                        newRow(4) = CType(dr(4), Decimal)                                   'Amount
                        newRow(5) = CType(dr(5), Decimal)                                   'VAT
                        newRow(6) = CType(dr(6), Decimal)                                   'Total
                    End While
                    dr.Close()
                End Using

                If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                cReportG.SetDataSource(ds)

                Dim fields As New ParameterValues
                fields.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportG.ParameterFields("CoName").CurrentValues = fields  ' include report pass val to field 

                Dim ReportTitle As String = ""
                ReportTitle = "Tax Detail (Grouped by Invoice) " & Format(OptionsForm.dtpStart.Value, "SHORT DATE") & " to " & Format(OptionsForm.dtpFinish.Value, "SHORT DATE")
                Dim titles As New ParameterValues
                titles.AddValue(ReportTitle)
                cReportG.ParameterFields("ReportTitle").CurrentValues = titles

                CrystalReportViewer1.ReportSource = cReportG

                ' OPTION SUMMARY SECTION   
            Else
                ' The checkbox decides whether the tax code is part of the grouping, and so which
                ' summary document and dataset are used.
                If OptionsForm.chkTaxCodes.Checked = False Then

                    cReport = New crTaxSummary
                    Dim ds As New dsTaxSum   ' create instance of report  dataset  

                    Dim sqlSum As New SqlCommand
                    sqlSum.Connection = cn
                    ' Detail lines are summed per name, status, refundable and type. For example,
                    ' two lines of the same tax with amounts subject of 100 and 50 produce one row
                    ' showing 150.
                    sqlSum.CommandText = "SELECT tblTaxDT.strTaxName, tblTaxDT.intStatus, tblTaxDT.bitRefundable, " & _
                     "tblTaxDT.intType, SUM(tblTaxDT.decAmtSubTax), SUM(tblTaxDT.decTaxAmt), " & _
                     "SUM(tblTaxDT.decTotOthTax) " & _
                     "FROM tblTax INNER JOIN tblTaxDT ON tblTax.lngTaxID = tblTaxDT.lngTaxID " & _
                     "WHERE dteJournalDate >= @SQStart AND dteJournalDate <= @SQFinish " & _
                     "GROUP BY tblTaxDT.strTaxName, tblTaxDT.intStatus, tblTaxDT.bitRefundable, " & _
                     "tblTaxDT.intType " & _
                     "ORDER BY tblTaxDT.strTaxName, tblTaxDT.intStatus, tblTaxDT.bitRefundable, tblTaxDT.intType"
                    sqlSum.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    sqlSum.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                    Using dr As SqlDataReader = sqlSum.ExecuteReader
                        While dr.Read
                            Dim newRow As DataRow = ds.tblTax.Rows.Add()
                            newRow(0) = CType(dr(0), String)                     'Tax Name
                            newRow(1) = CType(dr(1), Integer)                    'Status
                            newRow(2) = CType(dr(2), Boolean)                    'Refundable
                            newRow(3) = CType(dr(3), Integer)                    'Type
                            newRow(4) = CType(dr(4), Decimal)                    'Amount subject
                            newRow(5) = CType(dr(5), Decimal)                    'Tax amount
                            newRow(6) = CType(dr(6), Decimal)                    'Other taxes
                        End While
                        dr.Close()
                    End Using

                    If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    cReport.SetDataSource(ds)

                    Dim fields As New ParameterValues
                    fields.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReport.ParameterFields("CoName").CurrentValues = fields  ' include report pass val to field 

                    Dim ReportTitle As String = ""
                    ReportTitle = "Tax Summary " & Format(OptionsForm.dtpStart.Value, "SHORT DATE") & " to " & Format(OptionsForm.dtpFinish.Value, "SHORT DATE")
                    Dim titles As New ParameterValues
                    titles.AddValue(ReportTitle)
                    cReport.ParameterFields("ReportTitle").CurrentValues = titles

                    CrystalReportViewer1.ReportSource = cReport

                Else
                    cReportTC = New crTaxSummaryCodes
                    Dim ds As New dsTaxSumCodes   ' create instance of report  dataset  

                    Dim sqlSum As New SqlCommand
                    sqlSum.Connection = cn
                    ' Adding strTaxCode to the grouping splits the totals. A tax name used with
                    ' two codes gives two rows instead of one.
                    sqlSum.CommandText = "SELECT tblTaxDT.strTaxName, tblTaxDT.strTaxCode, tblTaxDT.intStatus, tblTaxDT.bitRefundable, " & _
                     "tblTaxDT.intType, SUM(tblTaxDT.decAmtSubTax), SUM(tblTaxDT.decTaxAmt), " & _
                     "SUM(tblTaxDT.decTotOthTax) " & _
                     "FROM tblTax INNER JOIN tblTaxDT ON tblTax.lngTaxID = tblTaxDT.lngTaxID " & _
                     "WHERE dteJournalDate >= @SQStart AND dteJournalDate <= @SQFinish " & _
                     "GROUP BY tblTaxDT.strTaxName, tblTaxDT.strTaxCode, tblTaxDT.intStatus, tblTaxDT.bitRefundable, " & _
                     "tblTaxDT.intType " & _
                     "ORDER BY tblTaxDT.strTaxName, tblTaxDT.strTaxCode, tblTaxDT.intStatus, tblTaxDT.bitRefundable, tblTaxDT.intType"
                    sqlSum.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    sqlSum.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                    Using dr As SqlDataReader = sqlSum.ExecuteReader
                        While dr.Read
                            Dim newRow As DataRow = ds.tblTax.Rows.Add()
                            newRow(0) = CType(dr(0), String)                                 'Tax Name
                            newRow(1) = CType(dr(1), String)                                 'Tax Code
                            newRow(2) = CType(dr(2), Integer)                                'Status
                            newRow(3) = CType(dr(3), Boolean)                                'Refundable
                            newRow(4) = CType(dr(4), Integer)                                'Type
                            newRow(5) = CType(dr(5), Decimal)                                'Amount subject
                            newRow(6) = CType(dr(6), Decimal)                                'Tax amount
                            newRow(7) = CType(dr(7), Decimal)                                'Other taxes
                        End While
                        dr.Close()
                    End Using

                    If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    cReportTC.SetDataSource(ds)

                    Dim fields As New ParameterValues
                    fields.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReportTC.ParameterFields("CoName").CurrentValues = fields  ' include report pass val to field 

                    Dim ReportTitle As String = ""
                    ReportTitle = "Tax Summary by Tax Code " & Format(OptionsForm.dtpStart.Value, "SHORT DATE") & " to " & Format(OptionsForm.dtpFinish.Value, "SHORT DATE")
                    Dim titles As New ParameterValues
                    titles.AddValue(ReportTitle)
                    cReportTC.ParameterFields("ReportTitle").CurrentValues = titles

                    CrystalReportViewer1.ReportSource = cReportTC

                End If
            End If

        Catch ex As Exception
            ' After the error is shown, Redo reopens the dialog. On OK it runs RefreshForm again,
            ' nested inside this handler. On cancel the form closes only if nothing is on screen.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            ' The nested run may already have closed the connection, hence the state check. Errors
            ' while closing are swallowed so they do not replace the error already reported.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The file name is the company name and the form caption joined by a dash. The email and
        ' export items differ only in the third argument, True for email and False for export.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the matching email item, with False as the third argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

End Class
