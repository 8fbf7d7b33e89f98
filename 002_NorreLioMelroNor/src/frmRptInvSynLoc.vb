' Builds an inventory report for a single location by querying SQL Server through the shared
' connection cn, filling a typed dataset and binding it to a Crystal report document shown in the
' viewer. Load calls RefreshForm. While no options form is stored, RefreshForm hands control to
' btnRedo, which shows the setup dialog and calls RefreshForm again once the dialog is accepted.
' RefreshForm takes one of two query paths: current balances from tblInvExt, or balances as at a
' chosen date rebuilt from opening figures plus tracking rows. The menu handlers pass whatever
' report the viewer holds to clExportReports.
Imports NorreLio.Obberen.Common.Settings
Public Class frmRptInvSynLoc

    ''' <summary>
    ''' Setup dialog kept after it is first accepted, so later runs reopen it with the earlier
    ''' choices. While it is Nothing, both RefreshForm and btnRedo treat the window as not yet
    ''' configured.
    ''' </summary>
    Private OptionsForm As frmRptInvSynLocSetup
    ''' <summary>
    ''' Document most recently created by RefreshForm. It can differ from the viewer's ReportSource
    ''' when a refresh fails after the new document was created.
    ''' </summary>
    Private cReport As crInvSynSum

    ''' <summary>
    ''' Releases the report document and the viewer before forcing a collection. Any exception is
    ''' swallowed, so a failure here does not stop the form from closing.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If Me.cReport IsNot Nothing Then
                cReport.Close()
            End If
            Me.CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch : End Try
    End Sub

    ''' <summary>
    ''' Leaves this report open and only restores the main window if it is minimized, then brings it
    ''' to the front.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the setup dialog, reusing the stored one when there is one. Cancelling keeps the
    ''' current report, unless nothing has been configured or shown yet; in that case the window
    ''' closes instead of staying empty.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click

        Dim dlg As frmRptInvSynLocSetup

        If Me.OptionsForm Is Nothing Then
            dlg = New frmRptInvSynLocSetup
        Else
            dlg = Me.OptionsForm
        End If

        ' Cancel path. On the very first run OptionsForm is Nothing, so cancelling closes the
        ' window.
        If Not dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If Me.OptionsForm Is Nothing Or Me.CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
                Exit Sub
            End If
        Else
            ' Captured before RefreshForm replaces cReport, so the previous document can still be
            ' released or restored afterwards.
            Dim oldReport As crInvSynSum = Me.cReport
            ' Stored before the refresh, so RefreshForm's guard passes and it reads this dialog's
            ' controls.
            Me.OptionsForm = dlg
            Me.RefreshForm()
            Try
                ' The previous report document is closed once the viewer no longer shows it. If the
                ' viewer still shows it, the unused new document is closed and the previous one kept.
                If oldReport IsNot Nothing AndAlso Me.CrystalReportViewer1.ReportSource IsNot oldReport Then
                    oldReport.Close()
                ElseIf oldReport IsNot Nothing AndAlso Me.cReport IsNot oldReport Then
                    If Me.cReport IsNot Nothing Then Me.cReport.Close()
                    Me.cReport = oldReport
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch : End Try
        End If

    End Sub

    ''' <summary>
    ''' Styling errors are ignored, so a viewer layout problem cannot stop the report from loading.
    ''' On first load RefreshForm finds no options and opens the setup dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Try setting the backcolor of the toolstrip to the default color
        Try

            ' Hide the Logo
            CrystalReportViewer1.ShowLogo = False

            'Get the toolstrip
            For Each ctr As Control In Me.CrystalReportViewer1.Controls
                If TypeOf ctr Is ToolStrip Then
                    ctr.BackColor = Color.FromArgb(207, 219, 224)
                End If
            Next
        Catch : End Try
        Me.RefreshForm()

    End Sub

    ''' <summary>
    ''' Rebuilds the report from the stored options. Errors are shown and the setup dialog is
    ''' reopened. If that dialog is accepted, RefreshForm runs again nested inside this handler, so
    ''' the user keeps retrying until a query succeeds or they cancel.
    ''' </summary>
    Public Sub RefreshForm()

        ' Nothing to query without options. btnRedo calls back into this method if the dialog is
        ' accepted.
        If Me.OptionsForm Is Nothing Then
            Me.btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' Opened only when needed. The Finally block closes it whatever the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Checked means current balances; otherwise balances are rebuilt as at the dialog's
            ' date.
            If OptionsForm.optCurrent.Checked Then

                ' cReport is replaced before any data is read. If a later step throws, it no
                ' longer matches the viewer's source, and btnRedo compares the two afterwards.
                Me.cReport = New crInvSynSum
                Dim ds As New dsInvSynSum

                Dim cmdInvData As New SqlClient.SqlCommand
                cmdInvData.Connection = cn
                ' Only items of type 1 with a non-zero on-hand quantity at the chosen location are
                ' read. The text ends in AND, so exactly one parenthesised filter group from the
                ' branches below must follow.
                Dim strSQL1 As String = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decAvail, tblInvExt.decAlloc, tblInvExt.decOnHand, tblInvExt.decValue FROM tblInvExt INNER JOIN tblInv ON tblInvExt.strPartNumber = tblInv.strPartNumber WHERE (tblInv.intType = 1) AND (tblInvExt.decOnHand <> 0) AND (tblInvExt.strLocName = @SQLocation) AND"

                With OptionsForm

                    'Setup Filter
                    If .optAcctSets.Checked Then
                        ' When only some list items are selected, one equality per selected item
                        ' is OR-ed together. Each parameter name carries the item's Index so the
                        ' names stay unique. Selecting items 0 and 3 gives "( tblInv.strAcctSet =
                        ' @SQAcctSet0 OR  tblInv.strAcctSet = @SQAcctSet3) ".
                        strSQL1 = strSQL1 & "("
                        ' Equal counts mean every item is selected, so a single LIKE '%%' clause
                        ' stands in for listing each value.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each eItem As ListViewItem In .lvwItems.SelectedItems
                                strSQL1 = strSQL1 & " tblInv.strAcctSet = @SQAcctSet" & eItem.Index & " OR "
                                cmdInvData.Parameters.AddWithValue("@SQAcctSet" & eItem.Index, eItem.Text)
                            Next
                            ' Removes the four characters of the trailing " OR " left by the last
                            ' pass of the loop.
                            strSQL1 = Mid(strSQL1, 1, Len(strSQL1) - 4)
                        Else
                            strSQL1 = strSQL1 & " tblInv.strAcctSet LIKE '%%'"
                        End If
                        strSQL1 = strSQL1 & ") "

                    ElseIf .optAssets.Checked Then
                        ' Keeps parts whose account set's GL asset account matches a selected GL
                        ' number. The subquery opened here is why two closing brackets are
                        ' appended afterwards.
                        strSQL1 = strSQL1 & " (tblInv.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each eItem As ListViewItem In .lvwItems.SelectedItems
                                strSQL1 = strSQL1 & " tblAccounts.intGLNumber = @SQGLNumber" & eItem.Index & " OR "
                                cmdInvData.Parameters.AddWithValue("@SQGLNumber" & eItem.Index, eItem.Text)
                            Next
                            strSQL1 = Mid(strSQL1, 1, Len(strSQL1) - 4)
                        Else
                            strSQL1 = strSQL1 & " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        strSQL1 = strSQL1 & ")) "

                    ElseIf .optCategory.Checked Then
                        strSQL1 = strSQL1 & " ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each eItem As ListViewItem In .lvwItems.SelectedItems
                                strSQL1 = strSQL1 & " tblInv.strCategory = @SQCategory" & eItem.Index & " OR "
                                cmdInvData.Parameters.AddWithValue("@SQCategory" & eItem.Index, eItem.Text)
                            Next
                            strSQL1 = Mid(strSQL1, 1, Len(strSQL1) - 4)
                        Else
                            strSQL1 = strSQL1 & " tblInv.strCategory LIKE '%%'"
                        End If
                        strSQL1 = strSQL1 & ") "

                    Else
                        ' Fallback when no other grouping option is checked: filter on the part
                        ' numbers themselves, using the same selection pattern.
                        strSQL1 = strSQL1 & " ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each eItem As ListViewItem In .lvwItems.SelectedItems
                                strSQL1 = strSQL1 & "tblInv.strPartNumber = @SQPartNumber" & eItem.Index & " OR "
                                cmdInvData.Parameters.AddWithValue("@SQPartNumber" & eItem.Index, eItem.Text)
                            Next
                            strSQL1 = Mid(strSQL1, 1, Len(strSQL1) - 4)
                        Else
                            strSQL1 = strSQL1 & "tblInv.strPartNumber LIKE '%%'"
                        End If
                        strSQL1 = strSQL1 & ") "
                    End If

                End With

                'Order By Part Number or Description?
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL1 = strSQL1 & "ORDER BY tblInv.strPartNumber"
                Else
                    strSQL1 = strSQL1 & "ORDER BY tblInv.strDesc"
                End If

                cmdInvData.CommandText = strSQL1
                ' Added after the filter parameters. SqlClient binds parameters by name, so the
                ' order in which they are added does not matter.
                cmdInvData.Parameters.AddWithValue("@SQLocation", Me.OptionsForm.cboLocation.Text)

                Using dr As SqlClient.SqlDataReader = cmdInvData.ExecuteReader
                    Dim dRow As DataRow
                    While dr.Read
                        ' Rows.Add() with no arguments adds a blank row and returns it. The
                        ' columns are then filled by position: part, description, available,
                        ' allocated, on hand, unit cost and value.
                        dRow = ds.tblInvSyn.Rows.Add()

                        dRow.Item(0) = CStr(dr(0))
                        dRow.Item(1) = CStr(dr(1))
                        ' Reader columns 2 to 4 line up with dataset columns 2 to 4 because the
                        ' SELECT lists them in the same order.
                        For i As Integer = 2 To 4
                            dRow.Item(i) = CType(dr(i), Decimal)
                        Next

                        ' Unit cost is value divided by on-hand, rounded to two places: 125.50 / 3
                        ' = 41.8333 gives 41.83. Math.Round rounds midpoints to even, so 2.125
                        ' gives 2.12. The zero guard leaves the cost at 0 instead of dividing by
                        ' zero.
                        Dim InvValue As Decimal = dr(5)
                        Dim OnHand As Decimal = dr(4)
                        Dim UnitCost As Decimal = 0
                        If OnHand <> 0 Then
                            UnitCost = InvValue / OnHand
                            UnitCost = Math.Round(UnitCost, 2)
                        End If

                        dRow.Item(5) = UnitCost
                        dRow.Item(6) = CType(dr(5), Decimal)
                    End While
                    dr.Close()
                End Using

                'The total no of rows returned -eg Table(0)
                If ds.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                ' The parameter names CoName and ReportPara must match the parameter fields
                ' defined in the report.
                Me.cReport.SetDataSource(ds)

                Dim PV_CoName As New CrystalDecisions.Shared.ParameterValues
                PV_CoName.AddValue(mSysVariables.PL_CurrentCompanyName)
                Me.cReport.ParameterFields("CoName").CurrentValues = PV_CoName

                Dim PV As New CrystalDecisions.Shared.ParameterValues
                PV.AddValue("by Location: " & Me.OptionsForm.cboLocation.Text & " (Current)")
                Me.cReport.ParameterFields("ReportPara").CurrentValues = PV

                ' Assigned only after every earlier step succeeds, so on any failure the viewer
                ' keeps showing the previous report.
                Me.CrystalReportViewer1.ReportSource = cReport

            Else
                Me.cReport = New crInvSynSum
                Dim ds As New dsInvSynSum

                Dim cmdInvData As New SqlClient.SqlCommand
                cmdInvData.Connection = cn

                ' Quantity is the opening quantity plus all tracking quantities for the same part
                ' and location with journal dates on or before the as-at date, and value is built
                ' the same way. ISNULL(SUM(...),0) makes parts without tracking rows fall back to
                ' their opening figures. The WHERE clause repeats both subqueries and drops rows
                ' whose quantity total plus value total equals zero.
                Dim strSQL2 As String = "SELECT MasterTable.strPartNumber, MasterTable.strDesc, " & _
                    "SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)), " & _
                    "SlaveTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) " & _
                    "FROM tblInv as MasterTable INNER JOIN tblInvExt as SlaveTable ON MasterTable.strPartNumber = SlaveTable.strPartNumber WHERE (MasterTable.intType = 1) AND (SlaveTable.strLocName = @SQLocation) " & _
                    "AND (SlaveTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) + " & _
                    "SlaveTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate <= @SQAsAtDate) AND (tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber) AND (tblInvTrackingDT.strLocName = SlaveTable.strLocName)) <> 0) AND"

                ' Same four filter groups as the current path, with the outer table under its
                ' MasterTable alias.
                With OptionsForm
                    'Setup Filter
                    If .optAcctSets.Checked Then
                        strSQL2 = strSQL2 & "("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each eItem As ListViewItem In .lvwItems.SelectedItems
                                strSQL2 = strSQL2 & " MasterTable.strAcctSet = @SQAcctSet" & eItem.Index & " OR "
                                cmdInvData.Parameters.AddWithValue("@SQAcctSet" & eItem.Index, eItem.Text)
                            Next
                            strSQL2 = Mid(strSQL2, 1, Len(strSQL2) - 4)
                        Else
                            strSQL2 = strSQL2 & " MasterTable.strAcctSet LIKE '%%'"
                        End If
                        strSQL2 = strSQL2 & ") "

                    ElseIf .optAssets.Checked Then
                        strSQL2 = strSQL2 & " (MasterTable.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each eItem As ListViewItem In .lvwItems.SelectedItems
                                strSQL2 = strSQL2 & " tblAccounts.intGLNumber = @SQGLNumber" & eItem.Index & " OR "
                                cmdInvData.Parameters.AddWithValue("@SQGLNumber" & eItem.Index, eItem.Text)
                            Next
                            strSQL2 = Mid(strSQL2, 1, Len(strSQL2) - 4)
                        Else
                            strSQL2 = strSQL2 & " tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        strSQL2 = strSQL2 & ")) "

                    ElseIf .optCategory.Checked Then
                        strSQL2 = strSQL2 & " ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each eItem As ListViewItem In .lvwItems.SelectedItems
                                strSQL2 = strSQL2 & " MasterTable.strCategory = @SQCategory" & eItem.Index & " OR "
                                cmdInvData.Parameters.AddWithValue("@SQCategory" & eItem.Index, eItem.Text)
                            Next
                            strSQL2 = Mid(strSQL2, 1, Len(strSQL2) - 4)
                        Else
                            strSQL2 = strSQL2 & " MasterTable.strCategory LIKE '%%'"
                        End If
                        strSQL2 = strSQL2 & ") "

                    Else
                        strSQL2 = strSQL2 & " ("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each eItem As ListViewItem In .lvwItems.SelectedItems
                                strSQL2 = strSQL2 & "MasterTable.strPartNumber = @SQPartNumber" & eItem.Index & " OR "
                                cmdInvData.Parameters.AddWithValue("@SQPartNumber" & eItem.Index, eItem.Text)
                            Next
                            strSQL2 = Mid(strSQL2, 1, Len(strSQL2) - 4)
                        Else
                            strSQL2 = strSQL2 & "MasterTable.strPartNumber LIKE '%%'"
                        End If
                        strSQL2 = strSQL2 & ") "
                    End If

                End With

                'Order By Part Number or Description?
                If mSystemVariables.PL_InvSortDescription = False Then
                    strSQL2 = strSQL2 & "ORDER BY MasterTable.strPartNumber"
                Else
                    strSQL2 = strSQL2 & "ORDER BY MasterTable.strDesc"
                End If

                cmdInvData.CommandText = strSQL2
                cmdInvData.Parameters.AddWithValue("@SQLocation", OptionsForm.cboLocation.Text)
                ' The as-at date occurs several times in the query text, but one named parameter
                ' serves every occurrence.
                cmdInvData.Parameters.AddWithValue("@SQAsAtDate", OptionsForm.dtpAsAt.Value)

                Using dr As SqlClient.SqlDataReader = cmdInvData.ExecuteReader
                    Dim dRow As DataRow
                    While dr.Read
                        dRow = ds.tblInvSyn.Rows.Add()

                        dRow.Item(0) = CStr(dr(0))
                        dRow.Item(1) = CStr(dr(1))
                        'Available and Alloc will always be zero
                        dRow.Item(2) = 0D
                        dRow.Item(3) = 0D
                        ' In this path reader column 2 is the rebuilt quantity and column 3 the
                        ' rebuilt value, so the reader indexes differ from the current path.
                        dRow.Item(4) = CType(dr(2), Decimal)

                        ' Same unit-cost rule as the current path, applied to the rebuilt value
                        ' and quantity.
                        Dim InvValue As Decimal = dr(3)
                        Dim OnHand As Decimal = dr(2)
                        Dim UnitCost As Decimal = 0
                        If OnHand <> 0 Then
                            UnitCost = InvValue / OnHand
                            UnitCost = Math.Round(UnitCost, 2)
                        End If

                        dRow.Item(5) = UnitCost
                        dRow.Item(6) = CType(dr(3), Decimal)
                    End While
                    dr.Close()
                End Using

                'The total no of rows returned -eg Table(0)
                If ds.Tables(0).Rows.Count = 0 Then Throw New Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

                Me.cReport.SetDataSource(ds)

                Dim PV_CoName As New CrystalDecisions.Shared.ParameterValues
                PV_CoName.AddValue(mSysVariables.PL_CurrentCompanyName)
                Me.cReport.ParameterFields("CoName").CurrentValues = PV_CoName

                Dim PV As New CrystalDecisions.Shared.ParameterValues
                ' The heading shows the as-at date in short date format and notes that available
                ' and allocated figures are left out.
                PV.AddValue("by Location: " & Me.OptionsForm.cboLocation.Text & " (As At: " & Format(Me.OptionsForm.dtpAsAt.Value, "SHORT DATE") & ") - Available / Allocated Not Shown")
                Me.cReport.ParameterFields("ReportPara").CurrentValues = PV

                Me.CrystalReportViewer1.ReportSource = cReport
            End If

        Catch ex As Exception
            ' After the error is shown, btnRedo reopens the setup dialog. Cancelling it closes the
            ' window when no report has been shown yet.
            Dim exCopy As Exception = ex
            mSystemVariables.ErrorDialog.Show(exCopy, Me)
            Me.btnRedo.PerformClick()
        Finally
            Try
                ' ConnectionState.Closed is zero, so any other state converts to True and the
                ' connection is closed. Errors while closing are ignored.
                If cn.State Then cn.Close()
            Catch : End Try
        End Try

    End Sub


    ''' <summary>
    ''' The output title is the company name and the window caption. The email handlers differ from
    ''' the export handlers only in passing True instead of False as the third argument.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        ' The Excel and Word routines take a ReportDocument, so the viewer's source is cast here.
        ' The PDF routine receives it uncast.
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), True, "", False)
    End Sub

    ''' <summary>
    ''' Same call as the PDF email handler, but with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), Me.CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CType(Me.CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument), False, "", False)
    End Sub
End Class
