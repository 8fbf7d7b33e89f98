<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvItem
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvItem))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtPartNumber = New System.Windows.Forms.TextBox()
        Me.txtDescription = New System.Windows.Forms.TextBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tpgSummary = New System.Windows.Forms.TabPage()
        Me.gbxLinkedSet = New System.Windows.Forms.GroupBox()
        Me.lblCategoryReq = New System.Windows.Forms.Label()
        Me.lblAccSetReq = New System.Windows.Forms.Label()
        Me.cmdCategory = New System.Windows.Forms.Button()
        Me.cmdAcctSet = New System.Windows.Forms.Button()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboAcctSet = New System.Windows.Forms.ComboBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.gbxItemControl = New System.Windows.Forms.GroupBox()
        Me.nudCostUsedPOs = New System.Windows.Forms.NumericUpDown()
        Me.chkUseLLP = New System.Windows.Forms.CheckBox()
        Me.chkAllowChgSellingPrice = New System.Windows.Forms.CheckBox()
        Me.lblCostUsed = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optItem = New System.Windows.Forms.RadioButton()
        Me.optService = New System.Windows.Forms.RadioButton()
        Me.gbxUnits = New System.Windows.Forms.GroupBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.nudBuyToStock = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtBuyUnits = New System.Windows.Forms.TextBox()
        Me.txtStockUnits = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.tpgVendors = New System.Windows.Forms.TabPage()
        Me.lvwItemVendors = New System.Windows.Forms.ListView()
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.tpgPricing = New System.Windows.Forms.TabPage()
        Me.flxPricing = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgReorder = New System.Windows.Forms.TabPage()
        Me.lblReorderNotAvail = New System.Windows.Forms.Label()
        Me.flxReorder = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.pnlReorder = New System.Windows.Forms.Panel()
        Me.cmdReorderAllocate = New System.Windows.Forms.Button()
        Me.nudReorderPoint = New System.Windows.Forms.NumericUpDown()
        Me.lblReorder = New System.Windows.Forms.Label()
        Me.tpgTaxes = New System.Windows.Forms.TabPage()
        Me.cmdRemove = New System.Windows.Forms.Button()
        Me.cmdAddTax = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lstExempt = New System.Windows.Forms.ListBox()
        Me.tpgHistory = New System.Windows.Forms.TabPage()
        Me.lblHistoryNotAvail = New System.Windows.Forms.Label()
        Me.flxInvHist = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.tpgBOM = New System.Windows.Forms.TabPage()
        Me.gbxBOM = New System.Windows.Forms.GroupBox()
        Me.lblBOMReq = New System.Windows.Forms.Label()
        Me.chkAutoBuild = New System.Windows.Forms.CheckBox()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdAdd = New System.Windows.Forms.Button()
        Me.lvwBOM = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label11 = New System.Windows.Forms.Label()
        Me.nudBOMQty = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.tpgOptional = New System.Windows.Forms.TabPage()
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
        Me.tpgAddInfo = New System.Windows.Forms.TabPage()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.tpgStatistics = New System.Windows.Forms.TabPage()
        Me.tlp2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.lblQty = New System.Windows.Forms.Label()
        Me.lblValue = New System.Windows.Forms.Label()
        Me.lblTrans = New System.Windows.Forms.Label()
        Me.lblCOGS = New System.Windows.Forms.Label()
        Me.lblTransLY = New System.Windows.Forms.Label()
        Me.lblCOGSLY = New System.Windows.Forms.Label()
        Me.lblValueLY = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblQtyLY = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.tlp1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblLastPaidPrice = New System.Windows.Forms.Label()
        Me.lblDateLastUpdated = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblDateLastPurchase = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblDateLastSale = New System.Windows.Forms.Label()
        Me.tpgTrends = New System.Windows.Forms.TabPage()
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.cboInvSets = New System.Windows.Forms.ComboBox()
        Me.cboServSets = New System.Windows.Forms.ComboBox()
        Me.cmdAddAnother = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtBarCode = New System.Windows.Forms.TextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdPrevious = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.lblRequired = New System.Windows.Forms.Label()
        Me.lblNumReq = New System.Windows.Forms.Label()
        Me.lblDescReq = New System.Windows.Forms.Label()
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tpgSummary.SuspendLayout()
        Me.gbxLinkedSet.SuspendLayout()
        Me.gbxItemControl.SuspendLayout()
        CType(Me.nudCostUsedPOs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.gbxUnits.SuspendLayout()
        CType(Me.nudBuyToStock, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgVendors.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.tpgPricing.SuspendLayout()
        CType(Me.flxPricing, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgReorder.SuspendLayout()
        CType(Me.flxReorder, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlReorder.SuspendLayout()
        CType(Me.nudReorderPoint, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgTaxes.SuspendLayout()
        Me.tpgHistory.SuspendLayout()
        CType(Me.flxInvHist, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgBOM.SuspendLayout()
        Me.gbxBOM.SuspendLayout()
        CType(Me.nudBOMQty, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgOptional.SuspendLayout()
        Me.tpgAddInfo.SuspendLayout()
        Me.tpgStatistics.SuspendLayout()
        Me.tlp2.SuspendLayout()
        Me.tlp1.SuspendLayout()
        Me.tpgTrends.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(534, 448)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 7
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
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
        Me.Label1.Location = New System.Drawing.Point(77, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(51, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Number:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(77, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 13)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Description:"
        '
        'txtPartNumber
        '
        Me.txtPartNumber.Location = New System.Drawing.Point(152, 15)
        Me.txtPartNumber.MaxLength = 20
        Me.txtPartNumber.Name = "txtPartNumber"
        Me.txtPartNumber.Size = New System.Drawing.Size(177, 22)
        Me.txtPartNumber.TabIndex = 0
        '
        'txtDescription
        '
        Me.txtDescription.Location = New System.Drawing.Point(152, 44)
        Me.txtDescription.MaxLength = 100
        Me.txtDescription.Name = "txtDescription"
        Me.txtDescription.Size = New System.Drawing.Size(460, 22)
        Me.txtDescription.TabIndex = 2
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tpgSummary)
        Me.TabControl1.Controls.Add(Me.tpgVendors)
        Me.TabControl1.Controls.Add(Me.tpgPricing)
        Me.TabControl1.Controls.Add(Me.tpgReorder)
        Me.TabControl1.Controls.Add(Me.tpgTaxes)
        Me.TabControl1.Controls.Add(Me.tpgHistory)
        Me.TabControl1.Controls.Add(Me.tpgBOM)
        Me.TabControl1.Controls.Add(Me.tpgOptional)
        Me.TabControl1.Controls.Add(Me.tpgAddInfo)
        Me.TabControl1.Controls.Add(Me.tpgStatistics)
        Me.TabControl1.Controls.Add(Me.tpgTrends)
        Me.TabControl1.Location = New System.Drawing.Point(12, 79)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(7, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(664, 363)
        Me.TabControl1.TabIndex = 3
        '
        'tpgSummary
        '
        Me.tpgSummary.Controls.Add(Me.gbxLinkedSet)
        Me.tpgSummary.Controls.Add(Me.gbxItemControl)
        Me.tpgSummary.Controls.Add(Me.GroupBox1)
        Me.tpgSummary.Controls.Add(Me.gbxUnits)
        Me.tpgSummary.Location = New System.Drawing.Point(4, 22)
        Me.tpgSummary.Name = "tpgSummary"
        Me.tpgSummary.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgSummary.Size = New System.Drawing.Size(656, 337)
        Me.tpgSummary.TabIndex = 0
        Me.tpgSummary.Text = "Item Summary"
        Me.tpgSummary.UseVisualStyleBackColor = True
        '
        'gbxLinkedSet
        '
        Me.gbxLinkedSet.Controls.Add(Me.lblCategoryReq)
        Me.gbxLinkedSet.Controls.Add(Me.lblAccSetReq)
        Me.gbxLinkedSet.Controls.Add(Me.cmdCategory)
        Me.gbxLinkedSet.Controls.Add(Me.cmdAcctSet)
        Me.gbxLinkedSet.Controls.Add(Me.cboCategory)
        Me.gbxLinkedSet.Controls.Add(Me.Label3)
        Me.gbxLinkedSet.Controls.Add(Me.cboAcctSet)
        Me.gbxLinkedSet.Controls.Add(Me.Label18)
        Me.gbxLinkedSet.Location = New System.Drawing.Point(127, 12)
        Me.gbxLinkedSet.Name = "gbxLinkedSet"
        Me.gbxLinkedSet.Size = New System.Drawing.Size(348, 82)
        Me.gbxLinkedSet.TabIndex = 1
        Me.gbxLinkedSet.TabStop = False
        Me.gbxLinkedSet.Text = "Item Linkings"
        '
        'lblCategoryReq
        '
        Me.lblCategoryReq.AutoSize = True
        Me.lblCategoryReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCategoryReq.ForeColor = System.Drawing.Color.Red
        Me.lblCategoryReq.Location = New System.Drawing.Point(6, 53)
        Me.lblCategoryReq.Name = "lblCategoryReq"
        Me.lblCategoryReq.Size = New System.Drawing.Size(12, 13)
        Me.lblCategoryReq.TabIndex = 38
        Me.lblCategoryReq.Text = "*"
        Me.lblCategoryReq.Visible = False
        '
        'lblAccSetReq
        '
        Me.lblAccSetReq.AutoSize = True
        Me.lblAccSetReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAccSetReq.ForeColor = System.Drawing.Color.Red
        Me.lblAccSetReq.Location = New System.Drawing.Point(6, 26)
        Me.lblAccSetReq.Name = "lblAccSetReq"
        Me.lblAccSetReq.Size = New System.Drawing.Size(12, 13)
        Me.lblAccSetReq.TabIndex = 37
        Me.lblAccSetReq.Text = "*"
        Me.lblAccSetReq.Visible = False
        '
        'cmdCategory
        '
        Me.cmdCategory.Image = CType(resources.GetObject("cmdCategory.Image"), System.Drawing.Image)
        Me.cmdCategory.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCategory.Location = New System.Drawing.Point(292, 49)
        Me.cmdCategory.Name = "cmdCategory"
        Me.cmdCategory.Size = New System.Drawing.Size(27, 21)
        Me.cmdCategory.TabIndex = 3
        Me.cmdCategory.UseVisualStyleBackColor = True
        '
        'cmdAcctSet
        '
        Me.cmdAcctSet.Image = CType(resources.GetObject("cmdAcctSet.Image"), System.Drawing.Image)
        Me.cmdAcctSet.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdAcctSet.Location = New System.Drawing.Point(292, 22)
        Me.cmdAcctSet.Name = "cmdAcctSet"
        Me.cmdAcctSet.Size = New System.Drawing.Size(27, 21)
        Me.cmdAcctSet.TabIndex = 1
        Me.cmdAcctSet.UseVisualStyleBackColor = True
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(92, 50)
        Me.cboCategory.MaxDropDownItems = 20
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(194, 21)
        Me.cboCategory.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Category:"
        '
        'cboAcctSet
        '
        Me.cboAcctSet.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAcctSet.FormattingEnabled = True
        Me.cboAcctSet.Location = New System.Drawing.Point(92, 23)
        Me.cboAcctSet.MaxDropDownItems = 20
        Me.cboAcctSet.Name = "cboAcctSet"
        Me.cboAcctSet.Size = New System.Drawing.Size(194, 21)
        Me.cboAcctSet.TabIndex = 0
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(15, 26)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 13)
        Me.Label18.TabIndex = 4
        Me.Label18.Text = "Account Set:"
        '
        'gbxItemControl
        '
        Me.gbxItemControl.Controls.Add(Me.nudCostUsedPOs)
        Me.gbxItemControl.Controls.Add(Me.chkUseLLP)
        Me.gbxItemControl.Controls.Add(Me.chkAllowChgSellingPrice)
        Me.gbxItemControl.Controls.Add(Me.lblCostUsed)
        Me.gbxItemControl.Location = New System.Drawing.Point(12, 162)
        Me.gbxItemControl.Name = "gbxItemControl"
        Me.gbxItemControl.Size = New System.Drawing.Size(463, 169)
        Me.gbxItemControl.TabIndex = 3
        Me.gbxItemControl.TabStop = False
        Me.gbxItemControl.Text = "Item Control / Settings"
        '
        'nudCostUsedPOs
        '
        Me.nudCostUsedPOs.DecimalPlaces = 4
        Me.nudCostUsedPOs.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudCostUsedPOs.Location = New System.Drawing.Point(115, 30)
        Me.nudCostUsedPOs.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCostUsedPOs.Name = "nudCostUsedPOs"
        Me.nudCostUsedPOs.Size = New System.Drawing.Size(96, 22)
        Me.nudCostUsedPOs.TabIndex = 0
        Me.nudCostUsedPOs.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCostUsedPOs.ThousandsSeparator = True
        '
        'chkUseLLP
        '
        Me.chkUseLLP.AutoSize = True
        Me.chkUseLLP.Location = New System.Drawing.Point(220, 32)
        Me.chkUseLLP.Name = "chkUseLLP"
        Me.chkUseLLP.Size = New System.Drawing.Size(51, 17)
        Me.chkUseLLP.TabIndex = 1
        Me.chkUseLLP.Text = "Auto"
        Me.chkUseLLP.UseVisualStyleBackColor = True
        '
        'chkAllowChgSellingPrice
        '
        Me.chkAllowChgSellingPrice.AutoSize = True
        Me.chkAllowChgSellingPrice.Checked = True
        Me.chkAllowChgSellingPrice.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkAllowChgSellingPrice.Location = New System.Drawing.Point(15, 135)
        Me.chkAllowChgSellingPrice.Name = "chkAllowChgSellingPrice"
        Me.chkAllowChgSellingPrice.Size = New System.Drawing.Size(310, 17)
        Me.chkAllowChgSellingPrice.TabIndex = 2
        Me.chkAllowChgSellingPrice.Text = "Allow Non-Administrative Users to Change Selling Price"
        Me.chkAllowChgSellingPrice.UseVisualStyleBackColor = True
        '
        'lblCostUsed
        '
        Me.lblCostUsed.AutoSize = True
        Me.lblCostUsed.Location = New System.Drawing.Point(12, 32)
        Me.lblCostUsed.Name = "lblCostUsed"
        Me.lblCostUsed.Size = New System.Drawing.Size(99, 13)
        Me.lblCostUsed.TabIndex = 3
        Me.lblCostUsed.Text = "Default Item Cost:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optItem)
        Me.GroupBox1.Controls.Add(Me.optService)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(109, 82)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Item Type"
        '
        'optItem
        '
        Me.optItem.AutoSize = True
        Me.optItem.Checked = True
        Me.optItem.Location = New System.Drawing.Point(15, 23)
        Me.optItem.Name = "optItem"
        Me.optItem.Size = New System.Drawing.Size(47, 17)
        Me.optItem.TabIndex = 0
        Me.optItem.TabStop = True
        Me.optItem.Text = "Item"
        Me.optItem.UseVisualStyleBackColor = True
        '
        'optService
        '
        Me.optService.AutoSize = True
        Me.optService.Location = New System.Drawing.Point(15, 46)
        Me.optService.Name = "optService"
        Me.optService.Size = New System.Drawing.Size(60, 17)
        Me.optService.TabIndex = 1
        Me.optService.Text = "Service"
        Me.optService.UseVisualStyleBackColor = True
        '
        'gbxUnits
        '
        Me.gbxUnits.Controls.Add(Me.Label22)
        Me.gbxUnits.Controls.Add(Me.nudBuyToStock)
        Me.gbxUnits.Controls.Add(Me.Label21)
        Me.gbxUnits.Controls.Add(Me.txtBuyUnits)
        Me.gbxUnits.Controls.Add(Me.txtStockUnits)
        Me.gbxUnits.Controls.Add(Me.Label20)
        Me.gbxUnits.Controls.Add(Me.Label19)
        Me.gbxUnits.Location = New System.Drawing.Point(12, 100)
        Me.gbxUnits.Name = "gbxUnits"
        Me.gbxUnits.Size = New System.Drawing.Size(463, 56)
        Me.gbxUnits.TabIndex = 2
        Me.gbxUnits.TabStop = False
        Me.gbxUnits.Text = "Units"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(383, 25)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(65, 13)
        Me.Label22.TabIndex = 6
        Me.Label22.Text = "Stock Units"
        '
        'nudBuyToStock
        '
        Me.nudBuyToStock.DecimalPlaces = 2
        Me.nudBuyToStock.Location = New System.Drawing.Point(281, 23)
        Me.nudBuyToStock.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudBuyToStock.Minimum = New Decimal(New Integer() {1, 0, 0, 131072})
        Me.nudBuyToStock.Name = "nudBuyToStock"
        Me.nudBuyToStock.Size = New System.Drawing.Size(96, 22)
        Me.nudBuyToStock.TabIndex = 2
        Me.nudBuyToStock.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudBuyToStock.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(232, 25)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(46, 13)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "1 Buy ="
        '
        'txtBuyUnits
        '
        Me.txtBuyUnits.Location = New System.Drawing.Point(161, 22)
        Me.txtBuyUnits.MaxLength = 15
        Me.txtBuyUnits.Name = "txtBuyUnits"
        Me.txtBuyUnits.Size = New System.Drawing.Size(69, 22)
        Me.txtBuyUnits.TabIndex = 1
        Me.txtBuyUnits.Text = "EA"
        '
        'txtStockUnits
        '
        Me.txtStockUnits.Location = New System.Drawing.Point(52, 22)
        Me.txtStockUnits.MaxLength = 15
        Me.txtStockUnits.Name = "txtStockUnits"
        Me.txtStockUnits.Size = New System.Drawing.Size(69, 22)
        Me.txtStockUnits.TabIndex = 0
        Me.txtStockUnits.Text = "EA"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(127, 25)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(29, 13)
        Me.Label20.TabIndex = 4
        Me.Label20.Text = "Buy:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 25)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(38, 13)
        Me.Label19.TabIndex = 3
        Me.Label19.Text = "Stock:"
        '
        'tpgVendors
        '
        Me.tpgVendors.Controls.Add(Me.lvwItemVendors)
        Me.tpgVendors.Controls.Add(Me.Panel1)
        Me.tpgVendors.Controls.Add(Me.ToolStrip1)
        Me.tpgVendors.Location = New System.Drawing.Point(4, 22)
        Me.tpgVendors.Name = "tpgVendors"
        Me.tpgVendors.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgVendors.Size = New System.Drawing.Size(656, 337)
        Me.tpgVendors.TabIndex = 15
        Me.tpgVendors.Text = "Vendors"
        Me.tpgVendors.UseVisualStyleBackColor = True
        '
        'lvwItemVendors
        '
        Me.lvwItemVendors.BackColor = System.Drawing.Color.White
        Me.lvwItemVendors.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4})
        Me.lvwItemVendors.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwItemVendors.FullRowSelect = True
        Me.lvwItemVendors.HideSelection = False
        Me.lvwItemVendors.Location = New System.Drawing.Point(3, 28)
        Me.lvwItemVendors.MultiSelect = False
        Me.lvwItemVendors.Name = "lvwItemVendors"
        Me.lvwItemVendors.ShowGroups = False
        Me.lvwItemVendors.Size = New System.Drawing.Size(650, 270)
        Me.lvwItemVendors.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwItemVendors.TabIndex = 3
        Me.lvwItemVendors.UseCompatibleStateImageBehavior = False
        Me.lvwItemVendors.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Vendor Name"
        Me.ColumnHeader4.Width = 575
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(3, 298)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(650, 36)
        Me.Panel1.TabIndex = 4
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(3, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(254, 13)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Vendors That Normally Supply This Item / Service"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.ToolStripSeparator1, Me.btnDelete})
        Me.ToolStrip1.Location = New System.Drawing.Point(3, 3)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(650, 25)
        Me.ToolStrip1.TabIndex = 2
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(60, 22)
        Me.btnDelete.Text = "Delete"
        '
        'tpgPricing
        '
        Me.tpgPricing.Controls.Add(Me.flxPricing)
        Me.tpgPricing.Location = New System.Drawing.Point(4, 22)
        Me.tpgPricing.Name = "tpgPricing"
        Me.tpgPricing.Padding = New System.Windows.Forms.Padding(10)
        Me.tpgPricing.Size = New System.Drawing.Size(656, 337)
        Me.tpgPricing.TabIndex = 11
        Me.tpgPricing.Text = "Pricing"
        Me.tpgPricing.UseVisualStyleBackColor = True
        '
        'flxPricing
        '
        Me.flxPricing.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPricing.AutoClipboard = True
        Me.flxPricing.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxPricing.ColumnInfo = resources.GetString("flxPricing.ColumnInfo")
        Me.flxPricing.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPricing.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPricing.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxPricing.Location = New System.Drawing.Point(10, 10)
        Me.flxPricing.Name = "flxPricing"
        Me.flxPricing.Rows.Count = 1
        Me.flxPricing.Rows.DefaultSize = 21
        Me.flxPricing.Size = New System.Drawing.Size(636, 317)
        Me.flxPricing.StyleInfo = resources.GetString("flxPricing.StyleInfo")
        Me.flxPricing.TabIndex = 0
        Me.flxPricing.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'tpgReorder
        '
        Me.tpgReorder.Controls.Add(Me.lblReorderNotAvail)
        Me.tpgReorder.Controls.Add(Me.flxReorder)
        Me.tpgReorder.Controls.Add(Me.pnlReorder)
        Me.tpgReorder.Location = New System.Drawing.Point(4, 22)
        Me.tpgReorder.Name = "tpgReorder"
        Me.tpgReorder.Padding = New System.Windows.Forms.Padding(10)
        Me.tpgReorder.Size = New System.Drawing.Size(656, 337)
        Me.tpgReorder.TabIndex = 12
        Me.tpgReorder.Text = "Reorder"
        Me.tpgReorder.UseVisualStyleBackColor = True
        '
        'lblReorderNotAvail
        '
        Me.lblReorderNotAvail.AutoSize = True
        Me.lblReorderNotAvail.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblReorderNotAvail.Location = New System.Drawing.Point(21, 298)
        Me.lblReorderNotAvail.Name = "lblReorderNotAvail"
        Me.lblReorderNotAvail.Size = New System.Drawing.Size(207, 17)
        Me.lblReorderNotAvail.TabIndex = 2
        Me.lblReorderNotAvail.Text = "Not Available for this Item Type"
        '
        'flxReorder
        '
        Me.flxReorder.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxReorder.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxReorder.ColumnInfo = resources.GetString("flxReorder.ColumnInfo")
        Me.flxReorder.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxReorder.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxReorder.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxReorder.Location = New System.Drawing.Point(10, 67)
        Me.flxReorder.Name = "flxReorder"
        Me.flxReorder.Rows.Count = 1
        Me.flxReorder.Rows.DefaultSize = 21
        Me.flxReorder.Size = New System.Drawing.Size(636, 260)
        Me.flxReorder.StyleInfo = resources.GetString("flxReorder.StyleInfo")
        Me.flxReorder.TabIndex = 0
        Me.flxReorder.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'pnlReorder
        '
        Me.pnlReorder.Controls.Add(Me.cmdReorderAllocate)
        Me.pnlReorder.Controls.Add(Me.nudReorderPoint)
        Me.pnlReorder.Controls.Add(Me.lblReorder)
        Me.pnlReorder.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlReorder.Location = New System.Drawing.Point(10, 10)
        Me.pnlReorder.Name = "pnlReorder"
        Me.pnlReorder.Size = New System.Drawing.Size(636, 57)
        Me.pnlReorder.TabIndex = 1
        '
        'cmdReorderAllocate
        '
        Me.cmdReorderAllocate.Location = New System.Drawing.Point(342, 16)
        Me.cmdReorderAllocate.Name = "cmdReorderAllocate"
        Me.cmdReorderAllocate.Size = New System.Drawing.Size(122, 23)
        Me.cmdReorderAllocate.TabIndex = 1
        Me.cmdReorderAllocate.Text = "Allocate to locations"
        Me.cmdReorderAllocate.UseVisualStyleBackColor = True
        '
        'nudReorderPoint
        '
        Me.nudReorderPoint.Increment = New Decimal(New Integer() {100, 0, 0, 0})
        Me.nudReorderPoint.Location = New System.Drawing.Point(233, 18)
        Me.nudReorderPoint.Maximum = New Decimal(New Integer() {10000000, 0, 0, 0})
        Me.nudReorderPoint.Name = "nudReorderPoint"
        Me.nudReorderPoint.Size = New System.Drawing.Size(99, 22)
        Me.nudReorderPoint.TabIndex = 0
        Me.nudReorderPoint.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudReorderPoint.ThousandsSeparator = True
        '
        'lblReorder
        '
        Me.lblReorder.AutoSize = True
        Me.lblReorder.Location = New System.Drawing.Point(3, 20)
        Me.lblReorder.Name = "lblReorder"
        Me.lblReorder.Size = New System.Drawing.Size(224, 13)
        Me.lblReorder.TabIndex = 2
        Me.lblReorder.Text = "Reorder Point (for all locations combined):"
        '
        'tpgTaxes
        '
        Me.tpgTaxes.Controls.Add(Me.cmdRemove)
        Me.tpgTaxes.Controls.Add(Me.cmdAddTax)
        Me.tpgTaxes.Controls.Add(Me.Label5)
        Me.tpgTaxes.Controls.Add(Me.lstExempt)
        Me.tpgTaxes.Location = New System.Drawing.Point(4, 22)
        Me.tpgTaxes.Name = "tpgTaxes"
        Me.tpgTaxes.Size = New System.Drawing.Size(656, 337)
        Me.tpgTaxes.TabIndex = 9
        Me.tpgTaxes.Text = "Taxes"
        Me.tpgTaxes.UseVisualStyleBackColor = True
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(241, 47)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.Size = New System.Drawing.Size(61, 23)
        Me.cmdRemove.TabIndex = 1
        Me.cmdRemove.Text = "Remove"
        Me.cmdRemove.UseVisualStyleBackColor = True
        '
        'cmdAddTax
        '
        Me.cmdAddTax.Location = New System.Drawing.Point(241, 18)
        Me.cmdAddTax.Name = "cmdAddTax"
        Me.cmdAddTax.Size = New System.Drawing.Size(61, 23)
        Me.cmdAddTax.TabIndex = 0
        Me.cmdAddTax.Text = "Add"
        Me.cmdAddTax.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(16, 19)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 13)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Exemptions:"
        '
        'lstExempt
        '
        Me.lstExempt.FormattingEnabled = True
        Me.lstExempt.Location = New System.Drawing.Point(115, 19)
        Me.lstExempt.Name = "lstExempt"
        Me.lstExempt.Size = New System.Drawing.Size(120, 95)
        Me.lstExempt.TabIndex = 2
        '
        'tpgHistory
        '
        Me.tpgHistory.Controls.Add(Me.lblHistoryNotAvail)
        Me.tpgHistory.Controls.Add(Me.flxInvHist)
        Me.tpgHistory.Location = New System.Drawing.Point(4, 22)
        Me.tpgHistory.Name = "tpgHistory"
        Me.tpgHistory.Padding = New System.Windows.Forms.Padding(10)
        Me.tpgHistory.Size = New System.Drawing.Size(656, 337)
        Me.tpgHistory.TabIndex = 13
        Me.tpgHistory.Text = "History"
        Me.tpgHistory.UseVisualStyleBackColor = True
        '
        'lblHistoryNotAvail
        '
        Me.lblHistoryNotAvail.AutoSize = True
        Me.lblHistoryNotAvail.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHistoryNotAvail.Location = New System.Drawing.Point(21, 298)
        Me.lblHistoryNotAvail.Name = "lblHistoryNotAvail"
        Me.lblHistoryNotAvail.Size = New System.Drawing.Size(207, 17)
        Me.lblHistoryNotAvail.TabIndex = 1
        Me.lblHistoryNotAvail.Text = "Not Available for this Item Type"
        '
        'flxInvHist
        '
        Me.flxInvHist.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxInvHist.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.FixedSingle
        Me.flxInvHist.ColumnInfo = resources.GetString("flxInvHist.ColumnInfo")
        Me.flxInvHist.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxInvHist.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxInvHist.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.flxInvHist.Location = New System.Drawing.Point(10, 10)
        Me.flxInvHist.Name = "flxInvHist"
        Me.flxInvHist.Rows.Count = 1
        Me.flxInvHist.Rows.DefaultSize = 21
        Me.flxInvHist.Size = New System.Drawing.Size(636, 317)
        Me.flxInvHist.StyleInfo = resources.GetString("flxInvHist.StyleInfo")
        Me.flxInvHist.TabIndex = 0
        Me.flxInvHist.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2010Blue
        '
        'tpgBOM
        '
        Me.tpgBOM.Controls.Add(Me.gbxBOM)
        Me.tpgBOM.Location = New System.Drawing.Point(4, 22)
        Me.tpgBOM.Name = "tpgBOM"
        Me.tpgBOM.Size = New System.Drawing.Size(656, 337)
        Me.tpgBOM.TabIndex = 6
        Me.tpgBOM.Text = "BOM"
        Me.tpgBOM.UseVisualStyleBackColor = True
        '
        'gbxBOM
        '
        Me.gbxBOM.Controls.Add(Me.lblBOMReq)
        Me.gbxBOM.Controls.Add(Me.chkAutoBuild)
        Me.gbxBOM.Controls.Add(Me.cmdDelete)
        Me.gbxBOM.Controls.Add(Me.cmdAdd)
        Me.gbxBOM.Controls.Add(Me.lvwBOM)
        Me.gbxBOM.Controls.Add(Me.Label11)
        Me.gbxBOM.Controls.Add(Me.nudBOMQty)
        Me.gbxBOM.Controls.Add(Me.Label10)
        Me.gbxBOM.Location = New System.Drawing.Point(12, 12)
        Me.gbxBOM.Name = "gbxBOM"
        Me.gbxBOM.Size = New System.Drawing.Size(628, 312)
        Me.gbxBOM.TabIndex = 0
        Me.gbxBOM.TabStop = False
        Me.gbxBOM.Text = "Build with Bill of Materials"
        '
        'lblBOMReq
        '
        Me.lblBOMReq.AutoSize = True
        Me.lblBOMReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBOMReq.ForeColor = System.Drawing.Color.Red
        Me.lblBOMReq.Location = New System.Drawing.Point(567, 46)
        Me.lblBOMReq.Name = "lblBOMReq"
        Me.lblBOMReq.Size = New System.Drawing.Size(12, 13)
        Me.lblBOMReq.TabIndex = 37
        Me.lblBOMReq.Text = "*"
        Me.lblBOMReq.Visible = False
        '
        'chkAutoBuild
        '
        Me.chkAutoBuild.AutoSize = True
        Me.chkAutoBuild.Location = New System.Drawing.Point(16, 279)
        Me.chkAutoBuild.Name = "chkAutoBuild"
        Me.chkAutoBuild.Size = New System.Drawing.Size(183, 17)
        Me.chkAutoBuild.TabIndex = 4
        Me.chkAutoBuild.Text = "Auto Build (Sales Transactions)"
        Me.chkAutoBuild.UseVisualStyleBackColor = True
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(567, 107)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(51, 23)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "Delete"
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdAdd
        '
        Me.cmdAdd.Location = New System.Drawing.Point(567, 78)
        Me.cmdAdd.Name = "cmdAdd"
        Me.cmdAdd.Size = New System.Drawing.Size(51, 23)
        Me.cmdAdd.TabIndex = 2
        Me.cmdAdd.Text = "Add"
        Me.cmdAdd.UseVisualStyleBackColor = True
        '
        'lvwBOM
        '
        Me.lvwBOM.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader3, Me.ColumnHeader5, Me.ColumnHeader2})
        Me.lvwBOM.FullRowSelect = True
        Me.lvwBOM.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwBOM.HideSelection = False
        Me.lvwBOM.Location = New System.Drawing.Point(16, 48)
        Me.lvwBOM.MultiSelect = False
        Me.lvwBOM.Name = "lvwBOM"
        Me.lvwBOM.Size = New System.Drawing.Size(543, 225)
        Me.lvwBOM.TabIndex = 1
        Me.lvwBOM.UseCompatibleStateImageBehavior = False
        Me.lvwBOM.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Number"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 225
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Quantity"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 70
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(137, 24)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(235, 13)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "of this item from the following components:"
        '
        'nudBOMQty
        '
        Me.nudBOMQty.Location = New System.Drawing.Point(54, 22)
        Me.nudBOMQty.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.nudBOMQty.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudBOMQty.Name = "nudBOMQty"
        Me.nudBOMQty.Size = New System.Drawing.Size(77, 22)
        Me.nudBOMQty.TabIndex = 0
        Me.nudBOMQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudBOMQty.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(19, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 13)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Build"
        '
        'tpgOptional
        '
        Me.tpgOptional.Controls.Add(Me.txtField6)
        Me.tpgOptional.Controls.Add(Me.txtField1)
        Me.tpgOptional.Controls.Add(Me.lblField6)
        Me.tpgOptional.Controls.Add(Me.lblField1)
        Me.tpgOptional.Controls.Add(Me.txtField5)
        Me.tpgOptional.Controls.Add(Me.lblField2)
        Me.tpgOptional.Controls.Add(Me.lblField5)
        Me.tpgOptional.Controls.Add(Me.txtField2)
        Me.tpgOptional.Controls.Add(Me.txtField4)
        Me.tpgOptional.Controls.Add(Me.lblField3)
        Me.tpgOptional.Controls.Add(Me.lblField4)
        Me.tpgOptional.Controls.Add(Me.txtField3)
        Me.tpgOptional.Location = New System.Drawing.Point(4, 22)
        Me.tpgOptional.Name = "tpgOptional"
        Me.tpgOptional.Size = New System.Drawing.Size(656, 337)
        Me.tpgOptional.TabIndex = 10
        Me.tpgOptional.Text = "Optional Fields"
        Me.tpgOptional.UseVisualStyleBackColor = True
        '
        'txtField6
        '
        Me.txtField6.Location = New System.Drawing.Point(138, 146)
        Me.txtField6.MaxLength = 50
        Me.txtField6.Name = "txtField6"
        Me.txtField6.Size = New System.Drawing.Size(260, 22)
        Me.txtField6.TabIndex = 5
        '
        'txtField1
        '
        Me.txtField1.Location = New System.Drawing.Point(138, 16)
        Me.txtField1.MaxLength = 50
        Me.txtField1.Name = "txtField1"
        Me.txtField1.Size = New System.Drawing.Size(260, 22)
        Me.txtField1.TabIndex = 0
        '
        'lblField6
        '
        Me.lblField6.AutoSize = True
        Me.lblField6.Location = New System.Drawing.Point(14, 149)
        Me.lblField6.Name = "lblField6"
        Me.lblField6.Size = New System.Drawing.Size(44, 13)
        Me.lblField6.TabIndex = 11
        Me.lblField6.Text = "Field 6:"
        '
        'lblField1
        '
        Me.lblField1.AutoSize = True
        Me.lblField1.Location = New System.Drawing.Point(14, 19)
        Me.lblField1.Name = "lblField1"
        Me.lblField1.Size = New System.Drawing.Size(44, 13)
        Me.lblField1.TabIndex = 6
        Me.lblField1.Text = "Field 1:"
        '
        'txtField5
        '
        Me.txtField5.Location = New System.Drawing.Point(138, 120)
        Me.txtField5.MaxLength = 50
        Me.txtField5.Name = "txtField5"
        Me.txtField5.Size = New System.Drawing.Size(260, 22)
        Me.txtField5.TabIndex = 4
        '
        'lblField2
        '
        Me.lblField2.AutoSize = True
        Me.lblField2.Location = New System.Drawing.Point(14, 45)
        Me.lblField2.Name = "lblField2"
        Me.lblField2.Size = New System.Drawing.Size(44, 13)
        Me.lblField2.TabIndex = 7
        Me.lblField2.Text = "Field 2:"
        '
        'lblField5
        '
        Me.lblField5.AutoSize = True
        Me.lblField5.Location = New System.Drawing.Point(14, 123)
        Me.lblField5.Name = "lblField5"
        Me.lblField5.Size = New System.Drawing.Size(44, 13)
        Me.lblField5.TabIndex = 10
        Me.lblField5.Text = "Field 5:"
        '
        'txtField2
        '
        Me.txtField2.Location = New System.Drawing.Point(138, 42)
        Me.txtField2.MaxLength = 50
        Me.txtField2.Name = "txtField2"
        Me.txtField2.Size = New System.Drawing.Size(260, 22)
        Me.txtField2.TabIndex = 1
        '
        'txtField4
        '
        Me.txtField4.Location = New System.Drawing.Point(138, 94)
        Me.txtField4.MaxLength = 50
        Me.txtField4.Name = "txtField4"
        Me.txtField4.Size = New System.Drawing.Size(260, 22)
        Me.txtField4.TabIndex = 3
        '
        'lblField3
        '
        Me.lblField3.AutoSize = True
        Me.lblField3.Location = New System.Drawing.Point(14, 71)
        Me.lblField3.Name = "lblField3"
        Me.lblField3.Size = New System.Drawing.Size(44, 13)
        Me.lblField3.TabIndex = 8
        Me.lblField3.Text = "Field 3:"
        '
        'lblField4
        '
        Me.lblField4.AutoSize = True
        Me.lblField4.Location = New System.Drawing.Point(14, 97)
        Me.lblField4.Name = "lblField4"
        Me.lblField4.Size = New System.Drawing.Size(44, 13)
        Me.lblField4.TabIndex = 9
        Me.lblField4.Text = "Field 4:"
        '
        'txtField3
        '
        Me.txtField3.Location = New System.Drawing.Point(138, 68)
        Me.txtField3.MaxLength = 50
        Me.txtField3.Name = "txtField3"
        Me.txtField3.Size = New System.Drawing.Size(260, 22)
        Me.txtField3.TabIndex = 2
        '
        'tpgAddInfo
        '
        Me.tpgAddInfo.Controls.Add(Me.txtNotes)
        Me.tpgAddInfo.Location = New System.Drawing.Point(4, 22)
        Me.tpgAddInfo.Name = "tpgAddInfo"
        Me.tpgAddInfo.Padding = New System.Windows.Forms.Padding(5)
        Me.tpgAddInfo.Size = New System.Drawing.Size(656, 337)
        Me.tpgAddInfo.TabIndex = 7
        Me.tpgAddInfo.Text = "Notes"
        Me.tpgAddInfo.UseVisualStyleBackColor = True
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(5, 5)
        Me.txtNotes.MaxLength = 200
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(646, 327)
        Me.txtNotes.TabIndex = 2
        '
        'tpgStatistics
        '
        Me.tpgStatistics.Controls.Add(Me.tlp2)
        Me.tpgStatistics.Controls.Add(Me.tlp1)
        Me.tpgStatistics.Location = New System.Drawing.Point(4, 22)
        Me.tpgStatistics.Name = "tpgStatistics"
        Me.tpgStatistics.Size = New System.Drawing.Size(656, 337)
        Me.tpgStatistics.TabIndex = 8
        Me.tpgStatistics.Text = "Statistics"
        Me.tpgStatistics.UseVisualStyleBackColor = True
        '
        'tlp2
        '
        Me.tlp2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlp2.ColumnCount = 3
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 36.50108!))
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 32.39741!))
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 31.3175!))
        Me.tlp2.Controls.Add(Me.Label28, 1, 0)
        Me.tlp2.Controls.Add(Me.lblQty, 1, 1)
        Me.tlp2.Controls.Add(Me.lblValue, 1, 2)
        Me.tlp2.Controls.Add(Me.lblTrans, 1, 4)
        Me.tlp2.Controls.Add(Me.lblCOGS, 1, 3)
        Me.tlp2.Controls.Add(Me.lblTransLY, 2, 4)
        Me.tlp2.Controls.Add(Me.lblCOGSLY, 2, 3)
        Me.tlp2.Controls.Add(Me.lblValueLY, 2, 2)
        Me.tlp2.Controls.Add(Me.Label17, 2, 0)
        Me.tlp2.Controls.Add(Me.lblQtyLY, 2, 1)
        Me.tlp2.Controls.Add(Me.Label15, 0, 4)
        Me.tlp2.Controls.Add(Me.Label14, 0, 3)
        Me.tlp2.Controls.Add(Me.Label12, 0, 2)
        Me.tlp2.Controls.Add(Me.Label9, 0, 1)
        Me.tlp2.Location = New System.Drawing.Point(16, 133)
        Me.tlp2.Name = "tlp2"
        Me.tlp2.RowCount = 5
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.Size = New System.Drawing.Size(464, 117)
        Me.tlp2.TabIndex = 9
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label28.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(172, 1)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(142, 22)
        Me.Label28.TabIndex = 11
        Me.Label28.Text = "Current Year"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQty
        '
        Me.lblQty.AutoSize = True
        Me.lblQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblQty.Location = New System.Drawing.Point(172, 24)
        Me.lblQty.Name = "lblQty"
        Me.lblQty.Size = New System.Drawing.Size(142, 22)
        Me.lblQty.TabIndex = 11
        Me.lblQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblValue
        '
        Me.lblValue.AutoSize = True
        Me.lblValue.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblValue.Location = New System.Drawing.Point(172, 47)
        Me.lblValue.Name = "lblValue"
        Me.lblValue.Size = New System.Drawing.Size(142, 22)
        Me.lblValue.TabIndex = 11
        Me.lblValue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTrans
        '
        Me.lblTrans.AutoSize = True
        Me.lblTrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTrans.Location = New System.Drawing.Point(172, 93)
        Me.lblTrans.Name = "lblTrans"
        Me.lblTrans.Size = New System.Drawing.Size(142, 23)
        Me.lblTrans.TabIndex = 12
        Me.lblTrans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCOGS
        '
        Me.lblCOGS.AutoSize = True
        Me.lblCOGS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCOGS.Location = New System.Drawing.Point(172, 70)
        Me.lblCOGS.Name = "lblCOGS"
        Me.lblCOGS.Size = New System.Drawing.Size(142, 22)
        Me.lblCOGS.TabIndex = 10
        Me.lblCOGS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTransLY
        '
        Me.lblTransLY.AutoSize = True
        Me.lblTransLY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTransLY.Location = New System.Drawing.Point(321, 93)
        Me.lblTransLY.Name = "lblTransLY"
        Me.lblTransLY.Size = New System.Drawing.Size(139, 23)
        Me.lblTransLY.TabIndex = 12
        Me.lblTransLY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblCOGSLY
        '
        Me.lblCOGSLY.AutoSize = True
        Me.lblCOGSLY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCOGSLY.Location = New System.Drawing.Point(321, 70)
        Me.lblCOGSLY.Name = "lblCOGSLY"
        Me.lblCOGSLY.Size = New System.Drawing.Size(139, 22)
        Me.lblCOGSLY.TabIndex = 12
        Me.lblCOGSLY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblValueLY
        '
        Me.lblValueLY.AutoSize = True
        Me.lblValueLY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblValueLY.Location = New System.Drawing.Point(321, 47)
        Me.lblValueLY.Name = "lblValueLY"
        Me.lblValueLY.Size = New System.Drawing.Size(139, 22)
        Me.lblValueLY.TabIndex = 12
        Me.lblValueLY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(321, 1)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(139, 22)
        Me.Label17.TabIndex = 12
        Me.Label17.Text = "Previous Year"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblQtyLY
        '
        Me.lblQtyLY.AutoSize = True
        Me.lblQtyLY.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblQtyLY.Location = New System.Drawing.Point(321, 24)
        Me.lblQtyLY.Name = "lblQtyLY"
        Me.lblQtyLY.Size = New System.Drawing.Size(139, 22)
        Me.lblQtyLY.TabIndex = 12
        Me.lblQtyLY.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Location = New System.Drawing.Point(4, 93)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(161, 23)
        Me.Label15.TabIndex = 12
        Me.Label15.Text = "Transactions"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Location = New System.Drawing.Point(4, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(161, 22)
        Me.Label14.TabIndex = 12
        Me.Label14.Text = "COGS"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Location = New System.Drawing.Point(4, 47)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(161, 22)
        Me.Label12.TabIndex = 12
        Me.Label12.Text = "Revenue"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(4, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(161, 22)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Quantity Sold"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tlp1
        '
        Me.tlp1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlp1.ColumnCount = 2
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 52.9595!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 47.0405!))
        Me.tlp1.Controls.Add(Me.Label4, 0, 0)
        Me.tlp1.Controls.Add(Me.lblLastPaidPrice, 1, 3)
        Me.tlp1.Controls.Add(Me.lblDateLastUpdated, 1, 2)
        Me.tlp1.Controls.Add(Me.Label6, 0, 1)
        Me.tlp1.Controls.Add(Me.Label13, 0, 2)
        Me.tlp1.Controls.Add(Me.lblDateLastPurchase, 1, 1)
        Me.tlp1.Controls.Add(Me.Label8, 0, 3)
        Me.tlp1.Controls.Add(Me.lblDateLastSale, 1, 0)
        Me.tlp1.Location = New System.Drawing.Point(16, 26)
        Me.tlp1.Name = "tlp1"
        Me.tlp1.RowCount = 4
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.tlp1.Size = New System.Drawing.Size(318, 84)
        Me.tlp1.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(4, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(160, 19)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Date of Last Sale:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblLastPaidPrice
        '
        Me.lblLastPaidPrice.AutoSize = True
        Me.lblLastPaidPrice.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblLastPaidPrice.Location = New System.Drawing.Point(171, 62)
        Me.lblLastPaidPrice.Name = "lblLastPaidPrice"
        Me.lblLastPaidPrice.Size = New System.Drawing.Size(143, 21)
        Me.lblLastPaidPrice.TabIndex = 5
        Me.lblLastPaidPrice.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateLastUpdated
        '
        Me.lblDateLastUpdated.AutoSize = True
        Me.lblDateLastUpdated.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDateLastUpdated.Location = New System.Drawing.Point(171, 41)
        Me.lblDateLastUpdated.Name = "lblDateLastUpdated"
        Me.lblDateLastUpdated.Size = New System.Drawing.Size(143, 20)
        Me.lblDateLastUpdated.TabIndex = 7
        Me.lblDateLastUpdated.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Location = New System.Drawing.Point(4, 21)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(160, 19)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Date of Last Purchase:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Location = New System.Drawing.Point(4, 41)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(160, 20)
        Me.Label13.TabIndex = 6
        Me.Label13.Text = "Date Last Updated:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateLastPurchase
        '
        Me.lblDateLastPurchase.AutoSize = True
        Me.lblDateLastPurchase.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDateLastPurchase.Location = New System.Drawing.Point(171, 21)
        Me.lblDateLastPurchase.Name = "lblDateLastPurchase"
        Me.lblDateLastPurchase.Size = New System.Drawing.Size(143, 19)
        Me.lblDateLastPurchase.TabIndex = 3
        Me.lblDateLastPurchase.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Location = New System.Drawing.Point(4, 62)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(160, 21)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Last Received Cost (per unit):"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDateLastSale
        '
        Me.lblDateLastSale.AutoSize = True
        Me.lblDateLastSale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDateLastSale.Location = New System.Drawing.Point(171, 1)
        Me.lblDateLastSale.Name = "lblDateLastSale"
        Me.lblDateLastSale.Size = New System.Drawing.Size(143, 19)
        Me.lblDateLastSale.TabIndex = 1
        Me.lblDateLastSale.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tpgTrends
        '
        Me.tpgTrends.Controls.Add(Me.C1Chart1)
        Me.tpgTrends.Location = New System.Drawing.Point(4, 22)
        Me.tpgTrends.Name = "tpgTrends"
        Me.tpgTrends.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgTrends.Size = New System.Drawing.Size(656, 337)
        Me.tpgTrends.TabIndex = 14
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
        Me.C1Chart1.Size = New System.Drawing.Size(650, 331)
        Me.C1Chart1.TabIndex = 3
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 455)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 11
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'cboInvSets
        '
        Me.cboInvSets.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboInvSets.FormattingEnabled = True
        Me.cboInvSets.Location = New System.Drawing.Point(83, 453)
        Me.cboInvSets.Name = "cboInvSets"
        Me.cboInvSets.Size = New System.Drawing.Size(10, 21)
        Me.cboInvSets.TabIndex = 12
        Me.cboInvSets.TabStop = False
        Me.cboInvSets.Visible = False
        '
        'cboServSets
        '
        Me.cboServSets.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cboServSets.FormattingEnabled = True
        Me.cboServSets.Location = New System.Drawing.Point(99, 453)
        Me.cboServSets.Name = "cboServSets"
        Me.cboServSets.Size = New System.Drawing.Size(10, 21)
        Me.cboServSets.TabIndex = 13
        Me.cboServSets.TabStop = False
        Me.cboServSets.Visible = False
        '
        'cmdAddAnother
        '
        Me.cmdAddAnother.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddAnother.BackColor = System.Drawing.SystemColors.Control
        Me.cmdAddAnother.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdAddAnother.Enabled = False
        Me.cmdAddAnother.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdAddAnother.Location = New System.Drawing.Point(374, 451)
        Me.cmdAddAnother.Name = "cmdAddAnother"
        Me.cmdAddAnother.Size = New System.Drawing.Size(74, 23)
        Me.cmdAddAnother.TabIndex = 6
        Me.cmdAddAnother.Text = "Add Another"
        Me.cmdAddAnother.UseVisualStyleBackColor = False
        Me.cmdAddAnother.Visible = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(342, 18)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(52, 13)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Barcode:"
        '
        'txtBarCode
        '
        Me.txtBarCode.Location = New System.Drawing.Point(400, 15)
        Me.txtBarCode.MaxLength = 300
        Me.txtBarCode.Name = "txtBarCode"
        Me.txtBarCode.Size = New System.Drawing.Size(212, 22)
        Me.txtBarCode.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 12
        Me.PictureBox1.TabStop = False
        '
        'cmdPrevious
        '
        Me.cmdPrevious.DialogResult = System.Windows.Forms.DialogResult.No
        Me.cmdPrevious.Image = My.Resources.Resources.Navigation_1_Left_Black
        Me.cmdPrevious.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdPrevious.Location = New System.Drawing.Point(212, 451)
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
        Me.cmdNext.Location = New System.Drawing.Point(293, 451)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(75, 23)
        Me.cmdNext.TabIndex = 5
        Me.cmdNext.Text = "Next"
        Me.cmdNext.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdNext.UseVisualStyleBackColor = True
        Me.cmdNext.Visible = False
        '
        'lblRequired
        '
        Me.lblRequired.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblRequired.AutoSize = True
        Me.lblRequired.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblRequired.ForeColor = System.Drawing.Color.Red
        Me.lblRequired.Location = New System.Drawing.Point(618, 9)
        Me.lblRequired.Name = "lblRequired"
        Me.lblRequired.Size = New System.Drawing.Size(62, 13)
        Me.lblRequired.TabIndex = 40
        Me.lblRequired.Text = "* Required"
        Me.lblRequired.Visible = False
        '
        'lblNumReq
        '
        Me.lblNumReq.AutoSize = True
        Me.lblNumReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNumReq.ForeColor = System.Drawing.Color.Red
        Me.lblNumReq.Location = New System.Drawing.Point(68, 18)
        Me.lblNumReq.Name = "lblNumReq"
        Me.lblNumReq.Size = New System.Drawing.Size(12, 13)
        Me.lblNumReq.TabIndex = 41
        Me.lblNumReq.Text = "*"
        Me.lblNumReq.Visible = False
        '
        'lblDescReq
        '
        Me.lblDescReq.AutoSize = True
        Me.lblDescReq.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDescReq.ForeColor = System.Drawing.Color.Red
        Me.lblDescReq.Location = New System.Drawing.Point(68, 47)
        Me.lblDescReq.Name = "lblDescReq"
        Me.lblDescReq.Size = New System.Drawing.Size(12, 13)
        Me.lblDescReq.TabIndex = 42
        Me.lblDescReq.Text = "*"
        Me.lblDescReq.Visible = False
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Location"
        Me.ColumnHeader5.Width = 100
        '
        'frmInvItem
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(692, 489)
        Me.Controls.Add(Me.lblDescReq)
        Me.Controls.Add(Me.lblNumReq)
        Me.Controls.Add(Me.lblRequired)
        Me.Controls.Add(Me.cmdPrevious)
        Me.Controls.Add(Me.cmdNext)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.txtBarCode)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.cmdAddAnother)
        Me.Controls.Add(Me.cboServSets)
        Me.Controls.Add(Me.cboInvSets)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.txtDescription)
        Me.Controls.Add(Me.txtPartNumber)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvItem"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Inventory Item"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tpgSummary.ResumeLayout(False)
        Me.gbxLinkedSet.ResumeLayout(False)
        Me.gbxLinkedSet.PerformLayout()
        Me.gbxItemControl.ResumeLayout(False)
        Me.gbxItemControl.PerformLayout()
        CType(Me.nudCostUsedPOs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbxUnits.ResumeLayout(False)
        Me.gbxUnits.PerformLayout()
        CType(Me.nudBuyToStock, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgVendors.ResumeLayout(False)
        Me.tpgVendors.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.tpgPricing.ResumeLayout(False)
        CType(Me.flxPricing, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgReorder.ResumeLayout(False)
        Me.tpgReorder.PerformLayout()
        CType(Me.flxReorder, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlReorder.ResumeLayout(False)
        Me.pnlReorder.PerformLayout()
        CType(Me.nudReorderPoint, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgTaxes.ResumeLayout(False)
        Me.tpgTaxes.PerformLayout()
        Me.tpgHistory.ResumeLayout(False)
        Me.tpgHistory.PerformLayout()
        CType(Me.flxInvHist, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgBOM.ResumeLayout(False)
        Me.gbxBOM.ResumeLayout(False)
        Me.gbxBOM.PerformLayout()
        CType(Me.nudBOMQty, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgOptional.ResumeLayout(False)
        Me.tpgOptional.PerformLayout()
        Me.tpgAddInfo.ResumeLayout(False)
        Me.tpgAddInfo.PerformLayout()
        Me.tpgStatistics.ResumeLayout(False)
        Me.tlp2.ResumeLayout(False)
        Me.tlp2.PerformLayout()
        Me.tlp1.ResumeLayout(False)
        Me.tlp1.PerformLayout()
        Me.tpgTrends.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtPartNumber As System.Windows.Forms.TextBox
    Friend WithEvents txtDescription As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents tpgSummary As System.Windows.Forms.TabPage
    Friend WithEvents tpgBOM As System.Windows.Forms.TabPage
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optItem As System.Windows.Forms.RadioButton
    Friend WithEvents optService As System.Windows.Forms.RadioButton
    Friend WithEvents gbxItemControl As System.Windows.Forms.GroupBox
    Friend WithEvents lvwBOM As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents nudBOMQty As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblCostUsed As System.Windows.Forms.Label
    Friend WithEvents chkAllowChgSellingPrice As System.Windows.Forms.CheckBox
    Friend WithEvents nudCostUsedPOs As System.Windows.Forms.NumericUpDown
    Friend WithEvents cboAcctSet As System.Windows.Forms.ComboBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents gbxUnits As System.Windows.Forms.GroupBox
    Friend WithEvents txtStockUnits As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents nudBuyToStock As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtBuyUnits As System.Windows.Forms.TextBox
    Friend WithEvents gbxBOM As System.Windows.Forms.GroupBox
    Friend WithEvents chkUseLLP As System.Windows.Forms.CheckBox
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdAdd As System.Windows.Forms.Button
    Friend WithEvents cboInvSets As System.Windows.Forms.ComboBox
    Friend WithEvents cboServSets As System.Windows.Forms.ComboBox
    Friend WithEvents gbxLinkedSet As System.Windows.Forms.GroupBox
    Friend WithEvents tpgAddInfo As System.Windows.Forms.TabPage
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkAutoBuild As System.Windows.Forms.CheckBox
    Friend WithEvents tpgStatistics As System.Windows.Forms.TabPage
    Friend WithEvents lblLastPaidPrice As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblDateLastPurchase As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblDateLastSale As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents tlp1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblDateLastUpdated As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents tlp2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents lblQty As System.Windows.Forms.Label
    Friend WithEvents lblValue As System.Windows.Forms.Label
    Friend WithEvents lblTrans As System.Windows.Forms.Label
    Friend WithEvents lblCOGS As System.Windows.Forms.Label
    Friend WithEvents lblTransLY As System.Windows.Forms.Label
    Friend WithEvents lblCOGSLY As System.Windows.Forms.Label
    Friend WithEvents lblValueLY As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents lblQtyLY As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents tpgTaxes As System.Windows.Forms.TabPage
    Friend WithEvents tpgOptional As System.Windows.Forms.TabPage
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdAddTax As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lstExempt As System.Windows.Forms.ListBox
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
    Friend WithEvents cmdAddAnother As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBarCode As System.Windows.Forms.TextBox
    Friend WithEvents tpgPricing As System.Windows.Forms.TabPage
    Friend WithEvents flxPricing As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents tpgReorder As System.Windows.Forms.TabPage
    Friend WithEvents pnlReorder As System.Windows.Forms.Panel
    Friend WithEvents nudReorderPoint As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblReorder As System.Windows.Forms.Label
    Friend WithEvents flxReorder As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents lblReorderNotAvail As System.Windows.Forms.Label
    Friend WithEvents cmdReorderAllocate As System.Windows.Forms.Button
    Friend WithEvents tpgHistory As System.Windows.Forms.TabPage
    Friend WithEvents lblHistoryNotAvail As System.Windows.Forms.Label
    Friend WithEvents flxInvHist As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdCategory As System.Windows.Forms.Button
    Friend WithEvents cmdAcctSet As System.Windows.Forms.Button
    Friend WithEvents cmdPrevious As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents tpgTrends As System.Windows.Forms.TabPage
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents tpgVendors As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvwItemVendors As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents lblCategoryReq As System.Windows.Forms.Label
    Friend WithEvents lblAccSetReq As System.Windows.Forms.Label
    Friend WithEvents lblBOMReq As System.Windows.Forms.Label
    Friend WithEvents lblRequired As System.Windows.Forms.Label
    Friend WithEvents lblNumReq As System.Windows.Forms.Label
    Friend WithEvents lblDescReq As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader

End Class
