Imports NorreLio.Obberen.Common.Settings
Imports C1.Win.C1Chart
Imports System.Data.SqlClient

''' <summary>
''' Summary screen. The list at the top picks one of fifteen comparisons, and each pick rebuilds a
''' current-year chart and a previous-year chart on two tabs.
''' </summary>
Public Class frmMain_Summary
    ''' <summary>
    ''' Items.Item(0) throws ArgumentOutOfRangeException if the list is empty, so the designer's
    ''' list must keep at least one item. No drawing code is called here directly. The selection
    ''' alone starts the first full draw, so any failure in that draw reaches the error dialog in
    ''' the change handler, not this Load handler.
    ''' </summary>
    Private Sub frmMain_Summary_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Selecting the first item raises SelectedIndexChanged, so the first comparison is drawn
        ' as soon as the form opens and the placeholder labels are hidden.
        Me.lvwCoSummary.Items.Item(0).Selected = True
    End Sub
    ''' <summary>
    ''' Builds a new series carrying only the appearance settings listed below from O. Its point
    ''' data is left empty, so a caller must still size and fill X and Y.
    ''' </summary>
    Private Function CopySeriesFormat(ByVal O As ChartDataSeries) As ChartDataSeries
        ' R starts as a fresh series that belongs to no SeriesList. The caller has to add it to a
        ' chart group's series list before anything is drawn from it.
        Dim R As New ChartDataSeries
        ' Display, FitType, Label and Offset are copied as whole values. No other series-level
        ' setting is taken from O.
        R.Display = O.Display
        R.FitType = O.FitType
        R.Label = O.Label
        ' From the line style only colour, pattern and thickness are taken, and from the symbol
        ' style only colour, shape and size. Every other member of those two styles keeps the
        ' defaults of a new series.
        R.LineStyle.Color = O.LineStyle.Color
        R.LineStyle.Pattern = O.LineStyle.Pattern
        R.LineStyle.Thickness = O.LineStyle.Thickness
        R.Offset = O.Offset
        R.SymbolStyle.Color = O.SymbolStyle.Color
        R.SymbolStyle.Shape = O.SymbolStyle.Shape
        R.SymbolStyle.Size = O.SymbolStyle.Size
        ' O is only read and never changed, so one series can serve as the template for several
        ' copies in a row.
        Return R
    End Function

    ''' <summary>
    ''' Redraws both charts for the selected list item: the first tab from the current-year tables
    ''' and the second from the last-year tables, whose names end in LY. Every case clears
    ''' SeriesList before adding series, so no series from the previous selection survive.
    ''' </summary>
    Private Sub lvwCoSummary_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwCoSummary.SelectedIndexChanged
        ' These two are scratch values shared by the nine pie cases. Each query pair rewrites both
        ' before they are used, so nothing read for one chart survives into the next chart's
        ' figures. The trend cases never read or write them.
        Dim SumCur, SumOld As Decimal
        ' Ratio holds the header figure, and its meaning depends on the case. In cases 0, 1, 2, 6
        ' and 7 it is a two-place quotient. In cases 3 and 4 it is a margin shown as a percentage,
        ' in case 5 a rounded percentage number, and in case 8 a rounded one-minus quotient.
        Dim Ratio As Decimal

        ' A ListView raises this event for the item losing selection as well as for the one
        ' gaining it, so a change of selection passes through here once with nothing selected.
        ' MultiSelect is off, so past this check SelectedItems(0) is the only selected item.
        If lvwCoSummary.SelectedItems.Count = 0 Then
            ' The placeholder labels come back and both charts are only hidden, not emptied. Their
            ' series, axis settings and value labels stay in place until a later selection redraws
            ' them.
            lblNoChart1.Visible = True
            lblNoChart2.Visible = True
            C1Chart1.Visible = False
            C1Chart2.Visible = False
            ' Leaving here skips the whole Try block. A deselection therefore opens no connection,
            ' and the Finally block with its close never runs for it.
            Exit Sub
        End If
        ' Each label and chart are docked Fill in the same tab page, so only one of each pair is
        ' meant to be visible.
        lblNoChart1.Visible = False
        lblNoChart2.Visible = False
        ' The charts are switched visible before any query runs, so the visibility state stays on
        ' the chart side even when a query below fails.
        C1Chart1.Visible = True
        C1Chart2.Visible = True
        ' Month labels are added by date in the trend cases and would otherwise accumulate from
        ' one trend selection to the next. For example, choosing Sales Trends and then Profit
        ' Trends would leave two sets of month labels on the axis. Pie cases add none, so for them
        ' this just leaves the X axis without labels.
        C1Chart1.ChartArea.AxisX.ValueLabels.Clear()
        ' The second chart's labels are cleared for the same reason. Each chart keeps its own
        ' ValueLabels collection, so both need clearing.
        C1Chart2.ChartArea.AxisX.ValueLabels.Clear()

        ' cn.Open sits inside this Try, so a failed open is reported by the error dialog like any
        ' failed query. The Finally block still attempts the close afterwards.
        Try
            ' The connection is opened here and closed in the Finally block, so it stays open only
            ' while one selection is drawn. An already open connection is used as it is.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Case numbers are the item positions in the designer's list. Reordering or inserting
            ' list items changes which query runs under which caption.
            Select Case lvwCoSummary.SelectedItems(0).Index
                ' Cases 0 to 8 share one pattern: two scalar sums, a ratio, and a one-point series
                ' for each measure. In these cases SumCur and SumOld hold the two measures being
                ' compared within a single year, not the current and the previous year.
                Case 0 ' Total Assets Compared to Total Liability
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 1", cn)
                    ' intAccType 1 feeds the first slice and intAccType 2 the second, and the
                    ' labels below call them assets and liabilities. Case 8 reads intAccType 2
                    ' again under the same Liabilities label.
                    Dim SqlComm1 As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 2", cn)
                    ' ISNULL(SUM(...),0) turns a sum over no matching rows into 0 instead of NULL,
                    ' so CDec never receives DBNull.
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    ' A zero divisor gives a ratio of 1 instead of a Decimal division. That
                    ' division would raise DivideByZeroException and end in the error dialog with
                    ' the charts half drawn.
                    If SumOld = 0 Then
                        ' A header reading 1 is therefore ambiguous. It appears both when the two
                        ' sums are equal and when the second sum is zero.
                        Ratio = 1
                    Else
                        ' Math.Round on Decimal rounds halves to even. Assets 150,000 and
                        ' liabilities 60,000 give 2.5, and a quotient of 1.125 would show as 1.12.
                        Ratio = Math.Round(SumCur / SumOld, 2)
                    End If
                    ' The chart type is set on every draw because the trend cases switch this same
                    ' ChartGroups(0) to Bar. Without this line, a pie case chosen after a trend
                    ' case would draw its two one-point series as bars.
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    ' AddNewSeries both creates a series and attaches it to this list, so S1 and
                    ' S2 are drawn without a separate Add call.
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        ' Each series holds one point and becomes one slice of the pie. Its label,
                        ' with the amount in the current culture's currency format, is what the
                        ' legend shows.
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        ' Every pie case sets these same two colours, this one on the first slice
                        ' and the one on S2 on the second. A slice's colour therefore depends on
                        ' its position, not on what it measures.
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        ' A pie slice needs only a Y value, so X(0) is never written. One point
                        ' per series gives one slice per series.
                        S1.PointData.Length = 1
                        ' The amount goes in unscaled and the pie sizes its slices in proportion.
                        ' Assets of 150,000 against liabilities of 60,000 give slices of about 71%
                        ' and 29% of the circle.
                        S1.Y(0) = SumCur
                        ' The label carries the amount as text, so the legend shows the figure
                        ' even though the pie itself draws no numbers.
                        S1.Label = "Assets (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        ' SumOld here is the second measure of the same year, not a prior-year
                        ' value, so the slice for it still describes the current year.
                        S2.Y(0) = SumOld
                        S2.Label = "Liabilities (" & Format(SumOld, "CURRENCY") & ")"

                        ' Legend.Text is cleared so the legend shows only the series labels.
                        C1Chart1.Legend.Visible = True
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = True
                        ' Ratio is joined with &, which converts the Decimal using the current
                        ' culture. The decimal separator in the header therefore follows the
                        ' machine's regional settings.
                        C1Chart1.Header.Text = "Current Ratio : " & Ratio
                        C1Chart1.Footer.Visible = True
                        ' In the pie cases the fixed texts of the two tabs differ only in this
                        ' footer. This one reads Current Year (YTD), and the second chart's reads
                        ' Last Year (Close).
                        C1Chart1.Footer.Text = "Current Year (YTD)"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 1", cn)
                    SqlComm1 = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 2", cn)
                    ' These reads overwrite the current-year sums, but those Decimal values were
                    ' already stored into C1Chart1's series and labels. The first chart keeps its
                    ' figures.
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    ' The zero rule is applied to the last-year figures on their own. A zero
                    ' second sum last year gives 1 on this tab whatever the current year showed.
                    If SumOld = 0 Then
                        Ratio = 1
                    Else
                        Ratio = Math.Round(SumCur / SumOld, 2)
                    End If
                    ' C1Chart2 is set up the same way as C1Chart1 above, so a change to one half
                    ' of a case usually has to be repeated in the other half.
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumCur
                        S1.Label = "Assets (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumOld
                        S2.Label = "Liabilities (" & Format(SumOld, "CURRENCY") & ")"

                        C1Chart2.Legend.Visible = True
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = True
                        C1Chart2.Header.Text = "Current Ratio : " & Ratio
                        C1Chart2.Footer.Visible = True
                        ' This footer names the tab whose figures come from the LY tables, and it
                        ' is the only text that tells the two pies apart.
                        C1Chart2.Footer.Text = "Last Year (Close)"
                    End With
                ' Same layout and zero rule as case 0; only the intAccClass conditions narrow each
                ' sum.
                Case 1 ' Cash Assets Compared to Liability (Short Term) – Liquidity
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 1 AND intAccClass <= 3", cn)
                    ' The <= 3 test keeps only the low-numbered classes of intAccType 1, and the
                    ' <> 20 test drops class 20 from intAccType 2. Rows with a NULL intAccClass
                    ' fail both tests in SQL and are left out of both sums.
                    Dim SqlComm1 As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 2 AND intAccClass <> 20", cn)
                    ' Both queries read the current-year tblAccounts only. The last-year half
                    ' below repeats the same filters against tblAccountsLY.
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumOld = 0 Then
                        Ratio = 1
                    Else
                        ' Example: cash assets of 45,000 against short-term liabilities of 30,000
                        ' give 1.5. Liabilities of 20,000 against the same assets give 2.25.
                        Ratio = Math.Round(SumCur / SumOld, 2)
                    End If
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumCur
                        ' The labels still say Assets and Liabilities although both sums are
                        ' narrowed by class. Only the amounts and the header value differ from
                        ' case 0.
                        S1.Label = "Assets (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumOld
                        S2.Label = "Liabilities (" & Format(SumOld, "CURRENCY") & ")"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = True
                        C1Chart1.Header.Text = "Current Ratio : " & Ratio
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year (YTD)"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 1 AND intAccClass <= 3", cn)
                    ' These filters must stay identical to the current-year pair, or the two tabs
                    ' would compare different sets of accounts under the same caption.
                    SqlComm1 = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 2 AND intAccClass <> 20", cn)
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumOld = 0 Then
                        Ratio = 1
                    Else
                        ' Rounding is to two places, so 10,000 against 30,000 shows 0.33 and
                        ' 20,000 against 30,000 shows 0.67.
                        Ratio = Math.Round(SumCur / SumOld, 2)
                    End If
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumCur
                        S1.Label = "Assets (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumOld
                        S2.Label = "Liabilities (" & Format(SumOld, "CURRENCY") & ")"

                        C1Chart2.Legend.Visible = True
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = True
                        C1Chart2.Header.Text = "Current Ratio : " & Ratio
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year (Close)"
                    End With
                ' The receivable and payable class filters here are the ones cases 6 and 7 use for
                ' their balances, so all three must change together to stay comparable.
                Case 2 ' Accounts Receivable vs Accounts Payable
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 1 AND intAccClass = 3", cn)
                    ' Class 3 of intAccType 1 also falls inside case 1's intAccClass <= 3 filter,
                    ' so receivables form part of that case's first sum.
                    Dim SqlComm1 As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 2 AND intAccClass = 13", cn)
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumOld = 0 Then
                        Ratio = 1
                    Else
                        ' Example: receivables of 30,000 against payables of 20,000 give 1.5. A
                        ' zero payables balance gives 1 instead.
                        Ratio = Math.Round(SumCur / SumOld, 2)
                    End If
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumCur
                        ' Only the slice labels change from case 0; the header still reads Current
                        ' Ratio.
                        S1.Label = "Receivable (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumOld
                        S2.Label = "Payable (" & Format(SumOld, "CURRENCY") & ")"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = True
                        C1Chart1.Header.Text = "Current Ratio : " & Ratio
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year (YTD)"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 1 AND intAccClass = 3", cn)
                    ' The last-year pair uses the same class numbers, now against tblAccountsLY.
                    SqlComm1 = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 2 AND intAccClass = 13", cn)
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumOld = 0 Then
                        Ratio = 1
                    Else
                        Ratio = Math.Round(SumCur / SumOld, 2)
                    End If
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumCur
                        S1.Label = "Receivable (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumOld
                        S2.Label = "Payable (" & Format(SumOld, "CURRENCY") & ")"

                        C1Chart2.Legend.Visible = True
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = True
                        C1Chart2.Header.Text = "Current Ratio : " & Ratio
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year (Close)"
                    End With
                ' Here the zero check is on SumCur because revenue is the divisor. Ratio is a
                ' margin, 1 - expense / revenue: revenue 200,000 and expense 150,000 give 0.25,
                ' which Format "PERCENT" shows as 25.00%. It is not rounded beforehand; Format
                ' rounds for display. Expense above revenue gives a negative margin, and zero
                ' revenue shows 100.00%.
                Case 3 ' Total Revenue Compared to Total Expense
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 4", cn)
                    ' intAccType 4 is read into SumCur and intAccType 5 into SumOld, so in this
                    ' case the names stand for revenue and expense.
                    Dim SqlComm1 As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 5", cn)
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumCur = 0 Then
                        Ratio = 1
                    Else
                        ' The subtraction is done in Decimal. 1 - 150,000 / 200,000 is exactly
                        ' 0.25, while 1 - 1 / 3 keeps its long Decimal expansion until Format
                        ' rounds it.
                        Ratio = 1 - (SumOld / SumCur)
                    End If
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumCur
                        S1.Label = "Revenue (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumOld
                        S2.Label = "Expense (" & Format(SumOld, "CURRENCY") & ")"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = True
                        ' Format with PERCENT multiplies by 100 and shows two decimals with a
                        ' percent sign. A margin of 0.6666... therefore appears as 66.67%.
                        C1Chart1.Header.Text = "Current Margin : " & Format(Ratio, "PERCENT")
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year (YTD)"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 4", cn)
                    ' Last-year revenue and expense come from tblAccountsLY with the same two type
                    ' filters.
                    SqlComm1 = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 5", cn)
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumCur = 0 Then
                        Ratio = 1
                    Else
                        ' Example: last-year revenue of 80,000 and expense of 100,000 give 1 -
                        ' 1.25 = -0.25, shown as -25.00%.
                        Ratio = 1 - (SumOld / SumCur)
                    End If
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumCur
                        S1.Label = "Revenue (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumOld
                        S2.Label = "Expense (" & Format(SumOld, "CURRENCY") & ")"

                        C1Chart2.Legend.Visible = True
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = True
                        C1Chart2.Header.Text = "Current Margin : " & Format(Ratio, "PERCENT")
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year (Close)"
                    End With
                ' The class pairs 29/30 and 35/36 are the same filters used by cases 5, 10 and 12,
                ' and case 13 excludes 35/36. Changing them here alone would make these figures
                ' disagree.
                Case 4 ' Operating Revenue Compared to Operating Expense (GP)
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 4 AND (intAccClass = 29 OR intAccClass = 30)", cn)
                    ' Only classes 29 and 30 count as operating revenue, and only 35 and 36 as
                    ' operating expense. Every other class of the two types is left out here but
                    ' included in case 3.
                    Dim SqlComm1 As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 5 AND (intAccClass = 35 OR intAccClass = 36)", cn)
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    ' Operating revenue is the divisor, so the zero check is on SumCur. With no
                    ' operating revenue the header shows 100.00%.
                    If SumCur = 0 Then
                        Ratio = 1
                    Else
                        ' Example: operating revenue of 120,000 and operating expense of 90,000
                        ' give 1 - 0.75 = 0.25, shown as 25.00%.
                        Ratio = 1 - (SumOld / SumCur)
                    End If
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumCur
                        S1.Label = "Revenue (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumOld
                        S2.Label = "Expense (" & Format(SumOld, "CURRENCY") & ")"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = True
                        ' The header uses the same Current Margin wording as case 3 because the
                        ' value is the same kind of margin taken over fewer accounts.
                        C1Chart1.Header.Text = "Current Margin : " & Format(Ratio, "PERCENT")
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year (YTD)"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 4 AND (intAccClass = 29 OR intAccClass = 30)", cn)
                    ' The same class filters are applied to tblAccountsLY for the second tab.
                    SqlComm1 = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 5 AND (intAccClass = 35 OR intAccClass = 36)", cn)
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumCur = 0 Then
                        Ratio = 1
                    Else
                        Ratio = 1 - (SumOld / SumCur)
                    End If
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumCur
                        S1.Label = "Revenue (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumOld
                        S2.Label = "Expense (" & Format(SumOld, "CURRENCY") & ")"

                        C1Chart2.Legend.Visible = True
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = True
                        C1Chart2.Header.Text = "Current Margin : " & Format(Ratio, "PERCENT")
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year (Close)"
                    End With
                ' Each year runs four scalar queries here, against two in every other pie case.
                ' The slices then show derived profits instead of the raw sums.
                Case 5 ' Operating Profit Ratio
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 4 AND (intAccClass = 29 OR intAccClass = 30)", cn)
                    Dim SqlComm1 As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 5 AND (intAccClass = 35 OR intAccClass = 36)", cn)
                    ' SqlComm and SqlComm1 give the operating sums, and SqlComm50 and SqlComm51
                    ' give the totals over all intAccType 4 and 5 accounts.
                    Dim SqlComm50 As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 4", cn)
                    Dim SqlComm51 As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 5", cn)
                    ' These four are declared inside this Case block, so they exist only here. The
                    ' last-year half below reuses them.
                    Dim SumCur1, SumOld1, GP, NP As Decimal
                    ' The four reads run one after another on the same connection, and each
                    ' finishes before the next starts.
                    SumCur = CDec(SqlComm.ExecuteScalar)
                    SumOld = CDec(SqlComm1.ExecuteScalar)
                    SumCur1 = CDec(SqlComm50.ExecuteScalar)
                    SumOld1 = CDec(SqlComm51.ExecuteScalar)

                    ' GP is operating revenue minus operating expense, and NP is total revenue
                    ' minus total expense. Ratio is NP as a percentage of GP: GP 80,000 and NP
                    ' 20,000 give 25, shown in the header as a plain number with no percent sign.
                    ' A zero GP gives 1, not 100.
                    GP = SumCur - SumOld : NP = SumCur1 - SumOld1
                    If GP = 0 Then
                        Ratio = 1
                    Else
                        ' The sign follows NP and GP. GP of 50,000 with NP of -10,000 gives -20,
                        ' and when both are negative the result is positive.
                        Ratio = (NP / GP) * 100
                        ' Rounding after scaling keeps two places of the percentage figure. NP of
                        ' 10,000 over GP of 30,000 gives 33.333... and then 33.33.
                        Ratio = Math.Round(Ratio, 2)
                    End If
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        ' The first slice holds GP and the second NP, so none of the four raw sums
                        ' appears in the chart.
                        S1.Y(0) = GP
                        S1.Label = "Gross Profit (" & Format(GP, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = NP
                        S2.Label = "Nett Profit (" & Format(NP, "CURRENCY") & ")"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = True
                        C1Chart1.Header.Text = "Current Ratio : " & Ratio
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year (YTD)"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 4 AND (intAccClass = 29 OR intAccClass = 30)", cn)
                    ' All four commands are rebuilt over tblAccountsLY with the same filters as
                    ' the current-year four.
                    SqlComm1 = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 5 AND (intAccClass = 35 OR intAccClass = 36)", cn)
                    SqlComm50 = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 4", cn)
                    SqlComm51 = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 5", cn)

                    SumCur = CDec(SqlComm.ExecuteScalar)
                    SumOld = CDec(SqlComm1.ExecuteScalar)
                    SumCur1 = CDec(SqlComm50.ExecuteScalar)
                    SumOld1 = CDec(SqlComm51.ExecuteScalar)

                    ' GP and NP are recomputed from the last-year reads. The current-year values
                    ' were already written into C1Chart1's series and labels.
                    GP = SumCur - SumOld : NP = SumCur1 - SumOld1
                    If GP = 0 Then
                        Ratio = 1
                    Else
                        Ratio = (NP / GP) * 100
                        Ratio = Math.Round(Ratio, 2)
                    End If
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = GP
                        S1.Label = "Gross Profit (" & Format(GP, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = NP
                        S2.Label = "Nett Profit (" & Format(NP, "CURRENCY") & ")"

                        C1Chart2.Legend.Visible = True
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = True
                        C1Chart2.Header.Text = "Current Ratio : " & Ratio
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year (Close)"
                    End With
                ' SumCur is the decTotal sum of tblInvoiceDocP documents with intPaidBy = 0 inside
                ' the year's date range, and SumOld is the payables balance. Ratio is payables /
                ' credit purchases, e.g. 12,000 / 48,000 = 0.25. The zero check is on purchases
                ' because they are the divisor.
                Case 6 ' Accounts Payable vs Credit Purchases (Payables Turnover)
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm As New SqlCommand("SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (intPaidBy = 0)", cn)
                    ' BETWEEN includes both ends, so documents dated on either boundary date are
                    ' counted.
                    SqlComm.Parameters.AddWithValue("@SQStart", mSysVariables.dteCurrentYearBegan)
                    ' The bounds are read from mSysVariables when the selection is drawn, so the
                    ' range used is whatever those fields hold at that moment.
                    SqlComm.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                    ' Only the purchase query takes parameters; the balance query has its filters
                    ' written into its text.
                    Dim SqlComm1 As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 2 AND intAccClass = 13", cn)
                    ' The invoice total is read first and the balance second, which is why the
                    ' ratio below divides SumOld by SumCur.
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumCur = 0 Then
                        Ratio = 1
                    Else
                        ' Example: payables of 10,000 against credit purchases of 30,000 give
                        ' 0.3333..., rounded to 0.33.
                        Ratio = Math.Round(SumOld / SumCur, 2)
                    End If
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        ' Payables is added first, so it takes the first colour even though it is
                        ' the second value read.
                        S1.Y(0) = SumOld
                        S1.Label = "Payables (" & Format(SumOld, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumCur
                        ' Credit purchases form the second slice and take the second colour.
                        S2.Label = "Credit Purchases (" & Format(SumCur, "CURRENCY") & ")"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = True
                        C1Chart1.Header.Text = "Current Ratio : " & Ratio
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year (YTD)"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm = New SqlCommand("SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (intPaidBy = 0)", cn)
                    ' The last-year block builds a new SqlCommand, so these parameter names are
                    ' added to a fresh collection rather than a second time.
                    SqlComm.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                    ' The last-year range runs from dteLYStarted to dteLYEnded. The purchase query
                    ' still reads tblInvoiceDocP, so it tells the years apart by date range alone.
                    SqlComm.Parameters.AddWithValue("@SQEnd", mSysVariables.dteLYEnded)
                    ' The balance side, by contrast, switches to tblAccountsLY. The last-year tab
                    ' therefore pairs a date-filtered invoice total with the last-year balance
                    ' table.
                    SqlComm1 = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 2 AND intAccClass = 13", cn)
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumCur = 0 Then
                        Ratio = 1
                    Else
                        ' The zero rule is on last-year purchases, so a year with no
                        ' unpaid-by-zero purchase documents in its range shows 1.
                        Ratio = Math.Round(SumOld / SumCur, 2)
                    End If
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumOld
                        S1.Label = "Payables (" & Format(SumOld, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumCur
                        S2.Label = "Credit Purchases (" & Format(SumCur, "CURRENCY") & ")"

                        C1Chart2.Legend.Visible = True
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = True
                        C1Chart2.Header.Text = "Current Ratio : " & Ratio
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year (Close)"
                    End With
                ' Mirrors case 6 on the sales side: receivables / credit sales, with credit sales
                ' taken from tblInvoiceDoc documents with intPaidBy = 0.
                Case 7 ' Accounts Receivable vs Credit Sales (Receivables Turnover)
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm As New SqlCommand("SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (intPaidBy = 0)", cn)
                    ' Credit sales use the same date-range and intPaidBy = 0 tests as case 6,
                    ' applied here to tblInvoiceDoc.
                    SqlComm.Parameters.AddWithValue("@SQStart", mSysVariables.dteCurrentYearBegan)
                    SqlComm.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                    ' Receivables use intAccType 1, class 3, the same filter as the first sum of
                    ' case 2.
                    Dim SqlComm1 As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 1 AND intAccClass = 3", cn)
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumCur = 0 Then
                        Ratio = 1
                    Else
                        ' Example: receivables of 25,000 against credit sales of 100,000 give
                        ' 0.25. No credit sales in the range gives 1.
                        Ratio = Math.Round(SumOld / SumCur, 2)
                    End If
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        ' Receivables go into the first slice and credit sales into the second, in
                        ' the same order as case 6.
                        S1.Y(0) = SumOld
                        S1.Label = "Receivables (" & Format(SumOld, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumCur
                        S2.Label = "Credit Sales (" & Format(SumCur, "CURRENCY") & ")"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = True
                        C1Chart1.Header.Text = "Current Ratio : " & Ratio
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year (YTD)"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm = New SqlCommand("SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (intPaidBy = 0)", cn)
                    ' As in case 6, the query keeps reading tblInvoiceDoc, so last year is told
                    ' apart from this year only by the date range.
                    SqlComm.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                    SqlComm.Parameters.AddWithValue("@SQEnd", mSysVariables.dteLYEnded)
                    ' The receivables balance switches to tblAccountsLY with the same class
                    ' filter.
                    SqlComm1 = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 1 AND intAccClass = 3", cn)
                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumCur = 0 Then
                        Ratio = 1
                    Else
                        Ratio = Math.Round(SumOld / SumCur, 2)
                    End If
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumOld
                        S1.Label = "Receivables (" & Format(SumOld, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumCur
                        S2.Label = "Credit Sales (" & Format(SumCur, "CURRENCY") & ")"

                        C1Chart2.Legend.Visible = True
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = True
                        C1Chart2.Header.Text = "Current Ratio : " & Ratio
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year (Close)"
                    End With
                ' Ratio is 1 - liabilities / equity, rounded to two places: equity 100,000 and
                ' liabilities 40,000 give 0.6. Liabilities above equity give a negative value, and
                ' zero equity gives 1.
                Case 8 ' Debt Equity Ratio
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 3", cn)
                    ' intAccType 3 is read as equity into SumCur, and intAccType 2 as liabilities
                    ' into SumOld.
                    Dim SqlComm1 As New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 2", cn)

                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumCur = 0 Then
                        Ratio = 1
                    Else
                        ' The two statements run in order on one line, subtraction first and
                        ' rounding second, so the two places apply to the final value. Equity of
                        ' 90,000 and liabilities of 30,000 give 1 - 0.3333... = 0.6666..., rounded
                        ' to 0.67.
                        Ratio = 1 - (SumOld / SumCur) : Ratio = Math.Round(Ratio, 2)
                    End If
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        ' Equity forms the first slice and liabilities the second, the reverse of
                        ' the order in which case 0 shows its liability slice.
                        S1.Y(0) = SumCur
                        S1.Label = "Equity (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumOld
                        S2.Label = "Liabilities (" & Format(SumOld, "CURRENCY") & ")"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = True
                        C1Chart1.Header.Text = "Current Ratio : " & Ratio
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year (YTD)"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 3", cn)
                    ' The same two type filters are applied to tblAccountsLY for the second tab.
                    SqlComm1 = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccountsLY WHERE intAccType = 2", cn)

                    SumCur = CDec(SqlComm.ExecuteScalar) : SumOld = CDec(SqlComm1.ExecuteScalar)
                    If SumCur = 0 Then
                        Ratio = 1
                    Else
                        Ratio = 1 - (SumOld / SumCur) : Ratio = Math.Round(Ratio, 2)
                    End If
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Pie
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        S1.PointData.Length = 1
                        S1.Y(0) = SumCur
                        S1.Label = "Equity (" & Format(SumCur, "CURRENCY") & ")"
                        Dim S2 As ChartDataSeries = .AddNewSeries
                        S2.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        S2.PointData.Length = 1
                        S2.Y(0) = SumOld
                        S2.Label = "Liabilities (" & Format(SumOld, "CURRENCY") & ")"

                        C1Chart2.Legend.Visible = True
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = True
                        C1Chart2.Header.Text = "Current Ratio : " & Ratio
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year (Close)"
                    End With
                ' Cases 9 to 14 draw one bar per month. The year is grouped and ordered along with
                ' the month, so a year that crosses a calendar boundary keeps its months apart and
                ' in date order. For example, a year starting in month 7 yields months 7 to 12 of
                ' the first calendar year before months 1 to 6 of the next. Only decSubTotal is
                ' summed, and rows with bitHistoryTrans set are left out.
                Case 9 ' Sales Trends (Invoices - No Sales Taxes)
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm = New SqlCommand("SELECT DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) AS Month, ISNULL(SUM(decSubTotal),0) AS TotalSales" _
                        & " FROM tblInvoiceDoc" _
                        & " WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0)" _
                        & " GROUP BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate)" _
                        & " ORDER BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate)", cn)
                    ' The date bounds travel as typed parameters, so no date text is built into
                    ' the SQL string.
                    SqlComm.Parameters.AddWithValue("@SQStart", mSysVariables.dteCurrentYearBegan)
                    SqlComm.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                    ' Inverted is reset on every trend draw so the months run along the horizontal
                    ' axis whatever an earlier chart left set.
                    C1Chart1.ChartArea.Inverted = False
                    ' Bar replaces any pie type left on the group by cases 0 to 8.
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        ' One series holds all the months, and each row read below becomes one
                        ' bar.
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        ' Value labels replace numeric X annotations with the month names added in
                        ' the read loop below.
                        With C1Chart1.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            ' The axis title is blanked on both axes, so only the month labels and
                            ' the currency annotations remain.
                            .Text = ""
                        End With
                        With C1Chart1.ChartArea.AxisY
                            ' Y-axis annotations are shown as currency to match the summed
                            ' amounts.
                            .AnnoFormat = FormatEnum.NumericCurrency
                            .Text = ""
                        End With
                        ' PointData.Length must be set before X(i) and Y(i) are written, and a
                        ' SqlDataReader cannot report its row count, so the query runs once only
                        ' to count rows. The counting reader is disposed before the second
                        ' ExecuteReader, since a connection without multiple active result sets
                        ' allows only one open reader.
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                ' The counting loop reads and discards every row, so the query
                                ' runs in full twice for each chart.
                                i += 1
                            Loop
                        End Using
                        ' With no matching rows the length is 0 and the chart draws with no bars,
                        ' without an error.
                        S1.PointData.Length = i
                        ' i is reset and now serves as the write position, running from 0 up to
                        ' the counted length minus one.
                        i = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                ' Each month row becomes the first day of that month. That date is
                                ' both the bar's X value and the key of its value label, so the
                                ' two must stay equal. The label is the abbreviated month name
                                ' from Format "MMM", without the year.
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                ' X holds a Date. With value labels switched on above, the axis
                                ' shows the matching MMM text at that position instead of a date
                                ' number.
                                S1.X(i) = D
                                ' Column 2 is the ISNULL-wrapped sum, so CDec never receives
                                ' DBNull for a returned month.
                                S1.Y(i) = CDec(Rd(2))
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            ' The reader is closed before End Using, and it is released either way
                            ' before the next command runs on the connection.
                            Rd.Close()
                        End Using
                        ' The series label is set although the legend is hidden just below, so it
                        ' shows only if the legend is turned on.
                        S1.Label = "Sales"
                        ' With a single series the legend is hidden.
                        C1Chart1.Legend.Visible = False
                        C1Chart1.Legend.Text = ""
                        ' The header text is set but hidden; the footer carries the year caption.
                        C1Chart1.Header.Visible = False
                        C1Chart1.Header.Text = "Sales Trends"
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm.Parameters.Clear()
                    ' The query text is unchanged and still reads tblInvoiceDoc, so last year
                    ' differs from this year only in its date range.
                    SqlComm.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                    SqlComm.Parameters.AddWithValue("@SQEnd", mSysVariables.dteLYEnded)
                    C1Chart2.ChartArea.Inverted = False
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S As ChartDataSeries = .AddNewSeries
                        ' Last-year bars take the second pie colour, and current-year bars take
                        ' the first.
                        S.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        With C1Chart2.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With C1Chart2.ChartArea.AxisY
                            .AnnoFormat = FormatEnum.NumericCurrency : .Text = ""
                        End With
                        ' This is the same two-pass read as the current-year chart: count the
                        ' rows, size the series, then fill it.
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                i += 1
                            Loop
                        End Using
                        S.PointData.Length = i
                        i = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                ' Each last-year month gets its own label on C1Chart2's X axis,
                                ' apart from the labels on C1Chart1.
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                S.X(i) = D : S.Y(i) = CDec(Rd(2))
                                C1Chart2.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            Rd.Close()
                        End Using

                        S.Label = "Sales"
                        C1Chart2.Legend.Visible = False
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = False
                        C1Chart2.Header.Text = "Sales Trends"
                        C1Chart2.Footer.Visible = True
                        ' Trend footers read Current Year and Last Year, without the YTD and Close
                        ' wording of the pie cases.
                        C1Chart2.Footer.Text = "Last Year"
                    End With
                ' Monthly profit is credits minus debits over journal entries on the operating
                ' revenue and operating expense accounts, using the case 4 class filters. This
                ' query takes no date parameters: every month present in tblJournal becomes a bar.
                Case 10 ' Profit Trends (GP)
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm = New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decCredits),0) - ISNULL(SUM(tblJournalEnt.decDebits),0) AS Profit" _
                        & " FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID" _
                        & " WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 4 AND (intAccClass = 29 OR intAccClass = 30)) OR (intAccType = 5 AND (intAccClass = 35 OR intAccClass = 36)))" _
                        & " GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)" _
                        & " ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)

                    ' Inverted is reset here for the same reason as in case 9.
                    C1Chart1.ChartArea.Inverted = False
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        With C1Chart1.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With C1Chart1.ChartArea.AxisY
                            .AnnoFormat = FormatEnum.NumericCurrency : .Text = ""
                        End With
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                i += 1
                            Loop
                        End Using
                        S1.PointData.Length = i
                        i = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                ' A month whose debits exceed its credits gives a negative profit,
                                ' so its bar falls below zero.
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                ' Two statements share this line, X first and Y second, both at
                                ' the same index i.
                                S1.X(i) = D : S1.Y(i) = CDec(Rd(2))
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            Rd.Close()
                        End Using
                        S1.Label = "Profit"
                        C1Chart1.Legend.Visible = False
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = False
                        C1Chart1.Header.Text = "Profit Trends (GP)"
                        C1Chart1.Footer.Visible = True
                        ' The current-year query has no date filter, so this footer describes the
                        ' table read, tblJournal, rather than a date range.
                        C1Chart1.Footer.Text = "Current Year"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm.CommandText = "SELECT DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEntLY.decCredits),0) - ISNULL(SUM(tblJournalEntLY.decDebits),0) AS Profit" _
                        & " FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID" _
                        & " WHERE tblJournalEntLY.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE (intAccType = 4 AND (intAccClass = 29 OR intAccClass = 30)) OR (intAccType = 5 AND (intAccClass = 35 OR intAccClass = 36)))" _
                        & " GROUP BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)" _
                        & " ORDER BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"
                    ' The reused command now holds the last-year query. It carries no parameters,
                    ' so unlike case 9 there is nothing to clear.
                    C1Chart2.ChartArea.Inverted = False
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S As ChartDataSeries = .AddNewSeries
                        S.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        With C1Chart2.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With C1Chart2.ChartArea.AxisY
                            .AnnoFormat = FormatEnum.NumericCurrency : .Text = ""
                        End With
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                i += 1
                            Loop
                        End Using
                        S.PointData.Length = i
                        i = 0
                        ' The months come from tblJournalLY. With no date test they span whatever
                        ' dates that table holds.
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                S.X(i) = D : S.Y(i) = CDec(Rd(2))
                                C1Chart2.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            Rd.Close()
                        End Using

                        S.Label = "Profit"
                        C1Chart2.Legend.Visible = False
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = False
                        C1Chart2.Header.Text = "Profit Trends (GP)"
                        C1Chart2.Footer.Visible = True
                        ' The second tab keeps the same hidden header text as the first, so only
                        ' the footer differs between them.
                        C1Chart2.Footer.Text = "Last Year"
                    End With
                ' Same as case 10 but over all intAccType 4 and 5 accounts, so each bar is credits
                ' minus debits across both types for that month.
                Case 11 ' Profit Trends (NP)
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm = New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decCredits),0) - ISNULL(SUM(tblJournalEnt.decDebits),0) AS Profit" _
                        & " FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID" _
                        & " WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE ((intAccType = 4) OR (intAccType = 5)))" _
                        & " GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)" _
                        & " ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    ' Apart from the account filter, everything from here to the end of the case
                    ' matches case 10, including the Profit series label.
                    C1Chart1.ChartArea.Inverted = False
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        With C1Chart1.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With C1Chart1.ChartArea.AxisY
                            .AnnoFormat = FormatEnum.NumericCurrency
                            .Text = ""
                        End With
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                i += 1
                            Loop
                        End Using
                        S1.PointData.Length = i
                        i = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                ' Credits and debits of both account types are netted within each
                                ' month, so a month with only debit entries shows a negative bar.
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                S1.X(i) = D : S1.Y(i) = CDec(Rd(2))
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            Rd.Close()
                        End Using
                        S1.Label = "Profit"
                        C1Chart1.Legend.Visible = False
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = False
                        ' The hidden header names NP, while case 10's names GP. That text is the
                        ' only place inside the chart that tells the two apart.
                        C1Chart1.Header.Text = "Profit Trends (NP)"
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year"
                    End With
                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm.CommandText = "SELECT DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEntLY.decCredits),0) - ISNULL(SUM(tblJournalEntLY.decDebits),0) AS Profit" _
                        & " FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID" _
                        & " WHERE tblJournalEntLY.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE ((intAccType = 4) OR (intAccType = 5)))" _
                        & " GROUP BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)" _
                        & " ORDER BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"
                    ' The last-year half reuses the command with new text, the same way as case
                    ' 10.
                    C1Chart2.ChartArea.Inverted = False
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S As ChartDataSeries = .AddNewSeries
                        S.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        With C1Chart2.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With C1Chart2.ChartArea.AxisY
                            .AnnoFormat = FormatEnum.NumericCurrency : .Text = ""
                        End With
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                i += 1
                            Loop
                        End Using
                        S.PointData.Length = i
                        i = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                S.X(i) = D : S.Y(i) = CDec(Rd(2))
                                C1Chart2.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            Rd.Close()
                        End Using

                        S.Label = "Profit"
                        C1Chart2.Legend.Visible = False
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = False
                        C1Chart2.Header.Text = "Profit Trends (NP)"
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year"
                    End With
                ' Sums decAmount, not credits minus debits, over intAccType 5 accounts in classes
                ' 35 and 36.
                Case 12 ' Operating Expense Trends
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm = New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Expense" _
                        & " FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID" _
                        & " WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 5 AND (intAccClass = 35 OR intAccClass = 36)))" _
                        & " GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)" _
                        & " ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    ' The bar layout is the same as in cases 9 to 11; only the query and the label
                    ' texts differ.
                    C1Chart1.ChartArea.Inverted = False
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        With C1Chart1.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With C1Chart1.ChartArea.AxisY
                            .AnnoFormat = FormatEnum.NumericCurrency : .Text = ""
                        End With
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                i += 1
                            Loop
                        End Using
                        S1.PointData.Length = i
                        i = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                ' decAmount is summed as stored, so each bar takes whatever sign
                                ' and size the entries hold, without the credit-minus-debit
                                ' netting of cases 10 and 11.
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                S1.X(i) = D : S1.Y(i) = CDec(Rd(2))
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            Rd.Close()
                        End Using
                        S1.Label = "Expense"
                        C1Chart1.Legend.Visible = False
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = False
                        C1Chart1.Header.Text = "Operating Expense Trends"
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm.CommandText = "SELECT DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEntLY.decAmount),0) AS Expense" _
                        & " FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID" _
                        & " WHERE tblJournalEntLY.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE (intAccType = 5 AND (intAccClass = 35 OR intAccClass = 36)))" _
                        & " GROUP BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)" _
                        & " ORDER BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"
                    C1Chart2.ChartArea.Inverted = False
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        ' This half names its series S1, like the current-year half, although it
                        ' belongs to C1Chart2.
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        With C1Chart2.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With C1Chart2.ChartArea.AxisY
                            .AnnoFormat = FormatEnum.NumericCurrency : .Text = ""
                        End With
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                i += 1
                            Loop
                        End Using
                        S1.PointData.Length = i
                        i = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                ' Last-year months are placed and labelled exactly as in the first
                                ' chart, only on C1Chart2.
                                S1.X(i) = D : S1.Y(i) = CDec(Rd(2))
                                C1Chart2.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            Rd.Close()
                        End Using

                        S1.Label = "Expense"
                        C1Chart2.Legend.Visible = False
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = False
                        C1Chart2.Header.Text = "Operating Expense Trends"
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year"
                    End With
                ' The class test is the complement of case 12's within intAccType 5 accounts.
                Case 13 ' Non-Operating Expense Trends
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm = New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Expense" _
                        & " FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID" _
                        & " WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 5 AND (intAccClass <> 35 AND intAccClass <> 36)))" _
                        & " GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)" _
                        & " ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    ' Only the WHERE clause differs from case 12; the chart setup that follows is
                    ' the same.
                    C1Chart1.ChartArea.Inverted = False
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        With C1Chart1.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With C1Chart1.ChartArea.AxisY
                            .AnnoFormat = FormatEnum.NumericCurrency : .Text = ""
                        End With
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                i += 1
                            Loop
                        End Using
                        S1.PointData.Length = i
                        i = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                ' Rows with a NULL intAccClass fail both <> tests and are left
                                ' out. They appear in neither case 12 nor case 13, but they do
                                ' count in case 14.
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                S1.X(i) = D : S1.Y(i) = CDec(Rd(2))
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            Rd.Close()
                        End Using
                        S1.Label = "Expense"
                        C1Chart1.Legend.Visible = False
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = False
                        ' The hidden header text and the Expense label are the only fixed texts
                        ' that differ from case 12.
                        C1Chart1.Header.Text = "Non-Operating Expense Trends"
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm.CommandText = "SELECT DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEntLY.decAmount),0) AS Expense" _
                        & " FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID" _
                        & " WHERE tblJournalEntLY.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE (intAccType = 5 AND (intAccClass <> 35 AND intAccClass <> 36)))" _
                        & " GROUP BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)" _
                        & " ORDER BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"
                    ' The last-year query applies the same class exclusions to tblAccountsLY.
                    C1Chart2.ChartArea.Inverted = False
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        With C1Chart2.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With C1Chart2.ChartArea.AxisY
                            .AnnoFormat = FormatEnum.NumericCurrency : .Text = ""
                        End With
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                i += 1
                            Loop
                        End Using
                        S1.PointData.Length = i
                        i = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                S1.X(i) = D : S1.Y(i) = CDec(Rd(2))
                                C1Chart2.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            Rd.Close()
                        End Using

                        S1.Label = "Expense"
                        C1Chart2.Legend.Visible = False
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = False
                        C1Chart2.Header.Text = "Non-Operating Expense Trends"
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year"
                    End With
                ' Covers every intAccType 5 account with no class test, so it spans the accounts
                ' of cases 12 and 13.
                Case 14 ' Total Expense Trends
                    '---[Current Year]-----------------------------------------------------------------------------------------
                    Dim SqlComm = New SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Expense" _
                        & " FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID" _
                        & " WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 5))" _
                        & " GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)" _
                        & " ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    ' This last case follows the same pattern as the other journal-based trend
                    ' cases.
                    C1Chart1.ChartArea.Inverted = False
                    C1Chart1.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart1.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(173, 207, 214)
                        With C1Chart1.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With C1Chart1.ChartArea.AxisY
                            .AnnoFormat = FormatEnum.NumericCurrency : .Text = ""
                        End With
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                i += 1
                            Loop
                        End Using
                        S1.PointData.Length = i
                        i = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                ' For a given month, the bar here is the sum of that month's bars
                                ' in cases 12 and 13. Entries on intAccType 5 accounts with a NULL
                                ' class come on top of that.
                                S1.X(i) = D : S1.Y(i) = CDec(Rd(2))
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            Rd.Close()
                        End Using
                        S1.Label = "Expense"
                        C1Chart1.Legend.Visible = False
                        C1Chart1.Legend.Text = ""
                        C1Chart1.Header.Visible = False
                        C1Chart1.Header.Text = "Total Expense Trends"
                        C1Chart1.Footer.Visible = True
                        C1Chart1.Footer.Text = "Current Year"
                    End With

                    '---[Last Year]-----------------------------------------------------------------------------------------
                    SqlComm.CommandText = "SELECT DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEntLY.decAmount),0) AS Expense" _
                        & " FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID" _
                        & " WHERE tblJournalEntLY.intGLNumber IN (SELECT intGLNumber FROM tblAccountsLY WHERE (intAccType = 5))" _
                        & " GROUP BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)" _
                        & " ORDER BY DATEPART(yyyy, tblJournalLY.dteJournalDate), DATEPART(m,tblJournalLY.dteJournalDate)"
                    ' The last-year half applies the same single type filter to tblAccountsLY.
                    C1Chart2.ChartArea.Inverted = False
                    C1Chart2.ChartGroups(0).ChartType = Chart2DTypeEnum.Bar
                    With C1Chart2.ChartGroups(0).ChartData.SeriesList
                        .Clear()
                        Dim S1 As ChartDataSeries = .AddNewSeries
                        S1.LineStyle.Color = System.Drawing.Color.FromArgb(181, 207, 181)
                        With C1Chart2.ChartArea.AxisX
                            .AnnoMethod = AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With C1Chart2.ChartArea.AxisY
                            .AnnoFormat = FormatEnum.NumericCurrency : .Text = ""
                        End With
                        Dim i As Integer = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                i += 1
                            Loop
                        End Using
                        S1.PointData.Length = i
                        i = 0
                        Using Rd As SqlDataReader = SqlComm.ExecuteReader
                            Do While Rd.Read
                                Dim D As New Date(CInt(Rd(0)), CInt(Rd(1)), 1)
                                S1.X(i) = D : S1.Y(i) = CDec(Rd(2))
                                C1Chart2.ChartArea.AxisX.ValueLabels.Add(D, Format(D, "MMM"))
                                i += 1
                            Loop
                            Rd.Close()
                        End Using

                        ' Every trend series on the second tab gets a label too, although its
                        ' legend is also hidden.
                        S1.Label = "Expense"
                        C1Chart2.Legend.Visible = False
                        C1Chart2.Legend.Text = ""
                        C1Chart2.Header.Visible = False
                        C1Chart2.Header.Text = "Total Expense Trends"
                        C1Chart2.Footer.Visible = True
                        C1Chart2.Footer.Text = "Last Year"
                    End With
            End Select
        Catch ex As Exception
            ' Any failure in a query or in chart drawing ends here. The charts keep whatever had
            ' been drawn before the failure.
            ErrorDialog.Show(ex, Me)
        Finally
            ' This inner Try sits in Finally, so the close is attempted after a full draw and also
            ' after the error dialog has been shown.
            Try
                ' cn.State is converted to Boolean here, so any state other than Closed, whose
                ' value is 0, leads to Close. Errors from Close are ignored so they cannot leave
                ' the event handler.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
