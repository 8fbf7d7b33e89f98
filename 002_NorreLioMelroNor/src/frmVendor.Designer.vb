<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVendor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVendor))
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mskCell = New System.Windows.Forms.MaskedTextBox()
        Me.TextBox10 = New System.Windows.Forms.TextBox()
        Me.txtEmail = New System.Windows.Forms.TextBox()
        Me.txtFax = New System.Windows.Forms.TextBox()
        Me.txtPhone = New System.Windows.Forms.TextBox()
        Me.TextBox6 = New System.Windows.Forms.TextBox()
        Me.TextBox5 = New System.Windows.Forms.TextBox()
        Me.TextBox4 = New System.Windows.Forms.TextBox()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtVendorName = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TextBox11 = New System.Windows.Forms.TextBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nudNetDays = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nudDiscDays = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nudDiscPct = New System.Windows.Forms.NumericUpDown()
        Me.lblDelMethod = New System.Windows.Forms.Label()
        Me.cboDelMethod = New System.Windows.Forms.ComboBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblTypeReq = New System.Windows.Forms.Label()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.optTypeExpense = New System.Windows.Forms.RadioButton()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.optTypeInventory = New System.Windows.Forms.RadioButton()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblCellReq = New System.Windows.Forms.Label()
        Me.btnLocation = New System.Windows.Forms.Button()
        Me.dtpSince = New System.Windows.Forms.DateTimePicker()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lblLastUpdated = New System.Windows.Forms.Label()
        Me.txtContact = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lblTaxReq = New System.Windows.Forms.Label()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lstExempt = New System.Windows.Forms.ListBox()
        Me.cboTaxCodeHidden = New System.Windows.Forms.ComboBox()
        Me.cboTaxCode = New System.Windows.Forms.ComboBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.tpgHistory = New System.Windows.Forms.TabPage()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.lvwHistory = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdDeleteHistory = New System.Windows.Forms.Button()
        Me.cmdAddHistory = New System.Windows.Forms.Button()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.nudHistoryAmount = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.dtpHistoryDate = New System.Windows.Forms.DateTimePicker()
        Me.txtHistoryInvNumber = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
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
        Me.tpgTrends = New System.Windows.Forms.TabPage()
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart()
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
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdOutlook = New System.Windows.Forms.Button()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdAddAnother = New System.Windows.Forms.Button()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.lblNameReq = New System.Windows.Forms.Label()
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudNetDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscPct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tpgHistory.SuspendLayout()
        CType(Me.nudHistoryAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage4.SuspendLayout()
        Me.tpgTrends.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgFiles.SuspendLayout()
        Me.tbarFiles.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(328, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Fax:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(328, 21)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(43, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Phone:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(15, 47)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(49, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Street 1:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 73)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 13)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Street 2:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 99)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(29, 13)
        Me.Label7.TabIndex = 16
        Me.Label7.Text = "City:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 125)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(53, 13)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Province:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 151)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 13)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Postal:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(328, 125)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(29, 13)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "VAT:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(328, 99)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Email:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(328, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(29, 13)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Cell:"
        '
        'mskCell
        '
        Me.mskCell.Location = New System.Drawing.Point(388, 44)
        Me.mskCell.Mask = "(999) 000-0000"
        Me.mskCell.Name = "mskCell"
        Me.mskCell.Size = New System.Drawing.Size(215, 22)
        Me.mskCell.TabIndex = 7
        Me.mskCell.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'TextBox10
        '
        Me.TextBox10.Location = New System.Drawing.Point(388, 122)
        Me.TextBox10.MaxLength = 50
        Me.TextBox10.Name = "TextBox10"
        Me.TextBox10.Size = New System.Drawing.Size(215, 22)
        Me.TextBox10.TabIndex = 10
        '
        'txtEmail
        '
        Me.txtEmail.Location = New System.Drawing.Point(388, 96)
        Me.txtEmail.MaxLength = 50
        Me.txtEmail.Name = "txtEmail"
        Me.txtEmail.Size = New System.Drawing.Size(215, 22)
        Me.txtEmail.TabIndex = 9
        '
        'txtFax
        '
        Me.txtFax.Location = New System.Drawing.Point(388, 70)
        Me.txtFax.MaxLength = 50
        Me.txtFax.Name = "txtFax"
        Me.txtFax.Size = New System.Drawing.Size(215, 22)
        Me.txtFax.TabIndex = 8
        '
        'txtPhone
        '
        Me.txtPhone.Location = New System.Drawing.Point(388, 18)
        Me.txtPhone.MaxLength = 50
        Me.txtPhone.Name = "txtPhone"
        Me.txtPhone.Size = New System.Drawing.Size(215, 22)
        Me.txtPhone.TabIndex = 6
        '
        'TextBox6
        '
        Me.TextBox6.Location = New System.Drawing.Point(90, 148)
        Me.TextBox6.MaxLength = 20
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(82, 22)
        Me.TextBox6.TabIndex = 5
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(90, 122)
        Me.TextBox5.MaxLength = 50
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(205, 22)
        Me.TextBox5.TabIndex = 4
        '
        'TextBox4
        '
        Me.TextBox4.Location = New System.Drawing.Point(90, 96)
        Me.TextBox4.MaxLength = 50
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(205, 22)
        Me.TextBox4.TabIndex = 3
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(90, 70)
        Me.TextBox3.MaxLength = 100
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(205, 22)
        Me.TextBox3.TabIndex = 2
        '
        'TextBox2
        '
        Me.TextBox2.Location = New System.Drawing.Point(90, 44)
        Me.TextBox2.MaxLength = 100
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(205, 22)
        Me.TextBox2.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(85, 22)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(39, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Name:"
        '
        'txtVendorName
        '
        Me.txtVendorName.Location = New System.Drawing.Point(129, 19)
        Me.txtVendorName.MaxLength = 50
        Me.txtVendorName.Name = "txtVendorName"
        Me.txtVendorName.Size = New System.Drawing.Size(322, 22)
        Me.txtVendorName.TabIndex = 0
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(328, 151)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 13)
        Me.Label12.TabIndex = 26
        Me.Label12.Text = "Reg No:"
        '
        'TextBox11
        '
        Me.TextBox11.Location = New System.Drawing.Point(388, 148)
        Me.TextBox11.MaxLength = 50
        Me.TextBox11.Name = "TextBox11"
        Me.TextBox11.Size = New System.Drawing.Size(215, 22)
        Me.TextBox11.TabIndex = 11
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 332)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(106, 17)
        Me.chkInactive.TabIndex = 2
        Me.chkInactive.Text = "Inactive Vendor"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.nudNetDays)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.nudDiscDays)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.nudDiscPct)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 15)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(510, 53)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Payment Terms"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(410, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "days."
        '
        'nudNetDays
        '
        Me.nudNetDays.Location = New System.Drawing.Point(356, 19)
        Me.nudNetDays.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudNetDays.Name = "nudNetDays"
        Me.nudNetDays.Size = New System.Drawing.Size(48, 22)
        Me.nudNetDays.TabIndex = 4
        Me.nudNetDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNetDays.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(266, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 13)
        Me.Label14.TabIndex = 3
        Me.Label14.Text = "days. Net due in"
        '
        'nudDiscDays
        '
        Me.nudDiscDays.Location = New System.Drawing.Point(212, 19)
        Me.nudDiscDays.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.nudDiscDays.Name = "nudDiscDays"
        Me.nudDiscDays.Size = New System.Drawing.Size(48, 22)
        Me.nudDiscDays.TabIndex = 2
        Me.nudDiscDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDiscDays.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(99, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 13)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "% discount if paid in"
        '
        'nudDiscPct
        '
        Me.nudDiscPct.DecimalPlaces = 2
        Me.nudDiscPct.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudDiscPct.Location = New System.Drawing.Point(25, 19)
        Me.nudDiscPct.Name = "nudDiscPct"
        Me.nudDiscPct.Size = New System.Drawing.Size(68, 22)
        Me.nudDiscPct.TabIndex = 0
        Me.nudDiscPct.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblDelMethod
        '
        Me.lblDelMethod.AutoSize = True
        Me.lblDelMethod.Location = New System.Drawing.Point(108, 25)
        Me.lblDelMethod.Name = "lblDelMethod"
        Me.lblDelMethod.Size = New System.Drawing.Size(170, 13)
        Me.lblDelMethod.TabIndex = 1
        Me.lblDelMethod.Text = "Purchase Orders for this vendor"
        '
        'cboDelMethod
        '
        Me.cboDelMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelMethod.FormattingEnabled = True
        Me.cboDelMethod.Items.AddRange(New Object() {"Print", "E-Mail"})
        Me.cboDelMethod.Location = New System.Drawing.Point(23, 22)
        Me.cboDelMethod.Name = "cboDelMethod"
        Me.cboDelMethod.Size = New System.Drawing.Size(79, 21)
        Me.cboDelMethod.TabIndex = 0
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblDelMethod)
        Me.GroupBox2.Controls.Add(Me.cboDelMethod)
        Me.GroupBox2.Location = New System.Drawing.Point(14, 74)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(509, 57)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Order Method"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblTypeReq)
        Me.GroupBox4.Controls.Add(Me.cmdFind1)
        Me.GroupBox4.Controls.Add(Me.optTypeExpense)
        Me.GroupBox4.Controls.Add(Me.txtDesc1)
        Me.GroupBox4.Controls.Add(Me.txtAcct1)
        Me.GroupBox4.Controls.Add(Me.optTypeInventory)
        Me.GroupBox4.Location = New System.Drawing.Point(14, 137)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(509, 46)
        Me.GroupBox4.TabIndex = 2
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Vendor Type"
        '
        'lblTypeReq
        '
        Me.lblTypeReq.AutoSize = True
        Me.lblTypeReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTypeReq.ForeColor = System.Drawing.Color.Red
        Me.lblTypeReq.Location = New System.Drawing.Point(471, 16)
        Me.lblTypeReq.Name = "lblTypeReq"
        Me.lblTypeReq.Size = New System.Drawing.Size(12, 13)
        Me.lblTypeReq.TabIndex = 37
        Me.lblTypeReq.Text = "*"
        Me.lblTypeReq.Visible = False
        '
        'cmdFind1
        '
        Me.cmdFind1.Enabled = False
        Me.cmdFind1.Image = My.Resources.Resources.Symbol_Find
        Me.cmdFind1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind1.Location = New System.Drawing.Point(430, 18)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind1.TabIndex = 4
        Me.cmdFind1.UseVisualStyleBackColor = True
        '
        'optTypeExpense
        '
        Me.optTypeExpense.AutoSize = True
        Me.optTypeExpense.Location = New System.Drawing.Point(103, 19)
        Me.optTypeExpense.Name = "optTypeExpense"
        Me.optTypeExpense.Size = New System.Drawing.Size(70, 17)
        Me.optTypeExpense.TabIndex = 1
        Me.optTypeExpense.Text = "Expense:"
        Me.optTypeExpense.UseVisualStyleBackColor = True
        '
        'txtDesc1
        '
        Me.txtDesc1.Location = New System.Drawing.Point(250, 18)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.ReadOnly = True
        Me.txtDesc1.Size = New System.Drawing.Size(170, 22)
        Me.txtDesc1.TabIndex = 3
        Me.txtDesc1.TabStop = False
        '
        'txtAcct1
        '
        Me.txtAcct1.Location = New System.Drawing.Point(177, 18)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.ReadOnly = True
        Me.txtAcct1.Size = New System.Drawing.Size(67, 22)
        Me.txtAcct1.TabIndex = 2
        Me.txtAcct1.TabStop = False
        '
        'optTypeInventory
        '
        Me.optTypeInventory.AutoSize = True
        Me.optTypeInventory.Checked = True
        Me.optTypeInventory.Location = New System.Drawing.Point(12, 19)
        Me.optTypeInventory.Name = "optTypeInventory"
        Me.optTypeInventory.Size = New System.Drawing.Size(73, 17)
        Me.optTypeInventory.TabIndex = 0
        Me.optTypeInventory.TabStop = True
        Me.optTypeInventory.Text = "Inventory"
        Me.optTypeInventory.UseVisualStyleBackColor = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.Enabled = False
        Me.cmdOk.Location = New System.Drawing.Point(483, 326)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 7
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(564, 326)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 8
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.tpgHistory)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.tpgTrends)
        Me.TabControl1.Controls.Add(Me.tpgFiles)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Location = New System.Drawing.Point(10, 66)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(13, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(627, 254)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lblCellReq)
        Me.TabPage1.Controls.Add(Me.btnLocation)
        Me.TabPage1.Controls.Add(Me.dtpSince)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.lblLastUpdated)
        Me.TabPage1.Controls.Add(Me.txtContact)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.Label16)
        Me.TabPage1.Controls.Add(Me.TextBox2)
        Me.TabPage1.Controls.Add(Me.TextBox3)
        Me.TabPage1.Controls.Add(Me.TextBox4)
        Me.TabPage1.Controls.Add(Me.TextBox5)
        Me.TabPage1.Controls.Add(Me.TextBox6)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.TextBox11)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtPhone)
        Me.TabPage1.Controls.Add(Me.mskCell)
        Me.TabPage1.Controls.Add(Me.txtFax)
        Me.TabPage1.Controls.Add(Me.TextBox10)
        Me.TabPage1.Controls.Add(Me.txtEmail)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(619, 228)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Vendor Information"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lblCellReq
        '
        Me.lblCellReq.AutoSize = True
        Me.lblCellReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCellReq.ForeColor = System.Drawing.Color.Red
        Me.lblCellReq.Location = New System.Drawing.Point(319, 47)
        Me.lblCellReq.Name = "lblCellReq"
        Me.lblCellReq.Size = New System.Drawing.Size(12, 13)
        Me.lblCellReq.TabIndex = 36
        Me.lblCellReq.Text = "*"
        Me.lblCellReq.Visible = False
        '
        'btnLocation
        '
        Me.btnLocation.Enabled = False
        Me.btnLocation.Image = My.Resources.Resources.Location
        Me.btnLocation.Location = New System.Drawing.Point(301, 94)
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(22, 23)
        Me.btnLocation.TabIndex = 34
        Me.btnLocation.UseVisualStyleBackColor = True
        '
        'dtpSince
        '
        Me.dtpSince.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dtpSince.Location = New System.Drawing.Point(378, 198)
        Me.dtpSince.Name = "dtpSince"
        Me.dtpSince.Size = New System.Drawing.Size(215, 22)
        Me.dtpSince.TabIndex = 12
        Me.dtpSince.Value = New Date(2007, 10, 16, 0, 0, 0, 0)
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(291, 201)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(78, 13)
        Me.Label20.TabIndex = 27
        Me.Label20.Text = "Vendor Since:"
        '
        'lblLastUpdated
        '
        Me.lblLastUpdated.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblLastUpdated.AutoSize = True
        Me.lblLastUpdated.Location = New System.Drawing.Point(95, 201)
        Me.lblLastUpdated.Name = "lblLastUpdated"
        Me.lblLastUpdated.Size = New System.Drawing.Size(46, 13)
        Me.lblLastUpdated.TabIndex = 20
        Me.lblLastUpdated.Text = "Label21"
        '
        'txtContact
        '
        Me.txtContact.Location = New System.Drawing.Point(90, 18)
        Me.txtContact.MaxLength = 100
        Me.txtContact.Name = "txtContact"
        Me.txtContact.Size = New System.Drawing.Size(205, 22)
        Me.txtContact.TabIndex = 0
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(15, 201)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(78, 13)
        Me.Label19.TabIndex = 19
        Me.Label19.Text = "Last Updated:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(15, 21)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(50, 13)
        Me.Label16.TabIndex = 13
        Me.Label16.Text = "Contact:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Controls.Add(Me.GroupBox4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(619, 228)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Settings"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblTaxReq)
        Me.TabPage3.Controls.Add(Me.cmdRemove)
        Me.TabPage3.Controls.Add(Me.cmdAdd)
        Me.TabPage3.Controls.Add(Me.Label18)
        Me.TabPage3.Controls.Add(Me.lstExempt)
        Me.TabPage3.Controls.Add(Me.cboTaxCodeHidden)
        Me.TabPage3.Controls.Add(Me.cboTaxCode)
        Me.TabPage3.Controls.Add(Me.Label17)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(619, 228)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Taxes"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lblTaxReq
        '
        Me.lblTaxReq.AutoSize = True
        Me.lblTaxReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTaxReq.ForeColor = System.Drawing.Color.Red
        Me.lblTaxReq.Location = New System.Drawing.Point(8, 18)
        Me.lblTaxReq.Name = "lblTaxReq"
        Me.lblTaxReq.Size = New System.Drawing.Size(12, 13)
        Me.lblTaxReq.TabIndex = 33
        Me.lblTaxReq.Text = "*"
        Me.lblTaxReq.Visible = False
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(242, 81)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(61, 23)
        Me.cmdRemove.TabIndex = 4
        Me.cmdRemove.Text = "Remove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(242, 52)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(61, 23)
        Me.cmdAdd.TabIndex = 3
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(17, 53)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(69, 13)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "Exemptions:"
        '
        'lstExempt
        '
        Me.lstExempt.FormattingEnabled = True
        Me.lstExempt.Location = New System.Drawing.Point(116, 53)
        Me.lstExempt.Name = "lstExempt"
        Me.lstExempt.Size = New System.Drawing.Size(120, 95)
        Me.lstExempt.TabIndex = 2
        '
        'cboTaxCodeHidden
        '
        Me.cboTaxCodeHidden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxCodeHidden.FormattingEnabled = True
        Me.cboTaxCodeHidden.Location = New System.Drawing.Point(362, 15)
        Me.cboTaxCodeHidden.Name = "cboTaxCodeHidden"
        Me.cboTaxCodeHidden.Size = New System.Drawing.Size(149, 21)
        Me.cboTaxCodeHidden.TabIndex = 1
        Me.cboTaxCodeHidden.Visible = False
        '
        'cboTaxCode
        '
        Me.cboTaxCode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxCode.FormattingEnabled = True
        Me.cboTaxCode.Location = New System.Drawing.Point(116, 15)
        Me.cboTaxCode.Name = "cboTaxCode"
        Me.cboTaxCode.Size = New System.Drawing.Size(240, 21)
        Me.cboTaxCode.TabIndex = 0
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(17, 18)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(97, 13)
        Me.Label17.TabIndex = 5
        Me.Label17.Text = "Default Tax Code:"
        '
        'tpgHistory
        '
        Me.tpgHistory.Controls.Add(Me.lblTotal)
        Me.tpgHistory.Controls.Add(Me.Label24)
        Me.tpgHistory.Controls.Add(Me.Label60)
        Me.tpgHistory.Controls.Add(Me.lvwHistory)
        Me.tpgHistory.Controls.Add(Me.cmdDeleteHistory)
        Me.tpgHistory.Controls.Add(Me.cmdAddHistory)
        Me.tpgHistory.Controls.Add(Me.Label21)
        Me.tpgHistory.Controls.Add(Me.nudHistoryAmount)
        Me.tpgHistory.Controls.Add(Me.Label22)
        Me.tpgHistory.Controls.Add(Me.dtpHistoryDate)
        Me.tpgHistory.Controls.Add(Me.txtHistoryInvNumber)
        Me.tpgHistory.Controls.Add(Me.Label23)
        Me.tpgHistory.Location = New System.Drawing.Point(4, 22)
        Me.tpgHistory.Name = "tpgHistory"
        Me.tpgHistory.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgHistory.Size = New System.Drawing.Size(619, 228)
        Me.tpgHistory.TabIndex = 5
        Me.tpgHistory.Text = "History"
        Me.tpgHistory.UseVisualStyleBackColor = True
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(462, 191)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(116, 21)
        Me.lblTotal.TabIndex = 11
        Me.lblTotal.Text = "0.00"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(416, 191)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(36, 13)
        Me.Label24.TabIndex = 10
        Me.Label24.Text = "Total:"
        '
        'Label60
        '
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label60.Location = New System.Drawing.Point(3, 168)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(242, 41)
        Me.Label60.TabIndex = 9
        Me.Label60.Text = "This form is for entering historical invoices only. Once saved, they cannot be vi" & _
            "ewed or changed."
        '
        'lvwHistory
        '
        Me.lvwHistory.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwHistory.FullRowSelect = True
        Me.lvwHistory.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwHistory.HideSelection = False
        Me.lvwHistory.Location = New System.Drawing.Point(254, 14)
        Me.lvwHistory.MultiSelect = False
        Me.lvwHistory.Name = "lvwHistory"
        Me.lvwHistory.ShowGroups = False
        Me.lvwHistory.Size = New System.Drawing.Size(357, 174)
        Me.lvwHistory.TabIndex = 5
        Me.lvwHistory.UseCompatibleStateImageBehavior = False
        Me.lvwHistory.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Invoice"
        Me.ColumnHeader1.Width = 130
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Date"
        Me.ColumnHeader2.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Amount"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 100
        '
        'cmdDeleteHistory
        '
        Me.cmdDeleteHistory.Location = New System.Drawing.Point(183, 101)
        Me.cmdDeleteHistory.Name = "cmdDeleteHistory"
        Me.cmdDeleteHistory.Size = New System.Drawing.Size(57, 23)
        Me.cmdDeleteHistory.TabIndex = 4
        Me.cmdDeleteHistory.Text = "Delete"
        Me.cmdDeleteHistory.UseVisualStyleBackColor = True
        '
        'cmdAddHistory
        '
        Me.cmdAddHistory.Location = New System.Drawing.Point(115, 101)
        Me.cmdAddHistory.Name = "cmdAddHistory"
        Me.cmdAddHistory.Size = New System.Drawing.Size(57, 23)
        Me.cmdAddHistory.TabIndex = 3
        Me.cmdAddHistory.Text = "Add"
        Me.cmdAddHistory.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(15, 68)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(51, 13)
        Me.Label21.TabIndex = 8
        Me.Label21.Text = "Amount:"
        '
        'nudHistoryAmount
        '
        Me.nudHistoryAmount.DecimalPlaces = 2
        Me.nudHistoryAmount.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudHistoryAmount.Location = New System.Drawing.Point(76, 66)
        Me.nudHistoryAmount.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudHistoryAmount.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudHistoryAmount.Name = "nudHistoryAmount"
        Me.nudHistoryAmount.Size = New System.Drawing.Size(164, 22)
        Me.nudHistoryAmount.TabIndex = 2
        Me.nudHistoryAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudHistoryAmount.ThousandsSeparator = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(15, 44)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(34, 13)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "Date:"
        '
        'dtpHistoryDate
        '
        Me.dtpHistoryDate.Location = New System.Drawing.Point(76, 40)
        Me.dtpHistoryDate.Name = "dtpHistoryDate"
        Me.dtpHistoryDate.Size = New System.Drawing.Size(164, 22)
        Me.dtpHistoryDate.TabIndex = 1
        '
        'txtHistoryInvNumber
        '
        Me.txtHistoryInvNumber.Location = New System.Drawing.Point(76, 14)
        Me.txtHistoryInvNumber.MaxLength = 50
        Me.txtHistoryInvNumber.Name = "txtHistoryInvNumber"
        Me.txtHistoryInvNumber.Size = New System.Drawing.Size(164, 22)
        Me.txtHistoryInvNumber.TabIndex = 0
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(15, 17)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(56, 13)
        Me.Label23.TabIndex = 6
        Me.Label23.Text = "Invoice #:"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtField6)
        Me.TabPage4.Controls.Add(Me.txtField1)
        Me.TabPage4.Controls.Add(Me.lblField6)
        Me.TabPage4.Controls.Add(Me.lblField1)
        Me.TabPage4.Controls.Add(Me.txtField5)
        Me.TabPage4.Controls.Add(Me.lblField2)
        Me.TabPage4.Controls.Add(Me.lblField5)
        Me.TabPage4.Controls.Add(Me.txtField2)
        Me.TabPage4.Controls.Add(Me.txtField4)
        Me.TabPage4.Controls.Add(Me.lblField3)
        Me.TabPage4.Controls.Add(Me.lblField4)
        Me.TabPage4.Controls.Add(Me.txtField3)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(619, 228)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Optional Fields"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtField6
        '
        Me.txtField6.Location = New System.Drawing.Point(135, 148)
        Me.txtField6.MaxLength = 50
        Me.txtField6.Name = "txtField6"
        Me.txtField6.Size = New System.Drawing.Size(260, 22)
        Me.txtField6.TabIndex = 5
        '
        'txtField1
        '
        Me.txtField1.Location = New System.Drawing.Point(135, 18)
        Me.txtField1.MaxLength = 50
        Me.txtField1.Name = "txtField1"
        Me.txtField1.Size = New System.Drawing.Size(260, 22)
        Me.txtField1.TabIndex = 0
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(15, 151)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 11
        Me.lblField6.Text = "Field 6:"
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(15, 21)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 6
        Me.lblField1.Text = "Field 1:"
        '
        'txtField5
        '
        Me.txtField5.Location = New System.Drawing.Point(135, 122)
        Me.txtField5.MaxLength = 50
        Me.txtField5.Name = "txtField5"
        Me.txtField5.Size = New System.Drawing.Size(260, 22)
        Me.txtField5.TabIndex = 4
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(15, 47)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 7
        Me.lblField2.Text = "Field 2:"
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(15, 125)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 10
        Me.lblField5.Text = "Field 5:"
        '
        'txtField2
        '
        Me.txtField2.Location = New System.Drawing.Point(135, 44)
        Me.txtField2.MaxLength = 50
        Me.txtField2.Name = "txtField2"
        Me.txtField2.Size = New System.Drawing.Size(260, 22)
        Me.txtField2.TabIndex = 1
        '
        'txtField4
        '
        Me.txtField4.Location = New System.Drawing.Point(135, 96)
        Me.txtField4.MaxLength = 50
        Me.txtField4.Name = "txtField4"
        Me.txtField4.Size = New System.Drawing.Size(260, 22)
        Me.txtField4.TabIndex = 3
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(15, 73)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 8
        Me.lblField3.Text = "Field 3:"
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(15, 99)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 9
        Me.lblField4.Text = "Field 4:"
        '
        'txtField3
        '
        Me.txtField3.Location = New System.Drawing.Point(135, 70)
        Me.txtField3.MaxLength = 50
        Me.txtField3.Name = "txtField3"
        Me.txtField3.Size = New System.Drawing.Size(260, 22)
        Me.txtField3.TabIndex = 2
        '
        'tpgTrends
        '
        Me.tpgTrends.Controls.Add(Me.C1Chart1)
        Me.tpgTrends.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrends.Name = "tpgTrends"
        Me.tpgTrends.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTrends.Size = New System.Drawing.Size(619, 228)
        Me.tpgTrends.TabIndex = 6
        Me.tpgTrends.Text = "Trends"
        Me.tpgTrends.UseVisualStyleBackColor = True
        '
        'C1Chart1
        '
        Me.C1Chart1.BackColor = System.Drawing.Color.Transparent
        Me.C1Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart1.Location = New System.Drawing.Point(3, 3)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(613, 222)
        Me.C1Chart1.TabIndex = 3
        '
        'tpgFiles
        '
        Me.tpgFiles.Controls.Add(Me.lvwFiles)
        Me.tpgFiles.Controls.Add(Me.tbarFiles)
        Me.tpgFiles.Location = New System.Drawing.Point(4, 22)
        Me.tpgFiles.Name = "tpgFiles"
        Me.tpgFiles.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgFiles.Size = New System.Drawing.Size(619, 228)
        Me.tpgFiles.TabIndex = 7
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
        Me.lvwFiles.Size = New System.Drawing.Size(613, 197)
        Me.lvwFiles.SmallImageList = Me.imgFiles
        Me.lvwFiles.TabIndex = 2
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
        Me.tbarFiles.Size = New System.Drawing.Size(613, 25)
        Me.tbarFiles.TabIndex = 1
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
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.txtNotes)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(619, 228)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Notes"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(3, 3)
        Me.txtNotes.MaxLength = 4000
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(613, 222)
        Me.txtNotes.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'cmdOutlook
        '
        Me.cmdOutlook.Enabled = False
        Me.cmdOutlook.Image = My.Resources.Resources.Email
        Me.cmdOutlook.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOutlook.Location = New System.Drawing.Point(129, 326)
        Me.cmdOutlook.Name = "cmdOutlook"
        Me.cmdOutlook.Size = New System.Drawing.Size(86, 23)
        Me.cmdOutlook.TabIndex = 3
        Me.cmdOutlook.Text = "Send Email"
        Me.cmdOutlook.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOutlook.UseVisualStyleBackColor = True
        '
        'cmdPrevious
        '
        Me.cmdPrevious.DialogResult = System.Windows.Forms.DialogResult.No
        Me.cmdPrevious.Image = My.Resources.Resources.Navigation_1_Left_Black
        Me.cmdPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrevious.Location = New System.Drawing.Point(230, 326)
        Me.cmdPrevious.Name = "cmdPrevious"
        Me.cmdPrevious.Size = New System.Drawing.Size(75, 23)
        Me.cmdPrevious.TabIndex = 4
        Me.cmdPrevious.Text = "Previous"
        Me.cmdPrevious.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdPrevious.UseVisualStyleBackColor = True
        Me.cmdPrevious.Visible = False
        '
        'cmdNext
        '
        Me.cmdNext.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.cmdNext.Image = My.Resources.Resources.Navigation_1_Right_Black
        Me.cmdNext.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdNext.Location = New System.Drawing.Point(311, 326)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 5
        Me.cmdNext.Text = "Next"
        Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.UseVisualStyleBackColor = True
        Me.cmdNext.Visible = False
        '
        'cmdAddAnother
        '
        Me.cmdAddAnother.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.cmdAddAnother.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddAnother.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdAddAnother.Enabled = False
        Me.cmdAddAnother.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddAnother.Location = New System.Drawing.Point(393, 326)
        Me.cmdAddAnother.Name = "cmdAddAnother"
        Me.cmdAddAnother.Size = New System.Drawing.Size(74, 23)
        Me.cmdAddAnother.TabIndex = 6
        Me.cmdAddAnother.Text = "Add Another"
        Me.cmdAddAnother.UseVisualStyleBackColor = False
        Me.cmdAddAnother.Visible = False
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files|*.*"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Select File to Add..."
        '
        'fbdFolders
        '
        Me.fbdFolders.Description = "Please select location to save extracted files:"
        '
        'lblNameReq
        '
        Me.lblNameReq.AutoSize = True
        Me.lblNameReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNameReq.ForeColor = System.Drawing.Color.Red
        Me.lblNameReq.Location = New System.Drawing.Point(76, 22)
        Me.lblNameReq.Name = "lblNameReq"
        Me.lblNameReq.Size = New System.Drawing.Size(12, 13)
        Me.lblNameReq.TabIndex = 36
        Me.lblNameReq.Text = "*"
        Me.lblNameReq.Visible = False
        '
        'lblRequired
        '
        Me.lblRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequired.AutoSize = True
        Me.lblRequired.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.lblRequired.Location = New System.Drawing.Point(577, 9)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Size = New System.Drawing.Size(62, 13)
        Me.lblRequired.TabIndex = 37
        Me.lblRequired.Text = "* Required"
        Me.lblRequired.Visible = False
        '
        'frmVendor
        '
        Me.AcceptButton = Me.cmdOk
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(651, 361)
        Me.Controls.Add(Me.lblRequired)
        Me.Controls.Add(Me.lblNameReq)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.cmdAddAnother)
        Me.Controls.Add(Me.cmdOutlook)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtVendorName)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmVendor"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vendor"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudNetDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscPct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.tpgHistory.ResumeLayout(False)
        Me.tpgHistory.PerformLayout()
        CType(Me.nudHistoryAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.tpgTrends.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgFiles.ResumeLayout(False)
        Me.tpgFiles.PerformLayout()
        Me.tbarFiles.ResumeLayout(False)
        Me.tbarFiles.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents mskCell As System.Windows.Forms.MaskedTextBox
    Friend WithEvents TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents txtPhone As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtVendorName As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents nudNetDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents nudDiscDays As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents nudDiscPct As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDelMethod As System.Windows.Forms.Label
    Friend WithEvents cboDelMethod As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents optTypeExpense As System.Windows.Forms.RadioButton
    Friend WithEvents optTypeInventory As System.Windows.Forms.RadioButton
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdFind1 As System.Windows.Forms.Button
    Friend WithEvents txtDesc1 As System.Windows.Forms.TextBox
    Friend WithEvents txtAcct1 As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents txtContact As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtField6 As System.Windows.Forms.TextBox
    Friend WithEvents txtField1 As System.Windows.Forms.TextBox
    Friend WithEvents lblField6 As System.Windows.Forms.Label
    Friend WithEvents lblField1 As System.Windows.Forms.Label
    Friend WithEvents txtField5 As System.Windows.Forms.TextBox
    Friend WithEvents lblField2 As System.Windows.Forms.Label
    Friend WithEvents lblField5 As System.Windows.Forms.Label
    Friend WithEvents txtField2 As System.Windows.Forms.TextBox
    Friend WithEvents txtField4 As System.Windows.Forms.TextBox
    Friend WithEvents lblField3 As System.Windows.Forms.Label
    Friend WithEvents lblField4 As System.Windows.Forms.Label
    Friend WithEvents txtField3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lstExempt As System.Windows.Forms.ListBox
    Friend WithEvents cboTaxCodeHidden As System.Windows.Forms.ComboBox
    Friend WithEvents cboTaxCode As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents dtpSince As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lblLastUpdated As System.Windows.Forms.Label
    Friend WithEvents tpgHistory As System.Windows.Forms.TabPage
    Friend WithEvents cmdDeleteHistory As System.Windows.Forms.Button
    Friend WithEvents cmdAddHistory As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents nudHistoryAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents dtpHistoryDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtHistoryInvNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents lvwHistory As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents cmdOutlook As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdAddAnother As System.Windows.Forms.Button
    Friend WithEvents tpgTrends As System.Windows.Forms.TabPage
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents tpgFiles As System.Windows.Forms.TabPage
    Friend WithEvents tbarFiles As System.Windows.Forms.ToolStrip
    Friend WithEvents btnFAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFExtract As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFEject As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFEncryption As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblFPassword As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtFPassword As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents lvwFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents fbdFolders As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents imgFiles As System.Windows.Forms.ImageList
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents btnLocation As System.Windows.Forms.Button
    Friend WithEvents lblCellReq As System.Windows.Forms.Label
    Friend WithEvents lblTaxReq As System.Windows.Forms.Label
    Friend WithEvents lblNameReq As System.Windows.Forms.Label
    Friend WithEvents lblRequired As System.Windows.Forms.Label
    Friend WithEvents lblTypeReq As Windows.Forms.Label
End Class
