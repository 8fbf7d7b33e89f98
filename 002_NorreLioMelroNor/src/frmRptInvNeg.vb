' Shows a Crystal Reports view of inventory tracking lines with nonzero cost of goods sold within
' a chosen date range, either summed per part or listed line by line. On load the form calls
' RefreshForm. With no options stored yet, RefreshForm hands off to btnRedo, which shows the
' options dialog and calls RefreshForm again after OK. RefreshForm builds a parameterized query
' from the dialog's choices, fills a typed dataset, binds it to a new report document and puts
' that document in the viewer. OptionsForm, the two report documents and the connection cn are
' shared by these methods, and cn is opened and closed on each refresh. The email and export menu
' items pass whatever the viewer currently shows to clExportReports.
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptInvNeg

    'Holds report documents
    Dim cReport As crInvNeg
    ''' <summary>
    ''' cReport backs the summary layout and cReportDT the line-by-line layout. RefreshForm replaces
    ''' only the one the chosen option needs and leaves the other as it was, so both can be open at
    ''' once until the form closes.
    ''' </summary>
    Dim cReportDT As crInvNegDT

    ''' <summary>
    ''' Stays Nothing until the first OK in the options dialog. After that, btnRedo reshows the same
    ''' dialog instance and RefreshForm reads from it, so the user's last choices carry over between
    ''' runs.
    ''' </summary>
    Dim OptionsForm As frmRptInvNegSet

    ''' <summary>
    ''' Releases both report documents and the viewer when the form closes. Any error here is
    ''' swallowed, so a failing Close never stops the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            'Clear the report files and reader
            If cReport IsNot Nothing Then cReport.Close()
            If cReportDT IsNot Nothing Then cReportDT.Close()
            CrystalReportViewer1.Dispose()

            ' Pending finalizers run first and a full collection follows, so the report objects
            ' closed above are reclaimed now instead of at some later collection.
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch

        End Try
    End Sub
    ''' <summary>
    ''' Restores the main window if it is minimized and raises it, leaving this report open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub
    ''' <summary>
    ''' Shows the options dialog and rebuilds the report on OK. RefreshForm also comes here when no
    ''' options exist yet and after any failed refresh, so cancelling is how the user leaves that
    ''' retry cycle.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRedo.Click


        'Call the options form
        Dim ofrm As frmRptInvNegSet
        ' Reusing the stored dialog keeps the earlier selections; a new dialog is built only
        ' before the first OK.
        If OptionsForm Is Nothing Then ofrm = New frmRptInvNegSet Else ofrm = OptionsForm
        If ofrm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            ' On cancel the form closes when nothing usable exists: either options were never
            ' accepted (first load) or the viewer holds no report because every attempt failed.
            ' Otherwise the report already shown stays.
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then Me.Close()
            Exit Sub
        End If

        ' The current documents are captured before RefreshForm overwrites cReport or cReportDT,
        ' so the replaced ones can still be closed afterwards.
        Dim oldReport As crInvNeg = cReport
        Dim oldReportDT As crInvNegDT = cReportDT

        'Pass the form's option to the global options form
        OptionsForm = ofrm

        'Refresh the form
        RefreshForm()

        'Clean up the report..
        Try
            ' Previous report documents are released after RefreshForm, and only when the viewer
            ' no longer shows them, so a failed refresh keeps the report already shown.
            If oldReport IsNot Nothing AndAlso CrystalReportViewer1.ReportSource IsNot oldReport Then oldReport.Close()
            If oldReportDT IsNot Nothing AndAlso CrystalReportViewer1.ReportSource IsNot oldReportDT Then oldReportDT.Close()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch

        End Try
    End Sub

    ''' <summary>
    ''' Hides the viewer logo and recolors its toolbar strips, then calls RefreshForm. Because
    ''' OptionsForm is still Nothing at load, that call opens the options dialog first. Styling
    ''' errors are ignored so the report still loads.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'So that lil ol' Crystal Logo doesn't display, loop through the controls to color the toolbar
            CrystalReportViewer1.ShowLogo = False
            For Each c As Control In CrystalReportViewer1.Controls
                If TypeOf c Is ToolStrip Then c.BackColor = Color.FromArgb(207, 219, 224)
            Next

        Catch

        End Try

        'Display the viewer with current options
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Builds and shows the report from the current options. Called without options, it defers to
    ''' btnRedo, which calls back here after OK. Each branch runs one query, copies the rows into a
    ''' typed dataset, binds that dataset to a fresh report document, sets the report parameters and
    ''' gives the document to the viewer.
    ''' </summary>
    Public Sub RefreshForm()

        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        ' Any failure, including an empty result, shows the error dialog and reopens the options.
        ' The Finally block closes the connection either way.
        Try

            'Open connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Show the report requested - Summary
            If OptionsForm.optSummary.Checked Then
                'Create report object
                cReport = New crInvNeg
                'Load data set
                Dim ds As New dsInvNeg
                'Create a command object
                Dim cmd As New SqlClient.SqlCommand

                'Set the connection
                cmd.Connection = cn
                'Set the SQL string
                Dim SQLstring As String
                '-----------------------Information regarding the current inventory levels-----------------------------------------
                SQLstring = "SELECT tblInvTrackingDT.strPartNumber,(SELECT strDesc FROM " & _
                                "tblInv WHERE strPartNumber = tblInvTrackingDT.strPartNumber) AS INVDESC, " & _
                                "ISNULL(SUM(tblInvTrackingDT.decQtyIn),0),ISNULL(SUM(tblInvTrackingDT.decValueIn),0), " & _
                                "ISNULL(SUM(tblInvTrackingDT.decCOGS),0) FROM tblInvTracking INNER JOIN " & _
                                "tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                "WHERE (tblInvTracking.intModule <> 2) AND (tblInvTracking.intModule <> 7) AND " & _
                                "(tblInvTracking.intModule <> 8) AND (tblInvTrackingDT.decCOGS <> 0) AND (tblInvTrackingDT.bitService = 0) AND " & _
                                "(tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND"

                ' The base query ends in AND, so exactly one of these four branches appends a
                ' parenthesized filter. Which branch runs depends on the checked option, and the
                ' lvwItems text is then matched as account sets, GL account numbers, categories or
                ' part numbers.
                If OptionsForm.optAcctSets.Checked Then
                    SQLstring += " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                    If OptionsForm.lvwItems.Items.Count <> OptionsForm.lvwItems.SelectedItems.Count Then
                        'If the # of items = the # of selected items in the listview then do not use parameter passing.
                        For Each Item As ListViewItem In OptionsForm.lvwItems.SelectedItems
                            ' Each selected item gets its own parameter, named from its position
                            ' in the full list. For example, items at indices 0 and 3 give
                            ' @SQAcctSet0 and @SQAcctSet3, so the names never collide and the item
                            ' text goes in only as a parameter value.
                            SQLstring += " tblInv.strAcctSet = @SQAcctSet" & Item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQAcctSet" & Item.Index, Item.Text)
                        Next
                        ' Drops the trailing " OR " (four characters): "... = @SQAcctSet0 OR
                        ' tblInv.strAcctSet = @SQAcctSet3 OR " ends as "... = @SQAcctSet3".
                        SQLstring = Mid(SQLstring, 1, Len(SQLstring) - 4)
                    Else
                        ' With every item selected, a pattern matching any non-null account set
                        ' stands in for the list of parameters, and the SQL stays complete.
                        SQLstring += " tblInv.strAcctSet LIKE '%%'"
                    End If
                    ' Closes both the IN subquery and the filter's outer parenthesis.
                    SQLstring += ")) "
                ElseIf OptionsForm.optAssets.Checked Then
                    ' Selects parts whose account set's asset GL account is among the selected
                    ' numbers, reached through tblAccountSets.intGLAsset joined to tblAccounts.
                    SQLstring += " (tblInvTrackingDT.strPartNumber IN (SELECT tblInv.strPartNumber" _
                        & " FROM tblInv INNER JOIN" _
                        & " tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN" _
                        & " tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"

                    If OptionsForm.lvwItems.Items.Count <> OptionsForm.lvwItems.SelectedItems.Count Then
                        For Each Item As ListViewItem In OptionsForm.lvwItems.SelectedItems
                            SQLstring += " tblAccounts.intGLNumber = @SQGLNumber" & Item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQGLNumber" & Item.Index, Item.Text)
                        Next
                        SQLstring = Mid(SQLstring, 1, Len(SQLstring) - 4)
                    Else
                        ' Same all-selected shortcut as for account sets, applied to the GL number
                        ' column.
                        SQLstring += " tblAccounts.intGLNumber LIKE '%%'"
                    End If
                    SQLstring += ")) "
                ElseIf OptionsForm.optCategory.Checked Then
                    ' The category filter works the same way, matching tblInv.strCategory through
                    ' the same kind of IN subquery.
                    SQLstring += " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                    If OptionsForm.lvwItems.Items.Count <> OptionsForm.lvwItems.SelectedItems.Count Then
                        'If the # of items = the # of selected items in the listview then do not use parameter passing.
                        For Each Item As ListViewItem In OptionsForm.lvwItems.SelectedItems
                            SQLstring += " strCategory = @SQCategory" & Item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQCategory" & Item.Index, Item.Text)
                        Next
                        SQLstring = Mid(SQLstring, 1, Len(SQLstring) - 4)
                    Else
                        SQLstring += " strCategory LIKE '%%'"
                    End If
                    SQLstring += ")) "
                Else
                    ' The part-number filter compares the tracking column directly with no
                    ' subquery, so only one parenthesis is opened and closed.
                    SQLstring += " ("
                    'As long as not all of the parameters are selected 
                    If OptionsForm.lvwItems.Items.Count <> OptionsForm.lvwItems.SelectedItems.Count Then
                        'If the # of items = the # of selected items in the listview then do not use parameter passing.
                        For Each Item As ListViewItem In OptionsForm.lvwItems.SelectedItems
                            SQLstring += "tblInvTrackingDT.strPartNumber = @SQPartNumber" & Item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQPartNumber" & Item.Index, Item.Text)
                        Next
                        SQLstring = Mid(SQLstring, 1, Len(SQLstring) - 4)
                    Else
                        SQLstring += "tblInvTrackingDT.strPartNumber LIKE '%%'"
                    End If
                    SQLstring += ") "
                End If

                ' Grouping by part number alone is enough, because the description comes from a
                ' subquery correlated on that column and the other three columns are aggregates.
                ' ISNULL turns an empty sum into 0, so the CDec conversions below get a number.
                SQLstring += " GROUP BY tblInvTrackingDT.strPartNumber"
                ' PL_InvSortDescription switches the sort to description first, with part number
                ' breaking ties. ORDER BY may use the INVDESC alias.
                If Not PL_InvSortDescription Then
                    SQLstring += " ORDER BY tblInvTrackingDT.strPartNumber"
                Else
                    SQLstring += " ORDER BY INVDESC, tblInvTrackingDT.strPartNumber"
                End If


                'Set the command string
                cmd.CommandText = SQLstring
                ' The date bounds are added after the filter parameters. Their order does not
                ' matter because SqlClient matches parameters by name. BETWEEN includes both the
                ' start and the finish values.
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                'Execute the reader
                Using objReader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    ' Columns are read by position, in SELECT order: part, description, quantity
                    ' in, value in, cost of goods sold.
                    Do While objReader.Read
                        'Add row to the data set
                        With ds.tblInvCorrections.Rows.Add
                            .Item(0) = CStr(objReader.Item(0))
                            .Item(1) = CStr(objReader.Item(1))
                            .Item(2) = CDec(objReader.Item(2))
                            .Item(3) = CDec(objReader.Item(3))
                            .Item(4) = CDec(objReader.Item(4))
                        End With
                    Loop
                    'Clean up
                    objReader.Close()
                End Using


                'Throw an exception if the recordset is empty
                If ds.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")


                'Assign data set to report
                cReport.SetDataSource(ds)

                'Pass the paramters
                Dim CNP As New CrystalDecisions.Shared.ParameterValues
                ' The report expects parameter fields named CoName, StartDate and FinishDate. Each
                ' gets one value, taken from the company name and the two date pickers.
                CNP.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = CNP
                Dim SQ1 As New CrystalDecisions.Shared.ParameterValues
                SQ1.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = SQ1
                Dim SQ2 As New CrystalDecisions.Shared.ParameterValues
                SQ2.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("FinishDate").CurrentValues = SQ2

                'And assign the report to the viewer
                CrystalReportViewer1.ReportSource = cReport

            Else

                'Open connection
                If cn.State <> ConnectionState.Open Then cn.Open()

                'Create report object
                cReportDT = New crInvNegDT
                'Load data set
                Dim ds As New dsInvNegDT
                'Create a command object
                Dim cmd As New SqlClient.SqlCommand

                'Set the connection
                cmd.Connection = cn
                'Set the SQL string
                Dim SQLstring As String
                '-----------------------Information regarding the current inventory levels-----------------------------------------
                SQLstring = "SELECT tblInvTrackingDT.strPartNumber,(SELECT strDesc FROM " & _
                                "tblInv WHERE strPartNumber = tblInvTrackingDT.strPartNumber) AS INVDESC, " & _
                                "tblInvTracking.dteJournalDate, tblInvTracking.strSource, tblInvTrackingDT.strLocName, " & _
                                "tblInvTrackingDT.decQtyIn, tblInvTrackingDT.decValueIn, " & _
                                "tblInvTrackingDT.decCOGS FROM tblInvTracking INNER JOIN " & _
                                "tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                "WHERE (tblInvTracking.intModule <> 2) AND (tblInvTracking.intModule <> 7) AND " & _
                                "(tblInvTracking.intModule <> 8) AND (tblInvTrackingDT.decCOGS <> 0) AND (tblInvTrackingDT.bitService = 0) AND " & _
                                "(tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND"

                ' The detail filter clauses repeat the summary branch exactly, so a change to one
                ' must be mirrored in the other. Only the select list, the absence of grouping and
                ' the sort differ.
                If OptionsForm.optAcctSets.Checked Then
                    SQLstring += " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                    If OptionsForm.lvwItems.Items.Count <> OptionsForm.lvwItems.SelectedItems.Count Then
                        'If the # of items = the # of selected items in the listview then do not use parameter passing.
                        For Each Item As ListViewItem In OptionsForm.lvwItems.SelectedItems
                            SQLstring += " tblInv.strAcctSet = @SQAcctSet" & Item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQAcctSet" & Item.Index, Item.Text)
                        Next
                        SQLstring = Mid(SQLstring, 1, Len(SQLstring) - 4)
                    Else
                        SQLstring += " tblInv.strAcctSet LIKE '%%'"
                    End If
                    SQLstring += ")) "
                ElseIf OptionsForm.optAssets.Checked Then
                    SQLstring += " (tblInvTrackingDT.strPartNumber IN (SELECT tblInv.strPartNumber" _
                        & " FROM tblInv INNER JOIN" _
                        & " tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN" _
                        & " tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"

                    If OptionsForm.lvwItems.Items.Count <> OptionsForm.lvwItems.SelectedItems.Count Then
                        For Each Item As ListViewItem In OptionsForm.lvwItems.SelectedItems
                            SQLstring += " tblAccounts.intGLNumber = @SQGLNumber" & Item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQGLNumber" & Item.Index, Item.Text)
                        Next
                        SQLstring = Mid(SQLstring, 1, Len(SQLstring) - 4)
                    Else
                        SQLstring += " tblAccounts.intGLNumber LIKE '%%'"
                    End If
                    SQLstring += ")) "
                ElseIf OptionsForm.optCategory.Checked Then
                    SQLstring += " (tblInvTrackingDT.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                    If OptionsForm.lvwItems.Items.Count <> OptionsForm.lvwItems.SelectedItems.Count Then
                        'If the # of items = the # of selected items in the listview then do not use parameter passing.
                        For Each Item As ListViewItem In OptionsForm.lvwItems.SelectedItems
                            SQLstring += " strCategory = @SQCategory" & Item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQCategory" & Item.Index, Item.Text)
                        Next
                        SQLstring = Mid(SQLstring, 1, Len(SQLstring) - 4)
                    Else
                        SQLstring += " strCategory LIKE '%%'"
                    End If
                    SQLstring += ")) "
                Else
                    SQLstring += " ("
                    'As long as not all of the parameters are selected 
                    If OptionsForm.lvwItems.Items.Count <> OptionsForm.lvwItems.SelectedItems.Count Then
                        'If the # of items = the # of selected items in the listview then do not use parameter passing.
                        For Each Item As ListViewItem In OptionsForm.lvwItems.SelectedItems
                            SQLstring += "tblInvTrackingDT.strPartNumber = @SQPartNumber" & Item.Index & " OR "
                            cmd.Parameters.AddWithValue("@SQPartNumber" & Item.Index, Item.Text)
                        Next
                        SQLstring = Mid(SQLstring, 1, Len(SQLstring) - 4)
                    Else
                        SQLstring += "tblInvTrackingDT.strPartNumber LIKE '%%'"
                    End If
                    SQLstring += ") "
                End If
                ' Detail lines are ordered by part, then journal date, then source. The
                ' description sort setting is not applied in this layout.
                SQLstring += " ORDER BY tblInvTrackingDT.strPartNumber, tblInvTracking.dteJournalDate, tblInvTracking.strSource"


                'Set the command string
                cmd.CommandText = SQLstring
                cmd.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                cmd.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                'Execute the reader
                Using objReader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    ' Eight columns by position: part, description, journal date, source, location
                    ' name, quantity in, value in, cost of goods sold.
                    Do While objReader.Read
                        'Add row to the data set
                        With ds.tblInvCorrections.Rows.Add
                            .Item(0) = CStr(objReader.Item(0))
                            .Item(1) = CStr(objReader.Item(1))
                            .Item(2) = CDate(objReader.Item(2))
                            .Item(3) = CStr(objReader.Item(3))
                            .Item(4) = CStr(objReader.Item(4))
                            .Item(5) = CDec(objReader.Item(5))
                            .Item(6) = CDec(objReader.Item(6))
                            .Item(7) = CDec(objReader.Item(7))
                        End With
                    Loop
                    'Clean up
                    objReader.Close()
                End Using


                'Throw an exception if the recordset is empty
                If ds.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")


                'Assign data set to report
                cReportDT.SetDataSource(ds)

                'Pass the paramters
                Dim CNP As New CrystalDecisions.Shared.ParameterValues
                ' The same three report parameters as the summary layout, set here on cReportDT.
                CNP.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = CNP
                Dim SQ1 As New CrystalDecisions.Shared.ParameterValues
                SQ1.AddValue(OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = SQ1
                Dim SQ2 As New CrystalDecisions.Shared.ParameterValues
                SQ2.AddValue(OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("FinishDate").CurrentValues = SQ2

                'And assign the report to the viewer
                CrystalReportViewer1.ReportSource = cReportDT

            End If

        Catch ex As Exception
            ' After the error dialog, btnRedo reopens the options with the previous selections.
            ' That nests another RefreshForm call inside this one until a run succeeds or the user
            ' cancels.
            mSystemVariables.ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            ' Closing has its own Try, so an error there is ignored and does not replace the
            ' outcome of the refresh.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try


    End Sub

    ''' <summary>
    ''' The email items pass True as the third argument to the export helper, and the matching
    ''' export items below pass False. The title is the company name and this window's caption,
    ''' joined by " - ".
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Exports whichever document the viewer shows at the moment, summary or detail.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    ''' <summary>
    ''' Typed wrapper over CollectionBase for clInvDetailItem entries. The indexer returns the
    ''' untyped inner list entry as that type.
    ''' </summary>
    Friend Class clInvDetail
        Inherits CollectionBase

        Public Sub Add(ByVal Entry As clInvDetailItem)
            InnerList.Add(Entry)
        End Sub

        Default Public ReadOnly Property Entry(ByVal Index As Integer) As clInvDetailItem
            Get
                ' An index outside 0 to Count - 1 throws from the inner list.
                Return InnerList.Item(Index)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Plain holder for one part's figures, laid out as in the column header below.
    ''' </summary>
    Friend Class clInvDetailItem
        '============================================================================================================
        'PartNumber  ||  Description  ||  Open Qty  ||  Open Value
        '============================================================================================================
        Public PartNumber As String
        Public Description As String
        Public OpenQty As Decimal
        Public OpenValue As Decimal
    End Class

End Class
