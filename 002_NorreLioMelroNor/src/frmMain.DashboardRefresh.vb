' Rebuilds the main form's dashboard from the database in one pass. First it sets the Tasks node
' caption from a count of open to-do rows. It then refills eleven list views from one batched
' query of eleven result sets. When the current user has the summary flag, it also rebuilds six
' monthly series in the chart's first chart group and then calls RefreshGraphAP and
' RefreshGraphAR. All queries share the form connection cn, which is opened if needed and closed
' in the Finally, and the list views stay in BeginUpdate until that Finally releases them.
Imports System.Globalization
Imports System.Drawing.Printing


Imports C1.Win.C1Chart

Imports NorreLio.Obberen.Common.Settings
Imports System.Text.RegularExpressions
Imports NorreLio.Obberen.Common.Shared

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Which lists and charts get data depends on the Boolean flags of PL_oCurrentUser. Lists whose
    ''' flag is off are still cleared, so they show empty rather than stale. Any exception empties
    ''' every list and is passed to ErrorDialog.Show, so the method does not throw to its caller.
    ''' </summary>
    Public Sub RefreshForm()
        Try
            ' The connection is opened only when it is not already open. The Finally closes it
            ' whenever it is not Closed, so a connection that was open on entry is still closed on
            ' exit.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim sql As New SqlClient.SqlCommand
            sql.Connection = cn

            ' Admins count every open task. Other users count only tasks assigned to them or
            ' entered by them. Both parameters carry the same user name.
            If PL_oCurrentUser.IsAdmin = True Then
                sql.CommandText = "SELECT COUNT(strAssUser) FROM tblToDo WHERE (intStatus = 0 OR intStatus = 1)"
            Else
                sql.CommandText = "SELECT COUNT(strAssUser) FROM tblToDo WHERE (intStatus = 0 OR intStatus = 1) AND (strAssUser = @SQAssigned OR strEntUser = @SQEntered)"
                sql.Parameters.AddWithValue("@SQAssigned", PL_oCurrentUser.UserName)
                sql.Parameters.AddWithValue("@SQEntered", PL_oCurrentUser.UserName)
            End If

            ' COUNT(strAssUser) skips rows whose strAssUser is NULL, so an open task with no
            ' assignee is not counted. ExecuteScalar returns an Object, which is converted
            ' implicitly to Integer here.
            Dim outstandingTasks As Integer = sql.ExecuteScalar()


            If outstandingTasks > 0 Then
                ' Only the direct children of the first root node are searched, and nothing
                ' changes if none is named nodTasks. With 3 open tasks the caption becomes "Tasks
                ' (3)".
                For Each item As TreeNode In tvwCo.Nodes.Item(0).Nodes
                    If item.Name = "nodTasks" Then
                        item.Text = "Tasks (" & outstandingTasks & ")"
                    End If
                Next
            Else
                ' A count of zero drops the suffix, which restores the plain caption after an
                ' earlier refresh that showed a number.
                For Each item As TreeNode In tvwCo.Nodes.Item(0).Nodes
                    If item.Name = "nodTasks" Then
                        item.Text = "Tasks"
                    End If
                Next
            End If

            'clear view
            lvwTopCustomers.BeginUpdate()
            ' Each BeginUpdate here is paired with an EndUpdate in the Finally, so every list
            ' repaints again even when the refresh fails partway.
            lvwTopItems.BeginUpdate()
            lvwTopVendors.BeginUpdate()
            lvwTopINV.BeginUpdate()
            lvwTopPAY.BeginUpdate()
            lvwTopREC.BeginUpdate()
            lvwTopPI.BeginUpdate()
            lvwTopPO.BeginUpdate()
            lvwTopRQ.BeginUpdate()
            lvwTopSO.BeginUpdate()
            lvwTopQU.BeginUpdate()


            ' The lists are cleared before they are refilled, so each refresh replaces rows
            ' instead of appending to them.
            lvwTopPO.Items.Clear()
            lvwTopRQ.Items.Clear()
            lvwTopSO.Items.Clear()
            lvwTopQU.Items.Clear()

            lvwTopCustomers.Items.Clear()
            lvwTopItems.Items.Clear()
            lvwTopVendors.Items.Clear()
            lvwTopINV.Items.Clear()
            lvwTopPAY.Items.Clear()
            lvwTopREC.Items.Clear()
            lvwTopPI.Items.Clear()

            ' The batch returns eleven result sets in a fixed order, and the reader below must
            ' consume them in that same order. The first three are top-20 lists ranked by
            ' year-to-date amount, with ties broken by name or part number and zero amounts
            ' excluded. The last eight are recent open or unreversed documents and payments,
            ' filtered by @SQStart.
            Dim sqlLast As New SqlClient.SqlCommand("SELECT TOP(20) strVendName, strPhone, decYTDPurch FROM tblVendors WHERE bitInactive = 0 AND decYTDPurch > 0 ORDER BY decYTDPurch DESC, strVendName; " & _
                                                        "SELECT TOP(20) strCustName, strPhone, decYTDPurch FROM tblCustomers WHERE bitInactive = 0 AND decYTDPurch > 0 ORDER BY decYTDPurch DESC, strCustName; " & _
                                                        "SELECT TOP (20) strPartNumber, strDesc, decSumAmtSoldYTD FROM tblInv WHERE intType <> 5 AND bitInactive = 0 AND decSumAmtSoldYTD > 0 ORDER BY decSumAmtSoldYTD DESC, strPartNumber; " & _
                                                        "SELECT strInvPDocID, dteJournalDate, strVendName, strVendInvNo, decTotal FROM tblInvoiceDocP WHERE bitHistoryTrans = 0 AND dteJournalDate >= @SQStart ORDER BY strInvPDocID DESC; " & _
                                                        "SELECT strOrdPDocID, dteJournalDate, strVendName, dteRequired, decTotal FROM tblOrderDocP WHERE bitCleared = 0 AND intDocType = 1 AND dteJournalDate >= @SQStart ORDER BY strOrdPDocID DESC; " & _
                                                        "SELECT strOrdPDocID, dteJournalDate, strVendName, dteRequired, decTotal FROM tblOrderDocP WHERE bitCleared = 0 AND intDocType = 2 AND dteJournalDate >= @SQStart ORDER BY strOrdPDocID DESC; " & _
                                                        "SELECT dteJournalDate, strVendName, strSource, lngJourID, decAmount, lngVendPayID FROM tblVendPay WHERE bitReversed = 0 AND bitReversal = 0 AND bitFromOtherPayment = 0 AND dteJournalDate >= @SQStart ORDER BY dteJournalDate DESC; " & _
                                                        "SELECT strInvDocID, dteJournalDate, strCustName, strReference, decTotal FROM tblInvoiceDoc WHERE bitHistoryTrans = 0 AND bitReserved = 0 AND dteJournalDate >= @SQStart ORDER BY strInvDocID DESC; " & _
                                                        "SELECT strOrdDocID, dteJournalDate, strCustName, dteRequired, decTotal FROM tblOrderDoc WHERE bitCleared = 0 AND intDocType = 1 AND dteJournalDate >= @SQStart ORDER BY strOrdDocID DESC; " & _
                                                        "SELECT strOrdDocID, dteJournalDate, strCustName, dteRequired, decTotal FROM tblOrderDoc WHERE bitCleared = 0 AND intDocType = 2 AND dteJournalDate >= @SQStart ORDER BY strOrdDocID DESC; " & _
                                                        "SELECT tblCustPay.strSource, tblCustPay.dteJournalDate, tblCustomers.strCustName, tblCustPay.lngJourID, tblCustPay.decAmount, tblCustPay.lngCustPayID FROM tblCustomers INNER JOIN tblCustPay ON tblCustomers.strCustName = tblCustPay.strCustName WHERE (tblCustPay.bitReversed = 0) AND (tblCustPay.bitReversal = 0) AND (tblCustPay.dteJournalDate >= @SQStart) ORDER BY tblCustPay.strSource DESC", cn)
            ' The start date is the session date minus 30 days; for example, a session date of 31
            ' March gives 1 March. Only the eight document and payment sets use it, not the top-20
            ' sets.
            sqlLast.Parameters.AddWithValue("@SQStart", DateAdd(DateInterval.Day, -30, mSysVariables.dteSessionDate))

            ' The Using block disposes the reader even if a conversion below throws while rows are
            ' being read.
            Using rs As SqlClient.SqlDataReader = sqlLast.ExecuteReader
                'first set 
                If PL_oCurrentUser.Top20Items = True And PL_oCurrentUser.APVendors = True Then
                    While rs.Read
                        With lvwTopVendors.Items.Add(CStr(rs(0)))
                            .SubItems.Add(rs(1).ToString())
                            ' A phone left NULL shows blank; CStr would throw on it and send
                            ' control to the Catch, which empties every list.
                            .SubItems.Add(Format(CDec(rs(2)), "CURRENCY"))
                        End With
                    End While
                End If

                ' NextResult runs whether or not the block above read its set, which keeps the
                ' reader's position in step with the query order. Moving a NextResult inside an If
                ' would hand the later lists the wrong result sets.
                rs.NextResult()
                'second set
                If PL_oCurrentUser.Top20Items = True And PL_oCurrentUser.ARCustomers = True Then
                    While rs.Read
                        With lvwTopCustomers.Items.Add(CStr(rs(0)))
                            .SubItems.Add(rs(1).ToString())
                            .SubItems.Add(Format(CDec(rs(2)), "CURRENCY"))
                        End With
                    End While
                End If

                rs.NextResult()
                'third set
                If PL_oCurrentUser.Top20Items = True And PL_oCurrentUser.InvItems = True Then
                    While rs.Read
                        With lvwTopItems.Items.Add(CStr(rs(0)))
                            .SubItems.Add(CStr(rs(1)))
                            .SubItems.Add(Format(CDec(rs(2)), "CURRENCY"))
                        End With
                    End While
                End If

                ' The numbers after these NextResult calls are zero-based positions in the batch.
                ' Position 3 is the fourth SELECT, the purchase invoices.
                rs.NextResult() '3

                If PL_oCurrentUser.TransactionTabs = True And PL_oCurrentUser.APPurchaseInvoices = True Then
                    While rs.Read
                        ' Each row shows document ID, journal date in short date form, vendor
                        ' name, the vendor's invoice number and the total as currency.
                        With lvwTopPI.Items.Add(CStr(rs(0)))
                            .SubItems.Add(Format(CDate(rs(1)), "SHORT DATE"))
                            .SubItems.Add(CStr(rs(2)))
                            .SubItems.Add(CStr(rs(3)))
                            .SubItems.Add(Format(CDec(rs(4)), "CURRENCY"))
                        End With
                    End While
                End If

                rs.NextResult() '4

                ' Purchase orders and requisitions both come from tblOrderDocP and differ only by
                ' intDocType: 1 for this list, 2 for the next one.
                If PL_oCurrentUser.TransactionTabs = True And PL_oCurrentUser.APPurchaseOrders = True Then
                    While rs.Read
                        With lvwTopPO.Items.Add(CStr(rs(0)))
                            .SubItems.Add(Format(CDate(rs(1)), "SHORT DATE"))
                            .SubItems.Add(CStr(rs(2)))
                            ' A NULL required date shows as blank, while every other date goes
                            ' through CDate.
                            .SubItems.Add(If(rs.IsDBNull(3), "", Format(CDate(rs(3)), "SHORT DATE")))
                            .SubItems.Add(Format(CDec(rs(4)), "CURRENCY"))
                        End With
                    End While
                End If

                rs.NextResult() '5

                If PL_oCurrentUser.TransactionTabs = True And PL_oCurrentUser.APPurchaseRequisitions = True Then
                    While rs.Read
                        With lvwTopRQ.Items.Add(CStr(rs(0)))
                            .SubItems.Add(Format(CDate(rs(1)), "SHORT DATE"))
                            .SubItems.Add(CStr(rs(2)))
                            .SubItems.Add(If(rs.IsDBNull(3), "", Format(CDate(rs(3)), "SHORT DATE")))
                            .SubItems.Add(Format(CDec(rs(4)), "CURRENCY"))
                        End With
                    End While
                End If

                rs.NextResult() '6

                If PL_oCurrentUser.TransactionTabs = True And PL_oCurrentUser.APPayments = True Then
                    While rs.Read
                        ' Vendor payments use the journal date as the first column. After it come
                        ' vendor name, source, journal ID, amount, and the payment ID last.
                        With lvwTopPAY.Items.Add(Format(CDate(rs(0)), "SHORT DATE"))
                            .SubItems.Add(CStr(rs(1)))
                            .SubItems.Add(CStr(rs(2)))
                            .SubItems.Add(CStr(rs(3)))
                            .SubItems.Add(Format(CDec(rs(4)), "CURRENCY"))
                            .SubItems.Add(CStr(rs(5)))
                        End With
                    End While
                End If

                rs.NextResult() '7

                If PL_oCurrentUser.TransactionTabs = True And PL_oCurrentUser.ARSalesInvoices = True Then
                    While rs.Read
                        ' Sales invoices also exclude reserved rows, which the purchase-invoice
                        ' query does not.
                        With lvwTopINV.Items.Add(CStr(rs(0)))
                            .SubItems.Add(Format(CDate(rs(1)), "SHORT DATE"))
                            .SubItems.Add(CStr(rs(2)))
                            .SubItems.Add(CStr(rs(3)))
                            .SubItems.Add(Format(CDec(rs(4)), "CURRENCY"))
                        End With
                    End While
                End If

                rs.NextResult() '8

                ' Sales orders and quotes both come from tblOrderDoc: intDocType 1 fills this list
                ' and 2 fills the quotes list below.
                If PL_oCurrentUser.TransactionTabs = True And PL_oCurrentUser.ARSalesOrders = True Then
                    While rs.Read
                        With lvwTopSO.Items.Add(CStr(rs(0)))
                            .SubItems.Add(Format(CDate(rs(1)), "SHORT DATE"))
                            .SubItems.Add(CStr(rs(2)))
                            .SubItems.Add(If(rs.IsDBNull(3), "", Format(CDate(rs(3)), "SHORT DATE")))
                            .SubItems.Add(Format(CDec(rs(4)), "CURRENCY"))
                        End With
                    End While
                End If

                rs.NextResult() '9

                If PL_oCurrentUser.TransactionTabs = True And PL_oCurrentUser.ARSalesQuotes = True Then
                    While rs.Read
                        With lvwTopQU.Items.Add(CStr(rs(0)))
                            .SubItems.Add(Format(CDate(rs(1)), "SHORT DATE"))
                            .SubItems.Add(CStr(rs(2)))
                            .SubItems.Add(If(rs.IsDBNull(3), "", Format(CDate(rs(3)), "SHORT DATE")))
                            .SubItems.Add(Format(CDec(rs(4)), "CURRENCY"))
                        End With
                    End While
                End If

                rs.NextResult() '10

                If PL_oCurrentUser.TransactionTabs = True And PL_oCurrentUser.ARReceipts = True Then
                    While rs.Read
                        ' Receipts are sorted by source descending rather than by date. Because of
                        ' the inner join on customer name, a payment whose strCustName matches no
                        ' row in tblCustomers is left out.
                        With lvwTopREC.Items.Add(CStr(rs(0)))
                            .SubItems.Add(Format(CDate(rs(1)), "SHORT DATE"))
                            .SubItems.Add(CStr(rs(2)))
                            .SubItems.Add(CStr(rs(3)))
                            .SubItems.Add(Format(CDec(rs(4)), "CURRENCY"))
                            .SubItems.Add(CStr(rs(5)))
                        End With
                    End While
                End If

                rs.Close()
            End Using

            ' The whole chart section runs only for users with MainSummary set. Otherwise the
            ' chart keeps whatever data it last held.
            If PL_oCurrentUser.MainSummary Then

                ' Revenue sums decAmount of journal entries on accounts with intAccType 4, grouped
                ' by year and month in date order. There is no date filter, so every month in the
                ' journal becomes a point. ISNULL turns an empty sum into 0 so that CDec below
                ' never receives NULL.
                Dim sqlChart As New SqlClient.SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Revenue FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 4)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                ' Series 0 to 5 of the first chart group must already exist, because each one is
                ' addressed by index.
                With C1Chart1.ChartGroups(0).ChartData.SeriesList
                    With .Item(0)
                        Dim sl As Integer = 0


                        ' The old points are cleared before PointData is resized, so a refresh
                        ' never mixes old and new months.
                        .X.Clear()
                        .Y.Clear()

                        Dim ax As Axis = C1Chart1.ChartArea.AxisX
                        ' The X axis draws only the value labels added in the loops below, one per
                        ' month point. Those labels are cleared here once, before series 0 is
                        ' filled.
                        ax.AnnoMethod = AnnotationMethodEnum.ValueLabels
                        ax.Text = ""
                        ax.ValueLabels.Clear()

                        Dim ay As Axis = C1Chart1.ChartArea.AxisY
                        ay.AnnoFormat = FormatEnum.None
                        ' Y-axis labels are the current culture's currency symbol, a space, and a
                        ' whole number with group separators.
                        ay.AnnoFormatString = NumberFormatInfo.CurrentInfo.CurrencySymbol & " #,##0"
                        ay.Text = ""
                        ay.ValueLabels.Clear()

                        ' The first pass only counts rows, because PointData.Length has to be set
                        ' before X and Y can be assigned by index. The query is then run a second
                        ' time to fill the points.
                        Using rs1 As SqlClient.SqlDataReader = sqlChart.ExecuteReader
                            While rs1.Read
                                sl = sl + 1
                            End While
                        End Using

                        ' No rows gives a length of 0, which leaves an empty series.
                        .PointData.Length = sl

                        sl = 0
                        Using rs1 As SqlClient.SqlDataReader = sqlChart.ExecuteReader
                            While rs1.Read
                                ' Year and month from the query become the first day of that
                                ' month; for example, year Y and month 7 become 1 July of Y. Every
                                ' point in a month therefore shares one X value across all six
                                ' series.
                                Dim dteChart1 As New DateTime(rs1(0), rs1(1), 1)

                                .X(sl) = dteChart1
                                .Y(sl) = CDec(rs1(2))
                                ' Each label is the abbreviated month name in the current culture,
                                ' such as "Jul", placed at that month's X position.
                                ax.ValueLabels.Add(dteChart1, Format(dteChart1, "MMM"))
                                sl = sl + 1
                            End While

                            rs1.Close()
                        End Using
                        ' The label is the text shown for this series in the legend, which is made
                        ' visible just below.
                        .Label = "Revenue"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Header.Visible = False
                        C1Chart1.Footer.Visible = False
                    End With

                    ' Cost of sales takes accounts of intAccType 5 whose intAccClass equals
                    ' PL_AccountClass.CostOfSales.
                    Dim sqlChart1 As New SqlClient.SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Expense FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 5) AND (intAccClass = @SQintAccClass)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    sqlChart1.Parameters.AddWithValue("@SQintAccClass", PL_AccountClass.CostOfSales)

                    With .Item(1)
                        Dim sl As Integer = 0

                        .X.Clear()
                        .Y.Clear()

                        Using rs1 As SqlClient.SqlDataReader = sqlChart1.ExecuteReader
                            While rs1.Read
                                sl = sl + 1
                            End While
                        End Using

                        .PointData.Length = sl

                        sl = 0

                        Using rs1 As SqlClient.SqlDataReader = sqlChart1.ExecuteReader
                            While rs1.Read
                                Dim dteChart1 As New DateTime(rs1(0), rs1(1), 1)

                                .X(sl) = dteChart1
                                .Y(sl) = CDec(rs1(2))

                                ' This series and the later ones add their month labels through
                                ' C1Chart1.ChartArea.AxisX directly, on top of the labels series 0
                                ' has already added.
                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteChart1, Format(dteChart1, "MMM"))
                                sl = sl + 1
                            End While

                            rs1.Close()
                        End Using
                        .Label = "Cost Of Sales"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Header.Visible = False
                        C1Chart1.Footer.Visible = False
                    End With

                    ' Expense takes type-5 accounts outside the cost-of-sales, interest and tax
                    ' classes. With the three single-class series, this places each type-5 account
                    ' with a non-NULL class in exactly one of series 1 to 4. A NULL intAccClass
                    ' fails every comparison in SQL, so such accounts appear in none of them.
                    Dim sqlChart2 As New SqlClient.SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Expense FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 5) AND (intAccClass <> @SQintAccClassCOS) AND  (intAccClass <> @SQintAccClassINT) AND (intAccClass <> @SQintAccClassTAX)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    sqlChart2.Parameters.AddWithValue("@SQintAccClassCOS", PL_AccountClass.CostOfSales)
                    sqlChart2.Parameters.AddWithValue("@SQintAccClassINT", PL_AccountClass.Interest)
                    sqlChart2.Parameters.AddWithValue("@SQintAccClassTAX", PL_AccountClass.Tax)

                    With .Item(2)
                        Dim sl As Integer = 0

                        .X.Clear()
                        .Y.Clear()

                        Using rs1 As SqlClient.SqlDataReader = sqlChart2.ExecuteReader
                            While rs1.Read
                                sl = sl + 1
                            End While
                        End Using

                        .PointData.Length = sl

                        sl = 0

                        Using rs1 As SqlClient.SqlDataReader = sqlChart2.ExecuteReader
                            While rs1.Read
                                Dim dteChart1 As New DateTime(rs1(0), rs1(1), 1)

                                .X(sl) = dteChart1
                                .Y(sl) = CDec(rs1(2))

                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteChart1, Format(dteChart1, "MMM"))
                                sl = sl + 1
                            End While


                            rs1.Close()
                        End Using
                        .Label = "Expense"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Header.Visible = False
                        C1Chart1.Footer.Visible = False
                    End With

                    ' Interest uses the same query shape as cost of sales, bound to
                    ' PL_AccountClass.Interest.
                    Dim sqlChart3 As New SqlClient.SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Expense FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 5) AND (intAccClass = @SQintAccClass)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    sqlChart3.Parameters.AddWithValue("@SQintAccClass", PL_AccountClass.Interest)

                    With .Item(3)
                        Dim sl As Integer = 0

                        .X.Clear()
                        .Y.Clear()

                        Using rs1 As SqlClient.SqlDataReader = sqlChart3.ExecuteReader
                            While rs1.Read
                                sl = sl + 1
                            End While
                        End Using

                        .PointData.Length = sl

                        sl = 0

                        Using rs1 As SqlClient.SqlDataReader = sqlChart3.ExecuteReader
                            While rs1.Read
                                Dim dteChart1 As New DateTime(rs1(0), rs1(1), 1)

                                .X(sl) = dteChart1
                                .Y(sl) = CDec(rs1(2))

                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteChart1, Format(dteChart1, "MMM"))
                                sl = sl + 1
                            End While


                            rs1.Close()
                        End Using
                        .Label = "Interest"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Header.Visible = False
                        C1Chart1.Footer.Visible = False
                    End With

                    ' Tax uses the same query shape again, bound to PL_AccountClass.Tax.
                    Dim sqlChart4 As New SqlClient.SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decAmount),0) AS Expense FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE (intAccType = 5) AND (intAccClass = @SQintAccClass)) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)
                    sqlChart4.Parameters.AddWithValue("@SQintAccClass", PL_AccountClass.Tax)

                    With .Item(4)
                        Dim sl As Integer = 0

                        .X.Clear()
                        .Y.Clear()

                        Using rs1 As SqlClient.SqlDataReader = sqlChart4.ExecuteReader
                            While rs1.Read
                                sl = sl + 1
                            End While
                        End Using

                        .PointData.Length = sl

                        sl = 0

                        Using rs1 As SqlClient.SqlDataReader = sqlChart4.ExecuteReader
                            While rs1.Read
                                Dim dteChart1 As New DateTime(rs1(0), rs1(1), 1)

                                .X(sl) = dteChart1
                                .Y(sl) = CDec(rs1(2))

                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteChart1, Format(dteChart1, "MMM"))
                                sl = sl + 1
                            End While

                            rs1.Close()
                        End Using
                        .Label = "Tax"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Header.Visible = False
                        C1Chart1.Footer.Visible = False
                    End With

                    ' Profit is summed credits minus summed debits over accounts of type 4 or 5
                    ' together. Each sum is wrapped in ISNULL, so a month with debits of 300 and
                    ' no credits gives -300 rather than NULL. For example, credits of 10,000 and
                    ' debits of 7,500 give 2,500.
                    Dim sqlChart5 As New SqlClient.SqlCommand("SELECT DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) AS Month, ISNULL(SUM(tblJournalEnt.decCredits),0) - ISNULL(SUM(tblJournalEnt.decDebits),0) AS Profit FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLNumber FROM tblAccounts WHERE ((intAccType = 4) OR (intAccType = 5))) GROUP BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate) ORDER BY DATEPART(yyyy, tblJournal.dteJournalDate), DATEPART(m,tblJournal.dteJournalDate)", cn)

                    With .Item(5)
                        Dim sl As Integer = 0

                        .X.Clear()
                        .Y.Clear()

                        Using rs1 As SqlClient.SqlDataReader = sqlChart5.ExecuteReader
                            While rs1.Read
                                sl = sl + 1
                            End While
                        End Using

                        .PointData.Length = sl

                        sl = 0

                        Using rs1 As SqlClient.SqlDataReader = sqlChart5.ExecuteReader
                            While rs1.Read
                                Dim dteChart1 As New DateTime(rs1(0), rs1(1), 1)

                                .X(sl) = dteChart1
                                .Y(sl) = CDec(rs1(2))

                                C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteChart1, Format(dteChart1, "MMM"))
                                sl = sl + 1
                            End While

                            rs1.Close()
                        End Using
                        .Label = "Profit"

                        C1Chart1.Legend.Visible = True
                        C1Chart1.Header.Visible = False
                        C1Chart1.Footer.Visible = False
                    End With
                End With

                ' These two calls are made only when the summary section runs, and before the
                ' Finally closes cn.
                RefreshGraphAP()
                RefreshGraphAR()

            End If
        Catch ex As Exception
            ' On any failure all eleven lists are emptied, so no list shows a partial fill. The
            ' chart series are not reset here, so series filled before the failure keep their new
            ' data.
            lvwTopPO.Items.Clear()
            lvwTopRQ.Items.Clear()
            lvwTopSO.Items.Clear()
            lvwTopQU.Items.Clear()

            lvwTopCustomers.Items.Clear()
            lvwTopItems.Items.Clear()
            lvwTopVendors.Items.Clear()
            lvwTopINV.Items.Clear()
            lvwTopPAY.Items.Clear()
            lvwTopREC.Items.Clear()
            lvwTopPI.Items.Clear()

            ' The exception and this form are handed to ErrorDialog.Show, and the method then
            ' returns normally.
            ErrorDialog.Show(ex, Me)
        Finally

            ' This releases the BeginUpdate on each list so all of them repaint, whether the
            ' refresh succeeded or failed.
            lvwTopPO.EndUpdate()
            lvwTopRQ.EndUpdate()
            lvwTopSO.EndUpdate()
            lvwTopQU.EndUpdate()

            lvwTopCustomers.EndUpdate()
            lvwTopItems.EndUpdate()
            lvwTopVendors.EndUpdate()
            lvwTopINV.EndUpdate()
            lvwTopPAY.EndUpdate()
            lvwTopREC.EndUpdate()
            lvwTopPI.EndUpdate()
            ' The inner Try swallows any error from closing the connection, so a failed close
            ' cannot escape RefreshForm.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
    End Sub
End Class
