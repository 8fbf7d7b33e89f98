Imports NorreLio.Obberen

''' <summary>
''' The customer statements of the AR panel: open-item statements (form ST of the forms set-up) or,
''' opened with BalanceForward, balance brought forward statements (form STBBF). The options come
''' from frmRptCustStatementsSetup or frmRptCustStatBBFSetup. The whole run shows here, and unless
''' it is only previewed each customer's own statement goes out by the delivery method chosen.
''' </summary>
Public Class frmRptCustStatements

    ''' <summary>True for balance brought forward statements: the panel picks the kind when it opens the form.</summary>
    Private blnBBF As Boolean
    ''' <summary>Holds the options accepted last. It stays Nothing until the user first presses OK.</summary>
    Private OptionsForm As Form
    Private cReport As CrystalDecisions.CrystalReports.Engine.ReportDocument

    Public Sub New(Optional ByVal BalanceForward As Boolean = False)
        InitializeComponent()
        blnBBF = BalanceForward
        If blnBBF Then Me.Text = "Customer Statements (Balance Forward)"
    End Sub

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Dispose of report, memory and viewer
        Try
            If cReport IsNot Nothing Then cReport.Close()
            CrystalReportViewer1.Dispose()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' The same set-up form is reused, so the dialog reopens with the previous choices.
        Dim frm As Form = OptionsForm
        If frm Is Nothing Then frm = If(blnBBF, CType(New frmRptCustStatBBFSetup, Form), New frmRptCustStatementsSetup)

        If frm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' Cancelling with nothing on show closes the form; otherwise the current report stays.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
            OptionsForm = frm
            RefreshForm()
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    Private Sub frmRptCustStatements_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each ctl As Control In CrystalReportViewer1.Controls
                If TypeOf (ctl) Is ToolStrip Then ctl.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch
        End Try
        Call RefreshForm()
    End Sub

#Region " Statements "

    ''' <summary>A control of the set-up form by name: the two set-up forms name their controls alike but share no class.</summary>
    Private Function Opt(ByVal strControl As String) As Object
        Return OptionsForm.Controls.Find(strControl, True)(0)
    End Function

    ''' <summary>
    ''' Builds the statements of the customers chosen, sends each customer's own unless the run is
    ''' only previewed, and shows them all. A blank run or an error reopens the options dialog.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim dsAll As DataSet = GetStatements()
            If dsAll.Tables("tblCustomers").Rows.Count = 0 Then
                Throw New Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            If Not Opt("optPreview").Checked Then SendStatements(dsAll)
            cReport = NewStatement(dsAll)
            Me.CrystalReportViewer1.ReportSource = cReport
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Fills the statement dataset: the customers chosen, the company logo and one line per
    ''' customer transaction line up to the statement date, aged by its document's date as the aged
    ''' reports do (30, 60, 90 days and older). Open-item statements leave out what was paid before
    ''' the days chosen; balance forward statements sum the lines before the detail date into one
    ''' row per customer.
    ''' </summary>
    Private Function GetStatements() As DataSet
        Dim ds As DataSet = If(blnBBF, CType(New dsCustStatBBF, DataSet), New dsCustStatements)
        Dim dteStat As Date = CDate(Opt(If(blnBBF, "dtpStatDate", "dtpAsAt")).Value).Date
        Dim dteFrom As Date = If(blnBBF, Opt("dtpIncludeOnAfter").Value.Date, Date.MinValue)
        Dim dtStat As DataTable = ds.Tables("tblCustomerStat")
        Dim cmd As New SqlClient.SqlCommand With {.Connection = cn, .CommandTimeout = 45}
        Dim strNames As String = ""
        For Each itm As ListViewItem In Opt("lvwNames").SelectedItems
            strNames &= ", @SQCustomer" & CStr(itm.Index)
            cmd.Parameters.AddWithValue("@SQCustomer" & CStr(itm.Index), itm.Text)
        Next
        If strNames = "" Then Return ds
        strNames = " IN (" & Mid(strNames, 3) & ")"

        cmd.CommandText = "SELECT * FROM tblCustomers WHERE strCustName" & strNames & " ORDER BY strCustName"
        Call New SqlClient.SqlDataAdapter(cmd).Fill(ds, "tblCustomers")
        cmd.CommandText = "SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany"
        cmd.Parameters.AddWithValue("@SQbitDisplayLogo", mSysVariables.PL_LogoARCustomerStatements)
        Call New SqlClient.SqlDataAdapter(cmd).Fill(ds, "tblCompany")

        cmd.CommandText = "SELECT T.strCustName, T.strInvDepNumber, ISNULL(T.strInvDocID, ''), T.dteJournalDate, T.intTransType, D.intTransType, D.lngCustTrID, D.decAmount, D.dteJournalDate FROM tblCustTrans AS T INNER JOIN tblCustTransDT AS D ON T.lngCustTrID = D.lngCustTrID WHERE T.strCustName" & strNames & " AND D.bitReversed = 0 AND D.dteJournalDate < @SQStatEnd"
        cmd.Parameters.AddWithValue("@SQStatEnd", dteStat.AddDays(1))
        If Not blnBBF Then
            ' A transaction whose lines had summed to zero before the last days chosen is paid and left out.
            cmd.CommandText &= " AND D.lngCustTrID NOT IN (SELECT lngCustTrID FROM tblCustTransDT WHERE bitReversed = 0 AND dteJournalDate < @SQPaidBy GROUP BY lngCustTrID HAVING SUM(decAmount) = 0)"
            cmd.Parameters.AddWithValue("@SQPaidBy", dteStat.AddDays(1 - CInt(Opt("nudDays").Value)))
        End If
        cmd.CommandText &= " ORDER BY T.strCustName, D.dteJournalDate, D.lngID"

        Dim rwBBF As DataRow = Nothing
        Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
            Do While rdr.Read
                Dim rw As DataRow
                If CDate(rdr(8)) < dteFrom Then
                    If rwBBF Is Nothing OrElse CStr(rwBBF(0)) <> CStr(rdr(0)) Then
                        rwBBF = NewLine(dtStat, rdr(0), "Balance Brought Forward", "", dteFrom, 0)
                        rwBBF("NonBBFRow") = 0
                    End If
                    rw = rwBBF
                Else
                    ' A balance forward line stands on its own date and type; an open item keeps its document's.
                    rw = If(blnBBF, NewLine(dtStat, rdr(0), rdr(1), rdr(2), rdr(8), rdr(5)), NewLine(dtStat, rdr(0), rdr(1), rdr(2), rdr(3), rdr(4)))
                    If blnBBF Then
                        rw("NonBBFRow") = 1
                    Else
                        rw("TransTypeDT") = rdr(5)
                        rw("TransID") = rdr(6)
                    End If
                End If
                Dim intAged As Integer = CInt(DateDiff(DateInterval.Day, CDate(rdr(3)), dteStat))
                rw("AmountTotal") += CDec(rdr(7))
                rw("Amount" & If(intAged <= 30, 1, If(intAged <= 60, 2, If(intAged <= 90, 3, 4)))) += CDec(rdr(7))
            Loop
        End Using

        If Opt("chkOmit").Checked Then
            Dim dicBal As Dictionary(Of String, Decimal) = dtStat.Rows.Cast(Of DataRow).GroupBy(Function(r) CStr(r(0))).ToDictionary(Function(g) g.Key, Function(g) g.Sum(Function(r) CDec(r("AmountTotal"))))
            DropCustomers(ds, Function(s) Not dicBal.ContainsKey(s) OrElse dicBal(s) = 0)
        End If
        Return ds
    End Function

    ''' <summary>A statement line; name, reference, document, date and type are the first five columns of both datasets.</summary>
    Private Shared Function NewLine(ByVal dtStat As DataTable, ByVal ParamArray vValues() As Object) As DataRow
        Dim rw As DataRow = dtStat.NewRow
        For c As Integer = 0 To 4
            rw(c) = vValues(c)
        Next
        For Each strCol As String In {"AmountTotal", "Amount1", "Amount2", "Amount3", "Amount4"}
            rw(strCol) = 0D
        Next
        dtStat.Rows.Add(rw)
        Return rw
    End Function

    ''' <summary>Takes the customers the function picks, with their lines, out of the statement data.</summary>
    Private Shared Sub DropCustomers(ByVal ds As DataSet, ByVal fnDrop As Func(Of String, Boolean))
        For Each dt As DataTable In {ds.Tables("tblCustomerStat"), ds.Tables("tblCustomers")}
            For Each rw As DataRow In dt.Select()
                If fnDrop(CStr(rw("strCustName"))) Then dt.Rows.Remove(rw)
            Next
        Next
    End Sub

    ''' <summary>The statement form of this workstation (forms set-up) holding the data, with the company and dates.</summary>
    Private Function NewStatement(ByVal ds As DataSet) As CrystalDecisions.CrystalReports.Engine.ReportDocument
        Dim oForms As New clFormsSets
        Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
        rpt.Load(If(blnBBF, oForms.STBBF, oForms.ST), CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
        rpt.SetDataSource(ds)
        Dim strPrinter As String = If(blnBBF, oForms.PrinterSTBBF, oForms.PrinterST)
        If Len(strPrinter) > 0 Then rpt.PrintOptions.PrinterName = strPrinter

        Dim CoName As New CrystalDecisions.Shared.ParameterValues()
        CoName.AddValue(Common.Settings.mSysVariables.PL_CurrentCompanyName)
        rpt.ParameterFields("CoName").CurrentValues = CoName
        Dim AsAt As New CrystalDecisions.Shared.ParameterValues()
        AsAt.AddValue(Opt(If(blnBBF, "dtpStatDate", "dtpAsAt")).Value)
        rpt.ParameterFields("AsAt").CurrentValues = AsAt
        If blnBBF Then
            Dim IncludeOnAfter As New CrystalDecisions.Shared.ParameterValues()
            IncludeOnAfter.AddValue(Opt("dtpIncludeOnAfter").Value)
            rpt.ParameterFields("IncludeOnAfter").CurrentValues = IncludeOnAfter
        End If
        Return rpt
    End Function

    ''' <summary>
    ''' Each customer's own statement: a PDF in the folder chosen, printed, or e-mailed to the
    ''' statement address (the customer's delivery method picks print (0) or e-mail (1)); e-mail to
    ''' a customer with no statement address is printed instead.
    ''' </summary>
    Private Sub SendStatements(ByVal dsAll As DataSet)
        Dim strFolder As String = ""
        If Opt("optPDF").Checked Then
            Using fbd As New FolderBrowserDialog With {.Description = "Please select a location to store the PDF statements. Each customer will have a separate PDF document created in this folder."}
                If fbd.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                strFolder = fbd.SelectedPath
            End Using
        End If
        For Each rwCust As DataRow In dsAll.Tables("tblCustomers").Rows
            Dim strCust As String = CStr(rwCust("strCustName"))
            Dim dsOne As DataSet = dsAll.Copy()
            DropCustomers(dsOne, Function(s) s <> strCust)
            Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = NewStatement(dsOne)
            Dim strEmail As String = ""
            If Opt("optEmail").Checked OrElse (Opt("optCustDelMethod").Checked AndAlso CInt(rwCust("intDelMethod")) = mEnums.PL_DelMethod.Email) Then strEmail = Convert.ToString(rwCust("strEmailStat"))
            If Opt("optPDF").Checked Then
                rpt.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, IO.Path.Combine(strFolder, strCust & ".pdf"))
            ElseIf strEmail = "" Then
                rpt.PrintToPrinter(1, True, 0, 0)
            Else
                Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath, "Statement.pdf")
                rpt.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strFile)
                Call New clEmail().SendMail(strEmail, "Statement from: " & Common.Settings.mSysVariables.PL_CurrentCompanyName, (New clFormsSets).ReceivablesEmail, strFile)
            End If
            rpt.Close()
        Next
    End Sub
#End Region

#Region " Custom Code to Export and Email "

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

#End Region

End Class
