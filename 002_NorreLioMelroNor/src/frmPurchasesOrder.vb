' Builds a suggested reorder list for one stock location from inventory, sales-history and price
' data, shows it in an editable grid, and copies the chosen lines into the parent purchases form's
' grid. Load fills the filter combos and then calls RefreshForm, which runs a single query and
' works out each row's suggested quantity, unit cost, gross-profit percent and markup. AfterEdit
' rounds the two editable columns, Refresh asks before discarding entered values, and OK pushes
' each row with a positive quantity into the parent grid through the parent's FlxAfterEdit. The
' shared connection cn is opened at the start of each database step and closed in its Finally.
Imports NorreLio.Obberen.Common
Imports C1.Win.C1FlexGrid

Public Class frmPurchasesOrder

    ''' <summary>
    ''' Parent purchases form, read at load for its vendor name and written to on OK when rows are
    ''' added to its grid.
    ''' </summary>
    Private ParentPurchForm As frmPurchases

    Public Sub New(ByRef PurchaseForm As frmPurchases)

        ' This call is required by the designer.
        InitializeComponent()

        Me.ParentPurchForm = PurchaseForm

    End Sub

    Private Sub frmPurchasesOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            'make sure our connection is open
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Populate combos
            'cboCategory
            cboCategory.Items.Add("<<ALL Categories>>")
            ' The ALL placeholder sits at index 0, so real categories start at index 1;
            ' RefreshForm reads SelectedIndex > 0 as a real category filter.
            Dim cmdSQ = New SqlClient.SqlCommand("SELECT strCategory FROM tblInvCat " & _
                                                 "WHERE bitInactive = 0 ORDER BY strCategory", cn)
            Using rsData = cmdSQ.ExecuteReader
                Do While rsData.Read
                    cboCategory.Items.Add(CStr(rsData(0)))
                Loop
                rsData.Close()
            End Using
            cboCategory.SelectedIndex = 0

            'cboVendor
            cboVendor.Items.Add("<<ALL Vendors>>")
            cmdSQ = New SqlClient.SqlCommand("SELECT DISTINCT strVendName FROM tblInvVend " & _
                                             "ORDER BY strVendName", cn)
            Using rsData = cmdSQ.ExecuteReader
                Do While rsData.Read
                    cboVendor.Items.Add(CStr(rsData(0)))
                Loop
                rsData.Close()
            End Using
            ' Preselects the vendor already entered on the parent form; FindStringExact returns -1
            ' when there is no match, which the next line turns into All Vendors.
            cboVendor.SelectedIndex = cboVendor.FindStringExact(ParentPurchForm.txtVendName.Text)
            If cboVendor.SelectedIndex < 0 Then cboVendor.SelectedIndex = 0 'Default to All Vendors

            'cboPricelist
            cmdSQ = New SqlClient.SqlCommand("SELECT strPricelist FROM tblPricelists " & _
                                             "ORDER BY strPricelist", cn)
            Using rsData = cmdSQ.ExecuteReader
                Do While rsData.Read
                    cboPricelist.Items.Add(CStr(rsData(0)))
                Loop
                rsData.Close()
            End Using
            ' Prefers the REGULAR pricelist when it exists; the chosen text feeds the
            ' selling-price subquery.
            cboPricelist.SelectedIndex = cboPricelist.FindStringExact("REGULAR")

            'cboLocation
            cmdSQ = New SqlClient.SqlCommand("SELECT strLocName FROM tblInvLoc " & _
                                             "WHERE intType = 0 " & _
                                             "ORDER BY strLocName", cn)
            Using rsData = cmdSQ.ExecuteReader
                Do While rsData.Read
                    cboLocation.Items.Add(CStr(rsData(0)))
                Loop
                rsData.Close()
            End Using
            ' Defaults to the current user's inventory location, whose text then drives every
            ' location filter in RefreshForm.
            cboLocation.SelectedIndex = cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Skips RefreshForm when the combos could not be filled; the Finally below still
            ' closes the connection.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch Ex As Exception

            End Try
        End Try

        ' Runs after the Finally has closed cn, so RefreshForm reopens it itself.
        RefreshForm()

    End Sub

    Private Sub RefreshForm()

        Try
            'make sure our connection is open
            If cn.State <> ConnectionState.Open Then cn.Open()

            'clear out the grid
            flxOrder.Redraw = False
            ' Keeps only header row 0, dropping every data row from an earlier refresh.
            flxOrder.Rows.Count = 1

            'what we're going to do is select all part numbers associated with the current filters (vendor and categories) and 
            '   then I'll handle the extra data manually.  We can't do it all in SQL because we don't want certain parts
            '   like labor or UPC to show... those are items that don't need to be re-ordered automatically.
            Dim cmdSQ As New SqlClient.SqlCommand
            cmdSQ.Connection = cn
            ' Result ordinals used below: 0 part, 1 description, 2 available plus on order, 3
            ' reorder point, 4/5/6 negated quantity sums of intModule 2 tracking entries at the
            ' location for this month, last month and the last 365 days, 7 decLastPPUnit, 8
            ' decBuyToStock, 9 selling price on the chosen pricelist. Only active items of intType
            ' 1 with a tblInvExt row for the location are returned.
            cmdSQ.CommandText = "SELECT MASTERTABLE.strPartNumber, MASTERTABLE.strDesc, tblInvExt.decAvail + tblInvExt.decOnOrder, tblInvExt.intReorderPoint," & _
                                    "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * - 1 AS Qty FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTrackingDT.strPartNumber = MASTERTABLE.strPartNumber) AND (tblInvTrackingDT.strLocName = @SQLocation) AND (tblInvTracking.intModule = 2) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart1 AND @SQEnd1)), " & _
                                    "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * - 1 AS Qty FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTrackingDT.strPartNumber = MASTERTABLE.strPartNumber) AND (tblInvTrackingDT.strLocName = @SQLocation) AND (tblInvTracking.intModule = 2) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart2 AND @SQEnd2)), " & _
                                    "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * - 1 AS Qty FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID WHERE (tblInvTrackingDT.strPartNumber = MASTERTABLE.strPartNumber) AND (tblInvTrackingDT.strLocName = @SQLocation) AND (tblInvTracking.intModule = 2) AND (tblInvTracking.dteJournalDate BETWEEN @SQStart3 AND @SQEnd3)), " & _
                                     "MASTERTABLE.decLastPPUnit, MASTERTABLE.decBuyToStock," & _
                                        "(SELECT decSelling FROM tblInvPrice WHERE strPartNumber = MASTERTABLE.strPartNumber AND strPricelist = @SQPricelist) AS Selling " & _
                                        "FROM tblInv AS MASTERTABLE INNER JOIN tblInvExt ON MASTERTABLE.strPartNumber = tblInvExt.strPartNumber WHERE (MASTERTABLE.bitInactive = 0) AND (MASTERTABLE.intType = 1) AND (tblInvExt.strLocName = @SQLocation)"


            ' Index 0 means All, so the clause and its parameter are added only for a real vendor;
            ' the WHERE additions must come before the ORDER BY appended next.
            If cboVendor.SelectedIndex > 0 Then
                cmdSQ.CommandText &= " AND (MASTERTABLE.strPartNumber IN (SELECT strPartNumber FROM tblInvVend WHERE strVendName = @SQVendName))"
                cmdSQ.Parameters.AddWithValue("@SQVendName", cboVendor.Text)
            End If
            ' Same rule as the vendor filter: a category clause and parameter only when index is
            ' above 0.
            If cboCategory.SelectedIndex > 0 Then
                cmdSQ.CommandText &= " AND (MASTERTABLE.strCategory = @SQCategory)"
                cmdSQ.Parameters.AddWithValue("@SQCategory", cboCategory.Text)
            End If
            ' Sort column comes from the global PL_InvSortDescription setting and is appended last
            ' so it follows every filter clause.
            If Not PL_InvSortDescription Then
                cmdSQ.CommandText &= " ORDER BY MASTERTABLE.strPartNumber"
            Else
                cmdSQ.CommandText &= " ORDER BY MASTERTABLE.strDesc"
            End If

            'Date Built...
            'Starting & ending dates for this Month
            Dim dteThisMonthStart = New DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month, 1)
            ' This month runs from day 1 to the month's last day, e.g. a February session date in
            ' a leap year gives days 1 to 29.
            Dim dteThisMonthEnd = New DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month,
                                               DateTime.DaysInMonth(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month))
            cmdSQ.Parameters.AddWithValue("@SQStart1", dteThisMonthStart)
            cmdSQ.Parameters.AddWithValue("@SQEnd1", dteThisMonthEnd)

            'Starting & ending dates for last Month
            Dim dteLastMonth = New DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month, 1)
            ' Stepping back from the 1st of the month keeps the day valid, and DateAdd rolls
            ' January back to December of the prior year.
            dteLastMonth = DateAdd(DateInterval.Month, -1, dteLastMonth)

            Dim dteLastMonthStart = New DateTime(dteLastMonth.Year, dteLastMonth.Month, 1)
            Dim dteLastMonthEnd = New DateTime(dteLastMonth.Year, dteLastMonth.Month,
                                               DateTime.DaysInMonth(dteLastMonth.Year, dteLastMonth.Month))
            cmdSQ.Parameters.AddWithValue("@SQStart2", dteLastMonthStart)
            cmdSQ.Parameters.AddWithValue("@SQEnd2", dteLastMonthEnd)

            ' Starting and ending dates for 12 month historical average
            Dim d3MonthStart = DateAdd(DateInterval.Day, -365, mSysVariables.dteSessionDate)
            ' Window spans the 365 days ending on the session date.
            cmdSQ.Parameters.AddWithValue("@SQStart3", d3MonthStart)
            cmdSQ.Parameters.AddWithValue("@SQEnd3", mSysVariables.dteSessionDate)

            cmdSQ.Parameters.AddWithValue("@SQPricelist", cboPricelist.Text)

            ' One location parameter serves all three history subqueries and the tblInvExt filter.
            cmdSQ.Parameters.AddWithValue("@SQLocation", cboLocation.Text)

            Using rsData As SqlClient.SqlDataReader = cmdSQ.ExecuteReader
                Do While rsData.Read
                    'Add row
                    Dim RowPtr As Row
                    RowPtr = flxOrder.Rows.Add()
                    'Fill in item numbers and current available count
                    RowPtr(0) = CStr(rsData(0))
                    RowPtr(1) = CStr(rsData(1))
                    RowPtr(2) = CDec(rsData(2))
                    RowPtr(3) = CDec(rsData(3))
                    RowPtr(4) = CDec(rsData(4))
                    RowPtr(5) = CDec(rsData(5))
                    RowPtr(6) = CDec(rsData(6))
                    ' Suggested order is reorder point minus (available plus on order), floored at
                    ' 0: reorder 10 with 4 on hand or ordered gives 6, with 12 gives 0.
                    Dim decBuyQty As Decimal = CDec(rsData(3)) - CDec(rsData(2))
                    If decBuyQty < 0 Then decBuyQty = 0
                    RowPtr(7) = decBuyQty
                    ' Column 8 is the editable cost that AfterEdit rounds and OK copies to the
                    ' parent; column 9 keeps the value as read.
                    RowPtr(8) = CDec(rsData(7))
                    RowPtr(9) = CDec(rsData(7))
                    RowPtr(10) = CDec(rsData(8))

                    ' Unit cost is last paid divided by buy-to-stock, rounded to 4 places, e.g.
                    ' 12.00 / 4 = 3.0000; a zero buy-to-stock raises a division error that lands
                    ' in the Catch and stops filling the rest of the grid.
                    Dim decPPUnit As Decimal = CDec(rsData(7)) / CDec(rsData(8))
                    decPPUnit = Math.Round(decPPUnit, 4)
                    RowPtr(11) = decPPUnit

                    RowPtr(12) = CDec(rsData(9))
                    RowPtr(13) = CDec(rsData(9)) - decPPUnit
                    Dim decGPPercent As Decimal
                    ' Price 5 and unit cost 3 give (1 - 3/5) * 100 = 40.00; a negative profit
                    ' gives 0, while zero profit, or a non-positive price with non-negative
                    ' profit, gives 100.
                    If CDec(rsData(9)) > 0 And (CDec(rsData(9)) - decPPUnit) > 0 Then
                        decGPPercent = (1 - (decPPUnit / CDec(rsData(9)))) * 100
                    ElseIf (CDec(rsData(9)) - decPPUnit) < 0 Then
                        decGPPercent = 0
                    Else
                        decGPPercent = 100
                    End If
                    decGPPercent = Math.Round(decGPPercent, 2)
                    RowPtr(14) = decGPPercent

                    Dim decMarkUp As Decimal
                    ' Markup is profit over unit cost: cost 3 and price 5 give 2/3 * 100 = 66.67,
                    ' with the same 0 and 100 fallbacks as the gross-profit percent.
                    If decPPUnit > 0 And (CDec(rsData(9)) - decPPUnit) > 0 Then
                        decMarkUp = ((CDec(rsData(9)) - decPPUnit) / decPPUnit) * 100
                    ElseIf (CDec(rsData(9)) - decPPUnit) < 0 Then
                        decMarkUp = 0
                    Else
                        decMarkUp = 100
                    End If
                    decMarkUp = Math.Round(decMarkUp, 2)
                    RowPtr(15) = decMarkUp
                Loop
                rsData.Close()
            End Using

            Dim colStyle As CellStyle
            ' Ivory background marks the two editable columns: order quantity shows up to two
            ' decimals, cost always shows two.
            colStyle = flxOrder.Styles.Add("YellowType", flxOrder.Styles("Normal"))
            colStyle.BackColor = System.Drawing.Color.Ivory
            colStyle.Format = "#,##0.##"
            flxOrder.Cols(7).Style = colStyle

            colStyle = flxOrder.Styles.Add("YellowType1", flxOrder.Styles("Normal"))
            colStyle.BackColor = System.Drawing.Color.Ivory
            colStyle.Format = "#,##0.00"
            flxOrder.Cols(8).Style = colStyle

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Restoring Redraw in Finally keeps the grid from staying frozen when the fill fails
            ' partway.
            flxOrder.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch Ex As Exception

            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Quantity is rounded to 2 places and cost to 4, matching the precision of the computed unit
    ''' cost; non-numeric input fails CDec and goes to the error dialog.
    ''' </summary>
    Private Sub flxOrder_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxOrder.AfterEdit
        Try
            'Deal with column changes
            If e.Col = 7 Then
                'Order Quantity
                flxOrder(e.Row, 7) = Math.Round(CDec(flxOrder(e.Row, 7)), 2)
            ElseIf e.Col = 8 Then
                'Last Paid (Unit)
                flxOrder(e.Row, 8) = Math.Round(CDec(flxOrder(e.Row, 8)), 4)
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click

        'Check to see if there are values entered into the grid yet don't confirm unless there are
        Dim bEntrys As Boolean = False
        Try
            ' A row counts as entered only when both quantity and cost are non-zero; any
            ' conversion failure is treated as no entries, so the refresh goes ahead without
            ' asking.
            For i As Integer = 1 To flxOrder.Rows.Count - 1
                If CDec(flxOrder(i, 7)) <> 0 And CDec(flxOrder(i, 8)) <> 0 Then
                    bEntrys = True
                    Exit For
                End If
            Next
        Catch ex As Exception
            bEntrys = False
        End Try
        If bEntrys Then
            If MessageBox.Show("Refreshing will clear any entered order quantities and values. Continue?",
                               Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then _
                Exit Sub
        End If

        RefreshForm()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            'Add entries to the main purchases form
            For Each row As Row In flxOrder.Rows
                ' Row 0 is the header row and holds no item.
                If row.Index = 0 Then Continue For
                If CDec(row(7)) > 0 Then
                    'Add new row
                    Dim rowP As Row = ParentPurchForm.flxPurchases.Rows(ParentPurchForm.flxPurchases.Rows.Count - 1)

                    'Trigger and let fire the AfterEdit event for part number change
                    rowP(1) = CStr(row(0))
                    ' Values go in column order, part number then location and quantity then cost,
                    ' with the parent's FlxAfterEdit called after part number, quantity and cost,
                    ' each time with False.
                    ParentPurchForm.FlxAfterEdit(1, rowP.Index, False)

                    rowP(2) = cboLocation.Text
                    rowP(4) = CDec(row(7))
                    ParentPurchForm.FlxAfterEdit(4, rowP.Index, False)
                    rowP(8) = CDec(row(8))
                    ParentPurchForm.FlxAfterEdit(8, rowP.Index, False)
                End If
            Next
            ' OK is reported only after every qualifying row has been copied.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            ' On any failure the parent grid is cut back to its header row, discarding all of its
            ' data rows, including any it held before this dialog opened.
            ParentPurchForm.flxPurchases.Rows.Count = 1
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

End Class
