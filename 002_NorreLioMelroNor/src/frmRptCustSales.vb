' Builds a customer sales report from invoice headers and lines, either grouped as a summary or
' listed line by line, and shows it in a Crystal Reports viewer. On load RefreshForm runs. If no
' options have been chosen yet, it clicks Redo, which shows the setup dialog, stores it in
' OptionsForm and calls RefreshForm again. RefreshForm builds a parameterised SQL query from the
' dialog's filters, reads the rows into a typed dataset, fills the report's parameter fields and
' hands the report to the viewer. Report documents are closed when replaced or when the form
' closes, and the menu items export or email whatever the viewer currently holds.
Imports System.Data.SqlClient
Imports NorreLio.MelroNor.mSystemVariables
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptCustSales
    ''' <summary>
    ''' Setup dialog kept after its first accepted run, so later Redo clicks reopen it with the
    ''' earlier choices; RefreshForm reads every filter from it.
    ''' </summary>
    Dim OptionsForm As frmRptCustSalesSetup
    ''' <summary>
    ''' Summary and detailed report documents; each run builds one of them and places it in the
    ''' viewer, and each is closed when replaced or when the form closes.
    ''' </summary>
    Dim cReport As crCustSalesSummary
    Dim cReportDT As crCustSales


    ''' <summary>
    ''' Exceptions are swallowed so that a failure in releasing the reports cannot stop the form
    ''' from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Closes the Report Objects Properly and clears up the crystal viewer
        Try
            If Not IsNothing(cReport) Then
                cReport.Close()
            End If
            If Not IsNothing(cReportDT) Then
                cReportDT.Close()
            End If
            CrystalReportViewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main window if minimised and raises it, leaving this report form open behind
    ''' it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = Windows.Forms.FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim thisOptionsForm As frmRptCustSalesSetup

        ' Reusing the stored dialog keeps the previous filter choices; a new one is built only
        ' until a run has been accepted.
        If OptionsForm Is Nothing Then
            thisOptionsForm = New frmRptCustSalesSetup
        Else
            thisOptionsForm = OptionsForm
        End If

        'Opens Options form
        If thisOptionsForm.ShowDialog(Me) <> DialogResult.OK _
            Then
            ' On cancel the form closes only if no options were ever accepted or nothing is on
            ' screen; otherwise the current report stays displayed.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            'If Continue then refresh the form
            Try
                ' The previous report documents not on screen are closed before RefreshForm
                ' replaces them with new instances.
                If Not IsNothing(cReport) AndAlso Not cReport Is oldReport Then
                    cReport.Close()
                End If
                If Not IsNothing(cReportDT) AndAlso Not cReportDT Is oldReport Then
                    cReportDT.Close()
                End If
                System.GC.WaitForPendingFinalizers()   ' wait for GC to clean out
                System.GC.Collect()
            Catch
            End Try
            ' Set before RefreshForm because RefreshForm reads this field and, finding it Nothing,
            ' would click this button again.
            OptionsForm = thisOptionsForm
            RefreshForm()
            ' The old report is closed only once the viewer holds a different one; if RefreshForm
            ' failed and the old report is still displayed, it is left open.
            If Not IsNothing(oldReport) AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides the viewer logo and recolours its toolbar strips, ignoring any failure, then runs the
    ''' first report; with no options yet, RefreshForm opens the setup dialog first.
    ''' </summary>
    Private Sub ME_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False

            'Changes Toolbar colours
            Try
                For Each control As Control In CrystalReportViewer1.Controls
                    If TypeOf (control) Is ToolStrip Then
                        control.BackColor = Color.FromArgb(207, 219, 224)
                    End If
                Next
            Catch
            End Try

        Catch
        End Try

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Both branches build their WHERE clause the same way: one item filter (account sets, assets
    ''' or parts), an optional customer filter joined with AND, then fixed history and date
    ''' conditions. Any exception, including an empty result, shows the error dialog and reopens the
    ''' setup dialog so the filters can be changed.
    ''' </summary>
    Public Sub RefreshForm()
        Dim dsSummary As dsCustSalesSummary
        Dim cmdSummary As SqlCommand

        Dim dsDetailed As dsCustSales
        Dim cmdDetailed As SqlCommand

        Dim strSQL As String
        Dim pvCollection As CrystalDecisions.Shared.ParameterValues

        Dim bWhere As Boolean

        ' Without accepted options nothing can be queried; Redo shows the setup dialog and, on OK,
        ' calls back into this method.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' Open Database Connection
            If cn.State <> ConnectionState.Open Then
                ' cn is the shared connection; it is opened only if needed and closed again in the
                ' Finally block below whatever the outcome.
                cn.Open()
            End If

            ' Check report selection
            If OptionsForm.optSummary.Checked Then
                ' Summary report
                cReport = New crCustSalesSummary
                dsSummary = New dsCustSalesSummary

                cmdSummary = New SqlCommand
                bWhere = False

                cmdSummary.Connection = cn
                ' Summary query: one row per customer, part number and description, with the count
                ' of invoice lines, total quantity, average unit price and total value excluding
                ' tax. The average is SUM(decLineTotExc)/SUM(decQty): lines of 2 units worth 10
                ' and 3 units worth 20 give 30/5 = 6. The HAVING clause below drops groups whose
                ' quantity sums to zero, so that division never gets a zero total.
                strSQL = "SELECT tblInvoiceDoc.strCustName, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, " & _
                    "COUNT(tblInvoiceDocDT.strPartNumber), SUM(tblInvoiceDocDT.decQty), " & _
                    "SUM(tblInvoiceDocDT.decLineTotExc) / SUM(tblInvoiceDocDT.decQty), " & _
                    "SUM(tblInvoiceDocDT.decLineTotExc) " & _
                    "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                    "WHERE"
                With OptionsForm
                    If .optAcctSets.Checked Then
                        ' Acctsets
                        bWhere = True
                        ' Account set filter: parts whose account set is one of the selected
                        ' entries. Each selected item adds '= @SQAcctSetN OR ', with N its list
                        ' index, which keeps parameter names unique.
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"

                        ' A filter list is written only when some items are left unselected; with
                        ' all of them selected, a LIKE '%%' test is used instead, which passes
                        ' every non-null value.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " strAcctSet = @SQAcctSet" & Item.Index & " OR "
                                cmdSummary.Parameters.AddWithValue("@SQAcctSet" & Item.Index, Item.Text)
                            Next
                            ' Removes the four characters of the trailing ' OR '. For selected
                            ' items at indexes 0 and 3 this leaves 'strAcctSet = @SQAcctSet0 OR
                            ' strAcctSet = @SQAcctSet3'.
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " strAcctSet LIKE '%%'"
                        End If
                        strSQL &= ")) "

                    ElseIf .optAssets.Checked Then
                        ' Assets
                        bWhere = True
                        ' Asset filter: parts whose account set points, through intGLAsset, to one
                        ' of the selected GL account numbers.
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv" & _
                            " INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet" & _
                            " INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"

                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " tblAccounts.intGLNumber = @SQGLNumber" & Item.Index & " OR "
                                cmdSummary.Parameters.AddWithValue("@SQGLNumber" & Item.Index, Item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        strSQL &= ")) "

                    Else
                        ' Parts
                        strSQL &= " ("
                        bWhere = True

                        ' Parts filter: invoice lines whose part number equals one of the selected
                        ' parts, with the same all-selected shortcut and OR trimming as above.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= "tblInvoiceDocDT.strPartNumber = @SQPartNumber" & Item.Index & " OR "
                                cmdSummary.Parameters.AddWithValue("@SQPartNumber" & Item.Index, Item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= "tblInvoiceDocDT.strPartNumber LIKE '%%'"
                        End If
                        strSQL &= ") "
                    End If

                    ' Customer filter, built the same way and joined with AND; bWhere records
                    ' whether a clause already follows WHERE, and every branch above has set it.
                    If .lvwNames.Items.Count <> .lvwNames.SelectedItems.Count Then
                        If bWhere Then
                            strSQL &= "AND ("
                        Else
                            strSQL &= "WHERE ("
                        End If
                        bWhere = True

                        For Each Item As ListViewItem In .lvwNames.SelectedItems
                            strSQL &= "tblInvoiceDoc.strCustName = @SQCustName" & Item.Index & " OR "
                            cmdSummary.Parameters.AddWithValue("@SQCustName" & Item.Index, Item.Text)
                        Next
                        strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        strSQL &= ") "
                    End If

                End With

                If bWhere Then
                    strSQL &= "AND "
                Else
                    strSQL &= "WHERE "
                End If

                ' Only invoices with bitHistoryTrans = 0 and a journal date inside the chosen
                ' range are counted.
                strSQL &= "(tblInvoiceDoc.bitHistoryTrans = 0) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                    "GROUP BY tblInvoiceDoc.strCustName, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc HAVING SUM(tblInvoiceDocDT.decQty) <> 0 " & _
                    "ORDER BY tblInvoiceDoc.strCustName, tblInvoiceDocDT.strPartNumber"
                cmdSummary.CommandText = strSQL

                ' BETWEEN includes both ends. The start value is passed at midnight so the whole
                ' start day is included; the finish value keeps whatever time of day it carries.
                cmdSummary.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value.Date)
                cmdSummary.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' ADO Reader Collection
                Using codeReader As SqlDataReader = cmdSummary.ExecuteReader()
                    Dim NewRowA As DataRow

                    ' Columns 0 to 2 are text, 3 is the line count and 4 to 6 are quantity,
                    ' average price and total. A NULL in any column makes its conversion throw,
                    ' which ends in the error dialog.
                    While codeReader.Read()
                        ' Retrieve Details and place in dataset table
                        NewRowA = dsSummary.tblCustSales.Rows.Add()

                        For i As Integer = 0 To 2
                            NewRowA.Item(i) = CStr(codeReader(i))
                        Next

                        NewRowA.Item(3) = CLng(codeReader(3))

                        For i As Integer = 4 To 6
                            NewRowA.Item(i) = CDec(codeReader(i))
                        Next
                    End While

                    ' Close Data Base Connections
                    codeReader.Close()
                End Using

                ' An empty result is raised as an exception so that it reaches the Catch below,
                ' which reports it and reopens the setup dialog.
                If dsSummary.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")


                ' Date Report
                cReport.SetDataSource(dsSummary)

                'Fill Parameter Fields
                pvCollection = New CrystalDecisions.Shared.ParameterValues
                ' CoName, StartDate and FinishDate receive the current company name and the full
                ' picker values; unlike the query, StartDate keeps its time of day.
                pvCollection.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = pvCollection

                pvCollection = New CrystalDecisions.Shared.ParameterValues
                pvCollection.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = pvCollection

                pvCollection = New CrystalDecisions.Shared.ParameterValues
                pvCollection.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("FinishDate").CurrentValues = pvCollection

                ' Assigned only after data and parameters are all set, so an exception earlier
                ' leaves the viewer on its previous report.
                CrystalReportViewer1.ReportSource = cReport

            Else

                ' Detailed report
                cReportDT = New crCustSales
                dsDetailed = New dsCustSales

                ' A fresh command on each run means parameters from an earlier run never carry
                ' over into this one.
                cmdDetailed = New SqlCommand
                bWhere = False


                cmdDetailed.Connection = cn
                ' Detailed query: one row per invoice line with customer, journal date, part,
                ' description, invoice ID, reference, journal ID, quantity, unit price and line
                ' total, filtered as in the summary and ordered by customer, date and part.
                strSQL = "SELECT tblInvoiceDoc.strCustName, tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber, tblInvoiceDocDT.strPartDesc, " & _
                    "tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strReference, tblInvoiceDoc.lngJourID, tblInvoiceDocDT.decQty, " & _
                    "tblInvoiceDocDT.decPriceEaExc, tblInvoiceDocDT.decLineTotExc " & _
                    "FROM tblInvoiceDoc INNER JOIN tblInvoiceDocDT ON tblInvoiceDoc.strInvDocID = tblInvoiceDocDT.strInvDocID " & _
                    "WHERE"
                With OptionsForm
                    If .optAcctSets.Checked Then
                        ' Acctsets
                        bWhere = True
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"

                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " strAcctSet = @SQAcctSet" & Item.Index & " OR "
                                cmdDetailed.Parameters.AddWithValue("@SQAcctSet" & Item.Index, Item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " strAcctSet LIKE '%%'"
                        End If
                        strSQL &= ")) "

                    ElseIf .optAssets.Checked Then
                        ' Assets
                        bWhere = True
                        strSQL &= " (tblInvoiceDocDT.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv" & _
                            " INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet" & _
                            " INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"

                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each Item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= " tblAccounts.intGLNumber = @SQGLNumber" & Item.Index & " OR "
                                cmdDetailed.Parameters.AddWithValue("@SQGLNumber" & Item.Index, Item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        strSQL &= ")) "

                    Else
                        ' Parts
                        bWhere = True
                        strSQL &= " ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each item As ListViewItem In .lvwItems.SelectedItems
                                strSQL &= "tblInvoiceDocDT.strPartNumber = @SQPartNumber" & item.Index & " OR "
                                cmdDetailed.Parameters.AddWithValue("@SQPartNumber" & item.Index, item.Text)
                            Next
                            strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        Else
                            strSQL &= "tblInvoiceDocDT.strPartNumber LIKE '%%'"
                        End If
                        strSQL &= ") "
                    End If

                    If .lvwNames.Items.Count <> .lvwNames.SelectedItems.Count Then
                        If bWhere Then
                            strSQL &= "AND ("
                        Else
                            strSQL &= "WHERE ("
                        End If
                        bWhere = True

                        For Each item As ListViewItem In .lvwNames.SelectedItems
                            strSQL &= "tblInvoiceDoc.strCustName = @SQCustName" & item.Index & " OR "
                            cmdDetailed.Parameters.AddWithValue("@SQCustName" & item.Index, item.Text)
                        Next
                        strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                        strSQL &= ") "
                    End If

                End With

                If bWhere Then
                    strSQL &= "AND "
                Else
                    strSQL &= "WHERE "
                End If

                strSQL &= "(tblInvoiceDoc.bitHistoryTrans = 0) AND (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) " & _
                    "ORDER BY tblInvoiceDoc.strCustName, tblInvoiceDoc.dteJournalDate, tblInvoiceDocDT.strPartNumber"
                cmdDetailed.CommandText = strSQL

                ' Same date handling as the summary: the start is sent at midnight and the finish
                ' as picked.
                cmdDetailed.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value.Date)
                cmdDetailed.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                ' ADO Reader Collection
                Using codeReader As SqlDataReader = cmdDetailed.ExecuteReader()
                    Dim NewRowA As DataRow

                    ' Column 1 is the journal date, 6 the journal ID as Long and 7 to 9 are
                    ' quantity, unit price and line total; the others are text.
                    While codeReader.Read()
                        ' Retrieve Details and place in dataset table
                        NewRowA = dsDetailed.tblCustSales.Rows.Add()

                        NewRowA.Item(0) = CStr(codeReader(0))
                        NewRowA.Item(1) = CDate(codeReader(1))

                        For i As Integer = 2 To 5
                            NewRowA.Item(i) = CStr(codeReader(i))
                        Next

                        NewRowA.Item(6) = CLng(codeReader(6))

                        For i As Integer = 7 To 9
                            NewRowA.Item(i) = CDec(codeReader(i))
                        Next
                    End While

                    ' Close Data Base Connections
                    codeReader.Close()
                End Using

                ' As in the summary, an empty result goes through the Catch so the user can change
                ' the filters.
                If dsDetailed.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")


                ' Date Report
                cReportDT.SetDataSource(dsDetailed)

                'Fill Parameter Fields
                pvCollection = New CrystalDecisions.Shared.ParameterValues
                pvCollection.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = pvCollection

                pvCollection = New CrystalDecisions.Shared.ParameterValues
                pvCollection.AddValue(OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = pvCollection

                pvCollection = New CrystalDecisions.Shared.ParameterValues
                pvCollection.AddValue(OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("FinishDate").CurrentValues = pvCollection

                CrystalReportViewer1.ReportSource = cReportDT
            End If

        Catch ex As Exception
            ' After the error is shown, Redo reopens the setup dialog. Cancelling there closes the
            ' form if no report is displayed, and accepting runs this method again from inside
            ' this Catch.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            ' Close Data Base Connections
            Try
                ' Failures while closing are ignored so they cannot replace the outcome above.
                If Not cn.State = ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch : End Try
        End Try

    End Sub

    ''' <summary>
    ''' The Email and Export handlers differ only in the third argument, True for email. Each passes
    ''' the report the viewer currently holds and a title made of the company name, ' - ' and the
    ''' form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Export handlers pass False as the third argument; the other arguments match the email
    ''' handlers.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(mSysVariables.PL_CurrentCompanyName & " - " & Me.Text, CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

End Class
