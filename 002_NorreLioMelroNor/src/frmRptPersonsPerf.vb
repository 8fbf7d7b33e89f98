' Builds and shows one of five salesperson performance reports in a Crystal Reports viewer, chosen
' through the frmRptPersonsPerfSetup options dialog: a summary or a detail layout, each optionally
' grouped by inventory category, or a detail layout with cost adjustments. RefreshForm reads the
' dialog's choices, runs SQL on cn, copies the rows into a typed dataset, binds it to a new report
' document with company name and date parameters, and puts that document in the viewer.
' btnRedo_Click owns the dialog and the swap of report documents. RefreshForm calls back into it
' on first use and after any error, so the two loop until the user gets a report or cancels. The
' adjusted report also pairs short-stock sale lines with purchases from the same period through
' the private clSales, clSale, clPurchAdjs and clPurchAdj classes.
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient
Imports CrystalDecisions.Shared


Public Class frmRptPersonsPerf
    ''' <summary>
    ''' Setup dialog kept between runs, so a redo reopens it with the previous choices. It is
    ''' Nothing until the first dialog is accepted, and RefreshForm uses that to decide whether to
    ''' ask for options first.
    ''' </summary>
    Dim OptionsForm As frmRptPersonsPerfSetup
    ''' <summary>
    ''' One report document field per layout. RefreshForm replaces only the field of the layout it
    ''' builds, so the others keep their last document until btnRedo_Click or FormClosing closes
    ''' them.
    ''' </summary>
    Dim cReport As crPersonsPerfSum
    Dim cReportDT As crPersonsPerf
    Dim cReportDTA As crPersonsPerfAdj
    Dim cReportG As crPersonsPerfGSum
    Dim cReportDTG As crPersonsPerfG

    ''' <summary>
    ''' Typed list of sale lines for the adjusted report. It is filled in query order, which is also
    ''' the order in which purchase stock is handed out to short lines.
    ''' </summary>
    Private Class clSales
        Inherits CollectionBase

        Friend Sub Add(ByVal Entry As clSale)
            Me.InnerList.Add(Entry)
        End Sub
        ''' <summary>
        ''' Casts the stored object back to clSale; an index outside 0 to Count - 1 throws from the
        ''' inner list.
        ''' </summary>
        Default Friend ReadOnly Property Entry(ByVal Index As Integer) As clSale
            Get
                Return CType(Me.InnerList.Item(Index), clSale)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One tracking line of the adjusted report. TotalShort comes from the SQL. TotalMatched,
    ''' COGSAdj, COGSTotal and GPAdj start as 0, 0, COGS and GP, and they change only when purchase
    ''' stock is matched to the line.
    ''' </summary>
    Private Class clSale
        Friend SalesPerson As String
        Friend JournalDate As Date
        Friend DocNumber As String
        Friend PartNumber As String
        Friend QtySold As Decimal
        Friend QtyOnHand As Decimal
        Friend TotalShort As Decimal
        Friend TotalMatched As Decimal
        Friend Revenue As Decimal
        Friend COGS As Decimal
        Friend GP As Decimal
        Friend COGSAdj As Decimal
        Friend COGSTotal As Decimal
        Friend GPAdj As Decimal
    End Class

    ''' <summary>
    ''' Typed list of per-part purchase pools; RefreshForm finds a part in it with a linear search.
    ''' </summary>
    Private Class clPurchAdjs
        Inherits CollectionBase

        Friend Sub Add(ByVal Entry As clPurchAdj)
            Me.InnerList.Add(Entry)
        End Sub
        Default Friend ReadOnly Property Entry(ByVal Index As Integer) As clPurchAdj
            Get
                Return CType(Me.InnerList.Item(Index), clPurchAdj)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Purchases of one part in the report period. QtyRemaining starts equal to QtyIn and falls as
    ''' short sale lines draw on it.
    ''' </summary>
    Private Class clPurchAdj
        Friend PartNumber As String
        Friend QtyIn As Decimal
        Friend ValueIn As Decimal
        Friend QtyRemaining As Decimal
        ''' <summary>
        ''' Average unit cost rounded to two places: ValueIn 125 over QtyIn 10 gives 12.50. A zero
        ''' quantity returns 0 instead of dividing by zero.
        ''' </summary>
        Friend Function AvgCost() As Decimal
            If QtyIn = 0 Then
                AvgCost = 0
            Else
                AvgCost = Decimal.Round(ValueIn / QtyIn, 2)
            End If
        End Function
    End Class

    ''' <summary>
    ''' Closes every report document still held, disposes the viewer and forces a collection. Any
    ''' error is swallowed so the form still closes.
    ''' </summary>
    Private Sub frm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If cReport IsNot Nothing Then cReport.Close()
            If cReportDT IsNot Nothing Then cReportDT.Close()
            If cReportDTA IsNot Nothing Then cReportDTA.Close()
            If cReportG IsNot Nothing Then cReportG.Close()
            If cReportDTG IsNot Nothing Then cReportDTG.Close()
            CrystalReportViewer1.Dispose()
            GC.WaitForPendingFinalizers()
            GC.Collect()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Restores the main form if it is minimized and brings it in front of this one, leaving this
    ''' form open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the options dialog and, on OK, rebuilds the report. RefreshForm also takes this path
    ''' when no options exist yet or when a run fails.
    ''' </summary>
    Private Sub btnRedo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRedo.Click
        Dim NewForm As frmRptPersonsPerfSetup

        ' Reusing the kept dialog preserves the last selections; a new dialog is made only before
        ' the first accepted run.
        If OptionsForm Is Nothing Then
            NewForm = New frmRptPersonsPerfSetup
        Else
            NewForm = OptionsForm
        End If

        ' On cancel the form closes when nothing can be shown: either no options were ever
        ' accepted or the viewer holds no report, as after a failed first run.
        If NewForm.ShowDialog(Me) <> DialogResult.OK Then
            If OptionsForm Is Nothing Or CrystalReportViewer1.ReportSource Is Nothing Then
                Me.Close()
            End If
            Exit Sub
        Else
            ' The document on screen now, captured before RefreshForm can replace it.
            Dim oldReport As CrystalDecisions.CrystalReports.Engine.ReportDocument = TryCast(CrystalReportViewer1.ReportSource, CrystalDecisions.CrystalReports.Engine.ReportDocument)
            Try
                ' The previous report documents not on screen are closed before new ones replace
                ' them in RefreshForm; the one on screen is closed once a new one replaces it, so a
                ' failed run that is cancelled leaves it showing. Errors are ignored so the rebuild
                ' still runs.
                If cReport IsNot Nothing AndAlso cReport IsNot oldReport Then cReport.Close()
                If cReportDT IsNot Nothing AndAlso cReportDT IsNot oldReport Then cReportDT.Close()
                If cReportDTA IsNot Nothing AndAlso cReportDTA IsNot oldReport Then cReportDTA.Close()
                If cReportG IsNot Nothing AndAlso cReportG IsNot oldReport Then cReportG.Close()
                If cReportDTG IsNot Nothing AndAlso cReportDTG IsNot oldReport Then cReportDTG.Close()
                ' Runs pending finalizers and a collection so the closed documents are finished
                ' with before new ones are built.
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            ' OptionsForm must be set before RefreshForm runs, because RefreshForm reads every
            ' choice from it.
            OptionsForm = NewForm
            RefreshForm()
            ' The old document is closed only when RefreshForm put a different one in the viewer.
            ' If the viewer still shows it, it stays open.
            If oldReport IsNot Nothing AndAlso oldReport IsNot CrystalReportViewer1.ReportSource Then oldReport.Close()
        End If
    End Sub

    ''' <summary>
    ''' Hides the viewer logo and tints its tool strips, ignoring any styling error. It then builds
    ''' the first report, which on first load goes through the options dialog.
    ''' </summary>
    Private Sub frmCrystalViewer2_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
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

    ''' <summary>
    ''' Builds the report picked in OptionsForm. optSummary and optDetail each split on chkGroupCat,
    ''' and any other choice gives the adjusted detail report. Every branch follows the same steps
    ''' (query, fill the dataset, refuse an empty result, bind, set parameters, show), so a change
    ''' to one step usually belongs in all five.
    ''' </summary>
    Public Sub RefreshForm()
        ' With no options yet, clicking Redo opens the dialog, and its OK handler calls back into
        ' this method with OptionsForm set, so this call just returns.
        If OptionsForm Is Nothing Then
            btnRedo.PerformClick()
            Exit Sub
        Else

            Try
                ' The connection is opened here and closed in the Finally block, so every branch
                ' runs its commands on an open connection and leaves it closed.
                If cn.State <> ConnectionState.Open Then cn.Open()

                If OptionsForm.optSummary.Checked Then

                    If Not OptionsForm.chkGroupCat.Checked Then

                        ' A fresh document for each run. btnRedo_Click has already closed the
                        ' previous one in this field unless it was on screen.
                        cReport = New crPersonsPerfSum
                        Dim ds As New dsPersonsPerfSum()
                        Dim reportCommand As New SqlClient.SqlCommand
                        reportCommand.Connection = cn


                        ' One row per salesperson. The second column is a correlated sum of
                        ' invoice totals for that salesperson in the range; for the NULL name
                        ' group the equality matches no row, so ISNULL makes it 0. Revenue, COGS
                        ' and GP are summed over module 2 tracking lines only.
                        Dim rptSQL As String = "SELECT ISNULL(MASTERTABLE.strSalesName,'') AS strSalesName, " & _
                                  "ISNULL((SELECT SUM(decTotal) AS TotalSales FROM tblInvoiceDoc " & _
                                  "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND strSalesName = MASTERTABLE.strSalesName),0), " & _
                                  "SUM(tblInvTrackingDT.decRevenue) AS Revenue, " & _
                                  "SUM(tblInvTrackingDT.decCOGS) AS COGS, SUM(tblInvTrackingDT.decRevenue) - SUM(tblInvTrackingDT.decCOGS) AS GP " & _
                                  "FROM tblInvoiceDoc AS MASTERTABLE " & _
                                  "INNER JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = MASTERTABLE.lngInvTrackID " & _
                                  "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                  "WHERE (MASTERTABLE.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblInvTracking.intModule = 2) "

                        With OptionsForm
                            ' Builds the salesperson filter. Each selected item adds an equality
                            ' on a parameter named from its list index, which keeps the names
                            ' unique. For items 0 and 2 with blanks included it becomes AND (name
                            ' = @SQRef0 OR name = @SQRef2 OR name IS NULL). Mid drops the last
                            ' four characters, the trailing " OR ". No selection and no blanks
                            ' means no salesperson filter.
                            If .lvwNames.SelectedItems.Count > 0 Then
                                rptSQL &= " AND ("
                                For Each lvi As ListViewItem In .lvwNames.SelectedItems
                                    rptSQL &= "MASTERTABLE.strSalesName = @SQRef" & lvi.Index & " OR "
                                    reportCommand.Parameters.AddWithValue("@SQRef" & lvi.Index, lvi.Text)
                                Next
                                If .chkIncludeBlankSP.Checked Then rptSQL &= "MASTERTABLE.strSalesName IS NULL OR "
                                rptSQL = Mid(rptSQL, 1, Len(rptSQL) - 4)
                                rptSQL &= ")"
                            ' Blank salespersons only, when no names are selected.
                            ElseIf .chkIncludeBlankSP.Checked Then
                                rptSQL &= " AND (MASTERTABLE.strSalesName IS NULL)"
                            End If
                        End With

                        rptSQL &= " GROUP BY MASTERTABLE.strSalesName ORDER BY MASTERTABLE.strSalesName"
                        reportCommand.CommandText = rptSQL

                        ' The date parameters are added after the name parameters; SqlClient binds
                        ' by name, so their order does not matter.
                        reportCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                        reportCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                        Using dr As SqlClient.SqlDataReader = reportCommand.ExecuteReader
                            Dim row As DataRow
                            While dr.Read
                                ' Columns are set by position, so the SELECT list order must match
                                ' the column order of the typed table.
                                row = ds.tblPersons.Rows.Add
                                row(0) = CStr(dr(0))
                                row(1) = CDec(dr(1))
                                row(2) = CDec(dr(2))
                                row(3) = CDec(dr(3))
                                row(4) = CDec(dr(4))
                                ' Margin percent from the summed figures: revenue 200 and COGS 150
                                ' give (1 - 0.75) * 100 = 25. Zero revenue shows 0 rather than
                                ' dividing by zero.
                                If CDec(dr(2)) <> 0 Then
                                    row(5) = (1 - (CDec(dr(3)) / CDec(dr(2)))) * 100
                                Else
                                    row(5) = 0D
                                End If
                            End While
                            dr.Close()
                        End Using

                        ' An empty result throws before the viewer is touched. The previous report
                        ' stays on screen while the Catch shows the message and reopens the
                        ' dialog.
                        If ds.Tables(0).Rows.Count = 0 Then
                            Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                        End If
                        cReport.SetDataSource(ds)

                        'Update the paramCoName.
                        Dim coName As New ParameterValues
                        coName.AddValue(mSysVariables.PL_CurrentCompanyName)
                        cReport.ParameterFields.Item("CoName").CurrentValues = coName

                        'Update the paramStartDate.
                        Dim sd As New ParameterValues
                        sd.AddValue(OptionsForm.dtpStart.Value)
                        cReport.ParameterFields.Item("StartDate").CurrentValues = sd

                        'Update the paramEndDate
                        Dim ed As New ParameterValues
                        ed.AddValue(OptionsForm.dtpFinish.Value)
                        cReport.ParameterFields.Item("EndDate").CurrentValues = ed

                        ' Setting ReportSource is the last step, so any earlier failure leaves the
                        ' viewer as it was.
                        CrystalReportViewer1.ReportSource = cReport

                    Else

                        cReportG = New crPersonsPerfGSum
                        Dim ds As New dsPersonsPerfGSum()
                        Dim reportCommand As New SqlClient.SqlCommand
                        reportCommand.Connection = cn


                        ' One row per salesperson and inventory category, limited by invoice date
                        ' and salesperson. The join to tblInv drops lines whose part number has no
                        ' match there.
                        Dim rptSQL As String = "SELECT ISNULL(tblInvoiceDoc.strSalesName,'') AS strSalesName, tblInv.strCategory, SUM(tblInvTrackingDT.decRevenue), " & _
                                  "SUM(tblInvTrackingDT.decCOGS), SUM(tblInvTrackingDT.decRevenue) - SUM(tblInvTrackingDT.decCOGS) AS GP FROM tblInvoiceDoc " & _
                                  "INNER JOIN tblInvTracking ON tblInvoiceDoc.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                  "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                  "INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber " & _
                                  "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                        With OptionsForm
                            ' Same salesperson filter as the plain summary, applied to
                            ' tblInvoiceDoc.
                            If .lvwNames.SelectedItems.Count > 0 Then
                                rptSQL &= " AND ("
                                For Each lvi As ListViewItem In .lvwNames.SelectedItems
                                    rptSQL &= "tblInvoiceDoc.strSalesName = @SQRef" & lvi.Index & " OR "
                                    reportCommand.Parameters.AddWithValue("@SQRef" & lvi.Index, lvi.Text)
                                Next
                                If .chkIncludeBlankSP.Checked Then rptSQL &= "tblInvoiceDoc.strSalesName IS NULL OR "
                                rptSQL = Mid(rptSQL, 1, Len(rptSQL) - 4)
                                rptSQL &= ")"
                            ElseIf .chkIncludeBlankSP.Checked Then
                                rptSQL &= " AND (tblInvoiceDoc.strSalesName IS NULL)"
                            End If
                        End With

                        rptSQL &= " GROUP BY tblInvoiceDoc.strSalesName, tblInv.strCategory ORDER BY tblInvoiceDoc.strSalesName, tblInv.strCategory"
                        reportCommand.CommandText = rptSQL

                        reportCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                        reportCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                        Using dr As SqlClient.SqlDataReader = reportCommand.ExecuteReader
                            Dim row As DataRow
                            While dr.Read
                                row = ds.tblPersons.Rows.Add
                                row(0) = CStr(dr(0))
                                row(1) = CStr(dr(1))
                                row(2) = CDec(dr(2))
                                row(3) = CDec(dr(3))
                                row(4) = CDec(dr(4))
                                ' In this layout revenue and COGS sit at positions 2 and 3 of the
                                ' reader, and the margin is built from them.
                                If CDec(dr(2)) <> 0 Then
                                    row(5) = (1 - (CDec(dr(3)) / CDec(dr(2)))) * 100
                                Else
                                    row(5) = 0D
                                End If
                            End While
                            dr.Close()
                        End Using

                        If ds.Tables(0).Rows.Count = 0 Then
                            Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                        End If
                        cReportG.SetDataSource(ds)

                        'Update the paramCoName.
                        Dim coName As New ParameterValues
                        coName.AddValue(mSysVariables.PL_CurrentCompanyName)
                        cReportG.ParameterFields.Item("CoName").CurrentValues = coName

                        'Update the paramStartDate.
                        Dim sd As New ParameterValues
                        sd.AddValue(OptionsForm.dtpStart.Value)
                        cReportG.ParameterFields.Item("StartDate").CurrentValues = sd

                        'Update the paramEndDate
                        Dim ed As New ParameterValues
                        ed.AddValue(OptionsForm.dtpFinish.Value)
                        cReportG.ParameterFields.Item("EndDate").CurrentValues = ed

                        CrystalReportViewer1.ReportSource = cReportG

                    End If

                ElseIf OptionsForm.optDetail.Checked Then

                    If Not OptionsForm.chkGroupCat.Checked Then

                        cReportDT = New crPersonsPerf
                        Dim ds As New dsPersonsPerf()
                        Dim reportCommand As New SqlClient.SqlCommand
                        reportCommand.Connection = cn


                        ' One row per invoice. Total and subtotal come from the invoice itself,
                        ' COGS is summed over its tracking lines, and GP is the subtotal less that
                        ' sum. The date range is tested on the tracking header's journal date.
                        Dim rptSQL As String = "SELECT ISNULL(tblInvoiceDoc.strSalesName,'') AS strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID, " & _
                                  "tblInvoiceDoc.strCustName, tblInvoiceDoc.decTotal AS TotalSales, tblInvoiceDoc.decSubTotal AS Revenue, SUM(tblInvTrackingDT.decCOGS) AS COGS, " & _
                                  "tblInvoiceDoc.decSubTotal - SUM(tblInvTrackingDT.decCOGS) AS GP FROM tblInvoiceDoc " & _
                                  "INNER JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvoiceDoc.lngInvTrackID " & _
                                  "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                  "WHERE (tblInvTracking.intModule = 2) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                        With OptionsForm
                            If .lvwNames.SelectedItems.Count > 0 Then
                                rptSQL &= " AND ("
                                For Each lvi As ListViewItem In .lvwNames.SelectedItems
                                    rptSQL &= "tblInvoiceDoc.strSalesName = @SQRef" & lvi.Index & " OR "
                                    reportCommand.Parameters.AddWithValue("@SQRef" & lvi.Index, lvi.Text)
                                Next
                                If .chkIncludeBlankSP.Checked Then rptSQL &= "tblInvoiceDoc.strSalesName IS NULL OR "
                                rptSQL = Mid(rptSQL, 1, Len(rptSQL) - 4)
                                rptSQL &= ")"
                            ElseIf .chkIncludeBlankSP.Checked Then
                                rptSQL &= " AND (tblInvoiceDoc.strSalesName IS NULL)"
                            End If
                        End With

                        ' Every non-aggregated invoice column is in GROUP BY, as SQL Server
                        ' requires. The sort keeps each salesperson's invoices in date and number
                        ' order.
                        rptSQL &= " GROUP BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.strInvDocID, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strCustName, " & _
                                "tblInvoiceDoc.decTotal, tblInvoiceDoc.decSubTotal " & _
                                "ORDER BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID"
                        reportCommand.CommandText = rptSQL

                        reportCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                        reportCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                        Using dr As SqlClient.SqlDataReader = reportCommand.ExecuteReader
                            Dim row As DataRow
                            While dr.Read
                                row = ds.tblPersons.Rows.Add
                                row(0) = CStr(dr(0))
                                row(1) = CDate(dr(1))
                                row(2) = CStr(dr(2))
                                row(3) = CStr(dr(3))
                                row(4) = CDec(dr(4))
                                row(5) = CDec(dr(5))
                                row(6) = CDec(dr(6))
                                row(7) = CDec(dr(7))
                                ' The margin uses the invoice subtotal at position 5 and COGS at
                                ' position 6, so row 8 is 0 for an invoice with a zero subtotal.
                                If CDec(dr(5)) <> 0 Then
                                    row(8) = (1 - (CDec(dr(6)) / CDec(dr(5)))) * 100
                                Else
                                    row(8) = 0D
                                End If
                            End While
                            dr.Close()
                        End Using

                        If ds.Tables(0).Rows.Count = 0 Then
                            Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                        End If
                        cReportDT.SetDataSource(ds)

                        'Update the paramCoName.
                        Dim coName As New ParameterValues
                        coName.AddValue(mSysVariables.PL_CurrentCompanyName)
                        cReportDT.ParameterFields.Item("CoName").CurrentValues = coName

                        'Update the paramStartDate.
                        Dim sd As New ParameterValues
                        sd.AddValue(OptionsForm.dtpStart.Value)
                        cReportDT.ParameterFields.Item("StartDate").CurrentValues = sd

                        'Update the paramEndDate
                        Dim ed As New ParameterValues
                        ed.AddValue(OptionsForm.dtpFinish.Value)
                        cReportDT.ParameterFields.Item("EndDate").CurrentValues = ed

                        CrystalReportViewer1.ReportSource = cReportDT

                    Else

                        cReportDTG = New crPersonsPerfG
                        Dim ds As New dsPersonsPerfG()
                        Dim reportCommand As New SqlClient.SqlCommand
                        reportCommand.Connection = cn


                        ' No GROUP BY: one row per tracking line, with its category from tblInv
                        ' and line-level revenue, COGS and GP.
                        Dim rptSQL As String = "SELECT ISNULL(tblInvoiceDoc.strSalesName,'') AS strSalesName, tblInv.strCategory, tblInvoiceDoc.dteJournalDate, " & _
                                  "tblInvoiceDoc.strInvDocID, tblInvoiceDoc.strCustName, tblInvTrackingDT.decRevenue, tblInvTrackingDT.decCOGS, " & _
                                  "tblInvTrackingDT.decRevenue - tblInvTrackingDT.decCOGS AS GP " & _
                                  "FROM tblInvoiceDoc " & _
                                  "INNER JOIN tblInvTracking ON tblInvoiceDoc.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                  "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                                  "INNER JOIN tblInv ON tblInvTrackingDT.strPartNumber = tblInv.strPartNumber " & _
                                  "WHERE (tblInvoiceDoc.dteJournalDate BETWEEN @SQStart AND @SQEnd) "

                        With OptionsForm
                            If .lvwNames.SelectedItems.Count > 0 Then
                                rptSQL &= " AND ("
                                For Each lvi As ListViewItem In .lvwNames.SelectedItems
                                    rptSQL &= "tblInvoiceDoc.strSalesName = @SQRef" & lvi.Index & " OR "
                                    reportCommand.Parameters.AddWithValue("@SQRef" & lvi.Index, lvi.Text)
                                Next
                                If .chkIncludeBlankSP.Checked Then rptSQL &= "tblInvoiceDoc.strSalesName IS NULL OR "
                                rptSQL = Mid(rptSQL, 1, Len(rptSQL) - 4)
                                rptSQL &= ")"
                            ElseIf .chkIncludeBlankSP.Checked Then
                                rptSQL &= " AND (tblInvoiceDoc.strSalesName IS NULL)"
                            End If
                        End With

                        ' The sort puts each salesperson's lines under category, then customer,
                        ' then invoice number.
                        rptSQL &= " ORDER BY tblInvoiceDoc.strSalesName, tblInv.strCategory, tblInvoiceDoc.strCustName, tblInvoiceDoc.strInvDocID"
                        reportCommand.CommandText = rptSQL

                        reportCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                        reportCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                        Using dr As SqlClient.SqlDataReader = reportCommand.ExecuteReader
                            Dim row As DataRow
                            While dr.Read
                                row = ds.tblPersons.Rows.Add
                                row(0) = CStr(dr(0))
                                row(1) = CStr(dr(1))
                                row(2) = CDate(dr(2))
                                row(3) = CStr(dr(3))
                                row(4) = CStr(dr(4))
                                row(5) = CDec(dr(5))
                                row(6) = CDec(dr(6))
                                row(7) = CDec(dr(7))
                                ' Line margin from positions 5 and 6; lines with zero revenue get
                                ' 0.
                                If CDec(dr(5)) <> 0 Then
                                    row(8) = (1 - (CDec(dr(6)) / CDec(dr(5)))) * 100
                                Else
                                    row(8) = 0D
                                End If
                            End While
                            dr.Close()
                        End Using

                        If ds.Tables(0).Rows.Count = 0 Then
                            Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                        End If
                        cReportDTG.SetDataSource(ds)

                        'Update the paramCoName.
                        Dim coName As New ParameterValues
                        coName.AddValue(mSysVariables.PL_CurrentCompanyName)
                        cReportDTG.ParameterFields.Item("CoName").CurrentValues = coName

                        'Update the paramStartDate.
                        Dim sd As New ParameterValues
                        sd.AddValue(OptionsForm.dtpStart.Value)
                        cReportDTG.ParameterFields.Item("StartDate").CurrentValues = sd

                        'Update the paramEndDate
                        Dim ed As New ParameterValues
                        ed.AddValue(OptionsForm.dtpFinish.Value)
                        cReportDTG.ParameterFields.Item("EndDate").CurrentValues = ed

                        CrystalReportViewer1.ReportSource = cReportDTG

                    End If

                Else

                    ' Adjusted detail. It reads the sale lines, reads purchases per part for the
                    ' same period, and charges short sale quantities at the purchases' average
                    ' cost before filling the dataset.
                    cReportDTA = New crPersonsPerfAdj
                    Dim ds As New dsPersonsPerfAdj()
                    Dim colS As New clSales
                    Dim colA As clSale

                    Dim reportCommand As New SqlClient.SqlCommand
                    reportCommand.Connection = cn


                    ' TotalShort is the part of a sale not covered by on-hand stock. Lines with
                    ' bitNegTrans 0 or a positive decQty give 0. For decQty -5 and decOnHand 3,
                    ' the sum -2 is not above 0 and on hand is positive, so the ELSE gives 2. With
                    ' decOnHand -1 the whole 5 is short, and with decOnHand 8 the sum 3 is above
                    ' 0, giving 0.
                    Dim rptSQL As String = "SELECT ISNULL(tblInvoiceDoc.strSalesName,'') AS strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID, " & _
                            "tblInvTrackingDT.strPartNumber, tblInvTrackingDT.decQty * -1 AS QtySold, tblInvTrackingDT.decOnHand AS OnHand, " & _
                            "CASE " & _
                            "WHEN tblInvTrackingDT.bitNegTrans = 0 THEN 0 " & _
                            "WHEN tblInvTrackingDT.decQty > 0 THEN 0 " & _
                            "WHEN tblInvTrackingDT.decQty + tblInvTrackingDT.decOnHand > 0 THEN 0 " & _
                            "WHEN tblInvTrackingDT.decOnHand <= 0 THEN tblInvTrackingDT.decQty * -1 " & _
                            "ELSE (tblInvTrackingDT.decQty + tblInvTrackingDT.decOnHand) * -1 " & _
                            "END AS TotalShort, tblInvTrackingDT.decRevenue, tblInvTrackingDT.decCOGS, tblInvTrackingDT.decRevenue - tblInvTrackingDT.decCOGS AS GrossGP " & _
                            " FROM tblInvoiceDoc " & _
                            "INNER JOIN tblInvTracking ON tblInvTracking.lngInvTrackID = tblInvoiceDoc.lngInvTrackID " & _
                            "INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                            "WHERE (tblInvTracking.intModule = 2) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) "
                    With OptionsForm
                        If .lvwNames.SelectedItems.Count > 0 Then
                            rptSQL &= " AND ("
                            For Each lvi As ListViewItem In .lvwNames.SelectedItems
                                rptSQL &= "tblInvoiceDoc.strSalesName = @SQRef" & lvi.Index & " OR "
                                reportCommand.Parameters.AddWithValue("@SQRef" & lvi.Index, lvi.Text)
                            Next
                            If .chkIncludeBlankSP.Checked Then rptSQL &= "tblInvoiceDoc.strSalesName IS NULL OR "
                            rptSQL = Mid(rptSQL, 1, Len(rptSQL) - 4)
                            rptSQL &= ")"
                        ElseIf .chkIncludeBlankSP.Checked Then
                            rptSQL &= " AND (tblInvoiceDoc.strSalesName IS NULL)"
                        End If
                    End With

                    ' This order also decides which sale lines draw on purchase stock first: by
                    ' salesperson name, then date, then invoice.
                    rptSQL &= " ORDER BY tblInvoiceDoc.strSalesName, tblInvoiceDoc.dteJournalDate, tblInvoiceDoc.strInvDocID"
                    reportCommand.CommandText = rptSQL

                    reportCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    reportCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)

                    ' Each line starts unmatched, with COGSTotal and GPAdj equal to COGS and GP,
                    ' so a line with nothing matched shows its plain figures.
                    Using dr As SqlClient.SqlDataReader = reportCommand.ExecuteReader
                        While dr.Read
                            colA = New clSale
                            colA.SalesPerson = CStr(dr(0))
                            colA.JournalDate = CDate(dr(1))
                            colA.DocNumber = CStr(dr(2))
                            colA.PartNumber = CStr(dr(3))
                            colA.QtySold = CDec(dr(4))
                            colA.QtyOnHand = CDec(dr(5))
                            colA.TotalShort = CDec(dr(6))
                            colA.TotalMatched = 0
                            colA.Revenue = CDec(dr(7))
                            colA.COGS = CDec(dr(8))
                            colA.GP = CDec(dr(9))
                            colA.COGSAdj = 0
                            colA.COGSTotal = CDec(dr(8))
                            colA.GPAdj = CDec(dr(9))
                            colS.Add(colA)
                        End While
                        dr.Close()
                    End Using

                    Dim colP As New clPurchAdjs
                    Dim colPA As clPurchAdj
                    ' For each part, sums the quantity and value of positive-quantity lines
                    ' flagged bitNegTrans, from modules other than 2, in the same range. Value is
                    ' decValue plus decCOGS; if either sum is NULL, the addition is NULL and
                    ' ISNULL turns it into 0.
                    Dim rptCommand As New SqlCommand("SELECT tblInvTrackingDT.strPartNumber, ISNULL(SUM(tblInvTrackingDT.decQty),0), " & _
                            "ISNULL(SUM(tblInvTrackingDT.decValue) + SUM(tblInvTrackingDT.decCOGS),0) " & _
                            "FROM tblInvTracking INNER JOIN tblInvTrackingDT ON tblInvTracking.lngInvTrackID = tblInvTrackingDT.lngInvTrackID " & _
                            "WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (tblInvTracking.intModule <> 2) " & _
                            "AND (tblInvTrackingDT.bitNegTrans = 1) AND (tblInvTrackingDT.decQty > 0) " & _
                            "GROUP BY tblInvTrackingDT.strPartNumber", cn)
                    rptCommand.Parameters.AddWithValue("@SQStart", OptionsForm.dtpStart.Value)
                    rptCommand.Parameters.AddWithValue("@SQEnd", OptionsForm.dtpFinish.Value)
                    Using dr As SqlClient.SqlDataReader = rptCommand.ExecuteReader
                        While dr.Read
                            ' Only parts with a quantity above 0 get a pool, so AvgCost and the
                            ' matching never see a zero pool from here.
                            If CDec(dr(1)) > 0 Then
                                colPA = New clPurchAdj
                                colPA.PartNumber = CStr(dr(0))
                                colPA.QtyIn = CDec(dr(1))
                                colPA.ValueIn = CDec(dr(2))
                                colPA.QtyRemaining = CDec(dr(1))
                                colP.Add(colPA)
                            End If
                        End While
                    End Using

                    ' Allocation in report order. Only lines with a shortage take part, and each
                    ' takes from the first pool whose part number matches regardless of case.
                    ' Other lines keep their zero adjustment.
                    For Each clA As clSale In colS
                        If clA.TotalShort > 0 Then
                            colPA = Nothing
                            For i As Integer = 0 To colP.Count - 1
                                If StrComp(colP.Entry(i).PartNumber, clA.PartNumber, CompareMethod.Text) = 0 Then
                                    colPA = colP.Entry(i)
                                    Exit For
                                End If
                            Next
                            If colPA IsNot Nothing Then
                                ' Full match: the pool covers the whole shortage. A shortage of 2
                                ' at an average of 12.50 adds 25.00 to COGS and leaves the pool 2
                                ' lower.
                                If colPA.QtyRemaining >= clA.TotalShort Then
                                    clA.TotalMatched = clA.TotalShort
                                    clA.COGSAdj = Decimal.Round(colPA.AvgCost * clA.TotalShort, 2)
                                    clA.COGSTotal = clA.COGS + clA.COGSAdj
                                    clA.GPAdj = clA.Revenue - clA.COGSTotal
                                    colPA.QtyRemaining -= clA.TotalShort
                                ElseIf colPA.QtyRemaining <> 0 Then
                                    clA.TotalMatched = colPA.QtyRemaining
                                    clA.COGSAdj = Decimal.Round(colPA.AvgCost * colPA.QtyRemaining, 2)
                                    clA.COGSTotal = clA.COGS + clA.COGSAdj
                                    clA.GPAdj = clA.Revenue - clA.COGSTotal
                                    colPA.QtyRemaining = 0
                                End If
                            End If
                        End If
                        ' Every sale line becomes a row, matched or not, in the order it was read.
                        Dim row As DataRow = ds.tblPersons.Rows.Add
                        With clA
                            row(0) = .SalesPerson
                            row(1) = .JournalDate
                            row(2) = .DocNumber
                            row(3) = .PartNumber
                            row(4) = .QtySold
                            row(5) = .QtyOnHand
                            row(6) = .TotalShort
                            row(7) = .TotalMatched
                            row(8) = .Revenue
                            row(9) = .COGS
                            row(10) = .GP
                            row(11) = .COGSAdj
                            row(12) = .COGSTotal
                            row(13) = .GPAdj
                        End With
                    Next

                    If ds.Tables(0).Rows.Count = 0 Then
                        Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    End If
                    cReportDTA.SetDataSource(ds)

                    'Update the paramCoName.
                    Dim coName As New ParameterValues
                    coName.AddValue(mSysVariables.PL_CurrentCompanyName)
                    cReportDTA.ParameterFields.Item("CoName").CurrentValues = coName

                    'Update the paramStartDate.
                    Dim sd As New ParameterValues
                    sd.AddValue(OptionsForm.dtpStart.Value)
                    cReportDTA.ParameterFields.Item("StartDate").CurrentValues = sd

                    'Update the paramEndDate
                    Dim ed As New ParameterValues
                    ed.AddValue(OptionsForm.dtpFinish.Value)
                    cReportDTA.ParameterFields.Item("EndDate").CurrentValues = ed

                    CrystalReportViewer1.ReportSource = cReportDTA

                End If

            Catch ex As Exception
                ' Any failure, including an empty result, is shown and the options dialog
                ' reopened. Cancelling it closes the form only if no report is showing.
                mSystemVariables.ErrorDialog.Show(ex, Me)
                btnRedo.PerformClick()
            Finally
                Try
                    ' Errors while closing are ignored so they do not hide the outcome of the run.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

        End If

    End Sub

    ''' <summary>
    ''' The Email items pass True as the third argument and the Export items pass False. All of them
    ''' send the report now in the viewer, titled with the company name and the form caption.
    ''' </summary>
    Private Sub tsmEmail_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    Private Sub tsmEmail_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEmail_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, True, "", False)
    End Sub

    ''' <summary>
    ''' Same title and report as the matching Email item, with False as the third argument.
    ''' </summary>
    Private Sub tsmExport_PDF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_PDF.Click
        clExportReports.ExportToPDF(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Excel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Excel.Click
        clExportReports.ExportToExcel(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub

    Private Sub tsmExport_Word_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmExport_Word.Click
        clExportReports.ExportToWord(String.Format("{0} - {1}", mSysVariables.PL_CurrentCompanyName, Me.Text), CrystalReportViewer1.ReportSource, False, "", False)
    End Sub
End Class
