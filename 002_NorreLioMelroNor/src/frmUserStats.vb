' Shows the logged-on user's share of activity for the session month. It builds a month range from
' the session date and opens the shared connection. One batched UNION ALL query returns eighteen
' counts in pairs: the user's count, then everyone's count, for each document type. The code
' copies each pair into a row of the list view and adds the user's percentage as a third column.
' Any failure is shown in an error dialog, and the connection is closed at the end.
Imports System.Windows.Forms
Imports System.Data.SqlClient
Imports NorreLio.Obberen.DAL
Imports NorreLio.Obberen.Common

Public Class frmUserStats

    Private Sub frmUserStats_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' cn is a connection kept outside this form, so it is opened only when not already
            ' open. The Finally block closes it either way.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The range runs from day 1 to the last day of the session month. A session date in a
            ' 30-day month gives day 1 to day 30, and DaysInMonth handles leap-year Februaries.
            Dim dteStart As New Date(Settings.mSysVariables.dteSessionDate.Year, Settings.mSysVariables.dteSessionDate.Month, 1)
            Dim dteEnd As New Date(Settings.mSysVariables.dteSessionDate.Year, Settings.mSysVariables.dteSessionDate.Month, _
                Date.DaysInMonth(Settings.mSysVariables.dteSessionDate.Year, Settings.mSysVariables.dteSessionDate.Month))

            'key:
            '0 = Journal Entries
            '1 = Sales Quotes
            '2 = Sales Orders
            '3 = Sales Invoices
            '4 = Receipts
            '5 = Purchase Orders
            '6 = Purchase Invoices
            '7 = Payments

            Dim cmd As New SqlCommand("SELECT COUNT(lngJourID) FROM tblJournal WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser " & _
                "UNION ALL SELECT COUNT(lngJourID) FROM tblJournalLY WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser " & _
                "UNION ALL SELECT COUNT(lngJourID) FROM tblJournal WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) " & _
                "UNION ALL SELECT COUNT(lngJourID) FROM tblJournalLY WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) " & _
                "UNION ALL SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) " & _
                "AND strUserName = @SQUser AND intDocType = 2 " & _
                "UNION ALL SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND intDocType = 2 " & _
                "UNION ALL SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) " & _
                "AND strUserName = @SQUser AND intDocType = 1 " & _
                "UNION ALL SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND intDocType = 1 " & _
                "UNION ALL SELECT COUNT(strInvDocID) FROM tblInvoiceDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser " & _
                "UNION ALL SELECT COUNT(strInvDocID) FROM tblInvoiceDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) " & _
                "UNION ALL SELECT COUNT(lngCustPayID) FROM tblCustPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser " & _
                "UNION ALL SELECT COUNT(lngCustPayID) FROM tblCustPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) " & _
                "UNION ALL SELECT COUNT(strOrdPDocID) FROM tblOrderDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser " & _
                "UNION ALL SELECT COUNT(strOrdPDocID) FROM tblOrderDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) " & _
                "UNION ALL SELECT COUNT(strInvPDocID) FROM tblInvoiceDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser " & _
                "UNION ALL SELECT COUNT(strInvPDocID) FROM tblInvoiceDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) " & _
                "UNION ALL SELECT COUNT(lngVendPayID) FROM tblVendPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser " & _
                "UNION ALL SELECT COUNT(lngVendPayID) FROM tblVendPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd)", cn)

            ' Each SELECT in the batch uses both dates, and every user-filtered SELECT uses the
            ' one @SQUser value.
            cmd.Parameters.AddWithValue("@SQStart", dteStart)
            cmd.Parameters.AddWithValue("@SQEnd", dteEnd)
            cmd.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)

            ' Indices 0 to 17 take the eighteen result rows, so index 18 is never filled and stays
            ' zero.
            Dim mItems(18) As Integer
            Dim bCounter As Integer = 0

            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    ' Each row's place in mItems depends only on the order it is read in. The code
                    ' therefore relies on rows arriving in the order the SELECTs are written: even
                    ' indices hold user counts and odd ones hold totals.
                    mItems(bCounter) = CType(rdr(0), Decimal)
                    bCounter += 1
                End While
                rdr.Close()
            End Using

            'key:
            '0 = Journal Entries
            '1 = Sales Quotes
            '2 = Sales Orders
            '3 = Sales Invoices
            '4 = Receipts
            '5 = Purchase Orders
            '6 = Purchase Invoices
            '7 = Payments

            '0 = Journal Entries, 1 = Sales Quotes, 2 = Sales Orders, 3 = Sales Invoices
            '4 = Receipts, 5 = Purchase Orders, 6 = Purchase Invoices, 7 = Payments

            lvwMyStats.Items(0).SubItems(1).Text = mItems(0) + mItems(1)
            ' Journal entries are split between tblJournal and tblJournalLY, so both tables are
            ' summed. The user's count comes from indices 0 and 1, and the total from indices 2
            ' and 3. Column 1 holds the user value and column 2 the total; both are Integers
            ' turned into Text by implicit conversion.
            lvwMyStats.Items(0).SubItems(2).Text = mItems(2) + mItems(3)
            ' From list row 1 onward, row k takes mItems(2k+2) for the user and mItems(2k+3) for
            ' everyone. These lines expect eight rows with at least four columns to exist already;
            ' a missing row throws, and the outer Catch reports it.
            lvwMyStats.Items(1).SubItems(1).Text = mItems(4)
            lvwMyStats.Items(1).SubItems(2).Text = mItems(5)
            lvwMyStats.Items(2).SubItems(1).Text = mItems(6)
            lvwMyStats.Items(2).SubItems(2).Text = mItems(7)
            lvwMyStats.Items(3).SubItems(1).Text = mItems(8)
            lvwMyStats.Items(3).SubItems(2).Text = mItems(9)
            lvwMyStats.Items(4).SubItems(1).Text = mItems(10)
            lvwMyStats.Items(4).SubItems(2).Text = mItems(11)
            lvwMyStats.Items(5).SubItems(1).Text = mItems(12)
            lvwMyStats.Items(5).SubItems(2).Text = mItems(13)
            lvwMyStats.Items(6).SubItems(1).Text = mItems(14)
            lvwMyStats.Items(6).SubItems(2).Text = mItems(15)
            lvwMyStats.Items(7).SubItems(1).Text = mItems(16)
            lvwMyStats.Items(7).SubItems(2).Text = mItems(17)

            ' The percentage lines have their own empty Catch, so a failure here leaves the counts
            ' in place and the title still gets set.
            Try
                '0 = Journal Entries
                If (mItems(2) + mItems(3)) > 0 Then
                    ' The user's combined journal count is divided by the combined total. For
                    ' example, 3 of 12 gives 0.25, and the "PERCENT" format shows it as 25.00%.
                    lvwMyStats.Items(0).SubItems(3).Text = Format((mItems(0) + mItems(1)) / (mItems(2) + mItems(3)), "PERCENT")
                Else
                    ' A zero total would mean dividing by zero, so the fixed text "0.00%" is shown
                    ' instead.
                    lvwMyStats.Items(0).SubItems(3).Text = "0.00%"
                End If

                '1 = Sales Quotes
                If mItems(5) > 0 Then
                    ' Each remaining row uses the same guard: divide the user count by the total
                    ' only when the total is above zero.
                    lvwMyStats.Items(1).SubItems(3).Text = Format((mItems(4)) / (mItems(5)), "PERCENT")
                Else
                    lvwMyStats.Items(1).SubItems(3).Text = "0.00%"
                End If

                '2 = Sales Orders
                If mItems(7) > 0 Then
                    lvwMyStats.Items(2).SubItems(3).Text = Format((mItems(6)) / (mItems(7)), "PERCENT")
                Else
                    lvwMyStats.Items(2).SubItems(3).Text = "0.00%"
                End If

                '3 = Sales Invoices
                If mItems(9) > 0 Then
                    lvwMyStats.Items(3).SubItems(3).Text = Format((mItems(8)) / (mItems(9)), "PERCENT")
                Else
                    lvwMyStats.Items(3).SubItems(3).Text = "0.00%"
                End If

                '4 = Receipts
                If mItems(11) > 0 Then
                    lvwMyStats.Items(4).SubItems(3).Text = Format((mItems(10)) / (mItems(11)), "PERCENT")
                Else
                    lvwMyStats.Items(4).SubItems(3).Text = "0.00%"
                End If

                '5 = Purchase Orders
                If mItems(13) > 0 Then
                    lvwMyStats.Items(5).SubItems(3).Text = Format((mItems(12)) / (mItems(13)), "PERCENT")
                Else
                    lvwMyStats.Items(5).SubItems(3).Text = "0.00%"
                End If

                '6 = Purchase Invoices
                If mItems(15) > 0 Then
                    lvwMyStats.Items(6).SubItems(3).Text = Format((mItems(14)) / (mItems(15)), "PERCENT")
                Else
                    lvwMyStats.Items(6).SubItems(3).Text = "0.00%"
                End If

                '7 = Payments
                If mItems(17) > 0 Then
                    lvwMyStats.Items(7).SubItems(3).Text = Format((mItems(16)) / (mItems(17)), "PERCENT")
                Else
                    lvwMyStats.Items(7).SubItems(3).Text = "0.00%"
                End If

            Catch
            End Try
            ' The title names the month and year the counts cover, taken from the same session
            ' date as the range.
            Me.Text = "My Statistics (" & Format(Settings.mSysVariables.dteSessionDate, "MMMM yyyy") & ")"

        Catch ex As Exception
            ' Errors from opening the connection, running the query or filling the rows end up
            ' here and are shown to the user with this form as owner.
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' Close is wrapped in its own empty Try so that a failure while closing does not
                ' escape the Load handler.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
