' Builds and shows a Crystal report of monthly totals per account for centers chosen in an options
' dialog, read from either the current tables or the LY tables. Load styles the viewer and calls
' RefreshForm. If no options have been accepted yet, RefreshForm hands off to btnRedo, which shows
' the dialog, keeps it on OK and calls RefreshForm again. RefreshForm runs one query per selected
' list item, loads the rows into a typed dataset, binds it to a new report and puts that report on
' screen. On any failure it shows the error and reopens the dialog.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptCenterIncomeMulti

    ''' <summary>
    ''' Nothing until the dialog is first accepted; RefreshForm uses Nothing as its signal to go
    ''' through btnRedo, and later runs reuse this instance so earlier choices reappear.
    ''' </summary>
    Private OptionsForm As frmRptCenterIncomeMultiSet
    ''' <summary>
    ''' The report most recently built by RefreshForm, which after a failed run is not the one the
    ''' viewer shows.
    ''' </summary>
    Private cReport As crCenterIncomeMulti

    ''' <summary>
    ''' Releases the report and the viewer on close; any error is swallowed so it cannot stop the
    ''' form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not cReport Is Nothing Then cReport.Close()
            Me.CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Leaves this form open and restores the main window if it is minimized before raising it.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        'Bring Main window to screen
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the options dialog and, on OK, rebuilds the report; on cancel the form closes unless
    ''' an accepted set of options and a shown report both exist.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim CRForm As frmRptCenterIncomeMultiSet
        ' Reusing the stored dialog keeps the user's previous account selections, dates and level
        ' path.
        If OptionsForm Is Nothing Then
            CRForm = New frmRptCenterIncomeMultiSet
        Else
            CRForm = OptionsForm
        End If
        If CRForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' Cancelling the very first dialog, or cancelling while nothing is on screen, closes
            ' the form, because there is no report to fall back to.
            If OptionsForm Is Nothing Or Me.CrystalReportViewer1.ReportSource Is Nothing Then Me.Close() : Exit Sub
        Else
            ' The report on screen stays open until a new one replaces it, so a failed run that
            ' is cancelled leaves it showing.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' A previous report not on screen is released before RefreshForm builds a new
                ' one, and failures here are ignored so the new report still runs.
                If Not cReport Is Nothing AndAlso Not cReport Is oldReport Then cReport.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' Stored before RefreshForm because RefreshForm reads every option from OptionsForm
            ' and would otherwise bounce straight back here.
            OptionsForm = CRForm
            RefreshForm()
            ' The old report is closed only when the viewer now shows a different one; if the run
            ' failed, the viewer still holds oldReport and it must stay open.
            If Not oldReport Is Nothing AndAlso Not oldReport Is CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Styling errors are ignored so the report still loads.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            'reletive report viewer settings
            Me.CrystalReportViewer1.ShowLogo = False
            ' Only the viewer's ToolStrip children are recoloured; other child controls keep their
            ' colours.
            For Each obj As Control In Me.CrystalReportViewer1.Controls
                If TypeOf obj Is ToolStrip Then obj.BackColor = Color.FromArgb(207, 219, 224)
            Next
        Catch : End Try
        ' On first load OptionsForm is Nothing, so this opens the options dialog.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Builds the dataset from the options in OptionsForm and binds it to a new report; every
    ''' failure, including an empty result, ends in the error dialog followed by a fresh options
    ''' dialog.
    ''' </summary>
    Public Sub RefreshForm()
        If OptionsForm Is Nothing Then btnRedo.PerformClick() : Exit Sub

        Try
            ' Opens the shared connection cn only if it is not already open; the Finally below
            ' closes it whenever it is not closed.
            If cn.State <> ConnectionState.Open Then cn.Open()
            cReport = New crCenterIncomeMulti

            Dim ds As New dsCenterIncomeMulti
            ' The chosen location is a backslash path of parent levels. For example, "A\B" splits
            ' into 2 parts, which selects the level-3 branch: strLvl1 = A, strLvl2 = B, and each
            ' selected item matched to strLvl3.
            Dim strLevelsCurr() As String = Split(OptionsForm.txtLoc.Text, "\")

            ' Each selected list item names one center at the level just below txtLoc, and gets
            ' its own query; its rows are tagged with the item's text.
            For Each acc As ListViewItem In OptionsForm.lvwAccounts.SelectedItems
                Dim SQ As New SqlClient.SqlCommand
                SQ.Connection = cn

                With OptionsForm
                    'Query Str
                    Dim SQS As String
                    ' The two query bases differ only in table set: the unsuffixed tables when
                    ' optCurrentYear is checked, the LY tables otherwise.
                    If .optCurrentYear.Checked Then
                        SQS = "SELECT tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate) AS Year, DATEPART(m,tblJournal.dteJournalDate) AS Month, SUM(tblCenterEnt.decAmount) AS Expr1 FROM tblAccounts INNER JOIN tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber INNER JOIN tblCenterEnt ON tblJournalEnt.lngJourID = tblCenterEnt.lngJourID AND tblJournalEnt.intLineNum = tblCenterEnt.intLineNum INNER JOIN tblCenters ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAt)"
                    Else
                        SQS = "SELECT tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate) AS Year, DATEPART(m,tblJournalLY.dteJournalDate) AS Month, SUM(tblCenterEntLY.decAmount) AS Expr1 FROM tblAccountsLY INNER JOIN tblJournalEntLY ON tblAccountsLY.intGLNumber = tblJournalEntLY.intGLNumber INNER JOIN tblCenterEntLY ON tblJournalEntLY.lngJourID = tblCenterEntLY.lngJourID AND tblJournalEntLY.intLineNum = tblCenterEntLY.intLineNum INNER JOIN tblCentersLY ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAt)"
                    End If
                    ' An empty location means the selected items are top-level values matched
                    ' against strLvl1.
                    If Len(.txtLoc.Text) = 0 Then ' Get Level #01
                        If .optCurrentYear.Checked Then
                            SQS += " AND (tblCenters.strLvl1 = @SQLevel1)"
                            ' With chkIncLower unchecked, only centers that stop at this level,
                            ' with the next level NULL, are counted; checked, every center beneath
                            ' the chosen one is included.
                            If Not (.chkIncLower.Checked) Then SQS += "AND (tblCenters.strLvl2 IS NULL)"
                            ' Totals are grouped by account, year and month, and months whose
                            ' total is exactly zero are dropped by HAVING, so they never reach the
                            ' dataset.
                            SQS += " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) HAVING SUM(tblCenterEnt.decAmount) <> 0 ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)"
                        Else
                            SQS += " AND (tblCentersLY.strLvl1 = @SQLevel1)"
                            If Not (.chkIncLower.Checked) Then SQS += "AND (tblCentersLY.strLvl2 IS NULL)"
                            SQS += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) HAVING SUM(tblCenterEntLY.decAmount) <> 0 ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"
                        End If
                        SQ.CommandText = SQS
                        SQ.Parameters.AddWithValue("@SQAsAt", .dtpAsAt.Value)
                        SQ.Parameters.AddWithValue("@SQLevel1", acc.Text)
                    ElseIf strLevelsCurr.Length = 1 Then ' Get Level #02
                        ' A one-part path supplies strLvl1 and the item supplies strLvl2.
                        If .optCurrentYear.Checked Then
                            SQS += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2)"
                            If Not (.chkIncLower.Checked) Then SQS += "AND (tblCenters.strLvl3 IS NULL)"
                            SQS += " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) HAVING SUM(tblCenterEnt.decAmount) <> 0 ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)"
                        Else
                            SQS += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2)"
                            If Not (.chkIncLower.Checked) Then SQS += "AND (tblCentersLY.strLvl3 IS NULL)"
                            SQS += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) HAVING SUM(tblCenterEntLY.decAmount) <> 0 ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"
                        End If
                        SQ.CommandText = SQS
                        SQ.Parameters.AddWithValue("@SQAsAt", .dtpAsAt.Value)
                        SQ.Parameters.AddWithValue("@SQLevel1", strLevelsCurr(0))
                        SQ.Parameters.AddWithValue("@SQLevel2", acc.Text)
                    ElseIf strLevelsCurr.Length = 2 Then ' Get Level #03
                        ' Further down level
                        If .optCurrentYear.Checked Then
                            ' A two-part path fixes levels 1 and 2 and the item supplies level 3.
                            SQS += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3)"
                            If Not (.chkIncLower.Checked) Then SQS += "AND (tblCenters.strLvl4 IS NULL)"
                            SQS += " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) HAVING SUM(tblCenterEnt.decAmount) <> 0 ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)"
                        Else
                            SQS += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3)"
                            If Not (.chkIncLower.Checked) Then SQS += "AND (tblCentersLY.strLvl4 IS NULL)"
                            SQS += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) HAVING SUM(tblCenterEntLY.decAmount) <> 0 ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"
                        End If
                        SQ.CommandText = SQS
                        SQ.Parameters.AddWithValue("@SQAsAt", .dtpAsAt.Value)
                        SQ.Parameters.AddWithValue("@SQLevel1", strLevelsCurr(0))
                        SQ.Parameters.AddWithValue("@SQLevel2", strLevelsCurr(1))
                        SQ.Parameters.AddWithValue("@SQLevel3", acc.Text)
                    ElseIf strLevelsCurr.Length = 3 Then ' Get Level #04
                        ' Further down level
                        If .optCurrentYear.Checked Then
                            ' A three-part path fixes levels 1 to 3 and the item supplies level 4.
                            SQS += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4)"
                            If Not (.chkIncLower.Checked) Then SQS += "AND (tblCenters.strLvl5 IS NULL)"
                            SQS += " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) HAVING SUM(tblCenterEnt.decAmount) <> 0 ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)"
                        Else
                            SQS += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4)"
                            If Not (.chkIncLower.Checked) Then SQS += "AND (tblCentersLY.strLvl5 IS NULL)"
                            SQS += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) HAVING SUM(tblCenterEntLY.decAmount) <> 0 ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"
                        End If
                        SQ.CommandText = SQS
                        SQ.Parameters.AddWithValue("@SQAsAt", .dtpAsAt.Value)
                        SQ.Parameters.AddWithValue("@SQLevel1", strLevelsCurr(0))
                        SQ.Parameters.AddWithValue("@SQLevel2", strLevelsCurr(1))
                        SQ.Parameters.AddWithValue("@SQLevel3", strLevelsCurr(2))
                        SQ.Parameters.AddWithValue("@SQLevel4", acc.Text)
                    Else 'Get Level #05 (Lowest Level)
                        ' Any path of four or more parts lands here and only its first four parts
                        ' are used; there is no lower-level filter because level 5 is the deepest
                        ' column queried.
                        If .optCurrentYear.Checked Then
                            SQS += " AND (tblCenters.strLvl1 = @SQLevel1) AND (tblCenters.strLvl2 = @SQLevel2) AND (tblCenters.strLvl3 = @SQLevel3) AND (tblCenters.strLvl4 = @SQLevel4) AND (tblCenters.strLvl5 = @SQLevel5)"
                            SQS += " GROUP BY tblAccounts.intGLNumber, tblAccounts.strDesc, tblAccounts.intAccType, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) HAVING SUM(tblCenterEnt.decAmount) <> 0 ORDER BY tblAccounts.intGLNumber, DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)"
                        Else
                            SQS += " AND (tblCentersLY.strLvl1 = @SQLevel1) AND (tblCentersLY.strLvl2 = @SQLevel2) AND (tblCentersLY.strLvl3 = @SQLevel3) AND (tblCentersLY.strLvl4 = @SQLevel4) AND (tblCentersLY.strLvl5 = @SQLevel5)"
                            SQS += " GROUP BY tblAccountsLY.intGLNumber, tblAccountsLY.strDesc, tblAccountsLY.intAccType, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) HAVING SUM(tblCenterEntLY.decAmount) <> 0 ORDER BY tblAccountsLY.intGLNumber, DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"
                        End If
                        SQ.CommandText = SQS
                        SQ.Parameters.AddWithValue("@SQAsAt", .dtpAsAt.Value)
                        SQ.Parameters.AddWithValue("@SQLevel1", strLevelsCurr(0))
                        SQ.Parameters.AddWithValue("@SQLevel2", strLevelsCurr(1))
                        SQ.Parameters.AddWithValue("@SQLevel3", strLevelsCurr(2))
                        SQ.Parameters.AddWithValue("@SQLevel4", strLevelsCurr(3))
                        SQ.Parameters.AddWithValue("@SQLevel5", acc.Text)
                    End If
                End With
                ' The query columns are read by position: 0 GL number, 1 description, 2 account
                ' type, 3 year, 4 month, 5 summed amount.
                Using dr As SqlClient.SqlDataReader = SQ.ExecuteReader
                    Do While dr.Read
                        With ds.tblIncome.Rows.Add
                            ' Column 0 holds the selected item's text, which groups rows per
                            ' center in the dataset.
                            .Item(0) = acc.Text
                            .Item(1) = CInt(dr.Item(2))
                            ' Account label, for example GL number 4000 with description Sales
                            ' becomes "4000 Sales".
                            .Item(2) = CStr(dr.Item(0)) & " " & CStr(dr.Item(1))
                            ' Year and month are turned into the first day of that month, so every
                            ' row for a month carries the same date value.
                            .Item(3) = New Date(CInt(dr.Item(3)), CInt(dr.Item(4)), 1)
                            .Item(4) = CDec(dr.Item(5))
                        End With
                    Loop
                    ' The reader is closed before the next item's command runs on the same
                    ' connection, since a connection by default allows one open reader.
                    dr.Close()
                End Using
            Next

            ' An empty dataset is raised as an error so the Catch shows the message and reopens
            ' the options dialog instead of showing a blank report.
            If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            ' The data source is set before the parameters, and both report parameters must be
            ' filled or the viewer will prompt for them.
            cReport.SetDataSource(ds)
            'SET SUMMARY FIELDS
            Dim paramFields As New CrystalDecisions.Shared.ParameterValues
            paramFields.AddValue(mSysVariables.PL_CurrentCompanyName)
            'Set the Report parameter
            cReport.ParameterFields("CoName").CurrentValues = paramFields
            paramFields = New CrystalDecisions.Shared.ParameterValues
            ' AsAt shows the same cut-off date that bounded the queries through @SQAsAt.
            paramFields.AddValue(OptionsForm.dtpAsAt.Value)
            'Set the Report parameter
            cReport.ParameterFields("AsAt").CurrentValues = paramFields
            ' Only a fully built report reaches the viewer; on failure the previous report stays
            ' on screen.
            Me.CrystalReportViewer1.ReportSource = cReport
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Reopening the dialog lets the user change the options after an error; cancelling it
            ' there keeps any report already shown.
            btnRedo.PerformClick() : Exit Sub
        Finally
            ' Closing errors are swallowed so they cannot hide the outcome of the Try block.
            Try
                'TIDY UP DB
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The three Email handlers match the three Export handlers except for the third argument, True
    ''' here and False there, and all title the output as company name, a dash, then this form's
    ''' caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub
    ''' <summary>
    ''' Export counterpart of the PDF email handler, passing False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

End Class
