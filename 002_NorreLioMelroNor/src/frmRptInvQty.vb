' Builds an inventory quantity report and shows it in a Crystal Reports viewer, either per part
' and location (detail) or per part (summary), as chosen on a setup dialog. Loading the form calls
' RefreshForm, which opens the setup dialog through btnRedo while no options exist yet. An OK
' there stores the dialog in OptionsForm and calls RefreshForm again, which builds a parameterized
' query from the dialog's choices, copies the rows into a typed dataset and binds it to a new
' report document. Any failure shows an error and reopens the dialog, so the user loops between
' dialog and report until a run succeeds or they cancel. The report fields and the viewer's
' ReportSource are shared state: btnRedo and FormClosing close documents that are no longer
' needed.
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.DAL
Imports System.Data.SqlClient
Imports NorreLio.PalComLibRx
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Public Class frmRptInvQty
    ''' <summary>
    ''' Kept after the first OK so that later runs reopen the same dialog with the user's earlier
    ''' choices still set, and so RefreshForm can read them.
    ''' </summary>
    Private OptionsForm As frmRptInvQtySetup
    ''' <summary>
    ''' Summary report document; replaced by a new instance on each summary run.
    ''' </summary>
    Private cReport As crInvQtySum
    ''' <summary>
    ''' Detail report document; replaced by a new instance on each detail run.
    ''' </summary>
    Private cReportDT As crInvQty

#Region " Viewer Code "
    ''' <summary>
    ''' Releases both report documents and the viewer when the form closes. Errors are swallowed so
    ''' that closing never fails. The forced collection after WaitForPendingFinalizers frees any
    ''' report resources whose finalizers have already run.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If IsNothing(cReport) = False Then
                cReport.Close()
            End If
            If IsNothing(cReportDT) = False Then
                cReportDT.Close()
            End If
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores MainForm if it is minimized before bringing it forward, because BringToFront
        ' alone leaves a minimized window minimized.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        ' Reuses the stored options dialog when there is one, so previous selections survive; a
        ' new dialog is made only before the first successful OK.
        Dim frmRpt As frmRptInvQtySetup
        If OptionsForm Is Nothing Then
            frmRpt = New frmRptInvQtySetup
        Else
            frmRpt = OptionsForm
        End If

        If frmRpt.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes when there is nothing to fall back to: either options were
            ' never chosen, or no report is showing. Otherwise the existing report stays up.
            If OptionsForm Is Nothing Or (Me.CrystalReportViewer1.ReportSource Is Nothing) Then
                Me.Close()
            End If
        Else
            ' Captured before RefreshForm runs, so that after the rebuild it can be compared with
            ' the new ReportSource and closed only if it was replaced.
            Dim oldReport As ReportDocument = TryCast(Me.CrystalReportViewer1.ReportSource, ReportDocument)
            Try
                ' The old report documents not on screen are closed before RefreshForm builds new
                ' ones into the same fields; the one on screen is closed once a new one replaces
                ' it, so a failed run that is cancelled leaves it showing.
                If IsNothing(Me.cReport) = False AndAlso Not Me.cReport Is oldReport Then
                    Me.cReport.Close()
                End If
                If IsNothing(Me.cReportDT) = False AndAlso Not Me.cReportDT Is oldReport Then
                    Me.cReportDT.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Must be set before RefreshForm, which returns straight into btnRedo again while
            ' OptionsForm is Nothing.
            Me.OptionsForm = frmRpt
            RefreshForm()
            ' When RefreshForm fails, the viewer still shows oldReport and it is left open. When a
            ' new report took its place, the old document is closed here.
            If Not oldReport Is Nothing AndAlso Not oldReport Is Me.CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cosmetic setup of the viewer's logo and toolbar colour; a failure here is ignored so the
        ' report still loads.
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each c As Control In CrystalReportViewer1.Controls
                If TypeOf c Is ToolStrip Then
                    c.BackColor = Color.FromArgb(&HCF, &HDB, &HE0)
                End If
            Next
        Catch
        End Try
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Rebuilds the report from OptionsForm. The connection is opened here and always closed in
    ''' Finally. Errors, including an empty result, show the error dialog and reopen the options
    ''' dialog through btnRedo, which may call this method again. Each call therefore nests until a
    ''' run succeeds or the user cancels.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then
            'No Options Selected for the report.  Exit the Sub
            'and prompt the user to select some options.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' The detail branch reads one row per part and location from tblInvExt and has eight
            ' columns; the summary branch below reads tblInv totals and has seven. Both fill
            ' tblInvQty in their own typed dataset.
            If OptionsForm.optDetail.Checked = True Then
                Dim SQLStr As String
                cReportDT = New crInvQty
                Dim ds As New dsInvQty
                Dim cmdCmd As New SqlClient.SqlCommand
                cmdCmd.Connection = cn
                ' The last column is the quantity short of the reorder point: -((on hand + on
                ' order) - (reorder point + allocated)). Example: on hand 5, on order 2, reorder
                ' 10, allocated 3 gives -(7 - 13) = 6 to order. The WHERE ends in AND so that one
                ' filter group can be appended.
                SQLStr = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.strLocName, " & _
                    "tblInvExt.decOnHand, tblInvExt.intReorderPoint, " & _
                    " tblInvExt.decOnOrder, tblInvExt.decAlloc, " & _
                    "((tblInvExt.decOnHand + tblInvExt.decOnOrder) - " & _
                    "(tblInvExt.intReorderPoint + tblInvExt.decAlloc)) * -1 " & _
                    "FROM tblInv INNER JOIN tblInvExt ON " & _
                    "tblInv.strPartNumber = tblInvExt.strPartNumber " & _
                    "WHERE (tblInv.intType = 1) AND"

                ' "To order" keeps only rows whose shortfall is positive. Otherwise a row is kept
                ' when the sum of its four quantities is non-zero, which drops rows whose
                ' quantities are all zero.
                If OptionsForm.chkToOrder.Checked = True Then
                    SQLStr = SQLStr & " ((tblInvExt.decOnHand + tblInvExt.decOnOrder) - " & _
                        "(tblInvExt.intReorderPoint + tblInvExt.decAlloc) < 0) AND"
                Else
                    SQLStr = SQLStr & " ((tblInvExt.decOnHand + " & _
                        "tblInvExt.intReorderPoint + " & _
                        "tblInvExt.decOnOrder + " & _
                        "tblInvExt.decAlloc) <> 0) AND"
                End If

                With OptionsForm
                    ' Exactly one selection group is appended, according to the option chosen on
                    ' the dialog. When every list item is selected, a match-all LIKE replaces the
                    ' OR list, so no parameters are needed.
                    If .optAcctSets.Checked Then
                        SQLStr = SQLStr & "("
                        'Check if all the acctsets have been selected.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            'No they were not so add them to the sql string
                            For Each itmx As ListViewItem In .lvwItems.SelectedItems
                                ' Each selected item becomes its own named parameter suffixed with
                                ' its list index, for example @SQAcctSet0 OR @SQAcctSet3, so names
                                ' stay unique and values never enter the SQL text.
                                SQLStr = SQLStr & " tblInv.strAcctSet = @SQAcctSet" & _
                                itmx.Index & " OR "
                                cmdCmd.Parameters.AddWithValue("@SQAcctSet" & itmx.Index, itmx.Text)
                            Next
                            ' Trims the four characters of the trailing " OR " left by the loop,
                            ' so the group ends on its last comparison.
                            SQLStr = Microsoft.VisualBasic.Mid(SQLStr, 1, Len(SQLStr) - 4)
                        Else
                            SQLStr = SQLStr & " tblInv.strAcctSet LIKE '%%'"
                        End If
                        SQLStr = SQLStr & ") "
                    ' The assets option matches parts whose account set's asset GL number is among
                    ' the selected items, using a subquery. It therefore closes with two
                    ' parentheses.
                    ElseIf .optAssets.Checked Then
                        SQLStr = SQLStr & " (tblInv.strPartNumber IN " & _
                            "(SELECT tblInv.strPartNumber " & _
                            "FROM tblInv INNER JOIN " & _
                            "tblAccountSets ON " & _
                            "tblInv.strAcctSet = " & _
                            "tblAccountSets.strAcctSet " & _
                             "INNER JOIN tblAccounts " & _
                             "ON tblAccountSets.intGLAsset " & _
                            "= tblAccounts.intGLNumber WHERE"

                        'Check if all the acctsets have been selected.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            'No they were not so add them to the sql string
                            For Each itmx As ListViewItem In .lvwItems.SelectedItems
                                SQLStr = SQLStr & " tblAccounts.intGLNumber = @SQGLNumber" & _
                                itmx.Index & " OR "
                                cmdCmd.Parameters.AddWithValue("@SQGLNumber" & itmx.Index, itmx.Text)
                            Next
                            SQLStr = Microsoft.VisualBasic.Mid(SQLStr, 1, Len(SQLStr) - 4)
                        Else
                            SQLStr = SQLStr & " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        SQLStr = SQLStr & ")) "
                    ElseIf .optCategory.Checked Then
                        SQLStr = SQLStr & " ("
                        'Check if all the categories have been selected.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            'No they were not so add them to the sql string
                            For Each itmx As ListViewItem In .lvwItems.SelectedItems
                                SQLStr = SQLStr & " tblInv.strCategory = @SQCategory" & _
                                itmx.Index & " OR "
                                cmdCmd.Parameters.AddWithValue("@SQCategory" & itmx.Index, itmx.Text)
                            Next
                            SQLStr = Microsoft.VisualBasic.Mid(SQLStr, 1, Len(SQLStr) - 4)
                        Else
                            SQLStr = SQLStr & " tblInv.strCategory LIKE '%%'"
                        End If
                        SQLStr = SQLStr & ") "
                    Else  'Items / Part Numbers
                        SQLStr = SQLStr & " ("
                        'Check if all the products have been selected.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            'No they were not so add them to the sql string
                            For Each itmx As ListViewItem In .lvwItems.SelectedItems
                                SQLStr = SQLStr & "tblInv.strPartNumber = @SQPartNumber" & _
                                itmx.Index & " OR "
                                cmdCmd.Parameters.AddWithValue("@SQPartNumber" & itmx.Index, itmx.Text)
                            Next
                            SQLStr = Microsoft.VisualBasic.Mid(SQLStr, 1, Len(SQLStr) - 4)
                        Else
                            SQLStr = SQLStr & "tblInv.strPartNumber LIKE '%%'"
                        End If
                        SQLStr = SQLStr & ") "
                    End If
                End With
                ' The preceding ") " supplies the space before ORDER BY. Location is the last sort
                ' key so that a part's locations stay together.
                If PL_InvSortDescription = False Then
                    SQLStr = SQLStr & "ORDER BY tblInv.strPartNumber, tblInvExt.strLocName"
                Else
                    SQLStr = SQLStr & "ORDER BY tblInv.strDesc, tblInv.strPartNumber, tblInvExt.strLocName"
                End If

                cmdCmd.CommandText = SQLStr
                ' Copies the reader into the typed dataset by column position, so the SELECT
                ' column order must match the dataset's column order. A NULL in any column makes
                ' CStr or CDec throw, which ends in the Catch below.
                Using drReader As SqlClient.SqlDataReader = cmdCmd.ExecuteReader
                    While drReader.Read
                        Dim drNew As DataRow = ds.tblInvQty.Rows.Add()
                        drNew(0) = CStr(drReader(0))
                        drNew(1) = CStr(drReader(1))
                        drNew(2) = CStr(drReader(2))
                        For i As Int32 = 3 To 6
                            drNew(i) = CDec(drReader(i))
                        Next
                        Dim decValue As Decimal = CDec(drReader(7))
                        ' Parts that are not short come back with a negative value (on hand 20 in
                        ' the example above gives -9); it is clamped to 0 so the report shows
                        ' nothing to order.
                        If decValue < 0 Then decValue = 0
                        drNew(7) = decValue
                    End While
                    drReader.Close()
                End Using
                ' An empty result is raised as an exception so it goes through the same error
                ' dialog and reopen path as any other failure.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                Else
                    'data was found
                    cReportDT.SetDataSource(ds)
                    ' The report's CoName parameter is filled with the current company name before
                    ' binding, so the viewer does not prompt for it.
                    Dim pfParameter As New ParameterValues
                    pfParameter.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReportDT.ParameterFields("CoName").CurrentValues = pfParameter
                    ' The viewer is switched only on success, which is what lets btnRedo keep or
                    ' close the previous document correctly.
                    Me.CrystalReportViewer1.ReportSource = cReportDT
                End If
            Else
                ' Summary branch: the same filter and selection logic as the detail branch, but
                ' against tblInv's summed columns without the location join, so there is one row
                ' per part.
                Dim SQLStr As String
                cReport = New crInvQtySum
                Dim ds As New dsInvQtySum
                Dim cmdCmd As New SqlClient.SqlCommand
                cmdCmd.Connection = cn
                ' The last column is the same shortfall formula applied to the summed quantities
                ' and reorder quantity.
                SQLStr = "SELECT strPartNumber, strDesc, decSumOnHand, intReorderQty, " & _
                    " decSumOnOrder, decSumAlloc, " & _
                    "((decSumOnHand + decSumOnOrder) - " & _
                    "(intReorderQty + decSumAlloc)) * -1 " & _
                    "FROM tblInv WHERE (intType = 1) AND"

                If OptionsForm.chkToOrder.Checked = True Then
                    SQLStr = SQLStr & " ((decSumOnHand + decSumOnOrder) - " & _
                        "(intReorderQty + decSumAlloc) < 0) AND"
                Else
                    SQLStr = SQLStr & " ((decSumOnHand + " & _
                        "intReorderQty + " & _
                        "decSumOnOrder + " & _
                        "decSumAlloc) <> 0) AND"
                End If

                With OptionsForm
                    If .optAcctSets.Checked Then
                        SQLStr = SQLStr & "("
                        'Check if all the acctsets have been selected.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            'No they were not so add them to the sql string
                            For Each itmx As ListViewItem In .lvwItems.SelectedItems
                                SQLStr = SQLStr & " tblInv.strAcctSet = @SQAcctSet" & _
                                itmx.Index & " OR "
                                cmdCmd.Parameters.AddWithValue("@SQAcctSet" & itmx.Index, itmx.Text)
                            Next
                            SQLStr = Microsoft.VisualBasic.Mid(SQLStr, 1, Len(SQLStr) - 4)
                        Else
                            SQLStr = SQLStr & " tblInv.strAcctSet LIKE '%%'"
                        End If
                        SQLStr = SQLStr & ") "
                    ' Here the outer column is strPartNumber without a table prefix, because
                    ' tblInv is the only table in the outer query.
                    ElseIf .optAssets.Checked Then
                        SQLStr = SQLStr & " (strPartNumber IN " & _
                            "(SELECT tblInv.strPartNumber " & _
                            "FROM tblInv INNER JOIN " & _
                            "tblAccountSets ON " & _
                            "tblInv.strAcctSet = " & _
                            "tblAccountSets.strAcctSet " & _
                             "INNER JOIN tblAccounts " & _
                             "ON tblAccountSets.intGLAsset " & _
                            "= tblAccounts.intGLNumber WHERE"

                        'Check if all the acctsets have been selected.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            'No they were not so add them to the sql string
                            For Each itmx As ListViewItem In .lvwItems.SelectedItems
                                SQLStr = SQLStr & " tblAccounts.intGLNumber = @SQGLNumber" & _
                                itmx.Index & " OR "
                                cmdCmd.Parameters.AddWithValue("@SQGLNumber" & itmx.Index, itmx.Text)
                            Next
                            SQLStr = Microsoft.VisualBasic.Mid(SQLStr, 1, Len(SQLStr) - 4)
                        Else
                            SQLStr = SQLStr & " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        SQLStr = SQLStr & ")) "
                    ElseIf .optCategory.Checked Then
                        SQLStr = SQLStr & " ("
                        'Check if all the categories have been selected.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            'No they were not so add them to the sql string
                            For Each itmx As ListViewItem In .lvwItems.SelectedItems
                                SQLStr = SQLStr & " tblInv.strCategory = @SQCategory" & _
                                itmx.Index & " OR "
                                cmdCmd.Parameters.AddWithValue("@SQCategory" & itmx.Index, itmx.Text)
                            Next
                            SQLStr = Microsoft.VisualBasic.Mid(SQLStr, 1, Len(SQLStr) - 4)
                        Else
                            SQLStr = SQLStr & " tblInv.strCategory LIKE '%%'"
                        End If
                        SQLStr = SQLStr & ") "
                    Else  'Items / Part Numbers
                        SQLStr = SQLStr & " ("
                        'Check if all the products have been selected.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            'No they were not so add them to the sql string
                            For Each itmx As ListViewItem In .lvwItems.SelectedItems
                                SQLStr = SQLStr & "tblInv.strPartNumber = @SQPartNumber" & _
                                itmx.Index & " OR "
                                cmdCmd.Parameters.AddWithValue("@SQPartNumber" & itmx.Index, itmx.Text)
                            Next
                            SQLStr = Microsoft.VisualBasic.Mid(SQLStr, 1, Len(SQLStr) - 4)
                        Else
                            SQLStr = SQLStr & "tblInv.strPartNumber LIKE '%%'"
                        End If
                        SQLStr = SQLStr & ") "
                    End If
                End With
                ' Unlike the detail branch, sorting by description uses no part-number
                ' tie-breaker.
                If PL_InvSortDescription = False Then
                    SQLStr = SQLStr & "ORDER BY strPartNumber"
                Else
                    SQLStr = SQLStr & "ORDER BY strDesc"
                End If

                cmdCmd.CommandText = SQLStr
                ' Positions 0 and 1 are text, 2 to 5 are quantities, and 6 is the shortfall
                ' clamped at 0, matching the seven-column SELECT above.
                Using drReader As SqlClient.SqlDataReader = cmdCmd.ExecuteReader
                    While drReader.Read
                        Dim drNew As DataRow = ds.tblInvQty.Rows.Add()
                        drNew(0) = CStr(drReader(0))
                        drNew(1) = CStr(drReader(1))
                        For i As Int32 = 2 To 5
                            drNew(i) = CDec(drReader(i))
                        Next
                        Dim decValue As Decimal = CDec(drReader(6))
                        If decValue < 0 Then decValue = 0
                        drNew(6) = decValue
                    End While
                    drReader.Close()
                End Using
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NorreLio.Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
                Else
                    'data was found
                    cReport.SetDataSource(ds)
                    Dim pfParameter As New ParameterValues
                    pfParameter.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReport.ParameterFields("CoName").CurrentValues = pfParameter
                    Me.CrystalReportViewer1.ReportSource = cReport
                End If
            End If

        Catch ex As Exception
            ' Shows the error and then reopens the options dialog. A cancel there keeps any
            ' previous report, or closes the form if none is showing.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            ' The close is attempted whatever the connection's state was on entry, and its own
            ' errors are swallowed so they cannot hide the original one.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region " Export Menu "
    ''' <summary>
    ''' The email items pass True as the third argument and the export items pass False; otherwise
    ''' the six handlers differ only in format. Each hands over whichever report the viewer
    ''' currently shows, titled "company - form caption".
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
#End Region
End Class
