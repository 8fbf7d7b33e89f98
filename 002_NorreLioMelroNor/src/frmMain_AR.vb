''' <summary>
''' The Accounts Receivable panel that frmMain hosts for the tree's AR node: a menu of the sales
''' and customer jobs and a list of the AR reports. Each entry is listed and opened only when the
''' user holds the right the program names for it, as on the ledger and inventory panels.
''' </summary>
Public Class frmMain_AR

#Region " Load "
    ''' <summary>Lists only what the user may open, so a refused entry never shows.</summary>
    Private Sub frmMain_AR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure part way through is shown over this panel, and the entries already added
        ' stay in the lists.
        Try
            With PL_oCurrentUser
                ' The tag, not the caption, is what lvwMenu_ItemActivate switches on. Each tag
                ' here must match a Case there exactly and be unique in this list. For example,
                ' "Invoices" leads to frmSales with SalesType.Invoice.
                AddMenu("Sales Invoices", "Invoices", "grpProcessing", .ARSalesInvoices)
                AddMenu("Sales Orders", "Orders", "grpProcessing", .ARSalesOrders)
                AddMenu("Sales Quotes", "Quotes", "grpProcessing", .ARSalesQuotes)
                AddMenu("Receipts", "Receipts", "grpProcessing", .ARReceipts)
                AddMenu("Sales Cycles", "Cycles", "grpProcessing", .ARCycle)
                AddMenu("Interest Charges", "Interest", "grpProcessing", .ARInterest)
                AddMenu("Collection Letters", "Collections", "grpProcessing", .ARCollectionLetters)
                AddMenu("Batch Print Documents", "BatchPrint", "grpProcessing", .ARBatches)
                AddMenu("Batch E-mail Documents", "BatchEmail", "grpProcessing", .AREmail)
                AddMenu("Customers", "Customers", "grpMaintenance", .ARCustomers)
                AddMenu("Sales Persons", "SalesPersons", "grpMaintenance", .ARSalesPersons)
                ' One right gates the whole report list. Without ARReports the list stays empty;
                ' with it, all 21 entries below are added.
                If .ARReports Then
                    AddReport("Customer Aged", "Amounts owing by age", "CA", "grpCustomers")
                    AddReport("Customer Aged (Receipts)", "Aged with receipts", "CAR", "grpCustomers")
                    AddReport("Customer Aged (Credit Summary)", "Aged against credit limits", "CACS", "grpCustomers")
                    AddReport("Customer Transactions", "Documents and receipts by customer", "CT", "grpCustomers")
                    AddReport("Customer Statements", "Statements to print or e-mail", "ST", "grpCustomers")
                    AddReport("Customer Statements (Balance Forward)", "Statements with balance brought forward", "STBBF", "grpCustomers")
                    AddReport("Customer Sales", "Sales by customer", "CS", "grpSales")
                    AddReport("Customer Price Lists", "Prices each customer pays", "CPL", "grpSales")
                    AddReport("Pending Sales Orders", "Orders not yet invoiced", "PSO", "grpSales")
                    AddReport("Closed Sales Orders", "Orders invoiced or removed", "CSO", "grpSales")
                    AddReport("Open Quotes", "Quotes not yet converted", "OQU", "grpSales")
                    AddReport("Gross Profit by Invoice", "Revenue against cost of sales", "GP", "grpSales")
                    AddReport("Original Invoices", "Invoices as first recorded", "OI", "grpSales")
                    AddReport("Sales Trends", "Sales compared over periods", "TR", "grpSales")
                    AddReport("Document Transactions", "Documents by date", "DT", "grpSales")
                    AddReport("Cash Up", "Receipts by tender", "CU", "grpSales")
                    AddReport("Sales Person Sales", "Sales by sales person", "PS", "grpPersons")
                    AddReport("Sales Person Performance", "Sales against targets", "PP", "grpPersons")
                    AddReport("Sales Person Missing", "Documents without a sales person", "PM", "grpPersons")
                    AddReport("Customers", "List of customers", "LC", "grpLists")
                    AddReport("Sales Persons", "List of sales persons", "LSP", "grpLists")
                End If
            End With
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' The user's right is passed in and read once at load. A false right adds nothing. Group names
    ''' a key in lvwMenu's groups, such as "grpProcessing".
    ''' </summary>
    Private Sub AddMenu(ByVal Caption As String, ByVal Tag As String, ByVal Group As String, ByVal Allowed As Boolean)
        If Not Allowed Then Exit Sub
        Dim lviItem As ListViewItem = lvwMenu.Items.Add(Caption)
        lviItem.Tag = Tag
        lviItem.Group = lvwMenu.Groups(Group)
    End Sub

    ''' <summary>
    ''' There is no right parameter here, because the load handler makes every call inside its
    ''' ARReports check. The description becomes the item's first subitem, next to the caption.
    ''' </summary>
    Private Sub AddReport(ByVal Caption As String, ByVal Description As String, ByVal Tag As String, ByVal Group As String)
        Dim lviItem As ListViewItem = lvwARReports.Items.Add(Caption)
        lviItem.SubItems.Add(Description)
        lviItem.Tag = Tag
        lviItem.Group = lvwARReports.Groups(Group)
    End Sub
#End Region

#Region " Open "
    ''' <summary>
    ''' Opens the job of the activated entry. The right is checked again here, because rights can
    ''' change while the panel stays open.
    ''' </summary>
    Private Sub lvwMenu_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.ItemActivate
        ' An activation with no selection just returns. When several items are selected, only the
        ' first is opened.
        If lvwMenu.SelectedItems.Count = 0 Then Exit Sub
        Try
            With PL_oCurrentUser
                ' CStr turns a Nothing tag into an empty string, which matches no Case. An unknown
                ' tag, or a right withdrawn since load, falls through and opens nothing, with no
                ' message.
                Select Case CStr(lvwMenu.SelectedItems(0).Tag)
                    ' The three sales jobs share frmSales and differ only in the SalesType given
                    ' to its constructor. Every activation builds a new window, so activating an
                    ' entry twice opens two windows.
                    Case "Invoices" : If .ARSalesInvoices Then Call New frmSales(frmSales.SalesType.Invoice).Show()
                    Case "Orders" : If .ARSalesOrders Then Call New frmSales(frmSales.SalesType.SalesOrder).Show()
                    Case "Quotes" : If .ARSalesQuotes Then Call New frmSales(frmSales.SalesType.Quote).Show()
                    Case "Receipts" : If .ARReceipts Then Call New frmReceipts().Show()
                    Case "Cycles" : If .ARCycle Then Call New frmSalesCycles().Show()
                    Case "Interest" : If .ARInterest Then Call New frmSalesInterest().Show()
                    Case "Collections" : If .ARCollectionLetters Then Call New frmColLetters().Show()
                    Case "BatchPrint" : If .ARBatches Then Call New frmPrintBatchesREC().Show()
                    Case "BatchEmail" : If .AREmail Then Call New frmEmailBatchesREC().Show()
                    Case "Customers" : If .ARCustomers Then Call New frmCustomers().Show()
                    Case "SalesPersons" : If .ARSalesPersons Then Call New frmSalesPersons().Show()
                End Select
            End With
        Catch ex As Exception
            ' Errors from building or showing a job window are caught here and shown over this
            ' panel, so they do not leave the event.
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>Report forms open modeless; the lists are dialogs.</summary>
    Private Sub lvwARReports_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwARReports.ItemActivate
        ' The report right is checked before any tag is read. Without ARReports, activating an
        ' entry does nothing.
        If lvwARReports.SelectedItems.Count = 0 OrElse Not PL_oCurrentUser.ARReports Then Exit Sub
        Try
            ' Each tag here must match one given in AddReport at load. A tag with no Case opens
            ' nothing.
            Select Case CStr(lvwARReports.SelectedItems(0).Tag)
                Case "CA" : Call New frmRptCustAged().Show()
                Case "CAR" : Call New frmRptCustAgedR().Show()
                Case "CACS" : Call New frmRptCustAgedCS().Show()
                Case "CT" : Call New frmRptCustTrans().Show()
                Case "ST" : Call New frmRptCustStatements().Show()
                ' Both statement entries open the same report form. The balance-forward entry
                ' differs only by passing True to its constructor.
                Case "STBBF" : Call New frmRptCustStatements(True).Show()
                Case "CS" : Call New frmRptCustSales().Show()
                Case "CPL" : Call New frmRptCustPricelist().Show()
                Case "PSO" : Call New frmRptPendingSO().Show()
                Case "CSO" : Call New frmRptClosedSO().Show()
                Case "OQU" : Call New frmRptOpenQU().Show()
                Case "GP" : Call New frmRptGPbyInv().Show()
                Case "OI" : Call New frmRptOrigInv().Show()
                Case "TR" : Call New frmRptSalesTrendsC().Show()
                Case "DT" : Call New frmRptDocTrans().Show()
                Case "CU" : Call New frmRptCashUp().Show()
                Case "PS" : Call New frmRptPersonsSales().Show()
                Case "PP" : Call New frmRptPersonsPerf().Show()
                Case "PM" : Call New frmRptPersonsMiss().Show()
                ' ShowDialog(Me) makes this panel the list's owner and keeps the handler here
                ' until the list is closed.
                Case "LC" : Call New frmRptListCustomers().ShowDialog(Me)
                Case "LSP" : Call New frmRptListSalesPersons().ShowDialog(Me)
            End Select
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub
#End Region

End Class
