<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain_Control
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The constructor only builds the controls; which menu entries a user sees is decided
    ''' afterwards, when the Load handler removes entries from lvwMenu.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Child components are released only on an explicit Dispose call, where disposing is
            ' True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs even if disposing the components throws, so the form's own resources are always
            ' released.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_Control))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Company Setup", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Company Administration", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("System Administrator", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Import & Export", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Data Conversion", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Setup", "This is a test report."}, 18)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Options", "This is a test report."}, 19)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Taxes / VAT", 2)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Linked Accounts", 3)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Terms"}, 30, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Currencies"}, 31, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Exchange Rates"}, 28, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Number & Date Formats", 20)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Forms Setup", 26)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Custom Reports", 21)
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"POS Pole Displays"}, 27, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Budgets & Targets"}, 29, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Document Status Types"}, 36, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Credit Note Reason Codes"}, 35, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Authorization Reason Codes"}, 37, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Country Display Names"}, 38, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Tender Types"}, 39, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Job Titles"}, 40, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Password Policy", 42)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Check Data Integrity", 7)
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Clear Data", 6)
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Archive Data", 17)
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Close Period", 14)
        Dim ListViewItem24 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Perform Year End", 8)
        Dim ListViewItem25 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Finish Entering History", 25)
        Dim ListViewItem26 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Switch On History"}, 41, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem27 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Exclusive Mode", 22)
        Dim ListViewItem28 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("View Users In Company", 15)
        Dim ListViewItem29 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Users", 11)
        Dim ListViewItem30 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Server Password", 12)
        Dim ListViewItem31 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Opening Balances", 24)
        Dim ListViewItem32 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Ledger Accounts", 24)
        Dim ListViewItem33 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vendors", 24)
        Dim ListViewItem34 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Vendor Contacts"}, 32, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem35 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Customers", 24)
        Dim ListViewItem36 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Customer Contacts"}, 32, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem37 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Customer Delivery", 24)
        Dim ListViewItem38 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Inventory", 24)
        Dim ListViewItem39 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Inventory Vendors"}, 32, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem40 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Pricelists", 24)
        Dim ListViewItem41 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Pricelists Combined", 24)
        Dim ListViewItem42 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Sales Data"}, 32, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem43 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Serial / Lot Numbers"}, 32, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewItem44 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("ACCPAC Simply", 33)
        Dim ListViewItem45 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Pastel Partner", 34)
        Me.txtFocus = New System.Windows.Forms.TextBox()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(35, 33)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(99, 26)
        Me.txtFocus.TabIndex = 53
        Me.txtFocus.Text = "Powered by NorreLio (Pty) Ltd® - ©2014 (www.vendor-software.example)"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Bank Branch Edit.png")
        Me.ImageList1.Images.SetKeyName(1, "Bank Branch Configuration.png")
        Me.ImageList1.Images.SetKeyName(2, "Taxes.png")
        Me.ImageList1.Images.SetKeyName(3, "Accounts Information.png")
        Me.ImageList1.Images.SetKeyName(4, "Calendar 2 Events.png")
        Me.ImageList1.Images.SetKeyName(5, "Menu.png")
        Me.ImageList1.Images.SetKeyName(6, "Clean Up.png")
        Me.ImageList1.Images.SetKeyName(7, "Knowledge_Base_Check.png")
        Me.ImageList1.Images.SetKeyName(8, "Calendar 1 Refresh.png")
        Me.ImageList1.Images.SetKeyName(9, "Calendar 1 Check.png")
        Me.ImageList1.Images.SetKeyName(10, "Import.png")
        Me.ImageList1.Images.SetKeyName(11, "User Group Diverse.png")
        Me.ImageList1.Images.SetKeyName(12, "PC Workstation Security.png")
        Me.ImageList1.Images.SetKeyName(13, "Calendar 1 Restricted.png")
        Me.ImageList1.Images.SetKeyName(14, "Calendar 1 Security.png")
        Me.ImageList1.Images.SetKeyName(15, "User Group Diverse Find.png")
        Me.ImageList1.Images.SetKeyName(16, "Bank Branch Restricted.png")
        Me.ImageList1.Images.SetKeyName(17, "Change Rooms.png")
        Me.ImageList1.Images.SetKeyName(18, "Bank Head Office Edit.png")
        Me.ImageList1.Images.SetKeyName(19, "Window Group By.png")
        Me.ImageList1.Images.SetKeyName(20, "Sign Cent - Blue.png")
        Me.ImageList1.Images.SetKeyName(21, "Document_Black_List_Configuration.png")
        Me.ImageList1.Images.SetKeyName(22, "Bank Head Office Security.png")
        Me.ImageList1.Images.SetKeyName(23, "History.png")
        Me.ImageList1.Images.SetKeyName(24, "Import.png")
        Me.ImageList1.Images.SetKeyName(25, "Insurance.png")
        Me.ImageList1.Images.SetKeyName(26, "Medical_Report.png")
        Me.ImageList1.Images.SetKeyName(27, "Cash Register.png")
        Me.ImageList1.Images.SetKeyName(28, "Currency Conversion.png")
        Me.ImageList1.Images.SetKeyName(29, "Loan Approvals.png")
        Me.ImageList1.Images.SetKeyName(30, "Settlement Method.png")
        Me.ImageList1.Images.SetKeyName(31, "Money Yen Singles.png")
        Me.ImageList1.Images.SetKeyName(32, "Import Disabled.png")
        Me.ImageList1.Images.SetKeyName(33, "Deployment.png")
        Me.ImageList1.Images.SetKeyName(34, "Deployment (2).png")
        Me.ImageList1.Images.SetKeyName(35, "Loop (2).png")
        Me.ImageList1.Images.SetKeyName(36, "Status Flag Blue.png")
        Me.ImageList1.Images.SetKeyName(37, "Password_Generator.png")
        Me.ImageList1.Images.SetKeyName(38, "Globe Configuration.png")
        Me.ImageList1.Images.SetKeyName(39, "Checkbook.png")
        Me.ImageList1.Images.SetKeyName(40, "User Group.png")
        Me.ImageList1.Images.SetKeyName(41, "Shield_Green.png")
        Me.ImageList1.Images.SetKeyName(42, "Safe Security.png")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lvwMenu)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(826, 607)
        Me.Panel1.TabIndex = 54
        '
        'lvwMenu
        '
        Me.lvwMenu.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwMenu.BackColor = System.Drawing.Color.White
        Me.lvwMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewGroup1.Header = "Company Setup"
        ListViewGroup1.Name = "lvgCompany"
        ListViewGroup2.Header = "Company Administration"
        ListViewGroup2.Name = "lvgAdministration"
        ListViewGroup3.Header = "System Administrator"
        ListViewGroup3.Name = "lvgSysAdmin"
        ListViewGroup4.Header = "Import & Export"
        ListViewGroup4.Name = "lvgImportExport"
        ListViewGroup5.Header = "Data Conversion"
        ListViewGroup5.Name = "lvgDataConversion"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4, ListViewGroup5})
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.Tag = "CompanySetup"
        ListViewItem2.Group = ListViewGroup1
        ListViewItem2.Tag = "Company Options"
        ListViewItem3.Group = ListViewGroup1
        ListViewItem3.Tag = "Sales Taxes / VAT"
        ListViewItem4.Group = ListViewGroup1
        ListViewItem4.Tag = "Linked Accounts"
        ListViewItem5.Group = ListViewGroup1
        ListViewItem5.Tag = "Terms"
        ListViewItem5.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem6.Group = ListViewGroup1
        ListViewItem6.Tag = "Currencies"
        ListViewItem6.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem7.Group = ListViewGroup1
        ListViewItem7.Tag = "ExchangeRates"
        ListViewItem7.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem8.Group = ListViewGroup1
        ListViewItem8.Tag = "Number & Date Formats"
        ListViewItem9.Group = ListViewGroup1
        ListViewItem9.Tag = "Forms Setup"
        ListViewItem10.Group = ListViewGroup1
        ListViewItem10.Tag = "CustomReports"
        ListViewItem11.Group = ListViewGroup1
        ListViewItem11.Tag = "POSPoleDisplays"
        ListViewItem11.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem12.Group = ListViewGroup1
        ListViewItem12.Tag = "BudgetsTargets"
        ListViewItem12.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem13.Group = ListViewGroup1
        ListViewItem13.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem14.Group = ListViewGroup1
        ListViewItem14.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem15.Group = ListViewGroup1
        ListViewItem15.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem16.Group = ListViewGroup1
        ListViewItem16.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem17.Group = ListViewGroup1
        ListViewItem17.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem18.Group = ListViewGroup1
        ListViewItem18.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem19.Group = ListViewGroup1
        ListViewItem19.Tag = "PasswordPolicy"
        ListViewItem20.Group = ListViewGroup2
        ListViewItem20.Tag = "Check Data Integrity"
        ListViewItem21.Group = ListViewGroup2
        ListViewItem21.Tag = "Clear Data"
        ListViewItem22.Group = ListViewGroup2
        ListViewItem22.Tag = "ArchiveData"
        ListViewItem23.Group = ListViewGroup2
        ListViewItem23.Tag = "PeriodClose"
        ListViewItem24.Group = ListViewGroup2
        ListViewItem24.Tag = "Perform Year End"
        ListViewItem25.Group = ListViewGroup2
        ListViewItem25.Tag = "Finish Entering History"
        ListViewItem26.Group = ListViewGroup2
        ListViewItem26.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem27.Group = ListViewGroup2
        ListViewItem27.Tag = "ExclusiveMode"
        ListViewItem28.Group = ListViewGroup2
        ListViewItem28.Tag = "ViewUsersInCo"
        ListViewItem29.Group = ListViewGroup3
        ListViewItem29.Tag = "Users"
        ListViewItem30.Group = ListViewGroup3
        ListViewItem30.Tag = "ServerPwd"
        ListViewItem31.Group = ListViewGroup4
        ListViewItem31.Tag = "OpeningBalances"
        ListViewItem32.Group = ListViewGroup4
        ListViewItem32.Tag = "LedgerAccounts"
        ListViewItem33.Group = ListViewGroup4
        ListViewItem33.Tag = "Vendors"
        ListViewItem34.Group = ListViewGroup4
        ListViewItem34.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem35.Group = ListViewGroup4
        ListViewItem35.Tag = "Customers"
        ListViewItem36.Group = ListViewGroup4
        ListViewItem36.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem37.Group = ListViewGroup4
        ListViewItem37.Tag = "CustomerDelivery"
        ListViewItem38.Group = ListViewGroup4
        ListViewItem38.Tag = "Inventory"
        ListViewItem39.Group = ListViewGroup4
        ListViewItem39.Tag = "InventoryVendors"
        ListViewItem39.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem40.Group = ListViewGroup4
        ListViewItem40.Tag = "Pricelists"
        ListViewItem41.Group = ListViewGroup4
        ListViewItem41.Tag = "PricelistsCombined"
        ListViewItem42.Group = ListViewGroup4
        ListViewItem42.Tag = "SalesData"
        ListViewItem42.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem43.Group = ListViewGroup4
        ListViewItem43.ToolTipText = "Only available in Obberen Enterprise"
        ListViewItem44.Group = ListViewGroup5
        ListViewItem44.Tag = "ACCPACSimply"
        ListViewItem45.Group = ListViewGroup5
        ListViewItem45.Tag = "PastelPartner"
        ListViewItem45.ToolTipText = "Please contact a Obberen Consultant"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23, ListViewItem24, ListViewItem25, ListViewItem26, ListViewItem27, ListViewItem28, ListViewItem29, ListViewItem30, ListViewItem31, ListViewItem32, ListViewItem33, ListViewItem34, ListViewItem35, ListViewItem36, ListViewItem37, ListViewItem38, ListViewItem39, ListViewItem40, ListViewItem41, ListViewItem42, ListViewItem43, ListViewItem44, ListViewItem45})
        Me.lvwMenu.LargeImageList = Me.ImageList1
        Me.lvwMenu.Location = New System.Drawing.Point(0, 0)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.ShowItemToolTips = True
        Me.lvwMenu.Size = New System.Drawing.Size(826, 607)
        Me.lvwMenu.TabIndex = 55
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        '
        'frmMain_Control
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(826, 607)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtFocus)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_Control"
        Me.Text = "Control Panel"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' lvwMenu holds 45 entries in five groups, with icons taken from ImageList1 by index. An
    ''' entry's Tag is the only key the Load handler uses to find it, so entries without a Tag can't
    ''' be removed by rights.
    ''' </summary>
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader

    ''' <summary>
    ''' Items are removed by their Tag text, so each string here must match the Tag set in
    ''' InitializeComponent, spacing included: "Company Options" is spelled differently from
    ''' "CompanySetup".
    ''' </summary>
    Private Sub frmMain_Control_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Only the setup entries that carry a Tag are listed here; untagged entries stay
            ' visible whatever the user's rights.
            If Not PL_oCurrentUser.CompanySetup Then
                ' Each removal depends on FindItemByTag returning the entry whose Tag matches this
                ' literal exactly, apart from letter case.
                lvwMenu.Items.Remove(FindItemByTag("CompanySetup"))
                lvwMenu.Items.Remove(FindItemByTag("Company Options"))
                lvwMenu.Items.Remove(FindItemByTag("Sales Taxes / VAT"))
                lvwMenu.Items.Remove(FindItemByTag("Linked Accounts"))
                lvwMenu.Items.Remove(FindItemByTag("Number & Date Formats"))
                lvwMenu.Items.Remove(FindItemByTag("Forms Setup"))
                lvwMenu.Items.Remove(FindItemByTag("CustomReports"))
                lvwMenu.Items.Remove(FindItemByTag("PasswordPolicy"))
            End If
            ' Users without company-admin rights lose all eight tagged Company Administration
            ' entries.
            If Not PL_oCurrentUser.CompanyAdmin Then
                lvwMenu.Items.Remove(FindItemByTag("Clear Data"))
                lvwMenu.Items.Remove(FindItemByTag("ArchiveData"))
                lvwMenu.Items.Remove(FindItemByTag("Check Data Integrity"))
                lvwMenu.Items.Remove(FindItemByTag("PeriodClose"))
                lvwMenu.Items.Remove(FindItemByTag("Perform Year End"))
                lvwMenu.Items.Remove(FindItemByTag("Finish Entering History"))
                lvwMenu.Items.Remove(FindItemByTag("ViewUsersInCo"))
                lvwMenu.Items.Remove(FindItemByTag("ExclusiveMode"))
            End If
            ' System Administrator entries are gated by IsAdmin rather than by the company-level
            ' rights above.
            If Not PL_oCurrentUser.IsAdmin Then
                lvwMenu.Items.Remove(FindItemByTag("Users"))
                lvwMenu.Items.Remove(FindItemByTag("ServerPwd"))
            End If

            ' "Finish Entering History" may already be gone from the CompanyAdmin check above, in
            ' which case the lookup finds nothing.
            If Not PL_HistoryOn Then
                lvwMenu.Items.Remove(FindItemByTag("Finish Entering History"))
            End If

            ' Example: a user with CompanyAdmin set and PL_HistoryOn False keeps Exclusive Mode
            ' but loses Finish Entering History and Opening Balances.
            If Not PL_HistoryOn Then
                lvwMenu.Items.Remove(FindItemByTag("OpeningBalances"))
            End If

        Catch ex As Exception
            ' Any failure stops the removals at that point, and the form still opens with the
            ' entries not yet removed.
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first item whose Tag matches, ignoring case, or Nothing when no item matches.
    ''' </summary>
    Private Function FindItemByTag(ByVal TagString As String) As ListViewItem
        ' The search runs over the entries still in the list, so an entry removed earlier in the
        ' Load handler is no longer found.
        For Each oItem As ListViewItem In lvwMenu.Items
            ' StrComp with CompareMethod.Text compares without regard to case, so "usersï" style
            ' spelling differences still fail but "users" would match "Users".
            If StrComp(oItem.Tag, TagString, CompareMethod.Text) = 0 Then
                ' No two entries share a Tag, so the first match is the only one.
                Return oItem
            End If
        Next oItem
        Return Nothing
    End Function

End Class
