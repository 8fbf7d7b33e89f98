''' <summary>
''' Builds and shows a stock count sheet report from inventory rows picked through a setup dialog.
''' The load handler calls RefreshForm, which, while no options are held, clicks the redo button to
''' show that dialog. An accepted dialog is kept in OptionsForm, and RefreshForm runs again to query
''' the database, fill a dataset, set the report parameters and give the report to the viewer. Any
''' failure in RefreshForm shows an error and reopens the dialog, so the two methods call each other
''' until a report is shown or the form closes. The email and export menu items pass whatever report
''' the viewer holds to shared export routines.
''' </summary>
Public Class frmRptInvCount
    Dim OptionsForm As frmRptInvCountSetup
    Private cReport As crStockCountSheets
    ''' <summary>
    ''' Closes the last built report and disposes the viewer, then forces a collection so report
    ''' resources are released as the form goes; any error is ignored so closing always proceeds.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            CrystalReportViewer1.Dispose()
            System.GC.WaitForPendingFinalizers()
            System.GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Reuses the stored setup dialog when there is one, so earlier choices are still selected when
    ''' it reopens.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim rOptionsForm As frmRptInvCountSetup

        If OptionsForm Is Nothing Then
            rOptionsForm = New frmRptInvCountSetup
        Else
            rOptionsForm = OptionsForm
        End If

        If rOptionsForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes only when there is nothing to go back to: no options were
            ' ever accepted, or the viewer holds no report. Otherwise the current report stays on
            ' screen.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
        Else

            Try
                ' A report left over from a failed run, and not shown in the viewer, is closed before
                ' a new one is built; failures here are ignored so the rerun goes ahead.
                If Not cReport Is Nothing AndAlso Not CrystalReportViewer1.ReportSource Is cReport Then cReport.Close()
                System.GC.WaitForPendingFinalizers()
                System.GC.Collect()
            Catch
            End Try

            ' The dialog is stored only after OK, so a cancelled first run leaves OptionsForm as
            ' Nothing.
            OptionsForm = rOptionsForm
            RefreshForm()
        End If
    End Sub

    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CrystalReportViewer1.ShowLogo = False

            'Format toolbar icons
            For Each ctlChild As Control In CrystalReportViewer1.Controls
                If TypeOf ctlChild Is ToolStrip Then
                    ctlChild.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch
        End Try

        ' On first load OptionsForm is Nothing, so this opens the setup dialog through btnRedo
        ' before any query runs.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds a parameterised query from the stored options, runs it on the shared connection cn,
    ''' and loads the rows into a new report that replaces the one in the viewer.
    ''' </summary>
    Sub RefreshForm()
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            ' The redo click has already run RefreshForm again if the dialog was accepted, so this
            ' call must stop here.
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            cReport = New crStockCountSheets
            Dim ds As New dsStockCount
            Dim cmd As New SqlClient.SqlCommand

            cmd.Connection = cn
            ' The base text keeps only items with intType 1 and ends in AND, so each branch below
            ' must append one bracketed condition.
            Dim SQ As String = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decAvail, tblInvExt.decOnHand FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber WHERE (tblInv.intType = 1) AND"
            ''Add the choice items to the SQL command
            With OptionsForm
                If .optAcctSets.Checked Then
                    SQ += "("
                    'If they are all selected then just don't bother with the WHERE clause
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        ' Each selected item becomes an equality test ORed with the rest. Its
                        ' parameter name comes from its list index, so every name is unique.
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            SQ += " tblInv.strAcctSet = @SQAcctSet" & itm.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQAcctSet" & itm.Index, itm.Text)
                        Next
                        ' Removes the trailing " OR " after the last item. For items at indices 0
                        ' and 3, the text then ends "= @SQAcctSet0 OR  tblInv.strAcctSet =
                        ' @SQAcctSet3".
                        SQ = Mid(SQ, 1, Len(SQ) - 4)
                    Else
                        ' When every item is selected, a LIKE test that matches any non-null value
                        ' takes the place of a list of parameters.
                        SQ += " tblInv.strAcctSet LIKE '%%'"
                    End If
                    SQ += ") "
                ElseIf .optAssets.Checked Then
                    ' Keeps part numbers whose account set points, through intGLAsset, to one of
                    ' the selected GL numbers.
                    SQ += " (tblInv.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                    'If they are all selected then just don't bother with the WHERE clause
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            SQ += " tblAccounts.intGLNumber = @SQGLNumber" & itm.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQGLNumber" & itm.Index, itm.Text)
                        Next
                        SQ = Mid(SQ, 1, Len(SQ) - 4)
                    Else
                        SQ += " tblAccounts.intGLNumber LIKE '%%'"
                    End If
                    SQ += ")) "
                ElseIf .optCategory.Checked Then
                    SQ += " ("
                    'If they are all selected then just don't bother with the WHERE clause
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            SQ += " tblInv.strCategory = @SQCategory" & itm.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQCategory" & itm.Index, itm.Text)
                        Next
                        SQ = Mid(SQ, 1, Len(SQ) - 4)
                    Else
                        SQ += " tblInv.strCategory LIKE '%%'"

                    End If
                    SQ += ") "
                Else
                    ' With none of the three options checked, the selected items are compared with
                    ' part numbers directly.
                    SQ += " ("
                    'If they are all selected then just don't bother with the WHERE clause
                    If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                        For Each itm As ListViewItem In .lvwItems.SelectedItems
                            SQ += "tblInv.strPartNumber = @SQPartNumber" & itm.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQPartNumber" & itm.Index, itm.Text)
                        Next
                        SQ = Mid(SQ, 1, Len(SQ) - 4)
                    Else
                        SQ += "tblInv.strPartNumber LIKE '%%'"
                    End If
                    SQ += ") "
                End If


                ' The location filter is always applied, using the text of the location box.
                SQ += "AND (tblInvExt.strLocName = @SQLoc) "
                cmd.Parameters.AddWithValue("@SQLoc", OptionsForm.cboLocation.Text)

                ' Items with zero on hand are left out unless the option to include them is
                ' checked.
                If Not OptionsForm.chkIncludeZeroQty.Checked Then
                    SQ += "AND (tblInvExt.decOnHand <> 0) "
                End If
            End With

            'Sort
            If Not PL_InvSortDescription Then
                ' The global PL_InvSortDescription flag chooses between part number order and
                ' description order.
                SQ += "ORDER BY tblInv.strPartNumber"
            Else
                SQ += "ORDER BY tblInv.strDesc"
            End If

            cmd.CommandText = SQ
            ' Copies each row into the typed dataset by column position, so the SELECT order must
            ' match the table layout. Column 4 is set to 0 for every row.
            Using rd As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While rd.Read
                    With ds.tblStockCount.Rows.Add()
                        .Item(0) = CStr(rd.Item(0))
                        .Item(1) = CStr(rd.Item(1))
                        .Item(2) = CDec(rd.Item(2))
                        .Item(3) = CDec(rd.Item(3))
                        .Item(4) = 0D
                    End With
                Loop

                rd.Close()
            End Using

            ' An empty result goes to the Catch below, which shows this message and reopens the
            ' setup dialog.
            If ds.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            cReport.SetDataSource(ds)

            ' The names ShowQty and Location must match the report's own parameter fields.
            Dim ShowValues As New CrystalDecisions.Shared.ParameterValues
            ShowValues.AddValue(OptionsForm.chkShowQty.Checked)
            cReport.ParameterFields("ShowQty").CurrentValues = ShowValues

            Dim Location As New CrystalDecisions.Shared.ParameterValues
            Location.AddValue(OptionsForm.cboLocation.Text)
            cReport.ParameterFields("Location").CurrentValues = Location

            ' The old report is kept until the swap, so the viewer is never left pointing at a
            ' report that has already been closed.
            Dim previousReport As crStockCountSheets = TryCast(CrystalReportViewer1.ReportSource, crStockCountSheets)
            CrystalReportViewer1.ReportSource = cReport
            ' The report that was showing is closed only once the new one has replaced it.
            If Not previousReport Is Nothing AndAlso Not previousReport Is cReport Then previousReport.Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Reopens the dialog with the current options. Cancelling there keeps the earlier
            ' report, or closes the form if none is shown.
            btnRedo.PerformClick()
        Finally
            Try
                ' Runs whether the build worked or failed, so cn is always returned to a closed
                ' state; errors while closing are ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The title is the company name and the form caption, for example "Company - Caption".
        ' Email handlers pass True as the third argument and export handlers pass False; this is
        ' the only difference between them.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Same call as the matching email item, with False as the third argument.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
