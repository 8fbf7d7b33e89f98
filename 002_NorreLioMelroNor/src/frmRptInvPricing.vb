' Builds an inventory pricing report from a SQL query and shows it in a Crystal Reports viewer,
' using filters taken from a setup dialog. Load styles the viewer and calls RefreshForm. Until a
' dialog has been accepted, RefreshForm clicks Redo instead of querying; Redo shows the dialog
' and, on OK, stores it and calls RefreshForm again. RefreshForm fills a dataset, works out a
' margin column and hands the report to the viewer; on any error it shows the error and reopens
' the dialog. The export and email menu items pass the viewer's current report to a shared
' exporter.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptInvPricing

    ''' <summary>
    ''' Holds the last accepted setup dialog, so Redo reopens it with the earlier choices. It stays
    ''' Nothing until the first OK, and while it is Nothing, RefreshForm opens the dialog instead of
    ''' running the query.
    ''' </summary>
    Private OptionsForm As frmRptInvPricingSetup
    ''' <summary>
    ''' Holds the report most recently built by RefreshForm. After a failed build it can differ from
    ''' the viewer's ReportSource, and Redo closes it in that case.
    ''' </summary>
    Private cReport As crInvPricing

    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closes the report before disposing the viewer. Any exception is swallowed so cleanup
        ' cannot stop the form from closing.
        Try
            If cReport IsNot Nothing Then cReport.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' The main form is restored from minimized before being brought forward. This report form
        ' stays open.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim InputForm As frmRptInvPricingSetup
        If OptionsForm Is Nothing Then
            InputForm = New frmRptInvPricingSetup
        Else
            InputForm = OptionsForm
        End If
        ' On cancel, the form closes if no options were ever accepted or nothing is on screen, for
        ' example after a failed first run. Otherwise the current report stays.
        If InputForm.ShowDialog(Me) <> DialogResult.OK Then
            If (OptionsForm Is Nothing) Or (CrystalReportViewer1.ReportSource Is Nothing) Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' Release a previous report not on screen before a new one is built.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Stored before RefreshForm runs, because RefreshForm reads its filters from
            ' OptionsForm and would reopen the dialog if it were Nothing.
            OptionsForm = InputForm
            RefreshForm()
            ' The old report is closed only if RefreshForm actually replaced it in the viewer.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If

    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Hiding the logo and recolouring the toolbar is cosmetic, so failures here are ignored.
        Try
            CrystalReportViewer1.ShowLogo = False
            For Each c As Control In CrystalReportViewer1.Controls
                If TypeOf c Is ToolStrip Then
                    c.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try
        RefreshForm()
    End Sub

    Public Sub RefreshForm()

        If OptionsForm Is Nothing Then
            ' Redo shows the dialog and, on OK, calls back into RefreshForm, so this returns only
            ' after that whole cycle.
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' The shared connection is opened on demand, and the Finally block closes it whether
            ' the run succeeds or fails.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            cReport = New crInvPricing

            Dim dtUser As New dsInvPricing
            Dim Proc As New SqlClient.SqlCommand
            Proc.Connection = mSystemVariables.cn

            Dim intParam As Integer

            ' The selected columns line up with dataset columns 0 to 5 used below. The string ends
            ' at WHERE, so every branch below must append a condition.
            Dim strSQL As String = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvPrice.strPricelist, " & _
                "tblInvPrice.decSelling, tblInv.strStockUnit, tblInv.decLastPPUnit / tblInv.decBuyToStock FROM tblInv " & _
                "INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber WHERE"

            With OptionsForm
                If .optAcctSets.Checked Then
                    'AcctSet
                    strSQL = strSQL & " ("

                    ' When every list item is selected, including an empty list, a match-all LIKE
                    ' replaces the OR list and no parameters are added. Parameter names carry the
                    ' item index, so each is unique within one query.
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each Item As ListViewItem In .lvwItems.SelectedItems
                            strSQL = strSQL & " tblInv.strAcctSet = @SQAcctSet" & Item.Index & " OR "
                            Proc.Parameters.AddWithValue("@SQAcctSet" & Item.Index, Item.Text)
                        Next
                        ' Mid removes the trailing " OR " (four characters) left by the loop. For
                        ' example, items 2 and 5 give "strAcctSet = @SQAcctSet2 OR strAcctSet =
                        ' @SQAcctSet5".
                        strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                    Else
                        strSQL = strSQL & " tblInv.strAcctSet LIKE '%%'"
                    End If
                    strSQL = strSQL & ") "
                ' Matches account sets through a subquery on their GL asset account, so this
                ' branch closes two parentheses.
                ElseIf .optAssets.Checked Then
                    'Asset
                    strSQL = strSQL & " (tblInv.strAcctSet IN (SELECT tblAccountSets.strAcctSet FROM tblAccountSets INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"

                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each Item As ListViewItem In .lvwItems.SelectedItems
                            strSQL = strSQL & " tblAccounts.intGLNumber = @SQGLNumber" & Item.Index & " OR "
                            Proc.Parameters.AddWithValue("@SQGLNumber" & Item.Index, Item.Text)
                        Next
                        strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                    Else
                        strSQL = strSQL & " tblAccounts.intGLNumber LIKE '%%'"
                    End If
                    strSQL = strSQL & ")) "
                ElseIf .optCategory.Checked Then
                    'Category
                    strSQL = strSQL & " ("

                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each Item As ListViewItem In .lvwItems.SelectedItems
                            strSQL = strSQL & " tblInv.strCategory = @SQCat" & Item.Index & " OR "
                            Proc.Parameters.AddWithValue("@SQCat" & Item.Index, Item.Text)
                        Next
                        strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                    Else
                        strSQL = strSQL & " tblInv.strCategory LIKE '%%'"
                    End If
                    strSQL = strSQL & ") "
                Else
                    'strItem
                    strSQL = strSQL & " ("

                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each Item As ListViewItem In .lvwItems.SelectedItems
                            strSQL = strSQL & "tblInv.strPartNumber = @SQPartNumber" & Item.Index & " OR "
                            Proc.Parameters.AddWithValue("@SQPartNumber" & Item.Index, Item.Text)
                        Next
                        strSQL = Mid(strSQL, 1, Len(strSQL) - 4)
                    Else
                        strSQL = strSQL & "tblInv.strPartNumber LIKE '%%'"
                    End If
                    strSQL = strSQL & ") "
                End If
            End With

            ' Sorts by part number, or by description and then part number when the flag is set.
            ' Each branch above ends with ") ", which supplies the space before ORDER BY.
            If mSystemVariables.PL_InvSortDescription = False Then
                strSQL = strSQL & "ORDER BY tblInv.strPartNumber"
            Else
                strSQL = strSQL & "ORDER BY tblInv.strDesc, tblInv.strPartNumber"
            End If

            Proc.CommandText = strSQL

            Using dr As SqlClient.SqlDataReader = Proc.ExecuteReader
                Do While dr.Read()
                    With dtUser.tblInvPricelist
                        Dim dRow As DataRow = .Rows.Add()
                        ' The first three columns are copied as strings. CStr of a database null
                        ' throws, which sends the whole run to the Catch.
                        For intParam = 0 To 2
                            dRow(intParam) = CStr(dr(intParam))
                        Next
                        dRow(3) = CDec(dr(3))
                        dRow(4) = CStr(dr(4))
                        dRow(5) = CDec(dr(5))
                        Dim decPrice As Decimal, decCost As Decimal, decMargin As Decimal
                        decPrice = CDec(dr(3))
                        decCost = CDec(dr(5))
                        ' Margin is a percentage of the selling price, rounded to one decimal.
                        ' Price 20 and cost 15 give (1 - 0.75) * 100 = 25.0. Price 10 and cost 12
                        ' give -20.0. A zero price gives 0 instead of dividing by zero.
                        If decPrice = 0 Then
                            decMargin = 0
                        Else
                            decMargin = (1 - decCost / decPrice) * 100
                            ' Math.Round on a Decimal rounds halves to even, so 12.25 becomes
                            ' 12.2.
                            decMargin = Math.Round(decMargin, 1)
                        End If
                        dRow(6) = decMargin
                    End With
                Loop
                dr.Close()
            End Using

            ' An empty result is raised as an exception, so the Catch shows the message and
            ' reopens the dialog instead of displaying a blank report.
            If dtUser.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            cReport.SetDataSource(dtUser)

            Dim crParams As New CrystalDecisions.Shared.ParameterValues
            crParams.AddValue(mSysVariables.PL_CurrentCompanyName)
            cReport.ParameterFields.Item("CoName").CurrentValues = crParams

            ' Assigned last, so the viewer changes only when every earlier step succeeded.
            CrystalReportViewer1.ReportSource = cReport

        Catch ex As Exception
            ' After the message, Redo reopens the dialog. cReport still points to the unshown new
            ' report, and Redo closes it on the next OK.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try


    End Sub

    Private Sub tsmEmail_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The title is "company name - form caption". The email handlers pass True as the third
        ' argument and the export handlers pass False, with the other arguments the same.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(sender As System.Object, e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
