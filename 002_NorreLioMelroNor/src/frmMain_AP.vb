''' <summary>
''' The Accounts Payable panel that frmMain hosts for the tree's AP node: a menu of the vendor and
''' purchase jobs and a list of the AP reports. Each entry is listed and opened only when the user
''' holds the right the program names for it, as on the ledger and inventory panels.
''' </summary>
Public Class frmMain_AP

#Region " Load "
    ''' <summary>Lists only what the user may open, so a refused entry never shows.</summary>
    Private Sub frmMain_AP_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            With PL_oCurrentUser
                AddMenu("Purchase Invoices", "Invoices", "grpProcessing", .APPurchaseInvoices)
                AddMenu("Purchase Orders", "Orders", "grpProcessing", .APPurchaseOrders)
                AddMenu("Purchase Requisitions", "Requisitions", "grpProcessing", .APPurchaseRequisitions)
                AddMenu("Payments", "Payments", "grpProcessing", .APPayments)
                AddMenu("Batch Print Documents", "BatchPrint", "grpProcessing", .APBatches)
                AddMenu("Vendors", "Vendors", "grpMaintenance", .APVendors)
                If .APReports Then
                    AddReport("Vendor Aged", "Amounts owed by age", "VA", "grpVendors")
                    AddReport("Vendor Aged (Payments)", "Aged with payments", "VAR", "grpVendors")
                    AddReport("Vendor Transactions", "Documents and payments by vendor", "VT", "grpVendors")
                    AddReport("Vendor Purchases", "Purchases by vendor", "VP", "grpPurchases")
                    AddReport("Pending Purchase Orders", "Orders not yet invoiced", "PPO", "grpPurchases")
                    AddReport("Pending Requisitions", "Requisitions not yet converted", "PPQ", "grpPurchases")
                    AddReport("Vendors", "List of vendors", "LV", "grpLists")
                End If
            End With
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub AddMenu(ByVal Caption As String, ByVal Tag As String, ByVal Group As String, ByVal Allowed As Boolean)
        If Not Allowed Then Exit Sub
        Dim lviItem As ListViewItem = lvwMenu.Items.Add(Caption)
        lviItem.Tag = Tag
        lviItem.Group = lvwMenu.Groups(Group)
    End Sub

    Private Sub AddReport(ByVal Caption As String, ByVal Description As String, ByVal Tag As String, ByVal Group As String)
        Dim lviItem As ListViewItem = lvwAPReports.Items.Add(Caption)
        lviItem.SubItems.Add(Description)
        lviItem.Tag = Tag
        lviItem.Group = lvwAPReports.Groups(Group)
    End Sub
#End Region

#Region " Open "
    ''' <summary>
    ''' Opens the job of the activated entry. The right is checked again here, because rights can
    ''' change while the panel stays open.
    ''' </summary>
    Private Sub lvwMenu_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.ItemActivate
        If lvwMenu.SelectedItems.Count = 0 Then Exit Sub
        Try
            With PL_oCurrentUser
                Select Case CStr(lvwMenu.SelectedItems(0).Tag)
                    Case "Invoices" : If .APPurchaseInvoices Then Call New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice).Show()
                    Case "Orders" : If .APPurchaseOrders Then Call New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder).Show()
                    Case "Requisitions" : If .APPurchaseRequisitions Then Call New frmPurchases(frmPurchases.PurchaseType.Requisition).Show()
                    Case "Payments" : If .APPayments Then Call New frmPayments().Show()
                    Case "BatchPrint" : If .APBatches Then Call New frmPrintBatchesPAY().Show()
                    Case "Vendors" : If .APVendors Then Call New frmVendors().Show()
                End Select
            End With
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>Report forms open modeless; the vendor list is a dialog.</summary>
    Private Sub lvwAPReports_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAPReports.ItemActivate
        If lvwAPReports.SelectedItems.Count = 0 OrElse Not PL_oCurrentUser.APReports Then Exit Sub
        Try
            Select Case CStr(lvwAPReports.SelectedItems(0).Tag)
                Case "VA" : Call New frmRptVendorAged().Show()
                Case "VAR" : Call New frmRptVendorAgedR().Show()
                Case "VT" : Call New frmRptVendorTrans().Show()
                Case "VP" : Call New frmRptVendorPurch().Show()
                Case "PPO" : Call New frmRptPendingPO().Show()
                Case "PPQ" : Call New frmRptPendingPQ().Show()
                Case "LV" : Call New frmRptListVendors().ShowDialog(Me)
            End Select
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub
#End Region

End Class
