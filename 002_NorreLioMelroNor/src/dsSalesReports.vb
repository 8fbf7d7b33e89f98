' The sales and receivables report datasets, typed as the designer would have generated them from their
' schemas: each table with its columns in the order the forms fill them by position (dsReport
' gives each column its type from the prefix of its name).

#Region " Sales datasets "

''' <summary>Cash up: the receipts of the range with how each was paid.</summary>
Public Class dsCashUp : Inherits dsReport
    Public ReadOnly Property tblCashUp As DataTable = AddTable("tblCashUp", "strPayBy strSource dteSystemDate dteJournalDate strUserName lngJourID strCustName decAmount")
End Class

''' <summary>Closed sales orders: one row per order with its total and the value left open.</summary>
Public Class dsClosedSOSum : Inherits dsReport
    Public ReadOnly Property tblClosedSO As DataTable = AddTable("tblClosedSO", "strCustName strOrdDocID dteSystemDate strUserName dteJournalDate dteRequired decTotal decRemaining")
End Class

''' <summary>Closed sales orders by line: each order line with its quantities.</summary>
Public Class dsClosedSO : Inherits dsReport
    Public ReadOnly Property tblClosedSO As DataTable = AddTable("tblClosedSO", "strCustName strOrdDocID dteSystemDate strUserName dteJournalDate dteRequired decTotal decRemaining strPartNumber decQty decQtyRemaining")
End Class

''' <summary>Customer aged summary: balance and the four ageing bands of each customer.</summary>
Public Class dsCustAgedSummary : Inherits dsReport
    Public ReadOnly Property tblCustomerAged As DataTable = AddTable("tblCustomerAged", "strCustName decBalance decAge1 decAge2 decAge3 decAge4")
End Class

''' <summary>Customer aged summary grouped by payment terms.</summary>
Public Class dsCustAgedSummaryG : Inherits dsReport
    Public ReadOnly Property tblCustomerAged As DataTable = AddTable("tblCustomerAged", "intNetDue strCustName decBalance decAge1 decAge2 decAge3 decAge4")
End Class

''' <summary>Customer aged detail: each open transaction with its amount in its ageing band.</summary>
Public Class dsCustAged : Inherits dsReport
    Public ReadOnly Property tblCustomerAged As DataTable = AddTable("tblCustomerAged", "strCustName strInvDepNumber strInvDocID dteJournalDate intTransType intTransTypeDT lngCustTrID decAmount decAge1 decAge2 decAge3 decAge4")
End Class

''' <summary>Customer aged detail grouped by payment terms.</summary>
Public Class dsCustAgedG : Inherits dsReport
    Public ReadOnly Property tblCustomerAged As DataTable = AddTable("tblCustomerAged", "intNetDue strCustName strInvDepNumber strInvDocID dteJournalDate intTransType intTransTypeDT lngCustTrID decAmount decAge1 decAge2 decAge3 decAge4")
End Class

''' <summary>Customer aged detail with the contact and credit details of each customer.</summary>
Public Class dsCustAgedCS : Inherits dsReport
    Public ReadOnly Property tblCustomerAgedCS As DataTable = AddTable("tblCustomerAgedCS", "strCustName strInvDepNumber strInvDocID dteJournalDate intTransType intTransTypeDT lngCustTrID decAmount decAge1 decAge2 decAge3 decAge4 strPhone strCellPhone strFax strEmail strContact bitCreditCtrl decCreditLimit bitCreditHold decDiscPercent intDiscDays intNetDue decOpenOrders decYTDPurch")
End Class

''' <summary>Customer aged by due date, summary: balance, current and the overdue bands of each customer.</summary>
Public Class dsCustAgedRSum : Inherits dsReport
    Public ReadOnly Property tblCustomerAged As DataTable = AddTable("tblCustomerAged", "strCustName decBalance decCurrent decDays15 decDays30 decDays60 decDays90 decDaysOver")
End Class

''' <summary>Customer aged by due date, summary grouped by payment terms.</summary>
Public Class dsCustAgedRGSum : Inherits dsReport
    Public ReadOnly Property tblCustomerAged As DataTable = AddTable("tblCustomerAged", "intNetDue strCustName decBalance decCurrent decDays15 decDays30 decDays60 decDays90 decDaysOver")
End Class

''' <summary>Customer aged by due date, detail: each open transaction in its overdue band.</summary>
Public Class dsCustAgedR : Inherits dsReport
    Public ReadOnly Property tblCustomerAged As DataTable = AddTable("tblCustomerAged", "strCustName strInvDocID dteDueDate intTransType intTransTypeDT lngCustTrID decAmount decCurrent decDays15 decDays30 decDays60 decDays90 decDaysOver")
End Class

''' <summary>Customer aged by due date, detail grouped by payment terms.</summary>
Public Class dsCustAgedRG : Inherits dsReport
    Public ReadOnly Property tblCustomerAged As DataTable = AddTable("tblCustomerAged", "intNetDue strCustName strInvDocID dteDueDate intTransType intTransTypeDT lngCustTrID decAmount decCurrent decDays15 decDays30 decDays60 decDays90 decDaysOver")
End Class

''' <summary>Customer price list: the items of the customer's price list with their selling price.</summary>
Public Class dsCustPricelist : Inherits dsReport
    Public ReadOnly Property tblCustPricelist As DataTable = AddTable("tblCustPricelist", "strPartNumber strDesc strCategory decSelling strStockUnit")
End Class

''' <summary>Sales per customer or sales person and item: lines, quantity, average price and total.</summary>
Public Class dsCustSalesSummary : Inherits dsReport
    Public ReadOnly Property tblCustSales As DataTable = AddTable("tblCustSales", "strName strPartNumber strPartDesc lngCount decQty decPriceEaExc decLineTotExc")
End Class

''' <summary>Sales per customer or sales person, by invoice line.</summary>
Public Class dsCustSales : Inherits dsReport
    Public ReadOnly Property tblCustSales As DataTable = AddTable("tblCustSales", "strName dteJournalDate strPartNumber strPartDesc strInvDocID strReference lngJourID decQty decPriceEaExc decLineTotExc")
End Class

''' <summary>Customer or vendor transactions: opening balance, each transaction and closing balance, formatted as the statement shows them.</summary>
Public Class dsCustTran : Inherits dsReport
    Public ReadOnly Property tblCustTran As DataTable = AddTable("tblCustTran", "Date Transaction Document Reference Debit Credit Balance Customername")
End Class

''' <summary>Gross profit per invoice: revenue and cost of sales of each invoice.</summary>
Public Class dsInvoiceGPSum : Inherits dsReport
    Public ReadOnly Property tblCOGS As DataTable = AddTable("tblCOGS", "dteJournalDate strInvDocID strCustName decRevenue decCOGS")
End Class

''' <summary>Gross profit per invoice line.</summary>
Public Class dsInvoiceGP : Inherits dsReport
    Public ReadOnly Property tblCOGS As DataTable = AddTable("tblCOGS", "dteJournalDate strInvDocID strCustName decQty strPartNumber decRevenue decCOGS")
End Class

''' <summary>Sales persons listing, filled with the rows of tblSalesPersons as they stand.</summary>
Public Class dsListSalesPersons : Inherits dsReport
    Public ReadOnly Property tblSalesPersons As DataTable = AddTable("tblSalesPersons", "strSalesName strStreet1 strStreet2 strCity strProvince strPostal strPhone strCellPhone strFax strEmail decYTDSales bitInactive dteUpdated dteSince strNotes uID:Guid")
End Class

''' <summary>Open quotations of each chosen customer, amounts formatted for print.</summary>
Public Class dsOpenQU : Inherits dsReport
    Public ReadOnly Property tblOpenQuotes As DataTable = AddTable("tblOpenQuotes", "strCustName strOrdDocID strReference dteJournalDate strSubTotal strVAT strTotal")
End Class

''' <summary>Invoices as first recorded, before they were changed: headers and their lines.</summary>
Public Class dsOrigInv : Inherits dsReport
    Public ReadOnly Property tblInvDoc As DataTable = AddTable("tblInvDoc", "lngEntID strInvDocID lngJourID dteSystemDate dteJournalDate strUserName strCustName decTotal")
    Public ReadOnly Property tblInvDocDT As DataTable = AddTable("tblInvDocDT", "lngEntID intLineNo strPartNumber strLocation strPartDesc decQty decLineTotInc")
End Class

''' <summary>Pending sales orders: one row per open order with the value still to deliver.</summary>
Public Class dsPendingSOSummary : Inherits dsReport
    Public ReadOnly Property tblPendingSO As DataTable = AddTable("tblPendingSO", "strCustName strOrdDocID dteJournalDate dteRequired decTotal decRemaining")
End Class

''' <summary>Pending sales orders by line.</summary>
Public Class dsPendingSO : Inherits dsReport
    Public ReadOnly Property tblPendingSO As DataTable = AddTable("tblPendingSO", "strCustName strOrdDocID dteJournalDate dteRequired decTotal decRemaining strPartNumber decQty decQtyRemaining")
End Class

''' <summary>Invoices of the range that name no sales person.</summary>
Public Class dsPersonsMiss : Inherits dsReport
    Public ReadOnly Property tblPersonsMiss As DataTable = AddTable("tblPersonsMiss", "strInvDocID dteSystemDate dteJournalDate strUserName lngJourID strCustName decTotal")
End Class

''' <summary>Sales person performance: total sales, revenue, cost of sales and gross profit per person.</summary>
Public Class dsPersonsPerfSum : Inherits dsReport
    Public ReadOnly Property tblPersons As DataTable = AddTable("tblPersons", "strSalesName decTotalSales decRevenue decCOGS decGP decGPPercent")
End Class

''' <summary>Sales person performance per item category.</summary>
Public Class dsPersonsPerfGSum : Inherits dsReport
    Public ReadOnly Property tblPersons As DataTable = AddTable("tblPersons", "strSalesName strCategory decRevenue decCOGS decGP decGPPercent")
End Class

''' <summary>Sales person performance per invoice.</summary>
Public Class dsPersonsPerf : Inherits dsReport
    Public ReadOnly Property tblPersons As DataTable = AddTable("tblPersons", "strSalesName dteJournalDate strInvDocID strCustName decTotalSales decRevenue decCOGS decGP decGPPercent")
End Class

''' <summary>Sales person performance per category and invoice line.</summary>
Public Class dsPersonsPerfG : Inherits dsReport
    Public ReadOnly Property tblPersons As DataTable = AddTable("tblPersons", "strSalesName strCategory dteJournalDate strInvDocID strCustName decRevenue decCOGS decGP decGPPercent")
End Class

''' <summary>Sales person performance with cost of sales adjusted for items sold short.</summary>
Public Class dsPersonsPerfAdj : Inherits dsReport
    Public ReadOnly Property tblPersons As DataTable = AddTable("tblPersons", "strSalesName dteJournalDate strInvDocID strPartNumber decQtySold decQtyOnHand decTotalShort decTotalMatched decRevenue decCOGS decGP decCOGSAdj decCOGSTotal decGPAdj")
End Class

''' <summary>Receipt print: the documents the receipt pays, named after the receipt grid's captions in the order frmReceipts fills them (the balance is what stays owing after the amount paid), and the company logo.</summary>
Public Class dsReceipt : Inherits dsReport
    Public ReadOnly Property tblReceipts As DataTable = AddTable("tblReceipts", "strNumber strDocument strSONumber decAmount decBalance decDiscAvail decDiscount decPaid")
    Public ReadOnly Property tblCompany As DataTable = AddTable("tblCompany", "imgLogo bitDisplayLogo")
End Class

''' <summary>Sales trend per customer and month.</summary>
Public Class dsSalesTrendsG : Inherits dsReport
    Public ReadOnly Property tblSalesTrendsG As DataTable = AddTable("tblSalesTrendsG", "strCustName dteMonth decTotalSales")
End Class

''' <summary>Sales trend per customer: contact details, last sale and sales total.</summary>
Public Class dsSalesTrendsR : Inherits dsReport
    Public ReadOnly Property tblSalesTrendsR As DataTable = AddTable("tblSalesTrendsR", "strCustName strPhone strCellPhone strFax strEmail dteLastSale decTotalSales")
End Class

''' <summary>Messages handed to the SMS gateway: one row per recipient.</summary>
Public Class dsSMSBulk : Inherits dsReport
    Public ReadOnly Property tblSMS As DataTable = AddTable("tblSMS", "strCellNumber strMessage strReference")
End Class

''' <summary>SMS log: messages sent and replies received.</summary>
Public Class dsSMSLog : Inherits dsReport
    Public ReadOnly Property tblSMSLog As DataTable = AddTable("tblSMSLog", "strSentBy dteEntered strCellNumber strMessage bitReply")
End Class

#End Region
