<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_Inventory
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim ListViewGroup9 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Processing", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup10 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Maintenance", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Inventory & Services", 9)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Pricelists", 1)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Contract Pricing"}, 18, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Price Discount Matrix"}, 14, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Locations", 2)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Categories", 3)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Item Numbering Convention"}, 16, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Serial / Lot Types"}, 17, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Lot Number Expiry Dates"}, 24, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Item Renumbering"}, 15, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Voucher Codes"}, 20, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Webstore Setup"}, 23, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Dimension Profile"}, 21, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory Enquiries"}, 13, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Assembly", 4)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Adjustments", 5)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Transfer", 6)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Stock Count", 7)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Stock Count PDT", 8)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Inventory Forecasting", 11)
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Barcode Loader", 10)
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Item Cost Updater", 12)
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Production Schedule"}, 19, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem24 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Bulk Label Printing"}, 22, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_Inventory))
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Financials", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup6 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Transactions", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup7 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Lists", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup8 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Custom Reports", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem25 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory Aged", "Inventory Holdings Broken Down by Time Since Purchased"}, 0)
        Dim ListViewItem26 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory Valuation", "Summary Inventory Information (Qty/Value)"}, 0)
        Dim ListViewItem27 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Value by Location Summary", "Value of Inventory at All Locations"}, 0)
        Dim ListViewItem28 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory by Location", "Summary Inventory Information for Single Location"}, 0)
        Dim ListViewItem29 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Quantity", "Item Quantity Report (Stock Holding for Reorder Consideration)"}, 0)
        Dim ListViewItem30 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Quantity by Location", "Item Quantity Report for Single Location"}, 0)
        Dim ListViewItem31 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory Sales Targets", "Sales Compared to Targets"}, 2, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem32 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory Sales", "Items Sales and Profitability"}, 0)
        Dim ListViewItem33 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory Transactions", "Quantity and Value of Inventory Transactions"}, 0)
        Dim ListViewItem34 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory Ledger", "Inventory Movements by Item"}, 0)
        Dim ListViewItem35 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Ledger by Location", "Inventory Movements by Item in Location"}, 0)
        Dim ListViewItem36 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory Efficiency"}, 2, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem37 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Negative Inventory Corrections", "COGS Corrections for Negative Inventory Purchases / Adjustments"}, 0)
        Dim ListViewItem38 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Pricelist Change Log", "Track All Customer Pricelist Changes"}, 0)
        Dim ListViewSubItem1 As System.Windows.Forms.ListViewItem.ListViewSubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Segmented Inventory Movement", System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.White, New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewSubItem2 As System.Windows.Forms.ListViewItem.ListViewSubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Segmented Inventory Movement", System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.White, New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem39 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {ListViewSubItem1, ListViewSubItem2}, 2)
        Dim ListViewSubItem3 As System.Windows.Forms.ListViewItem.ListViewSubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Segmented Inventory Sales", System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.White, New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewSubItem4 As System.Windows.Forms.ListViewItem.ListViewSubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Segmented Items Sales and Profitability", System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.White, New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem40 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {ListViewSubItem3, ListViewSubItem4}, 2)
        Dim ListViewSubItem5 As System.Windows.Forms.ListViewItem.ListViewSubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Serial / Lot Item Tracking", System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.White, New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewSubItem6 As System.Windows.Forms.ListViewItem.ListViewSubItem = New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Serial / Lot Item Tracking by Items and Serial / Lot Numbers", System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.White, New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))
        Dim ListViewItem41 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {ListViewSubItem5, ListViewSubItem6}, 2)
        Dim ListViewItem42 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory Adjustments", "Stock Count Variance and Inventory Adjustments by Location"}, 0)
        Dim ListViewItem43 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"MRP Report", "Materials Requirement Planning"}, 2, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem44 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Item Pricing", "Item Pricing per Pricelist with Margins"}, 0)
        Dim ListViewItem45 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory & Services List", "List of Items and Services by Type"}, 0)
        Dim ListViewItem46 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Stock Count Sheets", "Count Sheets for use in Physical Stock Counting"}, 0)
        Dim ListViewItem47 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Item Where Used", "Items Used in Bills of Material"}, 2, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem48 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Production Schedule", "List of Production Jobs"}, 2, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem49 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory Cost Analysis", "Compare Item Moving Average, Standard and Last Received Costs"}, 2, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Me.txtFocus = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lvwReports = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.C1DockingTabPage3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lvwInvTrans = New System.Windows.Forms.ListView()
        Me.ColumnHeader29 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader30 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader31 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C1DockingTabPage4 = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lvwInvSales = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = DirectCast(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.C1DockingTabPage1.SuspendLayout()
        Me.C1DockingTabPage2.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.C1DockingTabPage3.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.C1DockingTabPage4.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(35, 36)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(54, 22)
        Me.txtFocus.TabIndex = 0
        Me.txtFocus.Text = "Powered by NorreLio (Pty) Ltd® - ©2014 (www.obberen.example)"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1DockingTab1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(796, 603)
        Me.Panel1.TabIndex = 64
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage2)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage3)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage4)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.HotTrack = True
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.ShowTabList = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(796, 603)
        Me.C1DockingTab1.TabIndex = 64
        Me.C1DockingTab1.TabsCanFocus = False
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.TabStyle = CType(6, C1.Win.C1Command.TabStyleEnum)
        Me.C1DockingTab1.VisualStyle = CType(6, C1.Win.C1Command.VisualStyle)
        Me.C1DockingTab1.VisualStyleBase = CType(6, C1.Win.C1Command.VisualStyle)
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.C1DockingTabPage1.CaptionText = "Inventory Menu"
        Me.C1DockingTabPage1.Controls.Add(Me.lvwMenu)
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(796, 577)
        Me.C1DockingTabPage1.TabIndex = 0
        Me.C1DockingTabPage1.Text = "Inventory Menu"
        '
        'lvwMenu
        '
        Me.lvwMenu.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwMenu.BackColor = System.Drawing.Color.White
        Me.lvwMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewGroup9.Header = "Processing"
        ListViewGroup9.Name = "lvgProcessing"
        ListViewGroup10.Header = "Maintenance"
        ListViewGroup10.Name = "lvgInventory"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup9, ListViewGroup10})
        ListViewItem1.Group = ListViewGroup10
        ListViewItem1.Tag = "Items"
        ListViewItem2.Group = ListViewGroup10
        ListViewItem2.Tag = "Pricelists"
        ListViewItem3.Group = ListViewGroup10
        ListViewItem3.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem4.Group = ListViewGroup10
        ListViewItem4.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem5.Group = ListViewGroup10
        ListViewItem5.Tag = "Locations"
        ListViewItem6.Group = ListViewGroup10
        ListViewItem6.Tag = "Categories"
        ListViewItem7.Group = ListViewGroup10
        ListViewItem7.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem8.Group = ListViewGroup10
        ListViewItem8.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem9.Group = ListViewGroup10
        ListViewItem9.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem10.Group = ListViewGroup10
        ListViewItem10.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem11.Group = ListViewGroup10
        ListViewItem11.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem12.Group = ListViewGroup10
        ListViewItem12.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem13.Group = ListViewGroup10
        ListViewItem13.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem14.Group = ListViewGroup9
        ListViewItem14.Tag = "InventoryBrowser"
        ListViewItem14.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem15.Group = ListViewGroup9
        ListViewItem15.Tag = "Assembly"
        ListViewItem16.Group = ListViewGroup9
        ListViewItem16.Tag = "Adjustments"
        ListViewItem17.Group = ListViewGroup9
        ListViewItem17.Tag = "Transfer"
        ListViewItem18.Group = ListViewGroup9
        ListViewItem18.Tag = "StockCount"
        ListViewItem19.Group = ListViewGroup9
        ListViewItem19.Tag = "StockCountPDT"
        ListViewItem20.Group = ListViewGroup9
        ListViewItem20.Tag = "InventoryForecasting"
        ListViewItem21.Group = ListViewGroup9
        ListViewItem21.Tag = "BarcodeLoader"
        ListViewItem22.Group = ListViewGroup9
        ListViewItem22.Tag = "ItemCostUpdater"
        ListViewItem23.Group = ListViewGroup9
        ListViewItem23.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem24.Group = ListViewGroup9
        ListViewItem24.ToolTipText = "Only available in Obberen Enterprise"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23, ListViewItem24})
        Me.lvwMenu.LargeImageList = Me.ImageList1
        Me.lvwMenu.Location = New System.Drawing.Point(0, 0)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.ShowItemToolTips = True
        Me.lvwMenu.Size = New System.Drawing.Size(796, 577)
        Me.lvwMenu.TabIndex = 58
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ' The art is missing: blank images stand in for the ones the key names below are given to.
        Me.ImageList1.Images.AddStrip(New System.Drawing.Bitmap(25 * Me.ImageList1.ImageSize.Width, Me.ImageList1.ImageSize.Height))
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Analyze.png")
        Me.ImageList1.Images.SetKeyName(1, "Spread Sheet Blue.png")
        Me.ImageList1.Images.SetKeyName(2, "Delivery Points.png")
        Me.ImageList1.Images.SetKeyName(3, "Categories.png")
        Me.ImageList1.Images.SetKeyName(4, "Assembly.png")
        Me.ImageList1.Images.SetKeyName(5, "Shipping Box Edit.png")
        Me.ImageList1.Images.SetKeyName(6, "Delivery Truck General.png")
        Me.ImageList1.Images.SetKeyName(7, "Inspection.png")
        Me.ImageList1.Images.SetKeyName(8, "Barcode Scanner.png")
        Me.ImageList1.Images.SetKeyName(9, "Package Closed.png")
        Me.ImageList1.Images.SetKeyName(10, "Barcode.png")
        Me.ImageList1.Images.SetKeyName(11, "Overnight Delivery.png")
        Me.ImageList1.Images.SetKeyName(12, "Personal Finances.png")
        Me.ImageList1.Images.SetKeyName(13, "Package Closed Information.png")
        Me.ImageList1.Images.SetKeyName(14, "Buy_Down.png")
        Me.ImageList1.Images.SetKeyName(15, "Rename (2).png")
        Me.ImageList1.Images.SetKeyName(16, "Smart_Card_2.png")
        Me.ImageList1.Images.SetKeyName(17, "Shipping Label Configuration.png")
        Me.ImageList1.Images.SetKeyName(18, "Briefcase.png")
        Me.ImageList1.Images.SetKeyName(19, "Calendar 2 Events (2).png")
        Me.ImageList1.Images.SetKeyName(20, "Cell_Phone.png")
        Me.ImageList1.Images.SetKeyName(21, "Floor_Plan.png")
        Me.ImageList1.Images.SetKeyName(22, "Shipping Label Printer.png")
        Me.ImageList1.Images.SetKeyName(23, "Shopping Cart.png")
        Me.ImageList1.Images.SetKeyName(24, "Stopwatch.png")
        '
        'C1DockingTabPage2
        '
        Me.C1DockingTabPage2.CaptionText = "Inventory Reports"
        Me.C1DockingTabPage2.Controls.Add(Me.Panel2)
        Me.C1DockingTabPage2.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Size = New System.Drawing.Size(796, 577)
        Me.C1DockingTabPage2.TabIndex = 1
        Me.C1DockingTabPage2.Text = "Inventory Reports"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lvwReports)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(796, 577)
        Me.Panel2.TabIndex = 0
        '
        'lvwReports
        '
        Me.lvwReports.BackColor = System.Drawing.Color.White
        Me.lvwReports.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwReports.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader11})
        Me.lvwReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwReports.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwReports.FullRowSelect = True
        ListViewGroup5.Header = "Financials"
        ListViewGroup5.Name = "lvgFinancials"
        ListViewGroup6.Header = "Transactions"
        ListViewGroup6.Name = "lvgTransactions"
        ListViewGroup7.Header = "Lists"
        ListViewGroup7.Name = "lvgLists"
        ListViewGroup8.Header = "Custom Reports"
        ListViewGroup8.Name = "lvgCustom"
        Me.lvwReports.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup5, ListViewGroup6, ListViewGroup7, ListViewGroup8})
        Me.lvwReports.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem25.Group = ListViewGroup5
        ListViewItem25.StateImageIndex = 0
        ListViewItem25.Tag = "IVA"
        ListViewItem26.Group = ListViewGroup5
        ListViewItem26.Tag = "IVS"
        ListViewItem27.Group = ListViewGroup5
        ListViewItem27.IndentCount = 1
        ListViewItem27.Tag = "IVSLS"
        ListViewItem28.Group = ListViewGroup5
        ListViewItem28.IndentCount = 1
        ListViewItem28.Tag = "IVSL"
        ListViewItem29.Group = ListViewGroup5
        ListViewItem29.Tag = "IVQ"
        ListViewItem30.Group = ListViewGroup5
        ListViewItem30.IndentCount = 1
        ListViewItem30.Tag = "IVQL"
        ListViewItem31.Group = ListViewGroup5
        ListViewItem31.Tag = "IST"
        ListViewItem31.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem32.Group = ListViewGroup6
        ListViewItem32.StateImageIndex = 0
        ListViewItem32.Tag = "IVSA"
        ListViewItem33.Group = ListViewGroup6
        ListViewItem33.StateImageIndex = 0
        ListViewItem33.Tag = "IVTR"
        ListViewItem34.Group = ListViewGroup6
        ListViewItem34.Tag = "IVTL"
        ListViewItem35.Group = ListViewGroup6
        ListViewItem35.IndentCount = 1
        ListViewItem35.Tag = "IVTLL"
        ListViewItem36.Group = ListViewGroup6
        ListViewItem36.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem37.Group = ListViewGroup6
        ListViewItem37.Tag = "IVNIA"
        ListViewItem38.Group = ListViewGroup6
        ListViewItem38.Tag = "IPT"
        ListViewItem39.Group = ListViewGroup6
        ListViewItem39.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem40.Group = ListViewGroup6
        ListViewItem40.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem41.Group = ListViewGroup6
        ListViewItem41.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem42.Group = ListViewGroup6
        ListViewItem42.Tag = "SCIA"
        ListViewItem43.Group = ListViewGroup6
        ListViewItem43.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem44.Group = ListViewGroup7
        ListViewItem44.Tag = "IP"
        ListViewItem45.Group = ListViewGroup7
        ListViewItem45.StateImageIndex = 0
        ListViewItem45.Tag = "LI"
        ListViewItem46.Group = ListViewGroup7
        ListViewItem46.Tag = "SCS"
        ListViewItem47.Group = ListViewGroup7
        ListViewItem47.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem48.Group = ListViewGroup7
        ListViewItem48.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem49.Group = ListViewGroup7
        ListViewItem49.ToolTipText = "Only available in Obberen Enterprise"
        Me.lvwReports.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem25, ListViewItem26, ListViewItem27, ListViewItem28, ListViewItem29, ListViewItem30, ListViewItem31, ListViewItem32, ListViewItem33, ListViewItem34, ListViewItem35, ListViewItem36, ListViewItem37, ListViewItem38, ListViewItem39, ListViewItem40, ListViewItem41, ListViewItem42, ListViewItem43, ListViewItem44, ListViewItem45, ListViewItem46, ListViewItem47, ListViewItem48, ListViewItem49})
        Me.lvwReports.Location = New System.Drawing.Point(0, 0)
        Me.lvwReports.MultiSelect = False
        Me.lvwReports.Name = "lvwReports"
        Me.lvwReports.ShowItemToolTips = True
        Me.lvwReports.Size = New System.Drawing.Size(796, 577)
        Me.lvwReports.SmallImageList = Me.ImageList2
        Me.lvwReports.TabIndex = 5
        Me.lvwReports.TabStop = False
        Me.lvwReports.UseCompatibleStateImageBehavior = False
        Me.lvwReports.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Name"
        Me.ColumnHeader7.Width = 250
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Description"
        Me.ColumnHeader8.Width = 400
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Location"
        Me.ColumnHeader11.Width = 0
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        ' The art is missing: blank images stand in for the ones the key names below are given to.
        Me.ImageList2.Images.AddStrip(New System.Drawing.Bitmap(3 * Me.ImageList2.ImageSize.Width, Me.ImageList2.ImageSize.Height))
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "Document_Black_List.png")
        Me.ImageList2.Images.SetKeyName(1, "Document_Black_List_Configuration.png")
        Me.ImageList2.Images.SetKeyName(2, "Document_Black_List.png")
        '
        'C1DockingTabPage3
        '
        Me.C1DockingTabPage3.CaptionText = "Inventory Transactions"
        Me.C1DockingTabPage3.Controls.Add(Me.Panel3)
        Me.C1DockingTabPage3.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage3.Name = "C1DockingTabPage3"
        Me.C1DockingTabPage3.Size = New System.Drawing.Size(796, 577)
        Me.C1DockingTabPage3.TabIndex = 2
        Me.C1DockingTabPage3.Text = "Inventory Transactions"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lvwInvTrans)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(796, 577)
        Me.Panel3.TabIndex = 0
        '
        'lvwInvTrans
        '
        Me.lvwInvTrans.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader29, Me.ColumnHeader3, Me.ColumnHeader30, Me.ColumnHeader31})
        Me.lvwInvTrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwInvTrans.FullRowSelect = True
        Me.lvwInvTrans.GridLines = True
        Me.lvwInvTrans.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwInvTrans.Location = New System.Drawing.Point(0, 0)
        Me.lvwInvTrans.MultiSelect = False
        Me.lvwInvTrans.Name = "lvwInvTrans"
        Me.lvwInvTrans.Size = New System.Drawing.Size(796, 577)
        Me.lvwInvTrans.TabIndex = 0
        Me.lvwInvTrans.UseCompatibleStateImageBehavior = False
        Me.lvwInvTrans.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Part"
        Me.ColumnHeader29.Width = 140
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 200
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Last Purchase"
        Me.ColumnHeader30.Width = 90
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "Last Sale"
        Me.ColumnHeader31.Width = 90
        '
        'C1DockingTabPage4
        '
        Me.C1DockingTabPage4.CaptionText = "Inventory Sales"
        Me.C1DockingTabPage4.Controls.Add(Me.Panel4)
        Me.C1DockingTabPage4.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage4.Name = "C1DockingTabPage4"
        Me.C1DockingTabPage4.Size = New System.Drawing.Size(796, 577)
        Me.C1DockingTabPage4.TabIndex = 3
        Me.C1DockingTabPage4.Text = "Inventory Sales"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.lvwInvSales)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(796, 577)
        Me.Panel4.TabIndex = 0
        '
        'lvwInvSales
        '
        Me.lvwInvSales.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader9})
        Me.lvwInvSales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwInvSales.FullRowSelect = True
        Me.lvwInvSales.GridLines = True
        Me.lvwInvSales.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwInvSales.Location = New System.Drawing.Point(0, 0)
        Me.lvwInvSales.MultiSelect = False
        Me.lvwInvSales.Name = "lvwInvSales"
        Me.lvwInvSales.Size = New System.Drawing.Size(796, 577)
        Me.lvwInvSales.TabIndex = 6
        Me.lvwInvSales.UseCompatibleStateImageBehavior = False
        Me.lvwInvSales.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Part"
        Me.ColumnHeader4.Width = 140
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Description"
        Me.ColumnHeader5.Width = 200
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Last Purchase"
        Me.ColumnHeader6.Width = 90
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Last Sale"
        Me.ColumnHeader9.Width = 90
        '
        'frmMain_Inventory
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(796, 603)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtFocus)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_Inventory"
        Me.Text = "Inventory Items"
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.C1DockingTabPage1.ResumeLayout(False)
        Me.C1DockingTabPage2.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.C1DockingTabPage3.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.C1DockingTabPage4.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage4 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lvwReports As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lvwInvTrans As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lvwInvSales As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
End Class
