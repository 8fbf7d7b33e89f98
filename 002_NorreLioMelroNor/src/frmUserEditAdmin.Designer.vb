<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmUserEditAdmin
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUserEditAdmin))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("System", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Business Intelligence", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("General Ledger", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Accounts Payable", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Accounts Receivable", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup6 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Inventory / Services", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup7 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Business", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Company File Handling", "Delete, Backup, Restore, Import / Export Data"}, 0)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Company Setup", "Setup, Options, Forms & Tax Setup"}, 0)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Company Administration", "Clear & Archive Data, Check Integrity, Year End, Close History"}, 0)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Main Menu Summary", "Business Performance Information"}, 0)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Top 20 Transactions", "View Top 20 Customers, Vendors & Inventory Items"}, 0)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Transaction Tabs", "View & Drill On Last 50 Transactions"}, 0)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Accounts", ""}, 0)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Account Sets", 0)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Journal Entry", 0)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Bank Transfer", 0)
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Deposit Slips", 0)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Reconciliation", 0)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Profit Centers", "Add, Modify, and Delete Profit Centers"}, 0)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Centers Templates", 0)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("GL Reports", 0)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Receipt & Payment Journal", 0)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Vendors", 0)
        Dim ListViewItem18 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Purchase Invoices", 0)
        Dim ListViewItem19 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Purchase Orders", 0)
        Dim ListViewItem20 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Purchase Requisitions", 0)
        Dim ListViewItem21 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Payments", 0)
        Dim ListViewItem22 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Accounts Browser", 0)
        Dim ListViewItem23 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Tax Payments", 0)
        Dim ListViewItem24 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Print Batches", 0)
        Dim ListViewItem25 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("AP Reports", 0)
        Dim ListViewItem26 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Customers", 0)
        Dim ListViewItem27 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Credit Control", "Allow Terms, Credit Limit, Credit Hold"}, 0)
        Dim ListViewItem28 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Persons", 0)
        Dim ListViewItem29 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Invoices", 0)
        Dim ListViewItem30 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Orders", 0)
        Dim ListViewItem31 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Quotes", 0)
        Dim ListViewItem32 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Cycle Billing", 0)
        Dim ListViewItem33 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Interest Billing", 0)
        Dim ListViewItem34 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Collection Letters", 0)
        Dim ListViewItem35 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Receipts", 0)
        Dim ListViewItem36 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Accounts Browser", 0)
        Dim ListViewItem37 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Print Batches", 0)
        Dim ListViewItem38 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Email Batches", 0)
        Dim ListViewItem39 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("AR Reports", 0)
        Dim ListViewItem40 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Inventory / Services", 0)
        Dim ListViewItem41 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Pricelists", 0)
        Dim ListViewItem42 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Locations", 0)
        Dim ListViewItem43 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Categories", 0)
        Dim ListViewItem44 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Assembly", 0)
        Dim ListViewItem45 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Adjustments", 0)
        Dim ListViewItem46 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Transfer", 0)
        Dim ListViewItem47 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Stock Count", 0)
        Dim ListViewItem48 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Stock Count (PDT)", "Stock Count via Portable Data Terminal"}, 0)
        Dim ListViewItem49 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Inventory Reports", 0)
        Dim ListViewItem50 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Cash Book", 0)
        Dim ListViewItem51 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Business Intelligence", "Enable Business Intelligence"}, 0)
        Dim ListViewGroup8 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Standard", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup9 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Custom", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem52 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Sales", "", "descrrr"}, 0)
        Dim ListViewItem53 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Sales by", "Standard View", "Description"}, 0)
        Dim ListViewItem54 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("James", 0)
        Dim ListViewItem55 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Tesetset", 0)
        Dim ListViewItem56 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"asdfasdf", "Custom View", "Description 1"}, 0)
        Dim ListViewItem57 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Journal Entries", "0", "0", "0%"}, -1)
        Dim ListViewItem58 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Sales Quotes", "0", "0", "0%"}, -1)
        Dim ListViewItem59 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Sales Orders", "0", "0", "0%"}, -1)
        Dim ListViewItem60 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Sales Invoices", "0", "0", "0%"}, -1)
        Dim ListViewItem61 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Receipts", "0", "0", "0%"}, -1)
        Dim ListViewItem62 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Purchase Orders", "0", "0", "0%"}, -1)
        Dim ListViewItem63 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Purchase Invoices", "0", "0", "0%"}, -1)
        Dim ListViewItem64 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Payments", "0", "0", "0%"}, -1)
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkIsAdministrator = New System.Windows.Forms.CheckBox()
        Me.txtUserName = New System.Windows.Forms.TextBox()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.txtPassAgain = New System.Windows.Forms.TextBox()
        Me.txtEmailAddress = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.chkAccountLocked = New System.Windows.Forms.CheckBox()
        Me.chkMustChange = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.LblErrorMessage = New System.Windows.Forms.Label()
        Me.pgbPasswordStrength = New System.Windows.Forms.ProgressBar()
        Me.PolicyInformation = New System.Windows.Forms.PictureBox()
        Me.txtCell = New System.Windows.Forms.TextBox()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.lvwAccessRights = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgStatus = New System.Windows.Forms.ImageList(Me.components)
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.lvwBI = New System.Windows.Forms.ListView()
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.lvwGLSecurity = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.lvwMyStats = New System.Windows.Forms.ListView()
        Me.ColumnHeader25 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader26 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader27 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader28 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblStatsHeader = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.tbPasswordStrength = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        CType(Me.PolicyInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(527, 427)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(85, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 19)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "User Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 19)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Full Name:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 42)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 19)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Mobile:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 19)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Password:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(31, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 19)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Again:"
        '
        'chkIsAdministrator
        '
        Me.chkIsAdministrator.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkIsAdministrator.AutoSize = True
        Me.chkIsAdministrator.Location = New System.Drawing.Point(299, 428)
        Me.chkIsAdministrator.Name = "chkIsAdministrator"
        Me.chkIsAdministrator.Size = New System.Drawing.Size(160, 23)
        Me.chkIsAdministrator.TabIndex = 4
        Me.chkIsAdministrator.Text = "User is Administrator"
        Me.chkIsAdministrator.UseVisualStyleBackColor = True
        '
        'txtUserName
        '
        Me.txtUserName.Location = New System.Drawing.Point(154, 19)
        Me.txtUserName.MaxLength = 20
        Me.txtUserName.Name = "txtUserName"
        Me.txtUserName.Size = New System.Drawing.Size(306, 26)
        Me.txtUserName.TabIndex = 0
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(102, 13)
        Me.txtName.MaxLength = 50
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(306, 26)
        Me.txtName.TabIndex = 0
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(102, 91)
        Me.txtPassword.MaxLength = 50
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(306, 26)
        Me.txtPassword.TabIndex = 3
        '
        'txtPassAgain
        '
        Me.txtPassAgain.Location = New System.Drawing.Point(102, 117)
        Me.txtPassAgain.MaxLength = 50
        Me.txtPassAgain.Name = "txtPassAgain"
        Me.txtPassAgain.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassAgain.Size = New System.Drawing.Size(306, 26)
        Me.txtPassAgain.TabIndex = 4
        '
        'txtEmailAddress
        '
        Me.txtEmailAddress.Location = New System.Drawing.Point(102, 65)
        Me.txtEmailAddress.MaxLength = 100
        Me.txtEmailAddress.Name = "txtEmailAddress"
        Me.txtEmailAddress.Size = New System.Drawing.Size(306, 26)
        Me.txtEmailAddress.TabIndex = 2
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(97, 19)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Email Address:"
        '
        'chkAccountLocked
        '
        Me.chkAccountLocked.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkAccountLocked.AutoSize = True
        Me.chkAccountLocked.Location = New System.Drawing.Point(163, 428)
        Me.chkAccountLocked.Name = "chkAccountLocked"
        Me.chkAccountLocked.Size = New System.Drawing.Size(156, 23)
        Me.chkAccountLocked.TabIndex = 3
        Me.chkAccountLocked.Text = "Account Locked Out"
        Me.chkAccountLocked.UseVisualStyleBackColor = True
        '
        'chkMustChange
        '
        Me.chkMustChange.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkMustChange.AutoSize = True
        Me.chkMustChange.Location = New System.Drawing.Point(10, 428)
        Me.chkMustChange.Name = "chkMustChange"
        Me.chkMustChange.Size = New System.Drawing.Size(176, 23)
        Me.chkMustChange.TabIndex = 2
        Me.chkMustChange.Text = "Must Change Password"
        Me.chkMustChange.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(10, 79)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(50, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(663, 341)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tbPasswordStrength)
        Me.TabPage1.Controls.Add(Me.LblErrorMessage)
        Me.TabPage1.Controls.Add(Me.pgbPasswordStrength)
        Me.TabPage1.Controls.Add(Me.PolicyInformation)
        Me.TabPage1.Controls.Add(Me.txtCell)
        Me.TabPage1.Controls.Add(Me.cboLocation)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.txtName)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.txtPassword)
        Me.TabPage1.Controls.Add(Me.txtEmailAddress)
        Me.TabPage1.Controls.Add(Me.txtPassAgain)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Location = New System.Drawing.Point(4, 28)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(655, 309)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "User Information"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'LblErrorMessage
        '
        Me.LblErrorMessage.ForeColor = System.Drawing.Color.Red
        Me.LblErrorMessage.Location = New System.Drawing.Point(15, 176)
        Me.LblErrorMessage.Name = "LblErrorMessage"
        Me.LblErrorMessage.Size = New System.Drawing.Size(449, 13)
        Me.LblErrorMessage.TabIndex = 22
        Me.LblErrorMessage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pgbPasswordStrength
        '
        Me.pgbPasswordStrength.Location = New System.Drawing.Point(102, 146)
        Me.pgbPasswordStrength.Name = "pgbPasswordStrength"
        Me.pgbPasswordStrength.Size = New System.Drawing.Size(306, 5)
        Me.pgbPasswordStrength.TabIndex = 21
        '
        'PolicyInformation
        '
        Me.PolicyInformation.Image = My.Resources.Resources.Symbol_Information1
        Me.PolicyInformation.Location = New System.Drawing.Point(416, 88)
        Me.PolicyInformation.Name = "PolicyInformation"
        Me.PolicyInformation.Size = New System.Drawing.Size(30, 27)
        Me.PolicyInformation.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PolicyInformation.TabIndex = 20
        Me.PolicyInformation.TabStop = False
        '
        'txtCell
        '
        Me.txtCell.Location = New System.Drawing.Point(102, 39)
        Me.txtCell.MaxLength = 50
        Me.txtCell.Name = "txtCell"
        Me.txtCell.Size = New System.Drawing.Size(183, 26)
        Me.txtCell.TabIndex = 1
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.FormattingEnabled = True
        Me.cboLocation.Location = New System.Drawing.Point(102, 197)
        Me.cboLocation.MaxDropDownItems = 20
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(183, 27)
        Me.cboLocation.TabIndex = 5
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 200)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(64, 19)
        Me.Label11.TabIndex = 11
        Me.Label11.Text = "Location:"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label9.Location = New System.Drawing.Point(15, 231)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(501, 82)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = resources.GetString("Label9.Text")
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.TabControl2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 28)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(655, 290)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Access Rights"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.TabPage4)
        Me.TabControl2.Controls.Add(Me.TabPage6)
        Me.TabControl2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl2.Location = New System.Drawing.Point(3, 3)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.Padding = New System.Drawing.Point(51, 3)
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(649, 284)
        Me.TabControl2.TabIndex = 1
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.lvwAccessRights)
        Me.TabPage4.Location = New System.Drawing.Point(4, 28)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(641, 252)
        Me.TabPage4.TabIndex = 0
        Me.TabPage4.Text = "General"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'lvwAccessRights
        '
        Me.lvwAccessRights.CheckBoxes = True
        Me.lvwAccessRights.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwAccessRights.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAccessRights.FullRowSelect = True
        ListViewGroup1.Header = "System"
        ListViewGroup1.Name = "lvgSystem"
        ListViewGroup2.Header = "Business Intelligence"
        ListViewGroup2.Name = "lvgBI"
        ListViewGroup3.Header = "General Ledger"
        ListViewGroup3.Name = "lvgGeneral"
        ListViewGroup4.Header = "Accounts Payable"
        ListViewGroup4.Name = "lvgAP"
        ListViewGroup5.Header = "Accounts Receivable"
        ListViewGroup5.Name = "lvgAR"
        ListViewGroup6.Header = "Inventory / Services"
        ListViewGroup6.Name = "lvgInv"
        ListViewGroup7.Header = "Business"
        ListViewGroup7.Name = "lvgBusiness"
        Me.lvwAccessRights.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4, ListViewGroup5, ListViewGroup6, ListViewGroup7})
        Me.lvwAccessRights.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.StateImageIndex = 0
        ListViewItem2.Group = ListViewGroup1
        ListViewItem2.StateImageIndex = 0
        ListViewItem3.Group = ListViewGroup1
        ListViewItem3.StateImageIndex = 0
        ListViewItem4.Group = ListViewGroup1
        ListViewItem4.StateImageIndex = 0
        ListViewItem5.Group = ListViewGroup1
        ListViewItem5.StateImageIndex = 0
        ListViewItem6.Group = ListViewGroup1
        ListViewItem6.StateImageIndex = 0
        ListViewItem7.Group = ListViewGroup3
        ListViewItem7.StateImageIndex = 0
        ListViewItem8.Group = ListViewGroup3
        ListViewItem8.StateImageIndex = 0
        ListViewItem9.Group = ListViewGroup3
        ListViewItem9.StateImageIndex = 0
        ListViewItem10.Group = ListViewGroup3
        ListViewItem10.StateImageIndex = 0
        ListViewItem11.Group = ListViewGroup3
        ListViewItem11.StateImageIndex = 0
        ListViewItem12.Group = ListViewGroup3
        ListViewItem12.StateImageIndex = 0
        ListViewItem13.Group = ListViewGroup3
        ListViewItem13.StateImageIndex = 0
        ListViewItem14.Group = ListViewGroup3
        ListViewItem14.StateImageIndex = 0
        ListViewItem15.Group = ListViewGroup3
        ListViewItem15.StateImageIndex = 0
        ListViewItem16.Group = ListViewGroup3
        ListViewItem16.StateImageIndex = 0
        ListViewItem17.Group = ListViewGroup4
        ListViewItem17.StateImageIndex = 0
        ListViewItem18.Group = ListViewGroup4
        ListViewItem18.StateImageIndex = 0
        ListViewItem19.Group = ListViewGroup4
        ListViewItem19.StateImageIndex = 0
        ListViewItem20.Group = ListViewGroup4
        ListViewItem20.StateImageIndex = 0
        ListViewItem21.Group = ListViewGroup4
        ListViewItem21.StateImageIndex = 0
        ListViewItem22.Group = ListViewGroup4
        ListViewItem22.StateImageIndex = 0
        ListViewItem23.Group = ListViewGroup4
        ListViewItem23.StateImageIndex = 0
        ListViewItem24.Group = ListViewGroup4
        ListViewItem24.StateImageIndex = 0
        ListViewItem25.Group = ListViewGroup4
        ListViewItem25.StateImageIndex = 0
        ListViewItem26.Group = ListViewGroup5
        ListViewItem26.StateImageIndex = 0
        ListViewItem27.Group = ListViewGroup5
        ListViewItem27.IndentCount = 1
        ListViewItem27.StateImageIndex = 0
        ListViewItem28.Group = ListViewGroup5
        ListViewItem28.StateImageIndex = 0
        ListViewItem29.Group = ListViewGroup5
        ListViewItem29.StateImageIndex = 0
        ListViewItem30.Group = ListViewGroup5
        ListViewItem30.StateImageIndex = 0
        ListViewItem31.Group = ListViewGroup5
        ListViewItem31.StateImageIndex = 0
        ListViewItem32.Group = ListViewGroup5
        ListViewItem32.StateImageIndex = 0
        ListViewItem33.Group = ListViewGroup5
        ListViewItem33.StateImageIndex = 0
        ListViewItem34.Group = ListViewGroup5
        ListViewItem34.StateImageIndex = 0
        ListViewItem35.Group = ListViewGroup5
        ListViewItem35.StateImageIndex = 0
        ListViewItem36.Group = ListViewGroup5
        ListViewItem36.StateImageIndex = 0
        ListViewItem37.Group = ListViewGroup5
        ListViewItem37.StateImageIndex = 0
        ListViewItem38.Group = ListViewGroup5
        ListViewItem38.StateImageIndex = 0
        ListViewItem39.Group = ListViewGroup5
        ListViewItem39.StateImageIndex = 0
        ListViewItem40.Group = ListViewGroup6
        ListViewItem40.StateImageIndex = 0
        ListViewItem41.Group = ListViewGroup6
        ListViewItem41.StateImageIndex = 0
        ListViewItem42.Group = ListViewGroup6
        ListViewItem42.StateImageIndex = 0
        ListViewItem43.Group = ListViewGroup6
        ListViewItem43.StateImageIndex = 0
        ListViewItem44.Group = ListViewGroup6
        ListViewItem44.StateImageIndex = 0
        ListViewItem45.Group = ListViewGroup6
        ListViewItem45.StateImageIndex = 0
        ListViewItem46.Group = ListViewGroup6
        ListViewItem46.StateImageIndex = 0
        ListViewItem47.Group = ListViewGroup6
        ListViewItem47.StateImageIndex = 0
        ListViewItem48.Group = ListViewGroup6
        ListViewItem48.StateImageIndex = 0
        ListViewItem49.Group = ListViewGroup6
        ListViewItem49.StateImageIndex = 0
        ListViewItem50.Group = ListViewGroup7
        ListViewItem50.StateImageIndex = 0
        ListViewItem51.Group = ListViewGroup2
        ListViewItem51.StateImageIndex = 0
        Me.lvwAccessRights.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17, ListViewItem18, ListViewItem19, ListViewItem20, ListViewItem21, ListViewItem22, ListViewItem23, ListViewItem24, ListViewItem25, ListViewItem26, ListViewItem27, ListViewItem28, ListViewItem29, ListViewItem30, ListViewItem31, ListViewItem32, ListViewItem33, ListViewItem34, ListViewItem35, ListViewItem36, ListViewItem37, ListViewItem38, ListViewItem39, ListViewItem40, ListViewItem41, ListViewItem42, ListViewItem43, ListViewItem44, ListViewItem45, ListViewItem46, ListViewItem47, ListViewItem48, ListViewItem49, ListViewItem50, ListViewItem51})
        Me.lvwAccessRights.Location = New System.Drawing.Point(3, 3)
        Me.lvwAccessRights.Name = "lvwAccessRights"
        Me.lvwAccessRights.ShowItemToolTips = True
        Me.lvwAccessRights.Size = New System.Drawing.Size(635, 246)
        Me.lvwAccessRights.SmallImageList = Me.imgStatus
        Me.lvwAccessRights.TabIndex = 0
        Me.lvwAccessRights.UseCompatibleStateImageBehavior = False
        Me.lvwAccessRights.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Width = 180
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Width = 340
        '
        'imgStatus
        '
        Me.imgStatus.ImageStream = CType(resources.GetObject("imgStatus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgStatus.TransparentColor = System.Drawing.Color.Transparent
        Me.imgStatus.Images.SetKeyName(0, "Symbol Restricted 2.png")
        Me.imgStatus.Images.SetKeyName(1, "Symbol Check 2.png")
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.lvwBI)
        Me.TabPage6.Location = New System.Drawing.Point(4, 28)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(641, 252)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "Business Intelligence"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'lvwBI
        '
        Me.lvwBI.CheckBoxes = True
        Me.lvwBI.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lvwBI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwBI.Enabled = False
        Me.lvwBI.FullRowSelect = True
        ListViewGroup8.Header = "Standard"
        ListViewGroup8.Name = "lvgStandard"
        ListViewGroup9.Header = "Custom"
        ListViewGroup9.Name = "lgvCustom"
        Me.lvwBI.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup8, ListViewGroup9})
        Me.lvwBI.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        ListViewItem52.Group = ListViewGroup8
        ListViewItem52.StateImageIndex = 0
        ListViewItem53.Group = ListViewGroup8
        ListViewItem53.IndentCount = 1
        ListViewItem53.StateImageIndex = 0
        ListViewItem54.Group = ListViewGroup9
        ListViewItem54.StateImageIndex = 0
        ListViewItem55.Group = ListViewGroup9
        ListViewItem55.IndentCount = 1
        ListViewItem55.StateImageIndex = 0
        ListViewItem56.Group = ListViewGroup8
        ListViewItem56.IndentCount = 1
        ListViewItem56.StateImageIndex = 0
        Me.lvwBI.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem52, ListViewItem53, ListViewItem54, ListViewItem55, ListViewItem56})
        Me.lvwBI.Location = New System.Drawing.Point(3, 3)
        Me.lvwBI.Name = "lvwBI"
        Me.lvwBI.ShowItemToolTips = True
        Me.lvwBI.Size = New System.Drawing.Size(635, 246)
        Me.lvwBI.SmallImageList = Me.imgStatus
        Me.lvwBI.TabIndex = 2
        Me.lvwBI.UseCompatibleStateImageBehavior = False
        Me.lvwBI.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Width = 302
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Width = 302
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label60)
        Me.TabPage3.Controls.Add(Me.cmdSelectAll)
        Me.TabPage3.Controls.Add(Me.lvwGLSecurity)
        Me.TabPage3.Controls.Add(Me.Label8)
        Me.TabPage3.Location = New System.Drawing.Point(4, 28)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(655, 290)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "GL Security"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label60.Location = New System.Drawing.Point(334, 30)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(208, 231)
        Me.Label60.TabIndex = 3
        Me.Label60.Text = resources.GetString("Label60.Text")
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(20, 267)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 1
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'lvwGLSecurity
        '
        Me.lvwGLSecurity.CheckBoxes = True
        Me.lvwGLSecurity.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwGLSecurity.FullRowSelect = True
        Me.lvwGLSecurity.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwGLSecurity.Location = New System.Drawing.Point(20, 30)
        Me.lvwGLSecurity.MultiSelect = False
        Me.lvwGLSecurity.Name = "lvwGLSecurity"
        Me.lvwGLSecurity.Size = New System.Drawing.Size(308, 231)
        Me.lvwGLSecurity.TabIndex = 0
        Me.lvwGLSecurity.UseCompatibleStateImageBehavior = False
        Me.lvwGLSecurity.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Account"
        Me.ColumnHeader1.Width = 85
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 175
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 14)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(219, 19)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Secured accounts user can post in:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.lvwMyStats)
        Me.TabPage5.Controls.Add(Me.Panel2)
        Me.TabPage5.Location = New System.Drawing.Point(4, 28)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(655, 290)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Statistics"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'lvwMyStats
        '
        Me.lvwMyStats.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader25, Me.ColumnHeader26, Me.ColumnHeader27, Me.ColumnHeader28})
        Me.lvwMyStats.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMyStats.GridLines = True
        Me.lvwMyStats.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwMyStats.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem57, ListViewItem58, ListViewItem59, ListViewItem60, ListViewItem61, ListViewItem62, ListViewItem63, ListViewItem64})
        Me.lvwMyStats.Location = New System.Drawing.Point(3, 34)
        Me.lvwMyStats.MultiSelect = False
        Me.lvwMyStats.Name = "lvwMyStats"
        Me.lvwMyStats.Size = New System.Drawing.Size(649, 253)
        Me.lvwMyStats.TabIndex = 3
        Me.lvwMyStats.UseCompatibleStateImageBehavior = False
        Me.lvwMyStats.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader25
        '
        Me.ColumnHeader25.Text = ""
        Me.ColumnHeader25.Width = 125
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "This User"
        Me.ColumnHeader26.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader26.Width = 90
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "All Users"
        Me.ColumnHeader27.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader27.Width = 90
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Percent"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblStatsHeader)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 3)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(649, 31)
        Me.Panel2.TabIndex = 4
        '
        'lblStatsHeader
        '
        Me.lblStatsHeader.AutoSize = True
        Me.lblStatsHeader.Location = New System.Drawing.Point(13, 9)
        Me.lblStatsHeader.Name = "lblStatsHeader"
        Me.lblStatsHeader.Size = New System.Drawing.Size(163, 19)
        Me.lblStatsHeader.TabIndex = 0
        Me.lblStatsHeader.Text = "Not Available - New User"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'tbPasswordStrength
        '
        Me.tbPasswordStrength.Location = New System.Drawing.Point(102, 155)
        Me.tbPasswordStrength.Name = "tbPasswordStrength"
        Me.tbPasswordStrength.Size = New System.Drawing.Size(306, 13)
        Me.tbPasswordStrength.TabIndex = 23
        Me.tbPasswordStrength.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'frmUserEditAdmin
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(685, 468)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chkIsAdministrator)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.chkAccountLocked)
        Me.Controls.Add(Me.txtUserName)
        Me.Controls.Add(Me.chkMustChange)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmUserEditAdmin"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "System User"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        CType(Me.PolicyInformation, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Public WithEvents OK_Button As System.Windows.Forms.Button
    Public WithEvents Cancel_Button As System.Windows.Forms.Button
    Public WithEvents Label1 As System.Windows.Forms.Label
    Public WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents Label3 As System.Windows.Forms.Label
    Public WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents Label5 As System.Windows.Forms.Label
    Public WithEvents chkIsAdministrator As System.Windows.Forms.CheckBox
    Public WithEvents txtUserName As System.Windows.Forms.TextBox
    Public WithEvents txtName As System.Windows.Forms.TextBox
    Public WithEvents txtPassword As System.Windows.Forms.TextBox
    Public WithEvents txtPassAgain As System.Windows.Forms.TextBox
    Public WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Public WithEvents Label6 As System.Windows.Forms.Label
    Public WithEvents chkAccountLocked As System.Windows.Forms.CheckBox
    Public WithEvents chkMustChange As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lvwGLSecurity As System.Windows.Forms.ListView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents lvwAccessRights As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents imgStatus As System.Windows.Forms.ImageList
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents lvwMyStats As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblStatsHeader As System.Windows.Forms.Label
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    Friend WithEvents lvwBI As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents LblErrorMessage As System.Windows.Forms.Label
    Friend WithEvents pgbPasswordStrength As System.Windows.Forms.ProgressBar
    Friend WithEvents PolicyInformation As System.Windows.Forms.PictureBox
    Friend WithEvents txtCell As System.Windows.Forms.TextBox
    Friend WithEvents tbPasswordStrength As System.Windows.Forms.Label

End Class
