' Shows a customer's price list in a Crystal Reports viewer, built from choices made in a setup
' dialog. Loading the form calls RefreshForm; with no setup held yet, RefreshForm clicks btnRedo,
' which shows the dialog and, on OK, stores it in OptionsForm and calls RefreshForm again.
' RefreshForm looks up the customer's price list, builds a filtered query, fills a typed dataset,
' sets the report parameters and puts the report on the viewer; any failure shows the error and
' reopens the dialog. cReport and the viewer's ReportSource can differ after a failed run, so
' btnRedo compares them before closing either. The menu handlers export or email whatever the
' viewer currently shows.
Imports NorreLio.Obberen.DAL
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Extensions

Public Class frmRptCustPricelist

    ''' <summary>
    ''' The setup dialog from the last accepted run; RefreshForm reads the customer, filter option
    ''' and selected items from it, and a non-Nothing value means a setup has been accepted.
    ''' </summary>
    Private OptionsForm As frmRptCustPricelistSetup
    ''' <summary>
    ''' The report built by the latest RefreshForm call, which may not be on the viewer if that run
    ''' failed after creating it.
    ''' </summary>
    Private cReport As crCustPricelist

    ''' <summary>
    ''' Closes the report and disposes the viewer before the form goes; any error is swallowed so it
    ''' cannot block closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If cReport IsNot Nothing Then cReport.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main window forward, restoring it if minimized, while this report form stays
    ''' open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Reusing the held dialog keeps the user's previous choices when the setup is reopened.
        Dim SetupForm As frmRptCustPricelistSetup
        If OptionsForm Is Nothing Then
            SetupForm = New frmRptCustPricelistSetup
        Else
            SetupForm = OptionsForm
        End If
        If SetupForm.ShowDialog(Me) <> DialogResult.OK Then
            ' Cancelling closes the form when no setup was ever accepted or nothing is on the
            ' viewer; otherwise the current report simply stays.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' A previous report not on screen is closed before RefreshForm replaces cReport
                ' with a new one.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            OptionsForm = SetupForm
            RefreshForm()
            ' Compared by reference: if RefreshForm put a new report on the viewer the old one is
            ' closed, but after a failure the viewer still holds oldReport, so it is kept.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    Private Sub ME_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.CrystalReportViewer1.ShowLogo = False
            For Each ctl As Control In CrystalReportViewer1.Controls
                ' Gives the viewer's built-in toolbars a fixed RGB background colour; a failure
                ' here is ignored and the report still loads.
                If TypeOf ctl Is ToolStrip Then ctl.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
            Next
        Catch
        End Try
        RefreshForm()
    End Sub

    Public Sub RefreshForm()

        ' Without an accepted setup there is nothing to query, so the setup dialog is shown
        ' instead; on OK it calls back into this method.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' cn is a shared connection; it is opened here and closed in the Finally block
            ' whatever happens.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim PriceModel As String = ""
            Dim M_C_Command As New SqlClient.SqlCommand("SELECT strPriceList FROM tblCustomers WHERE strCustName = @SQCustName", cn)
            ' The first selected customer name picks the price list; with no selection
            ' SelectedItems(0) throws and the Catch block handles it.
            M_C_Command.Parameters.AddWithValue("@SQCustName", OptionsForm.lvwNames.SelectedItems(0).Text)
            PriceModel = CStr(M_C_Command.ExecuteScalar())

            cReport = New crCustPricelist
            Dim ds As New dsCustPricelist
            Dim M_Command As New SqlClient.SqlCommand
            M_Command.Connection = cn
            ' Master SQL Command
            Dim M_SQL As String
            ' The base query ends in AND, so exactly one of the branches below must append a
            ' bracketed condition.
            M_SQL = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.strCategory, " & _
                    "tblInvPrice.decSelling, tblInv.strStockUnit " & _
                    "FROM tblInv INNER JOIN tblInvPrice " & _
                    "ON tblInv.strPartNumber = tblInvPrice.strPartNumber " & _
                    "WHERE (tblInvPrice.strPricelist = @SQPriceList) AND (tblInv.bitInactive = 0) AND"

            With OptionsForm
                If .optAcctSets.Checked Then
                    M_SQL = M_SQL & " ("
                    ' When only some items are selected, each gets its own parameter named by its
                    ' list index, joined with OR.
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        Dim li As ListViewItem
                        For Each li In .lvwItems.SelectedItems
                            M_SQL &= " strAcctSet = @SQAcctSet" & li.Index & " OR "
                            M_Command.Parameters.AddWithValue("@SQAcctSet" & li.Index, li.Text)
                        Next
                        ' Removes the trailing " OR ". With items 1 and 3 selected the text ends
                        ' "@SQAcctSet1 OR  strAcctSet = @SQAcctSet3 OR ", and cutting four
                        ' characters leaves it ending at "@SQAcctSet3".
                        M_SQL = Mid(M_SQL, 1, Len(M_SQL) - 4)
                    Else
                        ' With every item selected no list is needed; LIKE '%%' matches any
                        ' non-null value.
                        M_SQL = M_SQL & " strAcctSet LIKE '%%'"
                    End If
                    M_SQL = M_SQL & ") "
                ElseIf .optCategory.Checked Then
                    M_SQL = M_SQL & " ("
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        Dim li As ListViewItem
                        For Each li In .lvwItems.SelectedItems
                            M_SQL &= " strCategory = @SQCat" & li.Index & " OR "
                            M_Command.Parameters.AddWithValue("@SQCat" & li.Index, li.Text)
                        Next
                        M_SQL = Mid(M_SQL, 1, Len(M_SQL) - 4)
                    Else
                        M_SQL = M_SQL & " strCategory LIKE '%%'"
                    End If
                    M_SQL = M_SQL & ") "
                ElseIf .optAssets.Checked Then
                    ' Matches items whose account set's asset GL account is among the selected
                    ' account numbers; the closing "))" below ends both the subquery and the outer
                    ' bracket.
                    M_SQL = M_SQL & " (tblInv.strAcctSet IN (SELECT tblAccountSets.strAcctSet" & _
                            " FROM tblAccountSets INNER JOIN tblAccounts" & _
                            " ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        Dim li As ListViewItem
                        For Each li In .lvwItems.SelectedItems
                            M_SQL &= " tblAccounts.intGLNumber = @SQGLNumber" & li.Index & " OR "
                            M_Command.Parameters.AddWithValue("@SQGLNumber" & li.Index, li.Text)
                        Next
                        M_SQL = Mid(M_SQL, 1, Len(M_SQL) - 4)
                    Else
                        M_SQL = M_SQL & " tblAccounts.intGLNumber LIKE '%%'"
                    End If
                    M_SQL = M_SQL & ")) "
                Else
                    M_SQL = M_SQL & " ("
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each li As ListViewItem In .lvwItems.SelectedItems
                            M_SQL &= "tblInv.strPartNumber = @SQPartNumber" & li.Index & " OR "
                            M_Command.Parameters.AddWithValue("@SQPartNumber" & li.Index, li.Text)
                        Next
                        M_SQL = Mid(M_SQL, 1, Len(M_SQL) - 4)
                    Else
                        M_SQL = M_SQL & "tblInv.strPartNumber LIKE '%%'"
                    End If
                    M_SQL = M_SQL & ") "
                End If
                ' Leaves out items whose selling price is zero unless the user asked for them.
                If Not .chkIncludeZeroPrices.Checked Then M_SQL = M_SQL & "AND (tblInvPrice.decSelling <> 0) "
            End With
            ' The report's rows come out grouped by category, then by part number.
            M_SQL = M_SQL & "ORDER BY tblInv.strCategory, tblInv.strPartNumber"
            M_Command.CommandText = M_SQL
            M_Command.Parameters.AddWithValue("@SQPriceList", PriceModel)
            Using DREAD As SqlClient.SqlDataReader = M_Command.ExecuteReader
                While DREAD.Read()
                    ' Adds an empty row and fills it by column position, so the SELECT order must
                    ' match the dataset's columns: three strings, the selling price as Decimal,
                    ' then the stock unit.
                    Dim rw As DataRow = ds.tblCustPricelist.Rows.Add
                    For i = 0 To 2 Step 1
                        rw.Item(i) = CStr(DREAD.Item(i))
                    Next
                    rw.Item(3) = CType(DREAD.Item(3), Decimal)
                    rw.Item(4) = CStr(DREAD.Item(4))
                End While
                DREAD.Close()
            End Using

            ' An empty result is treated as an error so the Catch block reports it and reopens the
            ' setup, leaving any earlier report on the viewer.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If
            cReport.SetDataSource(ds)
            ' CoName
            Dim prmValues As New CrystalDecisions.Shared.ParameterValues
            ' The three parameter names must match the report's parameter fields: company name,
            ' customer name and price list.
            prmValues.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields("CoName").CurrentValues = prmValues
            ' CustomerName
            Dim prmValues2 As New CrystalDecisions.Shared.ParameterValues
            prmValues2.AddValue(OptionsForm.lvwNames.SelectedItems(0).Text)
            cReport.ParameterFields("CustomerName").CurrentValues = prmValues2
            ' PriceModel
            Dim prmValues3 As New CrystalDecisions.Shared.ParameterValues
            prmValues3.AddValue(PriceModel)
            cReport.ParameterFields("PriceModel").CurrentValues = prmValues3
            ' The viewer only gets the new report once every step above has succeeded.
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Reopens the setup so the user can change the choices; cancelling there closes the
            ' form if nothing is on the viewer.
            btnRedo.PerformClick()
        Finally
            Try
                ' The ConnectionState value converts to Boolean: Closed is 0 and so False, while
                ' Open (1) or any other state is True and the connection is closed.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' Title is the company name and form caption, such as "Company - Caption". The Email
        ' handlers pass True as the third argument and the Export handlers pass False; otherwise
        ' they match.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' The Excel and Word exports cast the viewer's source to ReportDocument, while the PDF
        ' ones pass it uncast.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

End Class
