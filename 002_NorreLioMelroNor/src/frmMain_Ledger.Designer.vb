<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_Ledger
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_Ledger))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Processing", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Maintenance", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Profit Centers", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Accounts", 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Departments"}, 9, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Account Sets", 1)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Journal Codes"}, 10, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Journal Entry", 2)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Receipt & Payment Journal", 12)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Bank Transfer", 4)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Deposit Slips", 5)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Reconciliation", 6)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Account Open Item Allocations"}, 13, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Subsidiary Ledger"}, 11, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Profit Centers", 7)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Profit Centers Templates", 8)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Financials", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Transactions", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup6 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Budgets", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup7 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Departments", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup8 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Lists", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup9 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Custom Reports", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Balance Sheet (Standard)", "Balance Asset / Liabilities"}, 0)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Balance Sheet (Comparative)", "Compare Balance for 2 Periods Side by Side"}, 0)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Income Statement (Standard)", "Business Income (Revenue over Expense)"}, 0)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Income Statement (Comparative)", "Compare Income for 2 Periods Side by Side"}, 0)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Income Statement (Multi-Period)", "Income Statement Month by Month"}, 2)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Income Statement (Gross Profit)", "Trading Income Statement - Operating Revenue over Operating Expense"}, 0)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Income Statement (Mini)", "Selected Revenue and Expense Accounts"}, 0)
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Trial Balance", 0)
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New System.Windows.Forms.ListViewItem.ListViewSubItem() {New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Periodic Movement Report", System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.White, New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))), New System.Windows.Forms.ListViewItem.ListViewSubItem(Nothing, "Account Movement Report between Dates", System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.White, New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte)))}, 3)
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Multi-Company", "Multi-Company Financial & Management Reports"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem24 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"General Ledger", "View Transactions by Account"}, 0)
        Dim ListViewItem25 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"GL Entry Type", "View Transactions Grouped by Journal Number"}, 0)
        Dim ListViewItem26 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Cash Book"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem27 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Taxes / VAT", 0)
        Dim ListViewItem28 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Document Transactions", "View Primary Transactions by Date"}, 0)
        Dim ListViewItem29 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Budget Amounts", 0)
        Dim ListViewItem30 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Comparative Income Statement", "Compare Actual vs Budgeted Amounts"}, 0)
        Dim ListViewItem31 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Fiscal Comparative Income"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem32 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Comparative Balance Sheet", "Compare Actual vs Budgeted Amounts"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem33 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Balance Sheet (Standard)", "Balance Asset / Liabilities by Department"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem34 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Income Statement (Standard)", "Business Income by Department"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem35 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Income Statement (Comparative)", "Compare Departmens Income Side by Side"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem36 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Trial Balance"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem37 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"General Ledger", "View Transactions by Account in Department"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem38 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Budget Amounts", "Department Budgets"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem39 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Comparative Income Statement", "Compare Actual vs Budgeted Amounts in Department"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem40 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Chart of Accounts", "List of all GL Accounts"}, 0)
        Dim ListViewItem41 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Account Sets", "List of all Account Sets"}, 0)
        Dim ListViewItem42 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Journal Codes", "List of all Journal Codes"}, 3, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewGroup10 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Financials", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup11 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Transactions", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup12 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Budgets", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup13 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Lists", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup14 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Custom Reports", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem43 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Income", "Revenue over Expense in Center"}, 0)
        Dim ListViewItem44 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Income (Multi-Period)", "Center Income Month by Month"}, 0)
        Dim ListViewItem45 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Allocations", "Amounts Allocated to Profit Centers"}, 0)
        Dim ListViewItem46 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Missing Allocations", "Documents Not Allocated to Profit Centers"}, 0)
        Dim ListViewItem47 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Comparative to Budget", "Allocated Amounts as Compared to Center Budgets"}, 0)
        Dim ListViewItem48 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Profit Centers List", "List of All Profit Centers"}, 0)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFocus = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.C1DockingTabPage2 = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwLedgerReports = New System.Windows.Forms.ListView()
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader()
        Me.clhCustomLoc = New System.Windows.Forms.ColumnHeader()
        Me.ImageList2 = New System.Windows.Forms.ImageList(Me.components)
        Me.C1DockingTabPage3 = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwCenterReports = New System.Windows.Forms.ListView()
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader()
        Me.C1DockingTabPage4 = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwAccounts = New System.Windows.Forms.ListView()
        Me.clhDisplayAcct = New System.Windows.Forms.ColumnHeader()
        Me.clhDesc = New System.Windows.Forms.ColumnHeader()
        Me.clhActAcct = New System.Windows.Forms.ColumnHeader()
        Me.C1DockingTabPage5 = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwJournal = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader()
        Me.Panel1.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.C1DockingTabPage1.SuspendLayout()
        Me.C1DockingTabPage2.SuspendLayout()
        Me.C1DockingTabPage3.SuspendLayout()
        Me.C1DockingTabPage4.SuspendLayout()
        Me.C1DockingTabPage5.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Accounts.png")
        Me.ImageList1.Images.SetKeyName(1, "Accounts Configuration.png")
        Me.ImageList1.Images.SetKeyName(2, "General Ledger Edit.png")
        Me.ImageList1.Images.SetKeyName(3, "Financial Forecast.png")
        Me.ImageList1.Images.SetKeyName(4, "Wire Transfer.png")
        Me.ImageList1.Images.SetKeyName(5, "Money Order.png")
        Me.ImageList1.Images.SetKeyName(6, "Scale.png")
        Me.ImageList1.Images.SetKeyName(7, "Chart Bar Accounting.png")
        Me.ImageList1.Images.SetKeyName(8, "Chart Bar Configuration.png")
        Me.ImageList1.Images.SetKeyName(9, "Accounts Add.png")
        Me.ImageList1.Images.SetKeyName(10, "Financial Forecast.png")
        Me.ImageList1.Images.SetKeyName(11, "Reservations 2.png")
        Me.ImageList1.Images.SetKeyName(12, "Settlement Method Edit.png")
        Me.ImageList1.Images.SetKeyName(13, "Money Deposit.png")
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(74, 328)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(62, 22)
        Me.txtFocus.TabIndex = 58
        Me.txtFocus.Text = "Powered by NorreLio (Pty) Ltd® - ©2014 (www.obberen.example)"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1DockingTab1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(860, 583)
        Me.Panel1.TabIndex = 59
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage2)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage3)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage4)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage5)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.HotTrack = True
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.ShowTabList = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(860, 583)
        Me.C1DockingTab1.TabIndex = 0
        Me.C1DockingTab1.TabsCanFocus = False
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.TabStyle = C1.Win.C1Command.TabStyleEnum.VisualStudio2003
        Me.C1DockingTab1.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Black
        Me.C1DockingTab1.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.CaptionText = "Ledger Menu"
        Me.C1DockingTabPage1.Controls.Add(Me.lvwMenu)
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(860, 557)
        Me.C1DockingTabPage1.TabIndex = 0
        Me.C1DockingTabPage1.Text = "Ledger Menu"
        '
        'lvwMenu
        '
        Me.lvwMenu.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwMenu.BackColor = System.Drawing.Color.White
        Me.lvwMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewGroup1.Header = "Processing"
        ListViewGroup1.Name = "lvgProcessing"
        ListViewGroup2.Header = "Maintenance"
        ListViewGroup2.Name = "lvgGL"
        ListViewGroup3.Header = "Profit Centers"
        ListViewGroup3.Name = "lvgGLProfitCenters"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3})
        ListViewItem1.Group = ListViewGroup2
        ListViewItem1.Tag = "Accounts"
        ListViewItem2.Group = ListViewGroup2
        ListViewItem2.Tag = "Departments"
        ListViewItem2.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem3.Group = ListViewGroup2
        ListViewItem3.Tag = "AccountSets"
        ListViewItem4.Group = ListViewGroup2
        ListViewItem4.Tag = "JournalCodes"
        ListViewItem4.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem5.Group = ListViewGroup1
        ListViewItem5.Tag = "JournalEntry"
        ListViewItem6.Group = ListViewGroup1
        ListViewItem6.Tag = "CashBookBatch"
        ListViewItem7.Group = ListViewGroup1
        ListViewItem7.Tag = "BankTransfer"
        ListViewItem8.Group = ListViewGroup1
        ListViewItem8.Tag = "DepositSlips"
        ListViewItem9.Group = ListViewGroup1
        ListViewItem9.Tag = "Reconciliation"
        ListViewItem10.Group = ListViewGroup1
        ListViewItem10.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem11.Group = ListViewGroup1
        ListViewItem11.Tag = "SubLedger"
        ListViewItem11.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem12.Group = ListViewGroup3
        ListViewItem12.Tag = "ProfitCenters"
        ListViewItem13.Group = ListViewGroup3
        ListViewItem13.Tag = "ProfitCentersTemplates"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13})
        Me.lvwMenu.LargeImageList = Me.ImageList1
        Me.lvwMenu.Location = New System.Drawing.Point(0, 0)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.ShowItemToolTips = True
        Me.lvwMenu.Size = New System.Drawing.Size(860, 557)
        Me.lvwMenu.TabIndex = 57
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        '
        'C1DockingTabPage2
        '
        Me.C1DockingTabPage2.CaptionText = "Ledger Reports"
        Me.C1DockingTabPage2.Controls.Add(Me.lvwLedgerReports)
        Me.C1DockingTabPage2.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage2.Name = "C1DockingTabPage2"
        Me.C1DockingTabPage2.Size = New System.Drawing.Size(860, 557)
        Me.C1DockingTabPage2.TabIndex = 1
        Me.C1DockingTabPage2.Text = "Ledger Reports"
        '
        'lvwLedgerReports
        '
        Me.lvwLedgerReports.BackColor = System.Drawing.Color.White
        Me.lvwLedgerReports.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwLedgerReports.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10, Me.clhCustomLoc})
        Me.lvwLedgerReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwLedgerReports.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwLedgerReports.FullRowSelect = True
        ListViewGroup4.Header = "Financials"
        ListViewGroup4.Name = "lvgFinancials"
        ListViewGroup5.Header = "Transactions"
        ListViewGroup5.Name = "lvgTransactions"
        ListViewGroup6.Header = "Budgets"
        ListViewGroup6.Name = "lvgBudgets"
        ListViewGroup7.Header = "Departments"
        ListViewGroup7.Name = "lvgDepartments"
        ListViewGroup8.Header = "Lists"
        ListViewGroup8.Name = "lvgLists"
        ListViewGroup9.Header = "Custom Reports"
        ListViewGroup9.Name = "lvgCustom"
        Me.lvwLedgerReports.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup4, ListViewGroup5, ListViewGroup6, ListViewGroup7, ListViewGroup8, ListViewGroup9})
        Me.lvwLedgerReports.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem14.StateImageIndex = 0
        ListViewItem14.Tag = "BS"
        ListViewItem15.IndentCount = 1
        ListViewItem15.Tag = "BSC"
        ListViewItem16.StateImageIndex = 0
        ListViewItem16.Tag = "IS"
        ListViewItem17.IndentCount = 1
        ListViewItem17.StateImageIndex = 0
        ListViewItem17.Tag = "ISC"
        ListViewItem18.IndentCount = 1
        ListViewItem18.Tag = "ISMP"
        ListViewItem19.IndentCount = 1
        ListViewItem19.StateImageIndex = 0
        ListViewItem19.Tag = "ISG"
        ListViewItem20.IndentCount = 1
        ListViewItem20.Tag = "ISM"
        ListViewItem21.StateImageIndex = 0
        ListViewItem21.Tag = "TB"
        ListViewItem22.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem23.Tag = ""
        ListViewItem23.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem24.Group = ListViewGroup5
        ListViewItem24.StateImageIndex = 0
        ListViewItem24.Tag = "GL"
        ListViewItem25.Group = ListViewGroup5
        ListViewItem25.StateImageIndex = 0
        ListViewItem25.Tag = "JE"
        ListViewItem26.Group = ListViewGroup5
        ListViewItem26.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem27.Group = ListViewGroup5
        ListViewItem27.StateImageIndex = 0
        ListViewItem27.Tag = "ST"
        ListViewItem28.Group = ListViewGroup5
        ListViewItem28.Tag = "DT"
        ListViewItem29.Group = ListViewGroup6
        ListViewItem29.Tag = "BA"
        ListViewItem30.Group = ListViewGroup6
        ListViewItem30.Tag = "BIS"
        ListViewItem31.Group = ListViewGroup6
        ListViewItem31.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem32.Group = ListViewGroup6
        ListViewItem32.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem33.Group = ListViewGroup7
        ListViewItem33.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem34.Group = ListViewGroup7
        ListViewItem34.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem35.Group = ListViewGroup7
        ListViewItem35.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem36.Group = ListViewGroup7
        ListViewItem36.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem37.Group = ListViewGroup7
        ListViewItem37.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem38.Group = ListViewGroup7
        ListViewItem38.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem39.Group = ListViewGroup7
        ListViewItem39.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem40.Group = ListViewGroup8
        ListViewItem40.Tag = "LCA"
        ListViewItem41.Group = ListViewGroup8
        ListViewItem41.Tag = "LAS"
        ListViewItem42.Group = ListViewGroup8
        ListViewItem42.Tag = "LEC"
        ListViewItem42.ToolTipText = "Only available in Obberen Enterprise"
        Me.lvwLedgerReports.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23, ListViewItem24, ListViewItem25, ListViewItem26, ListViewItem27, ListViewItem28, ListViewItem29, ListViewItem30, ListViewItem31, ListViewItem32, ListViewItem33, ListViewItem34, ListViewItem35, ListViewItem36, ListViewItem37, ListViewItem38, ListViewItem39, ListViewItem40, ListViewItem41, ListViewItem42})
        Me.lvwLedgerReports.Location = New System.Drawing.Point(0, 0)
        Me.lvwLedgerReports.MultiSelect = False
        Me.lvwLedgerReports.Name = "lvwLedgerReports"
        Me.lvwLedgerReports.ShowItemToolTips = True
        Me.lvwLedgerReports.Size = New System.Drawing.Size(860, 557)
        Me.lvwLedgerReports.SmallImageList = Me.ImageList2
        Me.lvwLedgerReports.TabIndex = 4
        Me.lvwLedgerReports.TabStop = False
        Me.lvwLedgerReports.UseCompatibleStateImageBehavior = False
        Me.lvwLedgerReports.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Name"
        Me.ColumnHeader9.Width = 200
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Description"
        Me.ColumnHeader10.Width = 365
        '
        'clhCustomLoc
        '
        Me.clhCustomLoc.Text = "Location"
        Me.clhCustomLoc.Width = 0
        '
        'ImageList2
        '
        Me.ImageList2.ImageStream = CType(resources.GetObject("ImageList2.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList2.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList2.Images.SetKeyName(0, "Document_Black_List.png")
        Me.ImageList2.Images.SetKeyName(1, "Document_Black_List_Configuration.png")
        Me.ImageList2.Images.SetKeyName(2, "Chart Pie.png")
        Me.ImageList2.Images.SetKeyName(3, "Document_Black_List.png")
        '
        'C1DockingTabPage3
        '
        Me.C1DockingTabPage3.CaptionText = "Center Reports"
        Me.C1DockingTabPage3.Controls.Add(Me.lvwCenterReports)
        Me.C1DockingTabPage3.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage3.Name = "C1DockingTabPage3"
        Me.C1DockingTabPage3.Size = New System.Drawing.Size(860, 557)
        Me.C1DockingTabPage3.TabIndex = 5
        Me.C1DockingTabPage3.Text = "Center Reports"
        '
        'lvwCenterReports
        '
        Me.lvwCenterReports.BackColor = System.Drawing.Color.White
        Me.lvwCenterReports.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwCenterReports.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14})
        Me.lvwCenterReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCenterReports.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwCenterReports.FullRowSelect = True
        ListViewGroup10.Header = "Financials"
        ListViewGroup10.Name = "lvgFinancials"
        ListViewGroup11.Header = "Transactions"
        ListViewGroup11.Name = "lvgTransactions"
        ListViewGroup12.Header = "Budgets"
        ListViewGroup12.Name = "lvgBudgets"
        ListViewGroup13.Header = "Lists"
        ListViewGroup13.Name = "lvgLists"
        ListViewGroup14.Header = "Custom Reports"
        ListViewGroup14.Name = "lvgCustom"
        Me.lvwCenterReports.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup10, ListViewGroup11, ListViewGroup12, ListViewGroup13, ListViewGroup14})
        Me.lvwCenterReports.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem43.Group = ListViewGroup10
        ListViewItem43.Tag = "CI"
        ListViewItem44.Group = ListViewGroup10
        ListViewItem44.IndentCount = 1
        ListViewItem44.Tag = "CIM"
        ListViewItem45.Group = ListViewGroup11
        ListViewItem45.StateImageIndex = 0
        ListViewItem45.Tag = "CA"
        ListViewItem46.Group = ListViewGroup11
        ListViewItem46.Tag = "MIA"
        ListViewItem47.Group = ListViewGroup12
        ListViewItem47.Tag = "CB"
        ListViewItem48.Group = ListViewGroup13
        ListViewItem48.Tag = "PCL"
        Me.lvwCenterReports.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem43, ListViewItem44, ListViewItem45, ListViewItem46, ListViewItem47, ListViewItem48})
        Me.lvwCenterReports.Location = New System.Drawing.Point(0, 0)
        Me.lvwCenterReports.MultiSelect = False
        Me.lvwCenterReports.Name = "lvwCenterReports"
        Me.lvwCenterReports.Size = New System.Drawing.Size(860, 557)
        Me.lvwCenterReports.SmallImageList = Me.ImageList2
        Me.lvwCenterReports.TabIndex = 66
        Me.lvwCenterReports.TabStop = False
        Me.lvwCenterReports.UseCompatibleStateImageBehavior = False
        Me.lvwCenterReports.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Name"
        Me.ColumnHeader12.Width = 200
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Description"
        Me.ColumnHeader13.Width = 365
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Location"
        Me.ColumnHeader14.Width = 0
        '
        'C1DockingTabPage4
        '
        Me.C1DockingTabPage4.CaptionText = "Ledger Transactions"
        Me.C1DockingTabPage4.Controls.Add(Me.lvwAccounts)
        Me.C1DockingTabPage4.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage4.Name = "C1DockingTabPage4"
        Me.C1DockingTabPage4.Size = New System.Drawing.Size(860, 557)
        Me.C1DockingTabPage4.TabIndex = 3
        Me.C1DockingTabPage4.Text = "Ledger Transactions"
        '
        'lvwAccounts
        '
        Me.lvwAccounts.BackColor = System.Drawing.Color.White
        Me.lvwAccounts.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwAccounts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhDisplayAcct, Me.clhDesc, Me.clhActAcct})
        Me.lvwAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAccounts.FullRowSelect = True
        Me.lvwAccounts.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwAccounts.HideSelection = False
        Me.lvwAccounts.Location = New System.Drawing.Point(0, 0)
        Me.lvwAccounts.MultiSelect = False
        Me.lvwAccounts.Name = "lvwAccounts"
        Me.lvwAccounts.Size = New System.Drawing.Size(860, 557)
        Me.lvwAccounts.TabIndex = 2
        Me.lvwAccounts.UseCompatibleStateImageBehavior = False
        Me.lvwAccounts.View = System.Windows.Forms.View.Details
        '
        'clhDisplayAcct
        '
        Me.clhDisplayAcct.Text = "Account"
        Me.clhDisplayAcct.Width = 67
        '
        'clhDesc
        '
        Me.clhDesc.Text = "Description"
        Me.clhDesc.Width = 276
        '
        'clhActAcct
        '
        Me.clhActAcct.Width = 0
        '
        'C1DockingTabPage5
        '
        Me.C1DockingTabPage5.CaptionText = "Journal Entries"
        Me.C1DockingTabPage5.Controls.Add(Me.lvwJournal)
        Me.C1DockingTabPage5.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage5.Name = "C1DockingTabPage5"
        Me.C1DockingTabPage5.Size = New System.Drawing.Size(860, 557)
        Me.C1DockingTabPage5.TabIndex = 4
        Me.C1DockingTabPage5.Text = "Journal Entries"
        '
        'lvwJournal
        '
        Me.lvwJournal.BackColor = System.Drawing.Color.White
        Me.lvwJournal.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwJournal.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lvwJournal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwJournal.FullRowSelect = True
        Me.lvwJournal.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwJournal.HideSelection = False
        Me.lvwJournal.Location = New System.Drawing.Point(0, 0)
        Me.lvwJournal.MultiSelect = False
        Me.lvwJournal.Name = "lvwJournal"
        Me.lvwJournal.Size = New System.Drawing.Size(860, 557)
        Me.lvwJournal.TabIndex = 3
        Me.lvwJournal.UseCompatibleStateImageBehavior = False
        Me.lvwJournal.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Date"
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Journal"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Source"
        Me.ColumnHeader5.Width = 150
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Comment"
        Me.ColumnHeader6.Width = 200
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Entry Type"
        Me.ColumnHeader7.Width = 0
        '
        'frmMain_Ledger
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(860, 583)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtFocus)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_Ledger"
        Me.Text = "General Ledger Items"
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.C1DockingTabPage1.ResumeLayout(False)
        Me.C1DockingTabPage2.ResumeLayout(False)
        Me.C1DockingTabPage3.ResumeLayout(False)
        Me.C1DockingTabPage4.ResumeLayout(False)
        Me.C1DockingTabPage5.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage2 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage4 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1DockingTabPage5 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ImageList2 As System.Windows.Forms.ImageList
    Friend WithEvents lvwLedgerReports As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhCustomLoc As System.Windows.Forms.ColumnHeader
    Private WithEvents lvwAccounts As System.Windows.Forms.ListView
    Friend WithEvents clhDisplayAcct As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhDesc As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhActAcct As System.Windows.Forms.ColumnHeader
    Private WithEvents lvwJournal As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents C1DockingTabPage3 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lvwCenterReports As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
End Class
