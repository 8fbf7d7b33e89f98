Partial Class frmAccount
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccount))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblOpenBalance = New System.Windows.Forms.Label()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.nudAcctNumber = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optGroupTotal = New System.Windows.Forms.RadioButton()
        Me.optGroupHead = New System.Windows.Forms.RadioButton()
        Me.optSubTotal = New System.Windows.Forms.RadioButton()
        Me.optSubAcct = New System.Windows.Forms.RadioButton()
        Me.optFull = New System.Windows.Forms.RadioButton()
        Me.lblAccountClass = New System.Windows.Forms.Label()
        Me.cboClassAsset = New System.Windows.Forms.ComboBox()
        Me.cboClassLiab = New System.Windows.Forms.ComboBox()
        Me.cboClassEquit = New System.Windows.Forms.ComboBox()
        Me.cboClassRev = New System.Windows.Forms.ComboBox()
        Me.cboClassExp = New System.Windows.Forms.ComboBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgAccount = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudOpenBalance = New System.Windows.Forms.NumericUpDown()
        Me.tpgReconciliation = New System.Windows.Forms.TabPage()
        Me.pnlRecon = New System.Windows.Forms.Panel()
        Me.pnlReconInner = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cmdFind2 = New System.Windows.Forms.Button()
        Me.txtDesc2 = New System.Windows.Forms.TextBox()
        Me.txtAcct2 = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.chkRecon = New System.Windows.Forms.CheckBox()
        Me.pnlReconDisable = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.tpgBudget = New System.Windows.Forms.TabPage()
        Me.pnlBudgetDisable = New System.Windows.Forms.Panel()
        Me.pnlBudget = New System.Windows.Forms.Panel()
        Me.pnlBudgetInner = New System.Windows.Forms.Panel()
        Me.nudBudget5 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblBudget11 = New System.Windows.Forms.Label()
        Me.nudTotalBudget = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget10 = New System.Windows.Forms.Label()
        Me.lblBudget1 = New System.Windows.Forms.Label()
        Me.lblBudget9 = New System.Windows.Forms.Label()
        Me.cmdAllocate = New System.Windows.Forms.Button()
        Me.lblBudget8 = New System.Windows.Forms.Label()
        Me.nudBudget1 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget7 = New System.Windows.Forms.Label()
        Me.nudBudget2 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget6 = New System.Windows.Forms.Label()
        Me.nudBudget3 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget5 = New System.Windows.Forms.Label()
        Me.nudBudget4 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget4 = New System.Windows.Forms.Label()
        Me.nudBudget9 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget3 = New System.Windows.Forms.Label()
        Me.nudBudget10 = New System.Windows.Forms.NumericUpDown()
        Me.lblBudget2 = New System.Windows.Forms.Label()
        Me.nudBudget11 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget6 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget12 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget7 = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget8 = New System.Windows.Forms.NumericUpDown()
        Me.chkBudget = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.tpgSecurity = New System.Windows.Forms.TabPage()
        Me.cmdRemoveAll = New System.Windows.Forms.Button()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdAddAll = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.lblAllowed = New System.Windows.Forms.Label()
        Me.lstAllowed = New System.Windows.Forms.ListBox()
        Me.lblNoAccess = New System.Windows.Forms.Label()
        Me.lstNoAccess = New System.Windows.Forms.ListBox()
        Me.chkEnableSecurity = New System.Windows.Forms.CheckBox()
        Me.pnlSecurityDisable = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.tpgOptionalFields = New System.Windows.Forms.TabPage()
        Me.txtField6 = New System.Windows.Forms.TextBox()
        Me.txtField1 = New System.Windows.Forms.TextBox()
        Me.lblField6 = New System.Windows.Forms.Label()
        Me.lblField1 = New System.Windows.Forms.Label()
        Me.txtField5 = New System.Windows.Forms.TextBox()
        Me.lblField2 = New System.Windows.Forms.Label()
        Me.lblField5 = New System.Windows.Forms.Label()
        Me.txtField2 = New System.Windows.Forms.TextBox()
        Me.txtField4 = New System.Windows.Forms.TextBox()
        Me.lblField3 = New System.Windows.Forms.Label()
        Me.lblField4 = New System.Windows.Forms.Label()
        Me.txtField3 = New System.Windows.Forms.TextBox()
        Me.pnlOptFieldsDisable = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tpgHistorical = New System.Windows.Forms.TabPage()
        Me.lvwHistory = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label14 = New System.Windows.Forms.Label()
        Me.tpgFiles = New System.Windows.Forms.TabPage()
        Me.lvwFiles = New System.Windows.Forms.ListView()
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgFiles = New System.Windows.Forms.ImageList(Me.components)
        Me.tbarFiles = New System.Windows.Forms.ToolStrip()
        Me.btnFAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFExtract = New System.Windows.Forms.ToolStripButton()
        Me.btnFEject = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFEncryption = New System.Windows.Forms.ToolStripButton()
        Me.lblFPassword = New System.Windows.Forms.ToolStripLabel()
        Me.txtFPassword = New System.Windows.Forms.ToolStripTextBox()
        Me.cmdAddAnother = New System.Windows.Forms.Button()
        Me.cmdBuild = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.lblDescReq = New System.Windows.Forms.Label()
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.lblAccClassReq = New System.Windows.Forms.Label()
        Me.lblAccTypeReq = New System.Windows.Forms.Label()
        Me.lblSecurityReq = New System.Windows.Forms.Label()
        Me.lblReconReq1 = New System.Windows.Forms.Label()
        Me.lblReconReq2 = New System.Windows.Forms.Label()
        Me.lblBudgetReq = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudAcctNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgAccount.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudOpenBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgReconciliation.SuspendLayout()
        Me.pnlRecon.SuspendLayout()
        Me.pnlReconInner.SuspendLayout()
        Me.pnlReconDisable.SuspendLayout()
        Me.tpgBudget.SuspendLayout()
        Me.pnlBudgetDisable.SuspendLayout()
        Me.pnlBudget.SuspendLayout()
        Me.pnlBudgetInner.SuspendLayout()
        CType(Me.nudBudget5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotalBudget, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget9, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget10, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget11, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget12, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget8, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgSecurity.SuspendLayout()
        Me.pnlSecurityDisable.SuspendLayout()
        Me.tpgOptionalFields.SuspendLayout()
        Me.pnlOptFieldsDisable.SuspendLayout()
        Me.tpgHistorical.SuspendLayout()
        Me.tpgFiles.SuspendLayout()
        Me.tbarFiles.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(491, 349)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 8
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(82, 21)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Number:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(82, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Description:"
        '
        'lblOpenBalance
        '
        Me.lblOpenBalance.AutoSize = True
        Me.lblOpenBalance.Location = New System.Drawing.Point(21, 200)
        Me.lblOpenBalance.Name = "lblOpenBalance"
        Me.lblOpenBalance.Size = New System.Drawing.Size(99, 13)
        Me.lblOpenBalance.TabIndex = 4
        Me.lblOpenBalance.Text = "Opening Balance:"
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(157, 44)
        Me.txtDesc.MaxLength = 50
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(373, 22)
        Me.txtDesc.TabIndex = 2
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 356)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 4
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'nudAcctNumber
        '
        Me.nudAcctNumber.Increment = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudAcctNumber.Location = New System.Drawing.Point(157, 18)
        Me.nudAcctNumber.Maximum = New Decimal(New Integer() {59999999, 0, 0, 0})
        Me.nudAcctNumber.Minimum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudAcctNumber.Name = "nudAcctNumber"
        Me.nudAcctNumber.Size = New System.Drawing.Size(80, 22)
        Me.nudAcctNumber.TabIndex = 0
        Me.nudAcctNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudAcctNumber.Value = New Decimal(New Integer() {10000000, 0, 0, 0})
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblAccTypeReq)
        Me.GroupBox2.Controls.Add(Me.optGroupTotal)
        Me.GroupBox2.Controls.Add(Me.optGroupHead)
        Me.GroupBox2.Controls.Add(Me.optSubTotal)
        Me.GroupBox2.Controls.Add(Me.optSubAcct)
        Me.GroupBox2.Controls.Add(Me.optFull)
        Me.GroupBox2.Location = New System.Drawing.Point(16, 15)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(166, 139)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Account Type"
        '
        'optGroupTotal
        '
        Me.optGroupTotal.AutoSize = True
        Me.optGroupTotal.Location = New System.Drawing.Point(16, 115)
        Me.optGroupTotal.Name = "optGroupTotal"
        Me.optGroupTotal.Size = New System.Drawing.Size(113, 17)
        Me.optGroupTotal.TabIndex = 4
        Me.optGroupTotal.TabStop = True
        Me.optGroupTotal.Text = "Summary Total (T)"
        Me.optGroupTotal.UseVisualStyleBackColor = True
        Me.optGroupTotal.Visible = False
        '
        'optGroupHead
        '
        Me.optGroupHead.AutoSize = True
        Me.optGroupHead.Location = New System.Drawing.Point(16, 92)
        Me.optGroupHead.Name = "optGroupHead"
        Me.optGroupHead.Size = New System.Drawing.Size(135, 17)
        Me.optGroupHead.TabIndex = 3
        Me.optGroupHead.TabStop = True
        Me.optGroupHead.Text = "Summary Heading (H)"
        Me.optGroupHead.UseVisualStyleBackColor = True
        Me.optGroupHead.Visible = False
        '
        'optSubTotal
        '
        Me.optSubTotal.AutoSize = True
        Me.optSubTotal.Location = New System.Drawing.Point(27, 69)
        Me.optSubTotal.Name = "optSubTotal"
        Me.optSubTotal.Size = New System.Drawing.Size(133, 17)
        Me.optSubTotal.TabIndex = 2
        Me.optSubTotal.TabStop = True
        Me.optSubTotal.Text = "Sub Account Total (S)"
        Me.optSubTotal.UseVisualStyleBackColor = True
        Me.optSubTotal.Visible = False
        '
        'optSubAcct
        '
        Me.optSubAcct.AutoSize = True
        Me.optSubAcct.Location = New System.Drawing.Point(27, 46)
        Me.optSubAcct.Name = "optSubAcct"
        Me.optSubAcct.Size = New System.Drawing.Size(106, 17)
        Me.optSubAcct.TabIndex = 1
        Me.optSubAcct.TabStop = True
        Me.optSubAcct.Text = "Sub Account (A)"
        Me.optSubAcct.UseVisualStyleBackColor = True
        '
        'optFull
        '
        Me.optFull.AutoSize = True
        Me.optFull.Checked = True
        Me.optFull.Location = New System.Drawing.Point(16, 23)
        Me.optFull.Name = "optFull"
        Me.optFull.Size = New System.Drawing.Size(106, 17)
        Me.optFull.TabIndex = 0
        Me.optFull.TabStop = True
        Me.optFull.Text = "Full Account (G)"
        Me.optFull.UseVisualStyleBackColor = True
        '
        'lblAccountClass
        '
        Me.lblAccountClass.AutoSize = True
        Me.lblAccountClass.Location = New System.Drawing.Point(21, 173)
        Me.lblAccountClass.Name = "lblAccountClass"
        Me.lblAccountClass.Size = New System.Drawing.Size(81, 13)
        Me.lblAccountClass.TabIndex = 3
        Me.lblAccountClass.Text = "Account Class:"
        '
        'cboClassAsset
        '
        Me.cboClassAsset.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassAsset.FormattingEnabled = True
        Me.cboClassAsset.Items.AddRange(New Object() {"Asset", "Cash", "Bank", "Accounts Receivable", "Allowance for Bad Debts", "Inventory", "Investments", "Fixed Asset", "Accum. Amort. & Depreciation", "Other Asset"})
        Me.cboClassAsset.Location = New System.Drawing.Point(126, 170)
        Me.cboClassAsset.Name = "cboClassAsset"
        Me.cboClassAsset.Size = New System.Drawing.Size(229, 21)
        Me.cboClassAsset.TabIndex = 1
        '
        'cboClassLiab
        '
        Me.cboClassLiab.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassLiab.FormattingEnabled = True
        Me.cboClassLiab.Items.AddRange(New Object() {"Liability", "Cash", "Credit Card", "Accounts Payable", "Other Payable", "Sales Tax Payable", "Payroll Tax Payable", "Employee Deductions Payable", "Income Tax Payable", "Short Term Debt", "Long Term Debt"})
        Me.cboClassLiab.Location = New System.Drawing.Point(126, 170)
        Me.cboClassLiab.Name = "cboClassLiab"
        Me.cboClassLiab.Size = New System.Drawing.Size(229, 21)
        Me.cboClassLiab.TabIndex = 4
        '
        'cboClassEquit
        '
        Me.cboClassEquit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassEquit.FormattingEnabled = True
        Me.cboClassEquit.Items.AddRange(New Object() {"Equity", "Cash", "Owner/Partner Contributions", "Owner/Partner Withdrawls", "Share Capital", "Dividends", "Retained Earnings", "Current Earnings"})
        Me.cboClassEquit.Location = New System.Drawing.Point(126, 170)
        Me.cboClassEquit.Name = "cboClassEquit"
        Me.cboClassEquit.Size = New System.Drawing.Size(229, 21)
        Me.cboClassEquit.TabIndex = 2
        '
        'cboClassRev
        '
        Me.cboClassRev.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassRev.FormattingEnabled = True
        Me.cboClassRev.Items.AddRange(New Object() {"Revenue (GP)", "Operating Revenue (GP)", "Non-Operating Revenue", "Other Revenue", "Gain"})
        Me.cboClassRev.Location = New System.Drawing.Point(126, 170)
        Me.cboClassRev.Name = "cboClassRev"
        Me.cboClassRev.Size = New System.Drawing.Size(229, 21)
        Me.cboClassRev.TabIndex = 5
        '
        'cboClassExp
        '
        Me.cboClassExp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboClassExp.FormattingEnabled = True
        Me.cboClassExp.Items.AddRange(New Object() {"Expense", "Cost of Goods Sold (GP)", "Operating Expense (GP)", "General & Admin Expense", "Amort. / Depreciation Expense", "Bad Debt Expense", "Employee Benefits", "Payroll Expense", "Interest Expense", "Income Tax Expense", "Non-Operating Expense", "Loss"})
        Me.cboClassExp.Location = New System.Drawing.Point(126, 170)
        Me.cboClassExp.Name = "cboClassExp"
        Me.cboClassExp.Size = New System.Drawing.Size(229, 21)
        Me.cboClassExp.TabIndex = 1
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgAccount)
        Me.TabControl1.Controls.Add(Me.tpgReconciliation)
        Me.TabControl1.Controls.Add(Me.tpgBudget)
        Me.TabControl1.Controls.Add(Me.tpgSecurity)
        Me.TabControl1.Controls.Add(Me.tpgOptionalFields)
        Me.TabControl1.Controls.Add(Me.tpgHistorical)
        Me.TabControl1.Controls.Add(Me.tpgFiles)
        Me.TabControl1.Location = New System.Drawing.Point(12, 70)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(19, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(625, 270)
        Me.TabControl1.TabIndex = 3
        '
        'tpgAccount
        '
        Me.tpgAccount.Controls.Add(Me.lblAccClassReq)
        Me.tpgAccount.Controls.Add(Me.GroupBox3)
        Me.tpgAccount.Controls.Add(Me.nudOpenBalance)
        Me.tpgAccount.Controls.Add(Me.GroupBox2)
        Me.tpgAccount.Controls.Add(Me.cboClassExp)
        Me.tpgAccount.Controls.Add(Me.cboClassRev)
        Me.tpgAccount.Controls.Add(Me.lblOpenBalance)
        Me.tpgAccount.Controls.Add(Me.cboClassEquit)
        Me.tpgAccount.Controls.Add(Me.cboClassLiab)
        Me.tpgAccount.Controls.Add(Me.lblAccountClass)
        Me.tpgAccount.Controls.Add(Me.cboClassAsset)
        Me.tpgAccount.Location = New System.Drawing.Point(4, 22)
        Me.tpgAccount.Name = "tpgAccount"
        Me.tpgAccount.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgAccount.Size = New System.Drawing.Size(617, 244)
        Me.tpgAccount.TabIndex = 0
        Me.tpgAccount.Text = "Account"
        Me.tpgAccount.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Location = New System.Drawing.Point(192, 15)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(212, 139)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Legend"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(17, 71)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(164, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "50000000 - 59999999   Expense"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(17, 58)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(166, 13)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "40000000 - 49999999   Revenue"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(17, 45)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(154, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "30000000 - 39999999   Equity"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(17, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(161, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "20000000 - 29999999   Liability"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 18)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(154, 13)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "10000000 - 19999999   Assets"
        '
        'nudOpenBalance
        '
        Me.nudOpenBalance.DecimalPlaces = 2
        Me.nudOpenBalance.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudOpenBalance.Location = New System.Drawing.Point(126, 198)
        Me.nudOpenBalance.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudOpenBalance.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudOpenBalance.Name = "nudOpenBalance"
        Me.nudOpenBalance.Size = New System.Drawing.Size(129, 22)
        Me.nudOpenBalance.TabIndex = 2
        Me.nudOpenBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudOpenBalance.ThousandsSeparator = True
        '
        'tpgReconciliation
        '
        Me.tpgReconciliation.Controls.Add(Me.pnlRecon)
        Me.tpgReconciliation.Controls.Add(Me.pnlReconDisable)
        Me.tpgReconciliation.Location = New System.Drawing.Point(4, 22)
        Me.tpgReconciliation.Name = "tpgReconciliation"
        Me.tpgReconciliation.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgReconciliation.Size = New System.Drawing.Size(617, 244)
        Me.tpgReconciliation.TabIndex = 1
        Me.tpgReconciliation.Text = "Reconciliation"
        Me.tpgReconciliation.UseVisualStyleBackColor = True
        '
        'pnlRecon
        '
        Me.pnlRecon.Controls.Add(Me.pnlReconInner)
        Me.pnlRecon.Controls.Add(Me.chkRecon)
        Me.pnlRecon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlRecon.Enabled = False
        Me.pnlRecon.Location = New System.Drawing.Point(3, 3)
        Me.pnlRecon.Name = "pnlRecon"
        Me.pnlRecon.Size = New System.Drawing.Size(611, 238)
        Me.pnlRecon.TabIndex = 0
        '
        'pnlReconInner
        '
        Me.pnlReconInner.Controls.Add(Me.lblReconReq2)
        Me.pnlReconInner.Controls.Add(Me.lblReconReq1)
        Me.pnlReconInner.Controls.Add(Me.Label11)
        Me.pnlReconInner.Controls.Add(Me.cmdFind2)
        Me.pnlReconInner.Controls.Add(Me.txtDesc2)
        Me.pnlReconInner.Controls.Add(Me.txtAcct2)
        Me.pnlReconInner.Controls.Add(Me.Label10)
        Me.pnlReconInner.Controls.Add(Me.cmdFind1)
        Me.pnlReconInner.Controls.Add(Me.txtDesc1)
        Me.pnlReconInner.Controls.Add(Me.txtAcct1)
        Me.pnlReconInner.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlReconInner.Enabled = False
        Me.pnlReconInner.Location = New System.Drawing.Point(0, 58)
        Me.pnlReconInner.Name = "pnlReconInner"
        Me.pnlReconInner.Size = New System.Drawing.Size(611, 180)
        Me.pnlReconInner.TabIndex = 1
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(12, 50)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(94, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Interest Expense:"
        '
        'cmdFind2
        '
        Me.cmdFind2.Image = CType(resources.GetObject("cmdFind2.Image"), System.Drawing.Image)
        Me.cmdFind2.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind2.Location = New System.Drawing.Point(373, 46)
        Me.cmdFind2.Name = "cmdFind2"
        Me.cmdFind2.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind2.TabIndex = 1
        Me.cmdFind2.UseVisualStyleBackColor = True
        '
        'txtDesc2
        '
        Me.txtDesc2.Location = New System.Drawing.Point(193, 46)
        Me.txtDesc2.Name = "txtDesc2"
        Me.txtDesc2.ReadOnly = True
        Me.txtDesc2.Size = New System.Drawing.Size(170, 22)
        Me.txtDesc2.TabIndex = 7
        Me.txtDesc2.TabStop = False
        '
        'txtAcct2
        '
        Me.txtAcct2.Location = New System.Drawing.Point(122, 46)
        Me.txtAcct2.Name = "txtAcct2"
        Me.txtAcct2.ReadOnly = True
        Me.txtAcct2.Size = New System.Drawing.Size(65, 22)
        Me.txtAcct2.TabIndex = 5
        Me.txtAcct2.TabStop = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(89, 13)
        Me.Label10.TabIndex = 2
        Me.Label10.Text = "Interest Income:"
        '
        'cmdFind1
        '
        Me.cmdFind1.Image = CType(resources.GetObject("cmdFind1.Image"), System.Drawing.Image)
        Me.cmdFind1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind1.Location = New System.Drawing.Point(373, 20)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind1.TabIndex = 0
        Me.cmdFind1.UseVisualStyleBackColor = True
        '
        'txtDesc1
        '
        Me.txtDesc1.Location = New System.Drawing.Point(193, 20)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.ReadOnly = True
        Me.txtDesc1.Size = New System.Drawing.Size(170, 22)
        Me.txtDesc1.TabIndex = 6
        Me.txtDesc1.TabStop = False
        '
        'txtAcct1
        '
        Me.txtAcct1.Location = New System.Drawing.Point(122, 20)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.ReadOnly = True
        Me.txtAcct1.Size = New System.Drawing.Size(65, 22)
        Me.txtAcct1.TabIndex = 4
        Me.txtAcct1.TabStop = False
        '
        'chkRecon
        '
        Me.chkRecon.AutoSize = True
        Me.chkRecon.Location = New System.Drawing.Point(13, 15)
        Me.chkRecon.Name = "chkRecon"
        Me.chkRecon.Size = New System.Drawing.Size(255, 17)
        Me.chkRecon.TabIndex = 0
        Me.chkRecon.Text = "Save Transactions for Account Reconciliation"
        Me.chkRecon.UseVisualStyleBackColor = True
        '
        'pnlReconDisable
        '
        Me.pnlReconDisable.Controls.Add(Me.Label22)
        Me.pnlReconDisable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlReconDisable.Location = New System.Drawing.Point(3, 3)
        Me.pnlReconDisable.Name = "pnlReconDisable"
        Me.pnlReconDisable.Size = New System.Drawing.Size(611, 238)
        Me.pnlReconDisable.TabIndex = 1
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(27, 19)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(204, 13)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Option Not Allowed for Account Type"
        '
        'tpgBudget
        '
        Me.tpgBudget.Controls.Add(Me.pnlBudgetDisable)
        Me.tpgBudget.Location = New System.Drawing.Point(4, 22)
        Me.tpgBudget.Name = "tpgBudget"
        Me.tpgBudget.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgBudget.Size = New System.Drawing.Size(617, 244)
        Me.tpgBudget.TabIndex = 2
        Me.tpgBudget.Text = "Budget"
        Me.tpgBudget.UseVisualStyleBackColor = True
        '
        'pnlBudgetDisable
        '
        Me.pnlBudgetDisable.Controls.Add(Me.pnlBudget)
        Me.pnlBudgetDisable.Controls.Add(Me.Label23)
        Me.pnlBudgetDisable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBudgetDisable.Location = New System.Drawing.Point(3, 3)
        Me.pnlBudgetDisable.Name = "pnlBudgetDisable"
        Me.pnlBudgetDisable.Size = New System.Drawing.Size(611, 238)
        Me.pnlBudgetDisable.TabIndex = 29
        '
        'pnlBudget
        '
        Me.pnlBudget.Controls.Add(Me.pnlBudgetInner)
        Me.pnlBudget.Controls.Add(Me.chkBudget)
        Me.pnlBudget.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBudget.Enabled = False
        Me.pnlBudget.Location = New System.Drawing.Point(0, 0)
        Me.pnlBudget.Name = "pnlBudget"
        Me.pnlBudget.Size = New System.Drawing.Size(611, 238)
        Me.pnlBudget.TabIndex = 0
        '
        'pnlBudgetInner
        '
        Me.pnlBudgetInner.Controls.Add(Me.lblBudgetReq)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget5)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget12)
        Me.pnlBudgetInner.Controls.Add(Me.Label9)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget11)
        Me.pnlBudgetInner.Controls.Add(Me.nudTotalBudget)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget10)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget1)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget9)
        Me.pnlBudgetInner.Controls.Add(Me.cmdAllocate)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget8)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget1)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget7)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget2)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget6)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget3)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget5)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget4)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget4)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget9)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget3)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget10)
        Me.pnlBudgetInner.Controls.Add(Me.lblBudget2)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget11)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget6)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget12)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget7)
        Me.pnlBudgetInner.Controls.Add(Me.nudBudget8)
        Me.pnlBudgetInner.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBudgetInner.Enabled = False
        Me.pnlBudgetInner.Location = New System.Drawing.Point(0, 71)
        Me.pnlBudgetInner.Name = "pnlBudgetInner"
        Me.pnlBudgetInner.Size = New System.Drawing.Size(611, 167)
        Me.pnlBudgetInner.TabIndex = 1
        '
        'nudBudget5
        '
        Me.nudBudget5.DecimalPlaces = 2
        Me.nudBudget5.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget5.Location = New System.Drawing.Point(263, 53)
        Me.nudBudget5.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget5.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget5.Name = "nudBudget5"
        Me.nudBudget5.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget5.TabIndex = 7
        Me.nudBudget5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget5.ThousandsSeparator = True
        '
        'lblBudget12
        '
        Me.lblBudget12.AutoSize = True
        Me.lblBudget12.Location = New System.Drawing.Point(378, 133)
        Me.lblBudget12.Name = "lblBudget12"
        Me.lblBudget12.Size = New System.Drawing.Size(61, 13)
        Me.lblBudget12.TabIndex = 26
        Me.lblBudget12.Text = "December:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(133, 13)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Total Budgeted Amount:"
        '
        'lblBudget11
        '
        Me.lblBudget11.AutoSize = True
        Me.lblBudget11.Location = New System.Drawing.Point(378, 107)
        Me.lblBudget11.Name = "lblBudget11"
        Me.lblBudget11.Size = New System.Drawing.Size(62, 13)
        Me.lblBudget11.TabIndex = 25
        Me.lblBudget11.Text = "November:"
        '
        'nudTotalBudget
        '
        Me.nudTotalBudget.DecimalPlaces = 2
        Me.nudTotalBudget.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTotalBudget.Location = New System.Drawing.Point(153, 10)
        Me.nudTotalBudget.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotalBudget.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotalBudget.Name = "nudTotalBudget"
        Me.nudTotalBudget.Size = New System.Drawing.Size(135, 22)
        Me.nudTotalBudget.TabIndex = 1
        Me.nudTotalBudget.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotalBudget.ThousandsSeparator = True
        '
        'lblBudget10
        '
        Me.lblBudget10.AutoSize = True
        Me.lblBudget10.Location = New System.Drawing.Point(378, 81)
        Me.lblBudget10.Name = "lblBudget10"
        Me.lblBudget10.Size = New System.Drawing.Size(49, 13)
        Me.lblBudget10.TabIndex = 24
        Me.lblBudget10.Text = "October"
        '
        'lblBudget1
        '
        Me.lblBudget1.AutoSize = True
        Me.lblBudget1.Location = New System.Drawing.Point(3, 55)
        Me.lblBudget1.Name = "lblBudget1"
        Me.lblBudget1.Size = New System.Drawing.Size(49, 13)
        Me.lblBudget1.TabIndex = 15
        Me.lblBudget1.Text = "January:"
        '
        'lblBudget9
        '
        Me.lblBudget9.AutoSize = True
        Me.lblBudget9.Location = New System.Drawing.Point(378, 55)
        Me.lblBudget9.Name = "lblBudget9"
        Me.lblBudget9.Size = New System.Drawing.Size(65, 13)
        Me.lblBudget9.TabIndex = 23
        Me.lblBudget9.Text = "September:"
        '
        'cmdAllocate
        '
        Me.cmdAllocate.Location = New System.Drawing.Point(308, 7)
        Me.cmdAllocate.Name = "cmdAllocate"
        Me.cmdAllocate.Size = New System.Drawing.Size(159, 23)
        Me.cmdAllocate.TabIndex = 2
        Me.cmdAllocate.Text = "Allocate to Periods"
        Me.cmdAllocate.UseVisualStyleBackColor = True
        '
        'lblBudget8
        '
        Me.lblBudget8.AutoSize = True
        Me.lblBudget8.Location = New System.Drawing.Point(192, 133)
        Me.lblBudget8.Name = "lblBudget8"
        Me.lblBudget8.Size = New System.Drawing.Size(47, 13)
        Me.lblBudget8.TabIndex = 22
        Me.lblBudget8.Text = "August:"
        '
        'nudBudget1
        '
        Me.nudBudget1.DecimalPlaces = 2
        Me.nudBudget1.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget1.Location = New System.Drawing.Point(77, 53)
        Me.nudBudget1.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget1.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget1.Name = "nudBudget1"
        Me.nudBudget1.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget1.TabIndex = 3
        Me.nudBudget1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget1.ThousandsSeparator = True
        '
        'lblBudget7
        '
        Me.lblBudget7.AutoSize = True
        Me.lblBudget7.Location = New System.Drawing.Point(192, 107)
        Me.lblBudget7.Name = "lblBudget7"
        Me.lblBudget7.Size = New System.Drawing.Size(29, 13)
        Me.lblBudget7.TabIndex = 21
        Me.lblBudget7.Text = "July:"
        '
        'nudBudget2
        '
        Me.nudBudget2.DecimalPlaces = 2
        Me.nudBudget2.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget2.Location = New System.Drawing.Point(77, 79)
        Me.nudBudget2.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget2.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget2.Name = "nudBudget2"
        Me.nudBudget2.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget2.TabIndex = 4
        Me.nudBudget2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget2.ThousandsSeparator = True
        '
        'lblBudget6
        '
        Me.lblBudget6.AutoSize = True
        Me.lblBudget6.Location = New System.Drawing.Point(192, 81)
        Me.lblBudget6.Name = "lblBudget6"
        Me.lblBudget6.Size = New System.Drawing.Size(34, 13)
        Me.lblBudget6.TabIndex = 20
        Me.lblBudget6.Text = "June:"
        '
        'nudBudget3
        '
        Me.nudBudget3.DecimalPlaces = 2
        Me.nudBudget3.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget3.Location = New System.Drawing.Point(77, 105)
        Me.nudBudget3.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget3.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget3.Name = "nudBudget3"
        Me.nudBudget3.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget3.TabIndex = 5
        Me.nudBudget3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget3.ThousandsSeparator = True
        '
        'lblBudget5
        '
        Me.lblBudget5.AutoSize = True
        Me.lblBudget5.Location = New System.Drawing.Point(192, 55)
        Me.lblBudget5.Name = "lblBudget5"
        Me.lblBudget5.Size = New System.Drawing.Size(31, 13)
        Me.lblBudget5.TabIndex = 19
        Me.lblBudget5.Text = "May:"
        '
        'nudBudget4
        '
        Me.nudBudget4.DecimalPlaces = 2
        Me.nudBudget4.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget4.Location = New System.Drawing.Point(77, 131)
        Me.nudBudget4.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget4.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget4.Name = "nudBudget4"
        Me.nudBudget4.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget4.TabIndex = 6
        Me.nudBudget4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget4.ThousandsSeparator = True
        '
        'lblBudget4
        '
        Me.lblBudget4.AutoSize = True
        Me.lblBudget4.Location = New System.Drawing.Point(3, 133)
        Me.lblBudget4.Name = "lblBudget4"
        Me.lblBudget4.Size = New System.Drawing.Size(34, 13)
        Me.lblBudget4.TabIndex = 18
        Me.lblBudget4.Text = "April:"
        '
        'nudBudget9
        '
        Me.nudBudget9.DecimalPlaces = 2
        Me.nudBudget9.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget9.Location = New System.Drawing.Point(452, 53)
        Me.nudBudget9.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget9.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget9.Name = "nudBudget9"
        Me.nudBudget9.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget9.TabIndex = 11
        Me.nudBudget9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget9.ThousandsSeparator = True
        '
        'lblBudget3
        '
        Me.lblBudget3.AutoSize = True
        Me.lblBudget3.Location = New System.Drawing.Point(3, 107)
        Me.lblBudget3.Name = "lblBudget3"
        Me.lblBudget3.Size = New System.Drawing.Size(42, 13)
        Me.lblBudget3.TabIndex = 17
        Me.lblBudget3.Text = "March:"
        '
        'nudBudget10
        '
        Me.nudBudget10.DecimalPlaces = 2
        Me.nudBudget10.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget10.Location = New System.Drawing.Point(452, 79)
        Me.nudBudget10.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget10.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget10.Name = "nudBudget10"
        Me.nudBudget10.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget10.TabIndex = 12
        Me.nudBudget10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget10.ThousandsSeparator = True
        '
        'lblBudget2
        '
        Me.lblBudget2.AutoSize = True
        Me.lblBudget2.Location = New System.Drawing.Point(3, 81)
        Me.lblBudget2.Name = "lblBudget2"
        Me.lblBudget2.Size = New System.Drawing.Size(55, 13)
        Me.lblBudget2.TabIndex = 16
        Me.lblBudget2.Text = "February:"
        '
        'nudBudget11
        '
        Me.nudBudget11.DecimalPlaces = 2
        Me.nudBudget11.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget11.Location = New System.Drawing.Point(452, 105)
        Me.nudBudget11.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget11.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget11.Name = "nudBudget11"
        Me.nudBudget11.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget11.TabIndex = 13
        Me.nudBudget11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget11.ThousandsSeparator = True
        '
        'nudBudget6
        '
        Me.nudBudget6.DecimalPlaces = 2
        Me.nudBudget6.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget6.Location = New System.Drawing.Point(263, 79)
        Me.nudBudget6.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget6.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget6.Name = "nudBudget6"
        Me.nudBudget6.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget6.TabIndex = 8
        Me.nudBudget6.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget6.ThousandsSeparator = True
        '
        'nudBudget12
        '
        Me.nudBudget12.DecimalPlaces = 2
        Me.nudBudget12.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget12.Location = New System.Drawing.Point(452, 131)
        Me.nudBudget12.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget12.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget12.Name = "nudBudget12"
        Me.nudBudget12.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget12.TabIndex = 14
        Me.nudBudget12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget12.ThousandsSeparator = True
        '
        'nudBudget7
        '
        Me.nudBudget7.DecimalPlaces = 2
        Me.nudBudget7.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget7.Location = New System.Drawing.Point(263, 105)
        Me.nudBudget7.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget7.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget7.Name = "nudBudget7"
        Me.nudBudget7.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget7.TabIndex = 9
        Me.nudBudget7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget7.ThousandsSeparator = True
        '
        'nudBudget8
        '
        Me.nudBudget8.DecimalPlaces = 2
        Me.nudBudget8.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget8.Location = New System.Drawing.Point(263, 131)
        Me.nudBudget8.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget8.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget8.Name = "nudBudget8"
        Me.nudBudget8.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget8.TabIndex = 10
        Me.nudBudget8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget8.ThousandsSeparator = True
        '
        'chkBudget
        '
        Me.chkBudget.AutoSize = True
        Me.chkBudget.Location = New System.Drawing.Point(13, 15)
        Me.chkBudget.Name = "chkBudget"
        Me.chkBudget.Size = New System.Drawing.Size(131, 17)
        Me.chkBudget.TabIndex = 0
        Me.chkBudget.Text = "Budget this Account"
        Me.chkBudget.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(27, 19)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(204, 13)
        Me.Label23.TabIndex = 0
        Me.Label23.Text = "Option Not Allowed for Account Type"
        '
        'tpgSecurity
        '
        Me.tpgSecurity.Controls.Add(Me.lblSecurityReq)
        Me.tpgSecurity.Controls.Add(Me.cmdRemoveAll)
        Me.tpgSecurity.Controls.Add(Me.cmdRemove)
        Me.tpgSecurity.Controls.Add(Me.cmdAddAll)
        Me.tpgSecurity.Controls.Add(Me.cmdAdd)
        Me.tpgSecurity.Controls.Add(Me.lblAllowed)
        Me.tpgSecurity.Controls.Add(Me.lstAllowed)
        Me.tpgSecurity.Controls.Add(Me.lblNoAccess)
        Me.tpgSecurity.Controls.Add(Me.lstNoAccess)
        Me.tpgSecurity.Controls.Add(Me.chkEnableSecurity)
        Me.tpgSecurity.Controls.Add(Me.pnlSecurityDisable)
        Me.tpgSecurity.Location = New System.Drawing.Point(4, 22)
        Me.tpgSecurity.Name = "tpgSecurity"
        Me.tpgSecurity.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSecurity.Size = New System.Drawing.Size(617, 244)
        Me.tpgSecurity.TabIndex = 5
        Me.tpgSecurity.Text = "Security"
        Me.tpgSecurity.UseVisualStyleBackColor = True
        '
        'cmdRemoveAll
        '
        Me.cmdRemoveAll.Enabled = False
        Me.cmdRemoveAll.Location = New System.Drawing.Point(204, 170)
        Me.cmdRemoveAll.Name = "cmdRemoveAll"
        Me.cmdRemoveAll.Size = New System.Drawing.Size(100, 23)
        Me.cmdRemoveAll.TabIndex = 5
        Me.cmdRemoveAll.Text = "<<--Remove All"
        Me.cmdRemoveAll.UseVisualStyleBackColor = True
        '
        'cmdRemove
        '
        Me.cmdRemove.Enabled = False
        Me.cmdRemove.Location = New System.Drawing.Point(204, 141)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(100, 23)
        Me.cmdRemove.TabIndex = 4
        Me.cmdRemove.Text = "<-- Remove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'cmdAddAll
        '
        Me.cmdAddAll.Enabled = False
        Me.cmdAddAll.Location = New System.Drawing.Point(204, 103)
        Me.cmdAddAll.Name = "cmdAddAll"
        Me.cmdAddAll.Size = New System.Drawing.Size(100, 23)
        Me.cmdAddAll.TabIndex = 3
        Me.cmdAddAll.Text = "Add All-->>"
        Me.cmdAddAll.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Enabled = False
        Me.cmdAdd.Location = New System.Drawing.Point(204, 75)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(100, 23)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "Add -->"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'lblAllowed
        '
        Me.lblAllowed.AutoSize = True
        Me.lblAllowed.Enabled = False
        Me.lblAllowed.Location = New System.Drawing.Point(313, 41)
        Me.lblAllowed.Name = "lblAllowed"
        Me.lblAllowed.Size = New System.Drawing.Size(146, 13)
        Me.lblAllowed.TabIndex = 7
        Me.lblAllowed.Text = "Allowed to Post in Account"
        '
        'lstAllowed
        '
        Me.lstAllowed.Enabled = False
        Me.lstAllowed.FormattingEnabled = True
        Me.lstAllowed.Location = New System.Drawing.Point(316, 57)
        Me.lstAllowed.Name = "lstAllowed"
        Me.lstAllowed.Size = New System.Drawing.Size(177, 160)
        Me.lstAllowed.Sorted = True
        Me.lstAllowed.TabIndex = 6
        '
        'lblNoAccess
        '
        Me.lblNoAccess.AutoSize = True
        Me.lblNoAccess.Enabled = False
        Me.lblNoAccess.Location = New System.Drawing.Point(13, 41)
        Me.lblNoAccess.Name = "lblNoAccess"
        Me.lblNoAccess.Size = New System.Drawing.Size(58, 13)
        Me.lblNoAccess.TabIndex = 9
        Me.lblNoAccess.Text = "No Access"
        '
        'lstNoAccess
        '
        Me.lstNoAccess.Enabled = False
        Me.lstNoAccess.FormattingEnabled = True
        Me.lstNoAccess.Location = New System.Drawing.Point(16, 57)
        Me.lstNoAccess.Name = "lstNoAccess"
        Me.lstNoAccess.Size = New System.Drawing.Size(177, 160)
        Me.lstNoAccess.Sorted = True
        Me.lstNoAccess.TabIndex = 1
        '
        'chkEnableSecurity
        '
        Me.chkEnableSecurity.AutoSize = True
        Me.chkEnableSecurity.Location = New System.Drawing.Point(16, 15)
        Me.chkEnableSecurity.Name = "chkEnableSecurity"
        Me.chkEnableSecurity.Size = New System.Drawing.Size(149, 17)
        Me.chkEnableSecurity.TabIndex = 0
        Me.chkEnableSecurity.Text = "Enable Account Security"
        Me.chkEnableSecurity.UseVisualStyleBackColor = True
        '
        'pnlSecurityDisable
        '
        Me.pnlSecurityDisable.Controls.Add(Me.Label15)
        Me.pnlSecurityDisable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSecurityDisable.Location = New System.Drawing.Point(3, 3)
        Me.pnlSecurityDisable.Name = "pnlSecurityDisable"
        Me.pnlSecurityDisable.Size = New System.Drawing.Size(611, 238)
        Me.pnlSecurityDisable.TabIndex = 13
        Me.pnlSecurityDisable.Visible = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(28, 13)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(204, 13)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "Option Not Allowed for Account Type"
        '
        'tpgOptionalFields
        '
        Me.tpgOptionalFields.Controls.Add(Me.txtField6)
        Me.tpgOptionalFields.Controls.Add(Me.txtField1)
        Me.tpgOptionalFields.Controls.Add(Me.lblField6)
        Me.tpgOptionalFields.Controls.Add(Me.lblField1)
        Me.tpgOptionalFields.Controls.Add(Me.txtField5)
        Me.tpgOptionalFields.Controls.Add(Me.lblField2)
        Me.tpgOptionalFields.Controls.Add(Me.lblField5)
        Me.tpgOptionalFields.Controls.Add(Me.txtField2)
        Me.tpgOptionalFields.Controls.Add(Me.txtField4)
        Me.tpgOptionalFields.Controls.Add(Me.lblField3)
        Me.tpgOptionalFields.Controls.Add(Me.lblField4)
        Me.tpgOptionalFields.Controls.Add(Me.txtField3)
        Me.tpgOptionalFields.Controls.Add(Me.pnlOptFieldsDisable)
        Me.tpgOptionalFields.Location = New System.Drawing.Point(4, 22)
        Me.tpgOptionalFields.Name = "tpgOptionalFields"
        Me.tpgOptionalFields.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgOptionalFields.Size = New System.Drawing.Size(617, 244)
        Me.tpgOptionalFields.TabIndex = 3
        Me.tpgOptionalFields.Text = "Optional Fields"
        Me.tpgOptionalFields.UseVisualStyleBackColor = True
        '
        'txtField6
        '
        Me.txtField6.Location = New System.Drawing.Point(132, 143)
        Me.txtField6.MaxLength = 50
        Me.txtField6.Name = "txtField6"
        Me.txtField6.Size = New System.Drawing.Size(260, 22)
        Me.txtField6.TabIndex = 5
        '
        'txtField1
        '
        Me.txtField1.Location = New System.Drawing.Point(132, 13)
        Me.txtField1.MaxLength = 50
        Me.txtField1.Name = "txtField1"
        Me.txtField1.Size = New System.Drawing.Size(260, 22)
        Me.txtField1.TabIndex = 0
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(12, 144)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 11
        Me.lblField6.Text = "Field 6:"
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(12, 14)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 6
        Me.lblField1.Text = "Field 1:"
        '
        'txtField5
        '
        Me.txtField5.Location = New System.Drawing.Point(132, 117)
        Me.txtField5.MaxLength = 50
        Me.txtField5.Name = "txtField5"
        Me.txtField5.Size = New System.Drawing.Size(260, 22)
        Me.txtField5.TabIndex = 4
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(12, 40)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 7
        Me.lblField2.Text = "Field 2:"
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(12, 118)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 10
        Me.lblField5.Text = "Field 5:"
        '
        'txtField2
        '
        Me.txtField2.Location = New System.Drawing.Point(132, 39)
        Me.txtField2.MaxLength = 50
        Me.txtField2.Name = "txtField2"
        Me.txtField2.Size = New System.Drawing.Size(260, 22)
        Me.txtField2.TabIndex = 1
        '
        'txtField4
        '
        Me.txtField4.Location = New System.Drawing.Point(132, 91)
        Me.txtField4.MaxLength = 50
        Me.txtField4.Name = "txtField4"
        Me.txtField4.Size = New System.Drawing.Size(260, 22)
        Me.txtField4.TabIndex = 3
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(11, 66)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 8
        Me.lblField3.Text = "Field 3:"
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(12, 92)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 9
        Me.lblField4.Text = "Field 4:"
        '
        'txtField3
        '
        Me.txtField3.Location = New System.Drawing.Point(132, 65)
        Me.txtField3.MaxLength = 50
        Me.txtField3.Name = "txtField3"
        Me.txtField3.Size = New System.Drawing.Size(260, 22)
        Me.txtField3.TabIndex = 2
        '
        'pnlOptFieldsDisable
        '
        Me.pnlOptFieldsDisable.Controls.Add(Me.Label4)
        Me.pnlOptFieldsDisable.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOptFieldsDisable.Location = New System.Drawing.Point(3, 3)
        Me.pnlOptFieldsDisable.Name = "pnlOptFieldsDisable"
        Me.pnlOptFieldsDisable.Size = New System.Drawing.Size(611, 238)
        Me.pnlOptFieldsDisable.TabIndex = 12
        Me.pnlOptFieldsDisable.Visible = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(29, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(204, 13)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Option Not Allowed for Account Type"
        '
        'tpgHistorical
        '
        Me.tpgHistorical.Controls.Add(Me.lvwHistory)
        Me.tpgHistorical.Controls.Add(Me.Label14)
        Me.tpgHistorical.Location = New System.Drawing.Point(4, 22)
        Me.tpgHistorical.Name = "tpgHistorical"
        Me.tpgHistorical.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgHistorical.Size = New System.Drawing.Size(617, 244)
        Me.tpgHistorical.TabIndex = 4
        Me.tpgHistorical.Text = "Historical"
        Me.tpgHistorical.UseVisualStyleBackColor = True
        '
        'lvwHistory
        '
        Me.lvwHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lvwHistory.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lvwHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwHistory.Location = New System.Drawing.Point(3, 46)
        Me.lvwHistory.MultiSelect = False
        Me.lvwHistory.Name = "lvwHistory"
        Me.lvwHistory.Size = New System.Drawing.Size(611, 195)
        Me.lvwHistory.TabIndex = 1
        Me.lvwHistory.UseCompatibleStateImageBehavior = False
        Me.lvwHistory.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Fiscal Year"
        Me.ColumnHeader1.Width = 70
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Account"
        Me.ColumnHeader2.Width = 70
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 155
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Open Balance"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 96
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Closing Balance"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 96
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 12)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(375, 13)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "This account has the following historical information associated with it:"
        '
        'tpgFiles
        '
        Me.tpgFiles.Controls.Add(Me.lvwFiles)
        Me.tpgFiles.Controls.Add(Me.tbarFiles)
        Me.tpgFiles.Location = New System.Drawing.Point(4, 22)
        Me.tpgFiles.Name = "tpgFiles"
        Me.tpgFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgFiles.Size = New System.Drawing.Size(617, 244)
        Me.tpgFiles.TabIndex = 6
        Me.tpgFiles.Text = "Files"
        Me.tpgFiles.UseVisualStyleBackColor = True
        '
        'lvwFiles
        '
        Me.lvwFiles.AllowDrop = True
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.clhSize, Me.ColumnHeader13})
        Me.lvwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFiles.HideSelection = False
        Me.lvwFiles.Location = New System.Drawing.Point(3, 28)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Size = New System.Drawing.Size(611, 213)
        Me.lvwFiles.SmallImageList = Me.imgFiles
        Me.lvwFiles.TabIndex = 3
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Name"
        Me.ColumnHeader10.Width = 175
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Date Modified"
        Me.ColumnHeader11.Width = 140
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Type"
        Me.ColumnHeader12.Width = 90
        '
        'clhSize
        '
        Me.clhSize.Text = "Size"
        Me.clhSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhSize.Width = 80
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "User"
        Me.ColumnHeader13.Width = 90
        '
        'imgFiles
        '
        Me.imgFiles.ImageStream = CType(resources.GetObject("imgFiles.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgFiles.TransparentColor = System.Drawing.Color.Transparent
        Me.imgFiles.Images.SetKeyName(0, "Document.png")
        Me.imgFiles.Images.SetKeyName(1, "Document Security.png")
        '
        'tbarFiles
        '
        Me.tbarFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.tbarFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFAdd, Me.ToolStripSeparator2, Me.btnFExtract, Me.btnFEject, Me.ToolStripSeparator3, Me.btnFDelete, Me.ToolStripSeparator4, Me.btnFEncryption, Me.lblFPassword, Me.txtFPassword})
        Me.tbarFiles.Location = New System.Drawing.Point(3, 3)
        Me.tbarFiles.Name = "tbarFiles"
        Me.tbarFiles.Size = New System.Drawing.Size(611, 25)
        Me.tbarFiles.TabIndex = 2
        Me.tbarFiles.Text = "ToolStrip2"
        '
        'btnFAdd
        '
        Me.btnFAdd.Image = My.Resources.Resources.Add
        Me.btnFAdd.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFAdd.Name = "btnFAdd"
        Me.btnFAdd.Size = New System.Drawing.Size(49, 22)
        Me.btnFAdd.Text = "Add"
        Me.btnFAdd.ToolTipText = "Add Files"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'btnFExtract
        '
        Me.btnFExtract.Image = My.Resources.Resources.Arrow_Up
        Me.btnFExtract.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFExtract.Name = "btnFExtract"
        Me.btnFExtract.Size = New System.Drawing.Size(62, 22)
        Me.btnFExtract.Text = "Extract"
        Me.btnFExtract.ToolTipText = "Extract Files"
        '
        'btnFEject
        '
        Me.btnFEject.Image = My.Resources.Resources.Export
        Me.btnFEject.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEject.Name = "btnFEject"
        Me.btnFEject.Size = New System.Drawing.Size(52, 22)
        Me.btnFEject.Text = "Eject"
        Me.btnFEject.ToolTipText = "Extract & Delete"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnFDelete
        '
        Me.btnFDelete.Image = My.Resources.Resources.Delete
        Me.btnFDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFDelete.Name = "btnFDelete"
        Me.btnFDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnFDelete.Text = "Delete"
        Me.btnFDelete.ToolTipText = "Delete Files"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnFEncryption
        '
        Me.btnFEncryption.CheckOnClick = True
        Me.btnFEncryption.Image = My.Resources.Resources.Symbol_Security
        Me.btnFEncryption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEncryption.Name = "btnFEncryption"
        Me.btnFEncryption.Size = New System.Drawing.Size(84, 22)
        Me.btnFEncryption.Text = "Encryption"
        Me.btnFEncryption.ToolTipText = "Use 256bit AES Encryption"
        '
        'lblFPassword
        '
        Me.lblFPassword.Name = "lblFPassword"
        Me.lblFPassword.Size = New System.Drawing.Size(60, 22)
        Me.lblFPassword.Text = "Password:"
        Me.lblFPassword.Visible = False
        '
        'txtFPassword
        '
        Me.txtFPassword.Name = "txtFPassword"
        Me.txtFPassword.Size = New System.Drawing.Size(100, 25)
        Me.txtFPassword.Visible = False
        '
        'cmdAddAnother
        '
        Me.cmdAddAnother.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddAnother.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdAddAnother.Enabled = False
        Me.cmdAddAnother.Location = New System.Drawing.Point(402, 352)
        Me.cmdAddAnother.Name = "cmdAddAnother"
        Me.cmdAddAnother.Size = New System.Drawing.Size(74, 23)
        Me.cmdAddAnother.TabIndex = 7
        Me.cmdAddAnother.Text = "Add Another"
        Me.cmdAddAnother.Visible = False
        '
        'cmdBuild
        '
        Me.cmdBuild.Location = New System.Drawing.Point(243, 17)
        Me.cmdBuild.Name = "cmdBuild"
        Me.cmdBuild.Size = New System.Drawing.Size(53, 20)
        Me.cmdBuild.TabIndex = 1
        Me.cmdBuild.Text = "Build"
        Me.cmdBuild.UseVisualStyleBackColor = True
        '
        'cmdNext
        '
        Me.cmdNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdNext.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.cmdNext.Image = My.Resources.Resources.Navigation_1_Right_Black
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNext.Location = New System.Drawing.Point(321, 352)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 6
        Me.cmdNext.Text = "Next"
        Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.UseVisualStyleBackColor = True
        Me.cmdNext.Visible = False
        '
        'cmdPrevious
        '
        Me.cmdPrevious.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdPrevious.DialogResult = System.Windows.Forms.DialogResult.No
        Me.cmdPrevious.Image = My.Resources.Resources.Navigation_1_Left_Black
        Me.cmdPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrevious.Location = New System.Drawing.Point(240, 352)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrevious.TabIndex = 5
        Me.cmdPrevious.Text = "Previous"
        Me.cmdPrevious.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPrevious.UseVisualStyleBackColor = True
        Me.cmdPrevious.Visible = False
        '
        'fbdFolders
        '
        Me.fbdFolders.Description = "Please select location to save extracted files:"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files|*.*"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Select File to Add..."
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 30
        Me.PictureBox2.TabStop = False
        '
        'lblDescReq
        '
        Me.lblDescReq.AutoSize = True
        Me.lblDescReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescReq.ForeColor = System.Drawing.Color.Red
        Me.lblDescReq.Location = New System.Drawing.Point(73, 47)
        Me.lblDescReq.Name = "lblDescReq"
        Me.lblDescReq.Size = New System.Drawing.Size(12, 13)
        Me.lblDescReq.TabIndex = 32
        Me.lblDescReq.Text = "*"
        Me.lblDescReq.Visible = False
        '
        'lblRequired
        '
        Me.lblRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequired.AutoSize = True
        Me.lblRequired.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.lblRequired.Location = New System.Drawing.Point(575, 9)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Size = New System.Drawing.Size(62, 13)
        Me.lblRequired.TabIndex = 34
        Me.lblRequired.Text = "* Required"
        Me.lblRequired.Visible = False
        '
        'lblAccClassReq
        '
        Me.lblAccClassReq.AutoSize = True
        Me.lblAccClassReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccClassReq.ForeColor = System.Drawing.Color.Red
        Me.lblAccClassReq.Location = New System.Drawing.Point(12, 173)
        Me.lblAccClassReq.Name = "lblAccClassReq"
        Me.lblAccClassReq.Size = New System.Drawing.Size(12, 13)
        Me.lblAccClassReq.TabIndex = 34
        Me.lblAccClassReq.Text = "*"
        Me.lblAccClassReq.Visible = False
        '
        'lblAccTypeReq
        '
        Me.lblAccTypeReq.AutoSize = True
        Me.lblAccTypeReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccTypeReq.ForeColor = System.Drawing.Color.Red
        Me.lblAccTypeReq.Location = New System.Drawing.Point(2, 23)
        Me.lblAccTypeReq.Name = "lblAccTypeReq"
        Me.lblAccTypeReq.Size = New System.Drawing.Size(12, 13)
        Me.lblAccTypeReq.TabIndex = 34
        Me.lblAccTypeReq.Text = "*"
        Me.lblAccTypeReq.Visible = False
        '
        'lblSecurityReq
        '
        Me.lblSecurityReq.AutoSize = True
        Me.lblSecurityReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSecurityReq.ForeColor = System.Drawing.Color.Red
        Me.lblSecurityReq.Location = New System.Drawing.Point(302, 41)
        Me.lblSecurityReq.Name = "lblSecurityReq"
        Me.lblSecurityReq.Size = New System.Drawing.Size(12, 13)
        Me.lblSecurityReq.TabIndex = 36
        Me.lblSecurityReq.Text = "*"
        Me.lblSecurityReq.Visible = False
        '
        'lblReconReq1
        '
        Me.lblReconReq1.AutoSize = True
        Me.lblReconReq1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReconReq1.ForeColor = System.Drawing.Color.Red
        Me.lblReconReq1.Location = New System.Drawing.Point(3, 24)
        Me.lblReconReq1.Name = "lblReconReq1"
        Me.lblReconReq1.Size = New System.Drawing.Size(12, 13)
        Me.lblReconReq1.TabIndex = 34
        Me.lblReconReq1.Text = "*"
        Me.lblReconReq1.Visible = False
        '
        'lblReconReq2
        '
        Me.lblReconReq2.AutoSize = True
        Me.lblReconReq2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReconReq2.ForeColor = System.Drawing.Color.Red
        Me.lblReconReq2.Location = New System.Drawing.Point(3, 50)
        Me.lblReconReq2.Name = "lblReconReq2"
        Me.lblReconReq2.Size = New System.Drawing.Size(12, 13)
        Me.lblReconReq2.TabIndex = 35
        Me.lblReconReq2.Text = "*"
        Me.lblReconReq2.Visible = False
        '
        'lblBudgetReq
        '
        Me.lblBudgetReq.AutoSize = True
        Me.lblBudgetReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBudgetReq.ForeColor = System.Drawing.Color.Red
        Me.lblBudgetReq.Location = New System.Drawing.Point(2, 12)
        Me.lblBudgetReq.Name = "lblBudgetReq"
        Me.lblBudgetReq.Size = New System.Drawing.Size(12, 13)
        Me.lblBudgetReq.TabIndex = 34
        Me.lblBudgetReq.Text = "*"
        Me.lblBudgetReq.Visible = False
        '
        'frmAccount
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(649, 390)
        Me.Controls.Add(Me.lblRequired)
        Me.Controls.Add(Me.lblDescReq)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdBuild)
        Me.Controls.Add(Me.nudAcctNumber)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.cmdAddAnother)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccount"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Account"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.nudAcctNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tpgAccount.ResumeLayout(False)
        Me.tpgAccount.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudOpenBalance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgReconciliation.ResumeLayout(False)
        Me.pnlRecon.ResumeLayout(False)
        Me.pnlRecon.PerformLayout()
        Me.pnlReconInner.ResumeLayout(False)
        Me.pnlReconInner.PerformLayout()
        Me.pnlReconDisable.ResumeLayout(False)
        Me.pnlReconDisable.PerformLayout()
        Me.tpgBudget.ResumeLayout(False)
        Me.pnlBudgetDisable.ResumeLayout(False)
        Me.pnlBudgetDisable.PerformLayout()
        Me.pnlBudget.ResumeLayout(False)
        Me.pnlBudget.PerformLayout()
        Me.pnlBudgetInner.ResumeLayout(False)
        Me.pnlBudgetInner.PerformLayout()
        CType(Me.nudBudget5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotalBudget, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget9, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget10, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget11, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget12, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget8, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgSecurity.ResumeLayout(False)
        Me.tpgSecurity.PerformLayout()
        Me.pnlSecurityDisable.ResumeLayout(False)
        Me.pnlSecurityDisable.PerformLayout()
        Me.tpgOptionalFields.ResumeLayout(False)
        Me.tpgOptionalFields.PerformLayout()
        Me.pnlOptFieldsDisable.ResumeLayout(False)
        Me.pnlOptFieldsDisable.PerformLayout()
        Me.tpgHistorical.ResumeLayout(False)
        Me.tpgHistorical.PerformLayout()
        Me.tpgFiles.ResumeLayout(False)
        Me.tpgFiles.PerformLayout()
        Me.tbarFiles.ResumeLayout(False)
        Me.tbarFiles.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
