' Lists one vendor's open purchase invoices, orders or requisitions in a grid, and opens the
' chosen document in a purchases form on double-click. Each public loader records which kind of
' document it shows in type, puts the vendor name in txtVendNumber, relabels and resizes the form,
' then reads rows through the shared connection cn into grid columns 1 to 6. The double-click
' handler reads the type set by the last loader to choose the purchase form and its load method.
' Rows are appended to whatever the grid already holds.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Public Class frmPurchasesDocInfo

    ''' <summary>
    ''' Records which query filled the grid, so a double-click opens the matching purchase form.
    ''' </summary>
    Private Enum DocType
        Invoices
        Orders
        Quotes
    End Enum
    ''' <summary>
    ''' Defaults to Invoices; each loader sets it before querying, so it always matches the rows it
    ''' added.
    ''' </summary>
    Private type As DocType = DocType.Invoices

    Dim strCurrency As String = ""

    Private Sub frmPurchasesDocInfo_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        lblVend.Text = "Vendor:"

    End Sub

    ''' <summary>
    ''' The query parameter is read back from txtVendNumber, so this must run before the command is
    ''' built.
    ''' </summary>
    Private Sub GetVendorDescription(ByVal strVendName As String)

        txtVendNumber.Text = strVendName

    End Sub

    ''' <summary>
    ''' Shows the vendor's purchase invoices that have a type-1 vendor transaction with a nonzero
    ''' invoice amount. The amount due is the sum of that transaction's detail amounts. Because the
    ''' joins are inner joins, an invoice with no transaction or no detail rows is left out.
    ''' </summary>
    Public Sub LoadOutstandingInvoices(ByVal strVendName As String)

        type = DocType.Invoices

        GetVendorDescription(strVendName)

        Try

            Text = "Open Invoices"
            ' Keeps the current height; the width is 870 so the visible Amount Due column fits,
            ' against 721 for requisitions.
            Size = New Size(870, Height)

            flxPurchasesDocs.Cols(6).Visible = True

            ' cn is shared with other code, so it is opened only when not already open, and it is
            ' closed again in Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()

            flxPurchasesDocs.Cols(4).Caption = "Required Date"
            flxPurchasesDocs.Cols(6).Caption = "Amount Due"

            flxPurchasesDocs.Redraw = False

            ' Grouping on every invoice column returns one row per invoice, with SUM totalling all
            ' its detail amounts.
            Dim objCommand As SqlCommand = New SqlCommand("SELECT tblInvoiceDocP.strInvPDocID, ISNULL(tblInvoiceDocP.strVendInvNo, '') strReference, tblInvoiceDocP.dteJournalDate, tblInvoiceDocP.dteRequired, tblInvoiceDocP.decTotal, SUM(tblVendTransDT.decAmount) FROM tblInvoiceDocP INNER JOIN tblVendTrans ON tblVendTrans.strInvPDocID = tblInvoiceDocP.strInvPDocID INNER JOIN tblVendTransDT ON tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID WHERE tblVendTrans.decInvAmount <> 0 AND tblVendTrans.intTransType = 1 AND tblInvoiceDocP.strVendName = @SQstrVendName GROUP BY tblInvoiceDocP.strInvPDocID, tblInvoiceDocP.strVendInvNo, tblInvoiceDocP.dteJournalDate, tblInvoiceDocP.dteRequired, tblInvoiceDocP.decTotal ORDER BY tblInvoiceDocP.strInvPDocID", cn)
            objCommand.Parameters.AddWithValue("@SQstrVendName", txtVendNumber.Text)

            Using objDataReader As SqlClient.SqlDataReader = objCommand.ExecuteReader

                While objDataReader.Read

                    Dim newRow As Row = flxPurchasesDocs.Rows.Add
                    ' Column 1 holds the document ID that the double-click handler reads back;
                    ' ISNULL in the query turns a missing reference into '' so CStr gets a string.
                    newRow(1) = CStr(objDataReader(0))
                    newRow(2) = CStr(objDataReader(1))
                    newRow(3) = CDate(objDataReader(2))
                    newRow(4) = CDate(objDataReader(3))
                    ' The amounts are stored as formatted currency text, not as numbers.
                    newRow(5) = Format(CDec(objDataReader(4)), "CURRENCY")
                    newRow(6) = Format(CDec(objDataReader(5)), "CURRENCY")

                End While

                objDataReader.Close()

            End Using

            flxPurchasesDocs.Redraw = True

            flxPurchasesDocs.AutoSizeRows()

        Catch ex As Exception

            ErrorDialog.Show(ex, Me)

        Finally

            Try

                ' State converts to Boolean, so any state other than Closed (0) closes the
                ' connection; an error while closing is ignored.
                If cn.State Then cn.Close()

            Catch ex As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Shows the vendor's uncleared purchase orders (intDocType 1) with a nonzero total. Column 2
    ''' shows the vendor name as the reference.
    ''' </summary>
    Public Sub LoadOpenOrders(ByVal strVendName As String)

        type = DocType.Orders

        GetVendorDescription(strVendName)

        Try

            Text = "Open Orders"
            Size = New Size(870, Height)

            flxPurchasesDocs.Cols(6).Visible = True

            If cn.State <> ConnectionState.Open Then cn.Open()

            flxPurchasesDocs.Cols(4).Caption = "Required Date"
            flxPurchasesDocs.Cols(6).Caption = "Outstanding"

            flxPurchasesDocs.Redraw = False

            ' Outstanding is the order total minus the linked invoice total, or minus 0 when there
            ' is no invoice: an order of 500 with an invoice of 200 shows 300.
            Dim objCommand As SqlCommand = New SqlCommand("SELECT tblOrderDocP.strOrdPDocID, ISNULL(tblOrderDocP.strVendName, '') strReference, tblOrderDocP.dteJournalDate, tblOrderDocP.dteRequired, tblOrderDocP.decTotal, tblOrderDocP.decTotal - ISNULL(tblInvoiceDocP.decTotal, 0) FROM tblOrderDocP LEFT OUTER JOIN tblInvoiceDocP ON tblInvoiceDocP.strOrdPDocID = tblOrderDocP.strOrdPDocID WHERE tblOrderDocP.decTotal <> 0 AND tblOrderDocP.bitCleared = 0 AND tblOrderDocP.intDocType = 1 AND tblOrderDocP.strVendName = @SQstrVendName", cn)
            objCommand.Parameters.AddWithValue("@SQstrVendName", txtVendNumber.Text)

            Using objDataReader As SqlClient.SqlDataReader = objCommand.ExecuteReader

                While objDataReader.Read

                    Dim newRow As Row = flxPurchasesDocs.Rows.Add
                    newRow(1) = CStr(objDataReader(0))
                    newRow(2) = CStr(objDataReader(1))
                    newRow(3) = CDate(objDataReader(2))
                    newRow(4) = CDate(objDataReader(3))
                    newRow(5) = Format(CDec(objDataReader(4)), "CURRENCY")
                    newRow(6) = Format(CDec(objDataReader(5)), "CURRENCY")

                End While

                objDataReader.Close()

            End Using

            flxPurchasesDocs.Redraw = True

            flxPurchasesDocs.AutoSizeRows()

        Catch ex As Exception

            ErrorDialog.Show(ex, Me)

        Finally

            Try

                If cn.State Then cn.Close()

            Catch ex As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Shows uncleared requisitions, which are tblOrderDocP rows with intDocType 2, and hides the
    ''' sixth column.
    ''' </summary>
    Public Sub LoadQuotes(ByVal strVendName As String)

        type = DocType.Quotes

        GetVendorDescription(strVendName)

        Try

            Text = "Open Requisitions"
            Size = New Size(721, Height)

            flxPurchasesDocs.Cols(6).Visible = False

            If cn.State <> ConnectionState.Open Then cn.Open()

            flxPurchasesDocs.Cols(4).Caption = "Required Date"
            flxPurchasesDocs.Cols(6).Caption = "Outstanding"

            flxPurchasesDocs.Redraw = False

            ' The query returns five columns with an empty reference, so the reader has no index
            ' 5.
            Dim objCommand As SqlCommand = New SqlCommand("SELECT strOrdPDocID, '' strReference, dteJournalDate, dteRequired, decTotal FROM tblOrderDocP WHERE decTotal <> 0 AND bitCleared = 0 AND intDocType = 2 AND strVendName = @SQstrVendName", cn)
            objCommand.Parameters.AddWithValue("@SQstrVendName", txtVendNumber.Text)

            Using objDataReader As SqlClient.SqlDataReader = objCommand.ExecuteReader

                While objDataReader.Read

                    Dim newRow As Row = flxPurchasesDocs.Rows.Add
                    newRow(1) = CStr(objDataReader(0))
                    newRow(2) = CStr(objDataReader(1))
                    newRow(3) = CDate(objDataReader(2))
                    newRow(4) = CDate(objDataReader(3))
                    newRow(5) = Format(CDec(objDataReader(4)), "CURRENCY")
                    ' Column 6 is hidden here but still filled with a formatted zero.
                    newRow(6) = Format(0, "CURRENCY")

                End While

                objDataReader.Close()

            End Using

            flxPurchasesDocs.Redraw = True

            flxPurchasesDocs.AutoSizeRows()

        Catch ex As Exception

            ErrorDialog.Show(ex, Me)

        Finally

            Try

                If cn.State Then cn.Close()

            Catch ex As Exception

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Opens the document on the current row in a new purchases form whose type matches the loaded
    ''' list.
    ''' </summary>
    Private Sub flxPurchasesDocs_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxPurchasesDocs.DoubleClick

        ' Row 0 is the header and -1 means no row is selected, so only data rows continue.
        If flxPurchasesDocs.Row >= 1 Then

            Dim strDocID = flxPurchasesDocs.GetDataDisplay(flxPurchasesDocs.Row, 1)

            ' Len converts to Boolean here, so rows with an empty ID are skipped.
            If Len(strDocID) Then

                ' Invoices load through LoadPI; orders and requisitions both use LoadDocument but
                ' with different purchase types.
                Select Case type

                    Case DocType.Invoices

                        Dim frm As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice)
                        frm.Show()
                        frm.LoadPI(CStr(strDocID))

                    Case DocType.Orders

                        Dim frm As New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder)
                        frm.Show()
                        frm.LoadDocument(CStr(strDocID))

                    Case DocType.Quotes

                        Dim frm As New frmPurchases(frmPurchases.PurchaseType.Requisition)
                        frm.Show()
                        frm.LoadDocument(CStr(strDocID))

                End Select

            End If

        End If

    End Sub


End Class
