' Builds an inventory hub form whose menu list, report list and two item lists each open further
' forms when an entry is activated. On load, menu entries the current user may not use are
' removed, and custom report rows are rebuilt from tblCustRpt. Switching to the third or fourth
' tab reloads one of two item lists from tblInv. Activating an item in either list runs a Crystal
' report for that part over the current year's date range. Every database step opens cn if needed
' and closes it again in a Finally block, so no method leaves the connection open.
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Forms

Public Class frmMain_Inventory

    'Loading of The Form
    Private Sub frmMain_InventoryItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Menu entries are hidden by removing them from lvwMenu, so an entry removed here stays
        ' gone for the life of the form; lvwMenu_ItemActivate checks the same rights again when an
        ' entry is opened.
        Try

            'Remove user restricted menu options
            If PL_oCurrentUser.InvItems = False Then
                ' FindItemByTag returns Nothing when no entry carries the tag, so each removal
                ' depends on the designer list holding an item with exactly that tag text.
                lvwMenu.Items.Remove(FindItemByTag("Items"))
            End If
            If PL_oCurrentUser.InvPricelists = False Then
                lvwMenu.Items.Remove(FindItemByTag("Pricelists"))
            End If
            If PL_oCurrentUser.InvLocations = False Then
                lvwMenu.Items.Remove(FindItemByTag("Locations"))
            End If
            If PL_oCurrentUser.InvCategories = False Then
                lvwMenu.Items.Remove(FindItemByTag("Categories"))
            End If
            If PL_oCurrentUser.InvAssembly = False Then
                lvwMenu.Items.Remove(FindItemByTag("Assembly"))
            End If
            If PL_oCurrentUser.InvAdjustments = False Then
                lvwMenu.Items.Remove(FindItemByTag("Adjustments"))
            End If
            If PL_oCurrentUser.InvTransfer = False Then
                lvwMenu.Items.Remove(FindItemByTag("Transfer"))
            End If
            If PL_oCurrentUser.InvCount = False Then
                lvwMenu.Items.Remove(FindItemByTag("StockCount"))
            End If
            If PL_oCurrentUser.InvCountPDT = False Then
                lvwMenu.Items.Remove(FindItemByTag("StockCountPDT"))
            End If
            ' The connection is needed here only for the custom report query below; the Finally
            ' block closes it whether or not that query succeeds.
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Remove all custom reports from the list
            For RptCount As Integer = lvwReports.Items.Count - 1 To 0 Step -1

                ' Custom rows are the ones marked with image index 1, so clearing them first lets
                ' a later load rebuild them without duplicates. The loop runs backwards because
                ' removing while moving forwards would shift the next item into the removed slot
                ' and skip it.
                If lvwReports.Items(RptCount).ImageIndex = 1 Then
                    lvwReports.Items.Remove(lvwReports.Items(RptCount))
                End If

            Next

            'Add the custom reports in here
            With New SqlClient.SqlCommand("SELECT * FROM tblCustRpt WHERE intModule = @SQModule", cn)

                ' The module value is sent typed as TinyInt, so the enum's value must fit in 0 to
                ' 255.
                .Parameters.AddWithValue("@SQModule", mEnums.PL_CustomReportModules.Inventory).SqlDbType = SqlDbType.TinyInt

                Using rdr As SqlClient.SqlDataReader = .ExecuteReader
                    Do While rdr.Read
                        ' Columns 0, 1 and 3 of each tblCustRpt row fill the item text and two
                        ' sub-items; column 3 becomes SubItems(2), which lvwReports_ItemActivate
                        ' passes to MainForm.LoadCustomReport.
                        With lvwReports.Items.Add(CStr(rdr.Item(0)))
                            .SubItems.Add(CStr(rdr.Item(1)))
                            .SubItems.Add(CStr(rdr.Item(3)))
                            .Group = lvwReports.Groups.Item("lvgCustom")
                            .ImageIndex = 1
                            ' Both the tag "Custom" and image index 1 mark these rows: the tag
                            ' selects the Case branch when activated, and the image index is what
                            ' the reverse loop above and the activate handler test for.
                            .Tag = "Custom"
                        End With
                    Loop
                    rdr.Close()
                End Using
            End With

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me)
        Finally
            Try
                ' Any error while closing is swallowed so it cannot replace an error already
                ' reported by the Catch block.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Walks lvwMenu in order and returns the first item whose tag matches, or Nothing if none
    ''' does.
    ''' </summary>
    Private Function FindItemByTag(ByVal TagString As String) As ListViewItem

        Dim itm As ListViewItem
        For Each itm In lvwMenu.Items

            ' CompareMethod.Text makes the match ignore case, so "items" would also find an entry
            ' tagged "Items".
            If StrComp(CStr(itm.Tag), TagString, CompareMethod.Text) = 0 Then
                Return itm
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Opens a new, modeless instance of the form linked to the activated menu entry's tag, so
    ''' activating the same entry twice opens two windows. A tag with no Case branch does nothing.
    ''' </summary>
    Private Sub lvwMenu_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.ItemActivate

        ' ItemActivate can fire with nothing selected, and SelectedItems(0) below would then
        ' throw.
        If lvwMenu.SelectedItems.Count = 0 Then Exit Sub

        Try
            'Set focus to prevent screen jump
            txtFocus.Focus()
            'Open the form for the selected menu item
            Select Case lvwMenu.SelectedItems(0).Tag
                ' Each branch checks its user right again before creating the form, so the rule
                ' holds even for an entry not removed at load.
                Case "Items"
                    If PL_oCurrentUser.InvItems = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvItems
                    frmAP.Show()
                Case "Pricelists"
                    If PL_oCurrentUser.InvPricelists = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvPricelists
                    frmAP.Show()
                Case "Locations"
                    If PL_oCurrentUser.InvLocations = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvLocations
                    frmAP.Show()
                Case "Categories"
                    If PL_oCurrentUser.InvCategories = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvCats
                    frmAP.Show()

                ' This entry and the next two are not removed during load; the InvItems check in
                ' each branch is the only rule that keeps them from users without that right.
                Case "InventoryForecasting"
                    If PL_oCurrentUser.InvItems = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvForecast
                    frmAP.Show()
                Case "BarcodeLoader"
                    If PL_oCurrentUser.InvItems = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvBarcodeLoader
                    frmAP.Show()

                Case "ItemCostUpdater"
                    If PL_oCurrentUser.InvItems = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvCostsUpdater
                    frmAP.Show()

                Case "Assembly"
                    If PL_oCurrentUser.InvAssembly = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvAssembly
                    frmAP.Show()
                Case "Adjustments"
                    If PL_oCurrentUser.InvAdjustments = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvAdjustments
                    frmAP.Show()
                Case "Transfer"
                    If PL_oCurrentUser.InvTransfer = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvTransfer
                    frmAP.Show()
                Case "StockCount"
                    If PL_oCurrentUser.InvCount = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvCount
                    frmAP.Show()
                Case "StockCountPDT"
                    If PL_oCurrentUser.InvCountPDT = False Then
                        Exit Sub
                    End If
                    Dim frmAP As New frmInvCountPDT
                    frmAP.Show()
            End Select

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Opens the built-in report form matching the activated row's tag, or hands a custom row's
    ''' stored value to MainForm.LoadCustomReport.
    ''' </summary>
    Private Sub lvwReports_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwReports.ItemActivate
        If lvwReports.SelectedItems.Count = 0 Then Exit Sub 'Exit routine if no item selected
        ' One InvReports right covers every report in this list, built-in and custom alike.
        If PL_oCurrentUser.InvReports = False Then Exit Sub
        Try
            'Determine which report to run and run it.
            Select Case CStr(lvwReports.SelectedItems(0).Tag)
                Case "IVA"
                    With New frmRptInvAged
                        .Show()
                    End With
                Case "IVSLS"
                    With New frmRptInvSynLocSum
                        .Show()
                    End With
                Case "IVS"
                    With New frmRptInvSyn
                        .Show()
                    End With
                Case "IVSL"
                    With New frmRptInvSynLoc
                        .Show()
                    End With
                Case "IVQ"
                    With New frmRptInvQty
                        .Show()
                    End With
                Case "IVQL"
                    With New frmRptInvQtyLoc
                        .Show()
                    End With
                Case "IVSA"
                    With New frmRptInvSales
                        .Show()
                    End With
                Case "IVTR"
                    With New frmRptInvTrans
                        .Show()
                    End With
                Case "IVTL"
                    With New frmRptInvLedger
                        .Show()
                    End With
                Case "IVTLL"
                    With New frmRptInvLedgerLoc
                        .Show()
                    End With
                Case "IVNIA"
                    With New frmRptInvNeg
                        .Show()
                    End With
                Case "IP"
                    With New frmRptInvPricing
                        .Show()
                    End With
                ' This report is the only one shown modally, owned by this form, so it blocks this
                ' form until closed; the others open modeless.
                Case "LI"
                    With New frmRptListInvServ
                        .ShowDialog(Me)
                    End With
                Case "SCS"
                    With New frmRptInvCount
                        .Show()
                    End With
                Case "IPT"
                    With New frmRptInvPricelistTracking
                        .Show()
                    End With
                Case "SCIA"
                    With New frmRptInvCountStock
                        .Show()
                    End With
                Case "Custom"
                    ' Only rows added during load carry image index 1, so this check stops any
                    ' other row tagged "Custom" from reaching LoadCustomReport.
                    If lvwReports.SelectedItems(0).ImageIndex = 1 Then ' Double check the item is a Custom Report item
                        ' SubItems(2) holds the fourth tblCustRpt column read during load.
                        MainForm.LoadCustomReport(CStr(lvwReports.SelectedItems(0).SubItems(2).Text))
                    End If

            End Select

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Builds and shows the inventory transactions report for the activated part over the current
    ''' year's date range. The report document and viewer are created before Try so the Finally
    ''' block can always release them.
    ''' </summary>
    Private Sub lvwInvTrans_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwInvTrans.ItemActivate

        If lvwInvTrans.SelectedItems.Count = 0 Then Exit Sub
        Dim rptrptDoc As New crInvTrans
        Dim frmVwr As New frmCrystalViewer

        Try
            'Open Database Connection
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Set Dataset used in report and command to build dataset
            Dim ds As New dsInvTrans
            Dim cmd As New SqlClient.SqlCommand() With {.Connection = cn}
            Dim strSQL As String = "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, " _
                                       & "tblInvTracking.dteJournalDate, tblInvTracking.intModule, tblInvTracking.lngJourID, tblInvTracking.strSource, tblInvTrackingDT.decQtyIn, tblInvTrackingDT.decQtyOut, " _
                                       & "tblInvTrackingDT.decValueIn, tblInvTrackingDT.decValueOut " _
                                       & "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber WHERE"
            'Set single item
            strSQL += " (tblInvTrackingDT.strPartNumber = @SQPartNumber)"
            ' The item text is the part number, since RetrieveInvTrans puts column 0 of tblInv
            ' into each item's text.
            cmd.Parameters.AddWithValue("@SQPartNumber", lvwInvTrans.SelectedItems(0).Text)
            'Set date criteria
            strSQL += " AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
            'Set report sort order
            strSQL += " ORDER BY tblInvTrackingDT.strPartNumber, tblInvTracking.dteJournalDate, tblInvTracking.strSource"
            cmd.CommandText = strSQL
            ' BETWEEN includes both ends, so rows dated exactly on the start or end date are
            ' reported. The same two dates are passed to the report as parameters below, so the
            ' printed range matches the query.
            cmd.Parameters.AddWithValue("@SQStart", dteCurrentYearBegan)
            cmd.Parameters.AddWithValue("@SQEnd", dteCurrentYearEnds)
            'Retrieve data from database and place into the dataset
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While rdr.Read
                    ' Field order follows the SELECT list: part number, description, date, module,
                    ' journal ID and source, then the four decimal columns.
                    With ds.tblInvTrans.Rows.Add()
                        .Item(0) = CStr(rdr.Item(0))
                        .Item(1) = CStr(rdr.Item(1))
                        .Item(2) = CDate(rdr.Item(2)) 'Journal Date
                        .Item(3) = CInt(rdr.Item(3)) 'Module
                        .Item(4) = CLng(rdr.Item(4)) 'Journal Number
                        .Item(5) = CStr(rdr.Item(5))

                        ' Columns 6 to 9 are decQtyIn, decQtyOut, decValueIn and decValueOut in
                        ' that order, so they are copied by position in one loop.
                        For Idx As Integer = 6 To 9
                            .Item(Idx) = CDec(rdr.Item(Idx))
                        Next
                    End With
                Loop
                rdr.Close()
            End Using

            ' An empty dataset is raised as NoDataFoundException so the Catch block shows the
            ' message and closes the viewer instead of opening a blank report.
            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            ' The data source is set before the parameters; CoName, StartDate and FinishDate must
            ' match parameter names defined in the report, or the assignment fails and is reported
            ' as an error.
            rptrptDoc.SetDataSource(ds)
            Dim ParamValuesCoName As New CrystalDecisions.[Shared].ParameterValues()
            ParamValuesCoName.AddValue(PL_CurrentCompanyName)
            rptrptDoc.ParameterFields("CoName").CurrentValues = ParamValuesCoName
            Dim ParamValueStartDate As New CrystalDecisions.[Shared].ParameterValues()
            ParamValueStartDate.AddValue(dteCurrentYearBegan)
            rptrptDoc.ParameterFields("StartDate").CurrentValues = ParamValueStartDate
            Dim ParamValueEndDate As New CrystalDecisions.[Shared].ParameterValues()
            ParamValueEndDate.AddValue(dteCurrentYearEnds)
            rptrptDoc.ParameterFields("FinishDate").CurrentValues = ParamValueEndDate

            frmVwr.cvrReportView.ReportSource = rptrptDoc
            ' ShowDialog blocks until the user closes the viewer, so the cleanup in Finally runs
            ' only after the report has been viewed.
            frmVwr.ShowDialog(Me)

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me)
            ' The viewer is closed here only on failure, since on success ShowDialog has already
            ' returned after the user closed it.
            frmVwr.Close()
        Finally
            Try
                ' The report is closed, the viewer control disposed, and a collection forced after
                ' finalizers run; errors in this cleanup are ignored so they cannot mask the one
                ' already shown.
                If rptrptDoc IsNot Nothing Then rptrptDoc.Close()
                frmVwr.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Builds the sales report for the activated part, following the same steps as
    ''' lvwInvTrans_ItemActivate but with sales columns, a module filter and a profit percentage
    ''' computed per row.
    ''' </summary>
    Private Sub lvwInvSales_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwInvSales.ItemActivate

        If lvwInvSales.SelectedItems.Count = 0 Then Exit Sub
        Dim rptrptDoc As New crInvSales
        Dim frmVwr As New frmCrystalViewer

        Try
            'Open Database Connection
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Set Dataset used in report and command to build dataset
            Dim ds As New dsInvSales
            Dim cmd As New SqlClient.SqlCommand() With {.Connection = cn}
            ' decQty is negated in SQL, so a stored quantity of -4 appears in the report as 4.
            ' PROFIT is revenue minus COGS, worked out by the server.
            Dim strSQL As String = "SELECT tblInvTrackingDT.strPartNumber, tblInv.strDesc, " _
                                       & "tblInvTracking.dteJournalDate, tblInvTracking.strSource, tblInvTracking.lngJourID, (tblInvTrackingDT.decQty * -1), tblInvTrackingDT.decRevenue, tblInvTrackingDT.decCOGS, " _
                                       & "(tblInvTrackingDT.decRevenue - tblInvTrackingDT.decCOGS) AS PROFIT " _
                                       & "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber WHERE"
            'Set single item
            strSQL += " (tblInvTrackingDT.strPartNumber = @SQPartNumber)"
            cmd.Parameters.AddWithValue("@SQPartNumber", lvwInvSales.SelectedItems(0).Text)
            'Only show sales transactions for items within the date criteria
            strSQL += " AND (tblInvTracking.intModule = 2)" _
                    & " AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd)"
            'Set report sort order
            strSQL += " ORDER BY tblInvTrackingDT.strPartNumber, tblInvTracking.dteJournalDate, tblInvTracking.strSource"
            cmd.CommandText = strSQL
            cmd.Parameters.AddWithValue("@SQStart", dteCurrentYearBegan)
            cmd.Parameters.AddWithValue("@SQEnd", dteCurrentYearEnds)
            'Retrieve data from database and place into the dataset
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While rdr.Read
                    With ds.tblInvSales.Rows.Add()
                        .Item(0) = CStr(rdr.Item(0))
                        .Item(1) = CStr(rdr.Item(1))
                        .Item(2) = CDate(rdr.Item(2)) 'Journal Date
                        .Item(3) = CStr(rdr.Item(3)) 'Source
                        .Item(4) = CInt(rdr.Item(4)) 'Journal Number

                        ' Columns 5 to 8 are the negated quantity, revenue, COGS and profit,
                        ' copied by position into the dataset.
                        For Idx As Integer = 5 To 8
                            .Item(Idx) = CDec(rdr.Item(Idx))
                        Next

                        'Calculate profit percentage
                        Dim decRevenue As Decimal = CDec(rdr.Item(6))
                        Dim decCOGS As Decimal = CDec(rdr.Item(7))
                        Dim decPercent As Decimal
                        ' Margin on revenue: revenue 200 and COGS 150 give (1 - 0.75) * 100 =
                        ' 25.0; revenue 3 and COGS 2 give 33.333, rounded to 33.3. Zero revenue
                        ' returns 0 rather than dividing by zero.
                        If decRevenue <> 0 Then
                            decPercent = (1 - (decCOGS / decRevenue)) * 100
                            decPercent = Math.Round(decPercent, 1) 'Round to 1 decimal only
                        Else
                            decPercent = 0
                        End If
                        .Item(9) = decPercent
                    End With
                Loop
                rdr.Close()
            End Using

            If ds.Tables(0).Rows.Count = 0 Then
                Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
            End If

            rptrptDoc.SetDataSource(ds)
            Dim ParamValuesCoName As New CrystalDecisions.[Shared].ParameterValues()
            ParamValuesCoName.AddValue(PL_CurrentCompanyName)
            rptrptDoc.ParameterFields("CoName").CurrentValues = ParamValuesCoName
            Dim ParamValueStartDate As New CrystalDecisions.[Shared].ParameterValues()
            ParamValueStartDate.AddValue(dteCurrentYearBegan)
            rptrptDoc.ParameterFields("StartDate").CurrentValues = ParamValueStartDate
            Dim ParamValueEndDate As New CrystalDecisions.[Shared].ParameterValues()
            ParamValueEndDate.AddValue(dteCurrentYearEnds)
            rptrptDoc.ParameterFields("FinishDate").CurrentValues = ParamValueEndDate

            frmVwr.cvrReportView.ReportSource = rptrptDoc
            frmVwr.ShowDialog(Me)

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me)
            frmVwr.Close()
        Finally
            Try
                If rptrptDoc IsNot Nothing Then rptrptDoc.Close()
                frmVwr.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Only the third and fourth tabs load data, and they reload it each time they are selected;
    ''' the first two tabs and any index above 3 do nothing here.
    ''' </summary>
    Private Sub C1DockingTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DockingTab1.SelectedIndexChanged

        'Only carry out logic if tab selection result in an index of 2 or higher
        If C1DockingTab1.SelectedIndex < 2 Then Exit Sub

        'Set focus away from active controls
        txtFocus.Focus()


        'Carry our activity associated with each tab
        Select Case C1DockingTab1.SelectedIndex

            ' Tab index 2 fills lvwInvTrans, whose activated items feed lvwInvTrans_ItemActivate.
            Case 2
                'Retrieve items for inventory transactions
                RetrieveInvTrans()

            Case 3
                'Retrieve items for inventory sales
                RetrieveInvSales()

        End Select

    End Sub

    ''' <summary>
    ''' Fills lvwInvTrans with active items from tblInv, leaving out those with intType 5, ordered
    ''' by part number. Without the InvReports right the list is left untouched, so no report can be
    ''' started from it.
    ''' </summary>
    Public Sub RetrieveInvTrans()

        If PL_oCurrentUser.InvReports = False Then Exit Sub

        Try
            'Ensure database connection is open
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Begin adding items to the Listview
            lvwInvTrans.BeginUpdate()
            ' Clearing first means each tab visit replaces the list instead of adding to it;
            ' BeginUpdate and the EndUpdate in Finally keep the control from redrawing for every
            ' added row.
            lvwInvTrans.Items.Clear()

            'Retrieve data from database
            Dim cmd As New SqlClient.SqlCommand("SELECT strPartNumber, strDesc, dteLastPurchase, dteDateLastSale FROM tblInv WHERE bitInactive = 0 AND intType <> 5 ORDER BY strPartNumber", cn)
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While rdr.Read
                    With lvwInvTrans.Items.Add(CStr(rdr.Item(0)))
                        .SubItems.Add(CStr(rdr.Item(1)))
                        ' The named format "SHORT DATE" shows each date in the system's short date
                        ' pattern.
                        .SubItems.Add(Format(CDate(rdr.Item(2)), "SHORT DATE"))
                        .SubItems.Add(Format(CDate(rdr.Item(3)), "SHORT DATE"))
                    End With
                Loop
                rdr.Close()
            End Using

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me)
        Finally
            'Stop adding items to Listview
            lvwInvTrans.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub


    ''' <summary>
    ''' Fills lvwInvSales with the same query and columns as RetrieveInvTrans, so both lists show
    ''' the same items; only the report that activation opens differs.
    ''' </summary>
    Public Sub RetrieveInvSales()

        If PL_oCurrentUser.InvReports = False Then Exit Sub

        Try
            'Ensure database connection is open
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Begin adding items to the Listview
            lvwInvSales.BeginUpdate()
            lvwInvSales.Items.Clear()

            'Retrieve data from database
            Dim cmd As New SqlClient.SqlCommand("SELECT strPartNumber, strDesc, dteLastPurchase, dteDateLastSale FROM tblInv WHERE bitInactive = 0 AND intType <> 5 ORDER BY strPartNumber", cn)
            Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While rdr.Read
                    With lvwInvSales.Items.Add(CStr(rdr.Item(0)))
                        .SubItems.Add(CStr(rdr.Item(1)))
                        .SubItems.Add(Format(CDate(rdr.Item(2)), "SHORT DATE"))
                        .SubItems.Add(Format(CDate(rdr.Item(3)), "SHORT DATE"))
                    End With
                Loop
                rdr.Close()
            End Using

        Catch Ex As Exception
            ErrorDialog.Show(Ex, Me)
        Finally
            'Stop adding items to Listview
            lvwInvSales.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
