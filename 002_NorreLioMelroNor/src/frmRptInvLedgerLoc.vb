' Shows an inventory ledger for one location in a Crystal Reports viewer, either as one summary
' line per part or as per-journal detail lines with running balances. Options come from a
' frmRptInvLedgerLocSet dialog held in OptionsForm. Loading the form calls RefreshForm; if no
' options exist yet, RefreshForm clicks Redo, which shows the dialog and calls RefreshForm again
' after OK. RefreshForm builds a parameterised SQL query whose filter depends on the chosen option
' button and list items, fills a typed dataset, binds it to a report document and sets the
' report's parameters. Empty results and errors are shown, and the user is sent back to the
' options dialog.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptInvLedgerLoc

#Region "Class Specific Variables"
    ''' <summary>
    ''' Kept between runs so that Redo reopens the same dialog instance with the user's previous
    ''' choices still in place. It stays Nothing until the dialog is first accepted with OK.
    ''' </summary>
    Dim OptionsForm As frmRptInvLedgerLocSet ' Report options
    ''' <summary>
    ''' Summary report document, created fresh on each summary refresh. It is closed on Redo and on
    ''' form close so that an old document is not left open.
    ''' </summary>
    Dim cReport As crInvLedgerLocSum
    ''' <summary>
    ''' Detail report document, the counterpart of cReport for the detail layout. Only one of the
    ''' two is created per refresh, but both are closed whenever either might exist.
    ''' </summary>
    Dim cReportDT As crInvLedgerLoc
#End Region

#Region "Event Handlers"
    ''' <summary>
    ''' Both report documents and the viewer are released before the form goes away, and any error
    ''' during cleanup is swallowed so that closing cannot fail.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' This event prevents the report window from being active once it's been closed
        Try
            ' Either document may be Nothing, depending on which report types were run during the
            ' form's life.
            If cReport IsNot Nothing Then
                cReport.Close()
            End If

            If cReportDT IsNot Nothing Then
                cReportDT.Close()
            End If

            ' The viewer is disposed explicitly, and the finalizer wait followed by a collection
            ' pushes the release of report resources to happen now rather than later.
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        'Brings the home screen (MainForm) to the front
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the options dialog and, on OK, discards the current report and rebuilds it. On cancel,
    ''' the form closes only when no report has ever been produced, so a first-time cancel does not
    ''' leave an empty viewer open.
    ''' </summary>
    Private Sub btnRedo_Click(sender As Object, e As EventArgs) Handles btnRedo.Click

        Dim OpForm As frmRptInvLedgerLocSet

        ' A new dialog is created only the first time. Later it is reused, so earlier selections,
        ' dates and location are kept.
        If OptionsForm Is Nothing Then
            OpForm = New frmRptInvLedgerLocSet
        Else
            OpForm = OptionsForm
        End If

        ' OptionsForm is only updated after OK, so cancelling a later dialog keeps the previous
        ' options and the report already displayed.
        If OpForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            ' We need to close the current report document if there is one
            ' so as to avoid a memory leak.
            Try
                ' The old documents are closed before RefreshForm assigns new ones to the same
                ' fields. Otherwise the previous instances would be lost while still open.
                If cReport IsNot Nothing Then
                    cReport.Close()
                End If

                If cReportDT IsNot Nothing Then
                    cReportDT.Close()
                End If

                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

            ' Set the options form
            OptionsForm = OpForm

            ' Start processing the report.
            RefreshForm()
        ElseIf OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
            'Close the current report
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Styles the viewer's toolbar and then starts the first report. RefreshForm finds OptionsForm
    ''' empty at this point and therefore opens the options dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles MyBase.Load

        Try
            ' Hide the viewer's logo
            CrystalReportViewer1.ShowLogo = False

            ' Let's color the viewport appropriately (but don't ask me to explain how this works!)
            For Each ctrl As Control In CrystalReportViewer1.Controls
                If TypeOf (ctrl) Is ToolStrip Then
                    ' Only ToolStrip children of the viewer get the fixed background colour. Other
                    ' child controls keep their own appearance, and any failure here is ignored so
                    ' the report still loads.
                    ctrl.BackColor = Color.FromArgb(CType(CType(207, Byte), Integer), CType(CType(219, Byte), Integer), CType(CType(224, Byte), Integer))
                End If
            Next
        Catch
        End Try

        ' This call is the entry point of the Load → RefreshForm → Redo → RefreshForm cycle that
        ' produces the first report.
        RefreshForm()
    End Sub
#End Region

#Region "Special Support Functions"
    ''' <summary>
    ''' Builds and displays either the summary or the detail report from the current OptionsForm.
    ''' Any exception, including the deliberate NoDataFoundException for an empty result, is shown
    ''' to the user and reopens the options dialog. The Finally block always tries to close cn.
    ''' </summary>
    Public Sub RefreshForm()
        Dim TempDet As clInvDetailItem

        ' Without options there is nothing to query, so the Redo dialog is shown instead. If that
        ' dialog is accepted, Redo calls this method again with OptionsForm set.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        End If

        Try
            ' cn is opened only if it is not already open, and the Finally block closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Summary mode: one row per part at the chosen location, giving opening, in, out and
            ' closing figures for both quantity and value.
            If OptionsForm.optSummary.Checked Then

                ' Result columns are 0 part, 1 description, 2 opening qty, 3 qty in, 4 qty out, 5
                ' opening value, 6 value in and 7 value out. The opening figures are the tblInvExt
                ' opening amount plus all tracking movements dated before @SQStart. The in/out
                ' figures cover @SQStart to @SQFinish inclusive. ISNULL turns a part with no
                ' movements into 0 instead of NULL.
                cReport = New crInvLedgerLocSum
                Dim Data As New dsInvLedgerSum
                Dim sqlCom As New SqlClient.SqlCommand
                sqlCom.Connection = cn
                Dim mySql As String

                ' Note: The use of sort by description is a tricky
                ' topic and will depend on user preference and may slow down report
                ' print time.  It has been a source of confusion to many users about how and when  
                ' the report will sort by description.  For now, I am trying 
                ' out a new modification that will allow this to happen when the option is 
                ' set in system variables.  The original report, which uses a separate
                ' report template, may also be modified to allow sort by description since it has 
                ' not been about slowness, but instead the issue of having the same part number combined
                ' with different description making it seem like the report is showing the same part on two 
                ' lines.  This is still rather rare, but when it does happen it can be confusing.

                mySql = "SELECT MasterTable.strPartNumber, (SELECT strDesc FROM tblInv WHERE tblInv.strPartNumber = MasterTable.strPartNumber) AS DESCR, " & _
                    "MasterTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName), " & _
                    "(SELECT ISNULL(SUM(tblInvTrackingDT.decQtyIn),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName), " & _
                    "(SELECT ISNULL(SUM(tblInvTrackingDT.decQtyOut),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName), " & _
                    "MasterTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName), " & _
                    "(SELECT ISNULL(SUM(tblInvTrackingDT.decValueIn),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName), " & _
                    "(SELECT ISNULL(SUM(tblInvTrackingDT.decValueOut),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName) " & _
                    "FROM tblInvExt as MasterTable WHERE (strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 1)) AND strLocName = @SQLocation AND"

                With OptionsForm
                    ' The base query ends in "AND", so exactly one of these four branches must
                    ' append a filter clause to complete the WHERE.
                    If .optAcctSets.Checked Then
                        mySql = mySql & " " & "(MasterTable.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        ' A filter is written only when some, but not all, list items are
                        ' selected. Example: 3 items with indexes 0 and 2 selected gives
                        ' "tblInv.strAcctSet = @SQAcctSet0 OR tblInv.strAcctSet = @SQAcctSet2".
                        ' Naming each parameter by ListViewItem.Index keeps the names unique.
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each litm As ListViewItem In .lvwItems.SelectedItems
                                mySql = mySql & " " & "tblInv.strAcctSet = @SQAcctSet" & litm.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQAcctSet" & litm.Index, litm.Text)
                            Next
                            ' This removes the trailing " OR " (4 characters) left by the last
                            ' loop pass before the closing brackets are added.
                            mySql = Mid(mySql, 1, Len(mySql) - 4)
                        Else
                            ' When every item is selected, LIKE '%%' stands in for "no
                            ' restriction", since it matches any non-null account set.
                            mySql = mySql & " " & "tblInv.strAcctSet LIKE '%%'"
                        End If
                        mySql = mySql & ")) "

                    ' Filters by the GL asset account: parts are reached through their account
                    ' set's intGLAsset, joined to tblAccounts. The same selected-items pattern as
                    ' above is used, with @SQGLNumber parameters.
                    ElseIf .optAssets.Checked Then
                        mySql = mySql & " " & "(MasterTable.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each litm As ListViewItem In .lvwItems.SelectedItems
                                mySql = mySql & " " & "tblAccounts.intGLNumber = @SQGLNumber" & litm.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQGLNumber" & litm.Index, litm.Text)
                            Next
                            mySql = Mid(mySql, 1, Len(mySql) - 4)
                        Else
                            mySql = mySql & " " & "tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        mySql = mySql & ")) "

                    ' Filters by tblInv.strCategory, with one @SQCategoryN parameter per selected
                    ' item.
                    ElseIf .optCategory.Checked Then
                        mySql = mySql & " " & "(MasterTable.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each litm As ListViewItem In .lvwItems.SelectedItems
                                mySql = mySql & " " & "strCategory = @SQCategory" & litm.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQCategory" & litm.Index, litm.Text)
                            Next
                            mySql = Mid(mySql, 1, Len(mySql) - 4)
                        Else
                            mySql = mySql & " " & "strCategory LIKE '%%'"
                        End If
                        mySql = mySql & ")) "

                    Else
                        ' The default branch filters directly on part numbers and needs only one
                        ' bracket, because no IN subquery is opened.
                        mySql = mySql & " " & "("
                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each litm As ListViewItem In .lvwItems.SelectedItems
                                mySql = mySql & "MasterTable.strPartNumber = @SQPartNumber" & litm.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQPartNumber" & litm.Index, litm.Text)
                            Next
                            mySql = Mid(mySql, 1, Len(mySql) - 4)
                        Else
                            mySql = mySql & "MasterTable.strPartNumber LIKE '%%'"
                        End If
                        mySql = mySql & ") "
                    End If

                End With

                ' PL_InvSortDescription is a system setting. When true, rows are ordered by the
                ' DESCR alias and then by part number, so parts with the same description stay in
                ' part-number order.
                If Not PL_InvSortDescription Then
                    ' Sort by part number
                    mySql = mySql & " " & "ORDER BY" & " " & "MasterTable.strPartNumber"
                Else
                    ' Sort by description, then by part number
                    mySql = mySql & " " & "ORDER BY" & " " & "DESCR, MasterTable.strPartNumber"
                End If

                sqlCom.CommandText = mySql
                ' The date and location parameters are added after the filter parameters. Order
                ' does not matter because SqlClient binds parameters by name.
                sqlCom.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                sqlCom.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                sqlCom.Parameters.AddWithValue("@SQLocation", OptionsForm.cboLocation.Text)

                ' Each result row is copied into the typed dataset, with the closing figures
                ' computed here rather than in SQL.
                Using sdr As SqlClient.SqlDataReader = sqlCom.ExecuteReader
                    While sdr.Read
                        Dim rowTotal As Decimal = 0
                        ' Columns 2 to 7 are the opening, receipt and issue quantities and values.
                        ' A part is left off the summary when all six of these figures are zero.
                        For i = 2 To 7
                            ' Absolute values are summed so that opposite figures cannot cancel
                            ' out. Example: 0 opening, 5 in, 5 out gives a total of 10, so the
                            ' part is kept even though it nets to zero.
                            rowTotal += Math.Abs(CDec(sdr(i)))
                        Next
                        ' Avoid adding zero ledger rows.
                        If rowTotal <> 0 Then
                            ' The typed-table columns are filled by position, so their order has
                            ' to match the report's dataset layout.
                            With Data.tblInvLedger.Rows.Add()
                                .Item(0) = CStr(sdr(0))
                                .Item(1) = CStr(sdr(1))
                                .Item(2) = CDec(sdr(2)) 'Open Qty
                                .Item(3) = CDec(sdr(3)) 'Receipts
                                .Item(4) = CDec(sdr(4)) 'Issues
                                ' Closing = opening + in − out. Example: 10 open, 5 received, 3
                                ' issued gives 12. Column 9 applies the same rule to values.
                                .Item(5) = CDec(sdr(2)) + CDec(sdr(3)) - CDec(sdr(4)) 'Close Qty
                                .Item(6) = CDec(sdr(5)) 'Open Value
                                .Item(7) = CDec(sdr(6)) 'Receipts
                                .Item(8) = CDec(sdr(7)) 'Issues
                                .Item(9) = CDec(sdr(5)) + CDec(sdr(6)) - CDec(sdr(7)) 'Close Value
                            End With
                        End If
                    End While
                    sdr.Close()
                End Using

                ' If no part survives the zero check, the exception jumps to the Catch block,
                ' which shows the message and reopens the options dialog.
                If Data.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                Else
                    cReport.SetDataSource(Data)
                End If

                ' Setup parameters
                'CoName
                Dim newParameterFieldDefinitions As New CrystalDecisions.Shared.ParameterValues
                ' Each report parameter is looked up by name in the report's ParameterFields and
                ' given one current value: company name, start date, finish date and location.
                newParameterFieldDefinitions.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReport.ParameterFields("CoName").CurrentValues = newParameterFieldDefinitions
                'From
                Dim newParameterFieldDefinitions2 As New CrystalDecisions.Shared.ParameterValues
                newParameterFieldDefinitions2.AddValue(OptionsForm.dtpStart.Value)
                cReport.ParameterFields("StartDate").CurrentValues = newParameterFieldDefinitions2
                'To
                Dim newParameterFieldDefinitions3 As New CrystalDecisions.Shared.ParameterValues
                newParameterFieldDefinitions3.AddValue(OptionsForm.dtpFinish.Value)
                cReport.ParameterFields("FinishDate").CurrentValues = newParameterFieldDefinitions3
                'Location
                Dim newParameterFieldDefinitions4 As New CrystalDecisions.Shared.ParameterValues
                newParameterFieldDefinitions4.AddValue(OptionsForm.cboLocation.Text)
                cReport.ParameterFields("Location").CurrentValues = newParameterFieldDefinitions4
                'And view the report
                Me.CrystalReportViewer1.ReportSource = cReport

            Else ' DETAIL REPORT STARTS HERE

                ' Connect to the database
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Create the report document
                cReportDT = New crInvLedgerLoc
                ' Detail mode: one opening row per part, followed by one row per journal in the
                ' period, each carrying running quantity and value balances.
                Dim Data As New dsInvLedger
                Dim sqlCom As New SqlClient.SqlCommand
                sqlCom.Connection = cn
                Dim mySql As String

                ' Note: The use of sort by description is a tricky
                ' topic and will depend on user preference and may slow down report
                ' print time.  It has been a source of confusion to many users about how and when  
                ' the report will sort by description.  For now, I am trying 
                ' out a new modification that will allow this to happen when the option is 
                ' set in system variables.  The original report, which uses a separate
                ' report template, may also be modified to allow sort by description since it has 
                ' not been about slowness, but instead the issue of having the same part number combined
                ' with different description making it seem like the report is showing the same part on two 
                ' lines.  This is still rather rare, but when it does happen it can be confusing.

                mySql = "SELECT MasterTable.strPartNumber, (SELECT strDesc FROM tblInv WHERE tblInv.strPartNumber = MasterTable.strPartNumber) AS DESCR, " & _
                    "MasterTable.decOpenQty + (SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName), " & _
                    "MasterTable.decOpenValue + (SELECT ISNULL(SUM(tblInvTrackingDT.decValue),0) FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                    "WHERE (tblInvTracking.dteJournalDate < @SQStart) AND tblInvTrackingDT.strPartNumber = MasterTable.strPartNumber AND tblInvTrackingDT.strLocName = MasterTable.strLocName) " & _
                    "FROM tblInvExt as MasterTable WHERE (strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE intType = 1)) AND strLocName = @SQLocation AND"

                ' The filter clause is built the same way as in summary mode. This query only
                ' returns columns 0 part, 1 description, 2 opening qty and 3 opening value, with
                ' opening totals taken before @SQStart.
                With OptionsForm
                    If .optAcctSets.Checked Then
                        mySql = mySql & " " & "(MasterTable.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"

                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each litm As ListViewItem In .lvwItems.SelectedItems
                                mySql = mySql & " " & "tblInv.strAcctSet = @SQAcctSet" & litm.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQAcctSet" & litm.Index, litm.Text)
                            Next
                            mySql = Mid(mySql, 1, Len(mySql) - 4)
                        Else
                            mySql = mySql & " " & "tblInv.strAcctSet LIKE '%%'"
                        End If
                        mySql = mySql & ")) "


                    ElseIf .optAssets.Checked Then
                        mySql = mySql & " " & "(MasterTable.strPartNumber IN (SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet INNER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber WHERE"

                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each litm As ListViewItem In .lvwItems.SelectedItems
                                mySql = mySql & " " & "tblAccounts.intGLNumber = @SQGLNumber" & litm.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQGLNumber" & litm.Index, litm.Text)
                            Next
                            mySql = Mid(mySql, 1, Len(mySql) - 4)
                        Else
                            mySql = mySql & " " & "tblAccounts.intGLNumber LIKE '%%'"
                        End If
                        mySql = mySql & ")) "


                    ElseIf .optCategory.Checked Then
                        mySql = mySql & " " & "(MasterTable.strPartNumber IN (SELECT strPartNumber FROM tblInv WHERE"

                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each litm As ListViewItem In .lvwItems.SelectedItems
                                mySql = mySql & " " & "strCategory = @SQCategory" & litm.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQCategory" & litm.Index, litm.Text)
                            Next
                            mySql = Mid(mySql, 1, Len(mySql) - 4)
                        Else
                            mySql = mySql & " " & "strCategory LIKE '%%'"
                        End If
                        mySql = mySql & ")) "


                    Else
                        mySql = mySql & " " & "("

                        If .lvwItems.Items.Count <> .lvwItems.SelectedItems.Count Then
                            For Each litm As ListViewItem In .lvwItems.SelectedItems
                                mySql = mySql & "MasterTable.strPartNumber = @SQPartNumber" & litm.Index & " OR "
                                sqlCom.Parameters.AddWithValue("@SQPartNumber" & litm.Index, litm.Text)
                            Next
                            mySql = Mid(mySql, 1, Len(mySql) - 4)
                        Else
                            mySql = mySql & "MasterTable.strPartNumber LIKE '%%'"
                        End If
                        mySql = mySql & ") "

                    End If


                End With

                If Not PL_InvSortDescription Then
                    ' Sort by part number
                    mySql = mySql & " " & "ORDER BY" & " " & "MasterTable.strPartNumber"
                Else
                    ' Sort by description, then by part number
                    mySql = mySql & " " & "ORDER BY" & " " & "DESCR, MasterTable.strPartNumber"
                End If

                ' @SQFinish is not added here because the opening query only looks before the
                ' start date.
                sqlCom.CommandText = mySql
                sqlCom.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                sqlCom.Parameters.AddWithValue("@SQLocation", OptionsForm.cboLocation.Text)

                ' Create a list of part numbers and opening
                ' quantities and values.
                Dim Inv As New clInvDetail

                ' Flow through the records, adding them to the data set
                Using sdr As SqlClient.SqlDataReader = sqlCom.ExecuteReader
                    ' All parts are read into Inv first, which frees the reader before a second
                    ' command is run against cn for each part.
                    While sdr.Read
                        TempDet = New clInvDetailItem
                        TempDet.PartNumber = CStr(sdr(0))
                        TempDet.Description = CStr(sdr(1))
                        TempDet.OpenQty = CDec(sdr(2))
                        TempDet.OpenValue = CDec(sdr(3))
                        Inv.Add(TempDet)
                    End While
                    sdr.Close()
                End Using


                ' For each part, an opening row is written, then that part's movements are read
                ' and added onto the running balance.
                For i = 0 To Inv.Count - 1
                    Dim OpenRow As DataRow = Data.tblInvLedger.Rows.Add()
                    With OpenRow
                        .Item(0) = Inv.Entry(i).PartNumber
                        .Item(1) = Inv.Entry(i).Description
                        ' The opening row is dated at the start date, labelled "Opening Balances"
                        ' and given journal number 0. Its movement and balance columns both hold
                        ' the opening amounts.
                        .Item(2) = OptionsForm.dtpStart.Value
                        .Item(3) = "Opening Balances"
                        .Item(4) = 0
                        .Item(5) = Inv.Entry(i).OpenQty 'It's an opening row so this is the qty
                        .Item(6) = Inv.Entry(i).OpenQty 'Balance qty
                        .Item(7) = Inv.Entry(i).OpenValue ' It's an opening row so this is the value
                        .Item(8) = Inv.Entry(i).OpenValue ' balance value
                    End With

                    ' The running balances start from the opening amounts and carry across all of
                    ' this part's journal rows.
                    Dim decBalanceQty As Decimal = Inv.Entry(i).OpenQty
                    Dim decBalanceValue As Decimal = Inv.Entry(i).OpenValue

                    ' Movements are grouped per journal date, source and journal number, so
                    ' several detail lines from one journal show as a single summed row. They are
                    ' ordered by date and then journal number so the running balance accumulates
                    ' in sequence.
                    Dim sqlComBal As New SqlClient.SqlCommand("SELECT tblInvTracking.dteJournalDate, tblInvTracking.strSource, tblInvTracking.lngJourID, SUM(tblInvTrackingDT.decQty) AS Expr1, SUM(tblInvTrackingDT.decValue) AS Expr2 FROM tblInvTracking INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID WHERE (tblInvTrackingDT.strPartNumber = @SQPart) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND (strLocName = @SQLocation) GROUP BY tblInvTracking.dteJournalDate, tblInvTracking.strSource, tblInvTracking.lngJourID ORDER BY tblInvTracking.dteJournalDate, tblInvTracking.lngJourID", cn)

                    sqlComBal.Parameters.AddWithValue("@SQPart", Inv.Entry(i).PartNumber)
                    sqlComBal.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    sqlComBal.Parameters.AddWithValue("@SQFinish", OptionsForm.dtpFinish.Value)
                    sqlComBal.Parameters.AddWithValue("@SQLocation", OptionsForm.cboLocation.Text)

                    ' The second reader is opened on cn after the first one has closed.
                    Using sdr As SqlClient.SqlDataReader = sqlComBal.ExecuteReader
                        ' If there are no records, there is no point showing the row on the report if the data is zero; remove it.
                        If sdr.HasRows = False AndAlso OptionsForm.chkOmit.Checked = True Then
                            ' A part is dropped only when the omit option is checked, it has no
                            ' movements in the period, and both its opening quantity and value are
                            ' zero. GoTo skips to the next part, and leaving the Using block
                            ' disposes the reader.
                            If Inv.Entry(i).OpenQty = 0 And Inv.Entry(i).OpenValue = 0 Then
                                Data.tblInvLedger.Rows.Remove(OpenRow)
                                GoTo NextItem
                            End If
                        End If
                        ' Example: opening qty 10, journals of +5 and −3 give balance rows of 15
                        ' and then 12. Values accumulate the same way in decBalanceValue.
                        While sdr.Read
                            With Data.tblInvLedger.Rows.Add()
                                .Item(0) = Inv.Entry(i).PartNumber
                                .Item(1) = Inv.Entry(i).Description
                                .Item(2) = CDate(sdr(0))
                                .Item(3) = CStr(sdr(1))
                                .Item(4) = CLng(sdr(2))
                                .Item(5) = CDec(sdr(3)) 'decQty from above
                                decBalanceQty = decBalanceQty + CDec(sdr(3))
                                .Item(6) = decBalanceQty
                                .Item(7) = CDec(sdr(4)) 'decValue from above
                                decBalanceValue = decBalanceValue + CDec(sdr(4))
                                .Item(8) = decBalanceValue
                            End With
                        End While
                        sdr.Close()
                    End Using

NextItem:
                Next

                ' The detail report can be empty only if every part was omitted or no part matched
                ' the filter.
                If Data.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                Else
                    cReportDT.SetDataSource(Data)
                End If

                ' Setup parameters
                'CoName
                Dim newParameterFieldDefinitions As New CrystalDecisions.Shared.ParameterValues
                newParameterFieldDefinitions.AddValue(mSysVariables.PL_CurrentCompanyName)
                cReportDT.ParameterFields("CoName").CurrentValues = newParameterFieldDefinitions
                'From
                Dim newParameterFieldDefinitions2 As New CrystalDecisions.Shared.ParameterValues
                newParameterFieldDefinitions2.AddValue(OptionsForm.dtpStart.Value)
                cReportDT.ParameterFields("StartDate").CurrentValues = newParameterFieldDefinitions2
                'To
                Dim newParameterFieldDefinitions3 As New CrystalDecisions.Shared.ParameterValues
                newParameterFieldDefinitions3.AddValue(OptionsForm.dtpFinish.Value)
                cReportDT.ParameterFields("FinishDate").CurrentValues = newParameterFieldDefinitions3
                'Location
                Dim newParameterFieldDefinitions4 As New CrystalDecisions.Shared.ParameterValues
                newParameterFieldDefinitions4.AddValue(OptionsForm.cboLocation.Text)
                cReportDT.ParameterFields("Location").CurrentValues = newParameterFieldDefinitions4
                'And view the report
                Me.CrystalReportViewer1.ReportSource = cReportDT

            End If

            ' Catch any error messages and display them to the user
        Catch ex As Exception
            ' The error is shown first, then Redo reopens the options dialog so the user can
            ' change the choices. If the user cancels and no report exists yet, the form closes.
            ErrorDialog.Show(ex, Me)
            btnRedo.PerformClick()
        Finally
            Try
                ' The connection is closed even after an error, and a failure while closing is
                ' ignored so it cannot hide the original error.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        ' The document title is the company name and the form caption joined by " - ". The three
        ' email handlers pass True as the third argument; the matching export handlers below are
        ' identical except that they pass False.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        ' Exports whatever document the viewer holds now, which is the last report built, summary
        ' or detail.
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
#End Region

#Region "Classes"
    ''' <summary>
    ''' A typed list of parts with their opening figures, used so the detail loop can read by index
    ''' after the first reader has closed.
    ''' </summary>
    Friend Class clInvDetail
        Inherits CollectionBase

        Public Sub Add(ByVal Entry As clInvDetailItem)
            MyBase.InnerList.Add(Entry)
        End Sub

        ''' <summary>
        ''' The default property casts the stored item back to clInvDetailItem. An index outside 0
        ''' to Count − 1 throws from the underlying list.
        ''' </summary>
        Default Public ReadOnly Property Entry(ByVal Index As Integer) As clInvDetailItem
            Get
                Return CType(Me.InnerList.Item(Index), clInvDetailItem)
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Holds one part's number, description and opening quantity and value, all read from the
    ''' detail opening query.
    ''' </summary>
    Friend Class clInvDetailItem
        Public PartNumber As String
        Public Description As String
        Public OpenQty As Decimal
        Public OpenValue As Decimal
    End Class

#End Region


End Class
