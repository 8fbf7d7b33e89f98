Partial Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompanyOptions))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.cboSpellMode = New System.Windows.Forms.ComboBox()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.Label183 = New System.Windows.Forms.Label()
        Me.cboGLConsolidation = New System.Windows.Forms.ComboBox()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.Label100 = New System.Windows.Forms.Label()
        Me.chkJEAllowLinked = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.chkAllowTransInFuture = New System.Windows.Forms.CheckBox()
        Me.chkAllowSessionInFuture = New System.Windows.Forms.CheckBox()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.lblAPPasswordProtect = New System.Windows.Forms.Label()
        Me.chkAPPasswordProtect = New System.Windows.Forms.CheckBox()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.Label189 = New System.Windows.Forms.Label()
        Me.Label187 = New System.Windows.Forms.Label()
        Me.optQuickProcessingNoP = New System.Windows.Forms.RadioButton()
        Me.optQuickProcessingYesP = New System.Windows.Forms.RadioButton()
        Me.Label186 = New System.Windows.Forms.Label()
        Me.Label185 = New System.Windows.Forms.Label()
        Me.Label184 = New System.Windows.Forms.Label()
        Me.optNormalProcessingNoP = New System.Windows.Forms.RadioButton()
        Me.optNormalProcessingYesP = New System.Windows.Forms.RadioButton()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.chkInvPayments = New System.Windows.Forms.CheckBox()
        Me.nudPayReq = New System.Windows.Forms.NumericUpDown()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkUseCalAgePay = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.nudP3 = New System.Windows.Forms.NumericUpDown()
        Me.nudP2 = New System.Windows.Forms.NumericUpDown()
        Me.nudP1 = New System.Windows.Forms.NumericUpDown()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.lblARPasswordProtect = New System.Windows.Forms.Label()
        Me.chkARPasswordProtect = New System.Windows.Forms.CheckBox()
        Me.chkAutoApplyCreditNotes = New System.Windows.Forms.CheckBox()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.Label190 = New System.Windows.Forms.Label()
        Me.Label191 = New System.Windows.Forms.Label()
        Me.optQuickProcessingNo = New System.Windows.Forms.RadioButton()
        Me.optQuickProcessingYes = New System.Windows.Forms.RadioButton()
        Me.Label192 = New System.Windows.Forms.Label()
        Me.Label193 = New System.Windows.Forms.Label()
        Me.Label194 = New System.Windows.Forms.Label()
        Me.optNormalProcessingNo = New System.Windows.Forms.RadioButton()
        Me.optNormalProcessingYes = New System.Windows.Forms.RadioButton()
        Me.Label195 = New System.Windows.Forms.Label()
        Me.chkInvBlockSession = New System.Windows.Forms.CheckBox()
        Me.chkInvCNAdmin = New System.Windows.Forms.CheckBox()
        Me.chkInvAdjAdmin = New System.Windows.Forms.CheckBox()
        Me.gbxCreditControl = New System.Windows.Forms.GroupBox()
        Me.nudCreditLimit = New System.Windows.Forms.NumericUpDown()
        Me.Label76 = New System.Windows.Forms.Label()
        Me.chkUseCredControl = New System.Windows.Forms.CheckBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.optRefBlankError = New System.Windows.Forms.RadioButton()
        Me.optRefBlankWarning = New System.Windows.Forms.RadioButton()
        Me.optRefBlankAllow = New System.Windows.Forms.RadioButton()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.optRefCkError = New System.Windows.Forms.RadioButton()
        Me.optRefCkWarning = New System.Windows.Forms.RadioButton()
        Me.optRefCkDisabled = New System.Windows.Forms.RadioButton()
        Me.chkInvReceipts = New System.Windows.Forms.CheckBox()
        Me.nudRecReq = New System.Windows.Forms.NumericUpDown()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.chkUseCalAgeRec = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudR3 = New System.Windows.Forms.NumericUpDown()
        Me.nudR2 = New System.Windows.Forms.NumericUpDown()
        Me.nudR1 = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.nudNetDays = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nudDiscDays = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.nudDiscPct = New System.Windows.Forms.NumericUpDown()
        Me.TabPage13 = New System.Windows.Forms.TabPage()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.Label66 = New System.Windows.Forms.Label()
        Me.optInvSortNumber = New System.Windows.Forms.RadioButton()
        Me.optInvSortDesc = New System.Windows.Forms.RadioButton()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.Label68 = New System.Windows.Forms.Label()
        Me.chkNegInventory = New System.Windows.Forms.CheckBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.txtSender = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.optNoProvider = New System.Windows.Forms.RadioButton()
        Me.optObberenNew = New System.Windows.Forms.RadioButton()
        Me.optObberenOld = New System.Windows.Forms.RadioButton()
        Me.chkAutoSMSSendReceive = New System.Windows.Forms.CheckBox()
        Me.txtAutoSMSInv = New System.Windows.Forms.TextBox()
        Me.chkAutoSMSInv = New System.Windows.Forms.CheckBox()
        Me.txtAutoSMSSO = New System.Windows.Forms.TextBox()
        Me.chkAutoSMSSO = New System.Windows.Forms.CheckBox()
        Me.txtAutoSMSQuote = New System.Windows.Forms.TextBox()
        Me.chkAutoSMSQuote = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblSMSPwd = New System.Windows.Forms.Label()
        Me.lblSMSUser = New System.Windows.Forms.Label()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label69 = New System.Windows.Forms.Label()
        Me.nudJournalJE = New System.Windows.Forms.NumericUpDown()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Label67 = New System.Windows.Forms.Label()
        Me.nudDepositSlip = New System.Windows.Forms.NumericUpDown()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.nudCheque = New System.Windows.Forms.NumericUpDown()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.nudRequisition = New System.Windows.Forms.NumericUpDown()
        Me.Label74 = New System.Windows.Forms.Label()
        Me.nudDebitNotes = New System.Windows.Forms.NumericUpDown()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.nudPurchaseInvoices = New System.Windows.Forms.NumericUpDown()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.nudPurchaseOrders = New System.Windows.Forms.NumericUpDown()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.Label70 = New System.Windows.Forms.Label()
        Me.nudCreditNotes = New System.Windows.Forms.NumericUpDown()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.nudReceipts = New System.Windows.Forms.NumericUpDown()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.nudInvoices = New System.Windows.Forms.NumericUpDown()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.nudSalesOrders = New System.Windows.Forms.NumericUpDown()
        Me.nudQuotes = New System.Windows.Forms.NumericUpDown()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.Label75 = New System.Windows.Forms.Label()
        Me.txtAutoRQ = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.txtAutoPO = New System.Windows.Forms.TextBox()
        Me.txtAutoPI = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtAutoInvoices = New System.Windows.Forms.TextBox()
        Me.txtAutoQuotes = New System.Windows.Forms.TextBox()
        Me.txtAutoSO = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.txtInv6 = New System.Windows.Forms.TextBox()
        Me.txtInv1 = New System.Windows.Forms.TextBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.txtInv5 = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.txtInv2 = New System.Windows.Forms.TextBox()
        Me.txtInv4 = New System.Windows.Forms.TextBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.txtInv3 = New System.Windows.Forms.TextBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.txtRec6 = New System.Windows.Forms.TextBox()
        Me.txtRec1 = New System.Windows.Forms.TextBox()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.txtRec5 = New System.Windows.Forms.TextBox()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.txtRec2 = New System.Windows.Forms.TextBox()
        Me.txtRec4 = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.txtRec3 = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.txtPay6 = New System.Windows.Forms.TextBox()
        Me.txtPay1 = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.txtPay5 = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.txtPay2 = New System.Windows.Forms.TextBox()
        Me.txtPay4 = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtPay3 = New System.Windows.Forms.TextBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.txtGL6 = New System.Windows.Forms.TextBox()
        Me.txtGL1 = New System.Windows.Forms.TextBox()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtGL5 = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtGL2 = New System.Windows.Forms.TextBox()
        Me.txtGL4 = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.txtGL3 = New System.Windows.Forms.TextBox()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.gbxDirect = New System.Windows.Forms.GroupBox()
        Me.cmdTest = New System.Windows.Forms.Button()
        Me.txtEmailPwd = New System.Windows.Forms.TextBox()
        Me.Label79 = New System.Windows.Forms.Label()
        Me.txtEmailUser = New System.Windows.Forms.TextBox()
        Me.Label80 = New System.Windows.Forms.Label()
        Me.chkAuthenticate = New System.Windows.Forms.CheckBox()
        Me.txtEmailSMTPServer = New System.Windows.Forms.TextBox()
        Me.Label81 = New System.Windows.Forms.Label()
        Me.Label82 = New System.Windows.Forms.Label()
        Me.txtEmailFrom = New System.Windows.Forms.TextBox()
        Me.Label77 = New System.Windows.Forms.Label()
        Me.Label78 = New System.Windows.Forms.Label()
        Me.gbxOutlook = New System.Windows.Forms.GroupBox()
        Me.optPreviewFirst = New System.Windows.Forms.RadioButton()
        Me.optNoPreview = New System.Windows.Forms.RadioButton()
        Me.optSendMailDirect = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkEmailHighPriority = New System.Windows.Forms.CheckBox()
        Me.chkEmailReadReceipt = New System.Windows.Forms.CheckBox()
        Me.optSendMailOutlook = New System.Windows.Forms.RadioButton()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.gbxCenterEntry = New System.Windows.Forms.GroupBox()
        Me.Label83 = New System.Windows.Forms.Label()
        Me.chkCenterPurchases = New System.Windows.Forms.CheckBox()
        Me.chkCenterSales = New System.Windows.Forms.CheckBox()
        Me.chkCenterInvAdj = New System.Windows.Forms.CheckBox()
        Me.chkCenterJournal = New System.Windows.Forms.CheckBox()
        Me.TabPage14 = New System.Windows.Forms.TabPage()
        Me.Label119 = New System.Windows.Forms.Label()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.cmdDenomAdd = New System.Windows.Forms.Button()
        Me.Label118 = New System.Windows.Forms.Label()
        Me.Label117 = New System.Windows.Forms.Label()
        Me.txtDenom = New System.Windows.Forms.TextBox()
        Me.nudDenom = New System.Windows.Forms.NumericUpDown()
        Me.cmdDenomDelete = New System.Windows.Forms.Button()
        Me.Label116 = New System.Windows.Forms.Label()
        Me.lvwDenominations = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        CType(Me.nudPayReq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox4.SuspendLayout()
        CType(Me.nudP3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudP2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudP1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.gbxCreditControl.SuspendLayout()
        CType(Me.nudCreditLimit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.nudRecReq, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.nudR3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudR2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudR1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.nudNetDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscDays, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscPct, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage13.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        CType(Me.nudJournalJE, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox7.SuspendLayout()
        CType(Me.nudDepositSlip, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCheque, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox6.SuspendLayout()
        CType(Me.nudRequisition, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDebitNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPurchaseInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPurchaseOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        CType(Me.nudCreditNotes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudReceipts, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInvoices, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSalesOrders, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudQuotes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.gbxDirect.SuspendLayout()
        Me.gbxOutlook.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage11.SuspendLayout()
        Me.gbxCenterEntry.SuspendLayout()
        Me.TabPage14.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        CType(Me.nudDenom, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(468, 526)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 1
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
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
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage13)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage6)
        Me.TabControl1.Controls.Add(Me.TabPage7)
        Me.TabControl1.Controls.Add(Me.TabPage10)
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Controls.Add(Me.TabPage14)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(19, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(603, 508)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox17)
        Me.TabPage1.Controls.Add(Me.GroupBox28)
        Me.TabPage1.Controls.Add(Me.GroupBox18)
        Me.TabPage1.Controls.Add(Me.GroupBox8)
        Me.TabPage1.Location = New System.Drawing.Point(4, 40)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage1.Size = New System.Drawing.Size(595, 464)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Company"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox17
        '
        Me.GroupBox17.Controls.Add(Me.cboSpellMode)
        Me.GroupBox17.Location = New System.Drawing.Point(299, 183)
        Me.GroupBox17.Name = "GroupBox17"
        Me.GroupBox17.Size = New System.Drawing.Size(277, 96)
        Me.GroupBox17.TabIndex = 3
        Me.GroupBox17.TabStop = False
        Me.GroupBox17.Text = "Spell Check Dictionary"
        '
        'cboSpellMode
        '
        Me.cboSpellMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSpellMode.FormattingEnabled = True
        Me.cboSpellMode.Items.AddRange(New Object() {"English - United Kingdom (Default)", "Disabled (No Spell Check)", "English - Australia", "English - Canada", "English - United States"})
        Me.cboSpellMode.Location = New System.Drawing.Point(18, 22)
        Me.cboSpellMode.Name = "cboSpellMode"
        Me.cboSpellMode.Size = New System.Drawing.Size(233, 21)
        Me.cboSpellMode.TabIndex = 0
        '
        'GroupBox28
        '
        Me.GroupBox28.Controls.Add(Me.Label183)
        Me.GroupBox28.Controls.Add(Me.cboGLConsolidation)
        Me.GroupBox28.Location = New System.Drawing.Point(8, 183)
        Me.GroupBox28.Name = "GroupBox28"
        Me.GroupBox28.Size = New System.Drawing.Size(285, 96)
        Me.GroupBox28.TabIndex = 2
        Me.GroupBox28.TabStop = False
        Me.GroupBox28.Text = "Ledger Entry Consolidation Mode"
        '
        'Label183
        '
        Me.Label183.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label183.Location = New System.Drawing.Point(15, 48)
        Me.Label183.Name = "Label183"
        Me.Label183.Size = New System.Drawing.Size(250, 46)
        Me.Label183.TabIndex = 1
        Me.Label183.Text = "Warning: Disabling consolidated entries will cause your reports and database size" & _
    " to grow to larger sizes more quickly." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        '
        'cboGLConsolidation
        '
        Me.cboGLConsolidation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGLConsolidation.FormattingEnabled = True
        Me.cboGLConsolidation.Items.AddRange(New Object() {"On - All Entries Consolidate", "Partial - Journal Entries not Consolidated", "Off - All Entries as Entered"})
        Me.cboGLConsolidation.Location = New System.Drawing.Point(18, 22)
        Me.cboGLConsolidation.Name = "cboGLConsolidation"
        Me.cboGLConsolidation.Size = New System.Drawing.Size(247, 21)
        Me.cboGLConsolidation.TabIndex = 0
        '
        'GroupBox18
        '
        Me.GroupBox18.Controls.Add(Me.Label100)
        Me.GroupBox18.Controls.Add(Me.chkJEAllowLinked)
        Me.GroupBox18.Location = New System.Drawing.Point(8, 90)
        Me.GroupBox18.Name = "GroupBox18"
        Me.GroupBox18.Size = New System.Drawing.Size(568, 87)
        Me.GroupBox18.TabIndex = 1
        Me.GroupBox18.TabStop = False
        Me.GroupBox18.Text = "Journal Entry"
        '
        'Label100
        '
        Me.Label100.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label100.Location = New System.Drawing.Point(39, 39)
        Me.Label100.Name = "Label100"
        Me.Label100.Size = New System.Drawing.Size(523, 36)
        Me.Label100.TabIndex = 1
        Me.Label100.Text = "Warning: Allowing journal entries into linked accounts may cause your system to be" & _
    "come unstable. Use this function only to correct imbalances that may arise from " & _
    "changing linked accounts."
        '
        'chkJEAllowLinked
        '
        Me.chkJEAllowLinked.AutoSize = True
        Me.chkJEAllowLinked.Location = New System.Drawing.Point(22, 19)
        Me.chkJEAllowLinked.Name = "chkJEAllowLinked"
        Me.chkJEAllowLinked.Size = New System.Drawing.Size(245, 17)
        Me.chkJEAllowLinked.TabIndex = 0
        Me.chkJEAllowLinked.Text = "Allow Journal Entries into Linked Accounts"
        Me.chkJEAllowLinked.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.chkAllowTransInFuture)
        Me.GroupBox8.Controls.Add(Me.chkAllowSessionInFuture)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(568, 76)
        Me.GroupBox8.TabIndex = 0
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Company Date Handling"
        '
        'chkAllowTransInFuture
        '
        Me.chkAllowTransInFuture.AutoSize = True
        Me.chkAllowTransInFuture.Location = New System.Drawing.Point(22, 19)
        Me.chkAllowTransInFuture.Name = "chkAllowTransInFuture"
        Me.chkAllowTransInFuture.Size = New System.Drawing.Size(308, 17)
        Me.chkAllowTransInFuture.TabIndex = 0
        Me.chkAllowTransInFuture.Text = "Allow Transactions in the Future (Beyond Session Date)"
        Me.chkAllowTransInFuture.UseVisualStyleBackColor = True
        '
        'chkAllowSessionInFuture
        '
        Me.chkAllowSessionInFuture.AutoSize = True
        Me.chkAllowSessionInFuture.Location = New System.Drawing.Point(22, 42)
        Me.chkAllowSessionInFuture.Name = "chkAllowSessionInFuture"
        Me.chkAllowSessionInFuture.Size = New System.Drawing.Size(194, 17)
        Me.chkAllowSessionInFuture.TabIndex = 1
        Me.chkAllowSessionInFuture.Text = "Allow Session Date in the Future"
        Me.chkAllowSessionInFuture.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.lblAPPasswordProtect)
        Me.TabPage3.Controls.Add(Me.chkAPPasswordProtect)
        Me.TabPage3.Controls.Add(Me.GroupBox30)
        Me.TabPage3.Controls.Add(Me.chkInvPayments)
        Me.TabPage3.Controls.Add(Me.nudPayReq)
        Me.TabPage3.Controls.Add(Me.Label34)
        Me.TabPage3.Controls.Add(Me.GroupBox4)
        Me.TabPage3.Location = New System.Drawing.Point(4, 40)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage3.Size = New System.Drawing.Size(595, 464)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Payables"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'lblAPPasswordProtect
        '
        Me.lblAPPasswordProtect.AutoSize = True
        Me.lblAPPasswordProtect.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblAPPasswordProtect.Location = New System.Drawing.Point(26, 238)
        Me.lblAPPasswordProtect.Name = "lblAPPasswordProtect"
        Me.lblAPPasswordProtect.Size = New System.Drawing.Size(468, 13)
        Me.lblAPPasswordProtect.TabIndex = 6
        Me.lblAPPasswordProtect.Text = "Note: The Vendor Name will be Required to Open the Document (Maximum 15 Character" & _
    "s)"
        '
        'chkAPPasswordProtect
        '
        Me.chkAPPasswordProtect.AutoSize = True
        Me.chkAPPasswordProtect.Location = New System.Drawing.Point(11, 218)
        Me.chkAPPasswordProtect.Name = "chkAPPasswordProtect"
        Me.chkAPPasswordProtect.Size = New System.Drawing.Size(316, 17)
        Me.chkAPPasswordProtect.TabIndex = 4
        Me.chkAPPasswordProtect.Text = "Activate Password Protection When Emailing Documents"
        Me.chkAPPasswordProtect.UseVisualStyleBackColor = True
        '
        'GroupBox30
        '
        Me.GroupBox30.Controls.Add(Me.Label189)
        Me.GroupBox30.Controls.Add(Me.Label187)
        Me.GroupBox30.Controls.Add(Me.optQuickProcessingNoP)
        Me.GroupBox30.Controls.Add(Me.optQuickProcessingYesP)
        Me.GroupBox30.Controls.Add(Me.Label186)
        Me.GroupBox30.Controls.Add(Me.Label185)
        Me.GroupBox30.Controls.Add(Me.Label184)
        Me.GroupBox30.Controls.Add(Me.optNormalProcessingNoP)
        Me.GroupBox30.Controls.Add(Me.optNormalProcessingYesP)
        Me.GroupBox30.Controls.Add(Me.Label72)
        Me.GroupBox30.Location = New System.Drawing.Point(8, 267)
        Me.GroupBox30.Name = "GroupBox30"
        Me.GroupBox30.Size = New System.Drawing.Size(446, 83)
        Me.GroupBox30.TabIndex = 5
        Me.GroupBox30.TabStop = False
        Me.GroupBox30.Text = "Document Processing Mode"
        '
        'Label189
        '
        Me.Label189.AutoSize = True
        Me.Label189.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label189.Location = New System.Drawing.Point(287, 56)
        Me.Label189.Name = "Label189"
        Me.Label189.Size = New System.Drawing.Size(125, 13)
        Me.Label189.TabIndex = 9
        Me.Label189.Text = "(Wrap to the Next Line)"
        '
        'Label187
        '
        Me.Label187.AutoSize = True
        Me.Label187.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label187.Location = New System.Drawing.Point(287, 36)
        Me.Label187.Name = "Label187"
        Me.Label187.Size = New System.Drawing.Size(72, 13)
        Me.Label187.TabIndex = 8
        Me.Label187.Text = "(Park on Qty)"
        '
        'optQuickProcessingNoP
        '
        Me.optQuickProcessingNoP.AutoSize = True
        Me.optQuickProcessingNoP.Location = New System.Drawing.Point(240, 54)
        Me.optQuickProcessingNoP.Name = "optQuickProcessingNoP"
        Me.optQuickProcessingNoP.Size = New System.Drawing.Size(40, 17)
        Me.optQuickProcessingNoP.TabIndex = 3
        Me.optQuickProcessingNoP.Text = "No"
        Me.optQuickProcessingNoP.UseVisualStyleBackColor = True
        '
        'optQuickProcessingYesP
        '
        Me.optQuickProcessingYesP.AutoSize = True
        Me.optQuickProcessingYesP.Location = New System.Drawing.Point(240, 34)
        Me.optQuickProcessingYesP.Name = "optQuickProcessingYesP"
        Me.optQuickProcessingYesP.Size = New System.Drawing.Size(40, 17)
        Me.optQuickProcessingYesP.TabIndex = 2
        Me.optQuickProcessingYesP.Text = "Yes"
        Me.optQuickProcessingYesP.UseVisualStyleBackColor = True
        '
        'Label186
        '
        Me.Label186.AutoSize = True
        Me.Label186.Location = New System.Drawing.Point(222, 18)
        Me.Label186.Name = "Label186"
        Me.Label186.Size = New System.Drawing.Size(144, 13)
        Me.Label186.TabIndex = 7
        Me.Label186.Text = "Quick  (Invoke Item Search)"
        '
        'Label185
        '
        Me.Label185.AutoSize = True
        Me.Label185.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label185.Location = New System.Drawing.Point(78, 56)
        Me.Label185.Name = "Label185"
        Me.Label185.Size = New System.Drawing.Size(125, 13)
        Me.Label185.TabIndex = 6
        Me.Label185.Text = "(Wrap to the Next Line)"
        '
        'Label184
        '
        Me.Label184.AutoSize = True
        Me.Label184.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label184.Location = New System.Drawing.Point(78, 36)
        Me.Label184.Name = "Label184"
        Me.Label184.Size = New System.Drawing.Size(72, 13)
        Me.Label184.TabIndex = 5
        Me.Label184.Text = "(Park on Qty)"
        '
        'optNormalProcessingNoP
        '
        Me.optNormalProcessingNoP.AutoSize = True
        Me.optNormalProcessingNoP.Location = New System.Drawing.Point(31, 54)
        Me.optNormalProcessingNoP.Name = "optNormalProcessingNoP"
        Me.optNormalProcessingNoP.Size = New System.Drawing.Size(40, 17)
        Me.optNormalProcessingNoP.TabIndex = 1
        Me.optNormalProcessingNoP.Text = "No"
        Me.optNormalProcessingNoP.UseVisualStyleBackColor = True
        '
        'optNormalProcessingYesP
        '
        Me.optNormalProcessingYesP.AutoSize = True
        Me.optNormalProcessingYesP.Location = New System.Drawing.Point(31, 34)
        Me.optNormalProcessingYesP.Name = "optNormalProcessingYesP"
        Me.optNormalProcessingYesP.Size = New System.Drawing.Size(40, 17)
        Me.optNormalProcessingYesP.TabIndex = 0
        Me.optNormalProcessingYesP.Text = "Yes"
        Me.optNormalProcessingYesP.UseVisualStyleBackColor = True
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Location = New System.Drawing.Point(13, 18)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(54, 13)
        Me.Label72.TabIndex = 4
        Me.Label72.Text = "Standard"
        '
        'chkInvPayments
        '
        Me.chkInvPayments.AutoSize = True
        Me.chkInvPayments.Location = New System.Drawing.Point(11, 195)
        Me.chkInvPayments.Name = "chkInvPayments"
        Me.chkInvPayments.Size = New System.Drawing.Size(191, 17)
        Me.chkInvPayments.TabIndex = 3
        Me.chkInvPayments.Text = "Allow Payments on Invoice Entry"
        Me.chkInvPayments.UseVisualStyleBackColor = True
        '
        'nudPayReq
        '
        Me.nudPayReq.Location = New System.Drawing.Point(215, 158)
        Me.nudPayReq.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudPayReq.Name = "nudPayReq"
        Me.nudPayReq.Size = New System.Drawing.Size(55, 22)
        Me.nudPayReq.TabIndex = 2
        Me.nudPayReq.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudPayReq.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(8, 160)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(201, 13)
        Me.Label34.TabIndex = 1
        Me.Label34.Text = "Default Number of Days for Required:"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkUseCalAgePay)
        Me.GroupBox4.Controls.Add(Me.Label7)
        Me.GroupBox4.Controls.Add(Me.Label8)
        Me.GroupBox4.Controls.Add(Me.Label9)
        Me.GroupBox4.Controls.Add(Me.nudP3)
        Me.GroupBox4.Controls.Add(Me.nudP2)
        Me.GroupBox4.Controls.Add(Me.nudP1)
        Me.GroupBox4.Controls.Add(Me.Label10)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(214, 136)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Aging"
        '
        'chkUseCalAgePay
        '
        Me.chkUseCalAgePay.AutoSize = True
        Me.chkUseCalAgePay.Location = New System.Drawing.Point(27, 19)
        Me.chkUseCalAgePay.Name = "chkUseCalAgePay"
        Me.chkUseCalAgePay.Size = New System.Drawing.Size(128, 17)
        Me.chkUseCalAgePay.TabIndex = 3
        Me.chkUseCalAgePay.Text = "Use Calendar Aging"
        Me.chkUseCalAgePay.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(153, 96)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(31, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Days"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(153, 70)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Days"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(153, 44)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 13)
        Me.Label9.TabIndex = 7
        Me.Label9.Text = "Days"
        '
        'nudP3
        '
        Me.nudP3.Location = New System.Drawing.Point(77, 94)
        Me.nudP3.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudP3.Name = "nudP3"
        Me.nudP3.Size = New System.Drawing.Size(70, 22)
        Me.nudP3.TabIndex = 2
        Me.nudP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudP3.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'nudP2
        '
        Me.nudP2.Location = New System.Drawing.Point(77, 68)
        Me.nudP2.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudP2.Name = "nudP2"
        Me.nudP2.Size = New System.Drawing.Size(70, 22)
        Me.nudP2.TabIndex = 1
        Me.nudP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudP2.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'nudP1
        '
        Me.nudP1.Location = New System.Drawing.Point(77, 42)
        Me.nudP1.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudP1.Name = "nudP1"
        Me.nudP1.Size = New System.Drawing.Size(70, 22)
        Me.nudP1.TabIndex = 0
        Me.nudP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudP1.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(22, 96)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(52, 13)
        Me.Label10.TabIndex = 6
        Me.Label10.Text = "Period 3:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(22, 70)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 13)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Period 2:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(22, 44)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(52, 13)
        Me.Label12.TabIndex = 4
        Me.Label12.Text = "Period 1:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.lblARPasswordProtect)
        Me.TabPage2.Controls.Add(Me.chkARPasswordProtect)
        Me.TabPage2.Controls.Add(Me.chkAutoApplyCreditNotes)
        Me.TabPage2.Controls.Add(Me.GroupBox31)
        Me.TabPage2.Controls.Add(Me.chkInvBlockSession)
        Me.TabPage2.Controls.Add(Me.chkInvCNAdmin)
        Me.TabPage2.Controls.Add(Me.chkInvAdjAdmin)
        Me.TabPage2.Controls.Add(Me.gbxCreditControl)
        Me.TabPage2.Controls.Add(Me.GroupBox15)
        Me.TabPage2.Controls.Add(Me.GroupBox14)
        Me.TabPage2.Controls.Add(Me.chkInvReceipts)
        Me.TabPage2.Controls.Add(Me.nudRecReq)
        Me.TabPage2.Controls.Add(Me.Label33)
        Me.TabPage2.Controls.Add(Me.GroupBox3)
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(4, 40)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage2.Size = New System.Drawing.Size(595, 464)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Receivables"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'lblARPasswordProtect
        '
        Me.lblARPasswordProtect.AutoSize = True
        Me.lblARPasswordProtect.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblARPasswordProtect.Location = New System.Drawing.Point(23, 354)
        Me.lblARPasswordProtect.Name = "lblARPasswordProtect"
        Me.lblARPasswordProtect.Size = New System.Drawing.Size(480, 13)
        Me.lblARPasswordProtect.TabIndex = 14
        Me.lblARPasswordProtect.Text = "Note: The Customer Name will be Required to Open the Document (Maximum 15 Charact" & _
    "ers)"
        '
        'chkARPasswordProtect
        '
        Me.chkARPasswordProtect.AutoSize = True
        Me.chkARPasswordProtect.Location = New System.Drawing.Point(8, 334)
        Me.chkARPasswordProtect.Name = "chkARPasswordProtect"
        Me.chkARPasswordProtect.Size = New System.Drawing.Size(316, 17)
        Me.chkARPasswordProtect.TabIndex = 8
        Me.chkARPasswordProtect.Text = "Activate Password Protection When Emailing Documents"
        Me.chkARPasswordProtect.UseVisualStyleBackColor = True
        '
        'chkAutoApplyCreditNotes
        '
        Me.chkAutoApplyCreditNotes.AutoSize = True
        Me.chkAutoApplyCreditNotes.Location = New System.Drawing.Point(301, 311)
        Me.chkAutoApplyCreditNotes.Name = "chkAutoApplyCreditNotes"
        Me.chkAutoApplyCreditNotes.Size = New System.Drawing.Size(250, 17)
        Me.chkAutoApplyCreditNotes.TabIndex = 11
        Me.chkAutoApplyCreditNotes.Text = "Auto-Apply Credit Notes to Unpaid Invoices"
        Me.chkAutoApplyCreditNotes.UseVisualStyleBackColor = True
        '
        'GroupBox31
        '
        Me.GroupBox31.Controls.Add(Me.Label190)
        Me.GroupBox31.Controls.Add(Me.Label191)
        Me.GroupBox31.Controls.Add(Me.optQuickProcessingNo)
        Me.GroupBox31.Controls.Add(Me.optQuickProcessingYes)
        Me.GroupBox31.Controls.Add(Me.Label192)
        Me.GroupBox31.Controls.Add(Me.Label193)
        Me.GroupBox31.Controls.Add(Me.Label194)
        Me.GroupBox31.Controls.Add(Me.optNormalProcessingNo)
        Me.GroupBox31.Controls.Add(Me.optNormalProcessingYes)
        Me.GroupBox31.Controls.Add(Me.Label195)
        Me.GroupBox31.Location = New System.Drawing.Point(8, 375)
        Me.GroupBox31.Name = "GroupBox31"
        Me.GroupBox31.Size = New System.Drawing.Size(446, 83)
        Me.GroupBox31.TabIndex = 12
        Me.GroupBox31.TabStop = False
        Me.GroupBox31.Text = "Document Processing Mode"
        '
        'Label190
        '
        Me.Label190.AutoSize = True
        Me.Label190.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label190.Location = New System.Drawing.Point(287, 56)
        Me.Label190.Name = "Label190"
        Me.Label190.Size = New System.Drawing.Size(125, 13)
        Me.Label190.TabIndex = 9
        Me.Label190.Text = "(Wrap to the Next Line)"
        '
        'Label191
        '
        Me.Label191.AutoSize = True
        Me.Label191.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label191.Location = New System.Drawing.Point(287, 36)
        Me.Label191.Name = "Label191"
        Me.Label191.Size = New System.Drawing.Size(72, 13)
        Me.Label191.TabIndex = 8
        Me.Label191.Text = "(Park on Qty)"
        '
        'optQuickProcessingNo
        '
        Me.optQuickProcessingNo.AutoSize = True
        Me.optQuickProcessingNo.Location = New System.Drawing.Point(240, 54)
        Me.optQuickProcessingNo.Name = "optQuickProcessingNo"
        Me.optQuickProcessingNo.Size = New System.Drawing.Size(40, 17)
        Me.optQuickProcessingNo.TabIndex = 3
        Me.optQuickProcessingNo.Text = "No"
        Me.optQuickProcessingNo.UseVisualStyleBackColor = True
        '
        'optQuickProcessingYes
        '
        Me.optQuickProcessingYes.AutoSize = True
        Me.optQuickProcessingYes.Location = New System.Drawing.Point(240, 34)
        Me.optQuickProcessingYes.Name = "optQuickProcessingYes"
        Me.optQuickProcessingYes.Size = New System.Drawing.Size(40, 17)
        Me.optQuickProcessingYes.TabIndex = 2
        Me.optQuickProcessingYes.Text = "Yes"
        Me.optQuickProcessingYes.UseVisualStyleBackColor = True
        '
        'Label192
        '
        Me.Label192.AutoSize = True
        Me.Label192.Location = New System.Drawing.Point(222, 18)
        Me.Label192.Name = "Label192"
        Me.Label192.Size = New System.Drawing.Size(144, 13)
        Me.Label192.TabIndex = 7
        Me.Label192.Text = "Quick  (Invoke Item Search)"
        '
        'Label193
        '
        Me.Label193.AutoSize = True
        Me.Label193.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label193.Location = New System.Drawing.Point(78, 56)
        Me.Label193.Name = "Label193"
        Me.Label193.Size = New System.Drawing.Size(125, 13)
        Me.Label193.TabIndex = 6
        Me.Label193.Text = "(Wrap to the Next Line)"
        '
        'Label194
        '
        Me.Label194.AutoSize = True
        Me.Label194.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label194.Location = New System.Drawing.Point(78, 36)
        Me.Label194.Name = "Label194"
        Me.Label194.Size = New System.Drawing.Size(72, 13)
        Me.Label194.TabIndex = 5
        Me.Label194.Text = "(Park on Qty)"
        '
        'optNormalProcessingNo
        '
        Me.optNormalProcessingNo.AutoSize = True
        Me.optNormalProcessingNo.Location = New System.Drawing.Point(31, 54)
        Me.optNormalProcessingNo.Name = "optNormalProcessingNo"
        Me.optNormalProcessingNo.Size = New System.Drawing.Size(40, 17)
        Me.optNormalProcessingNo.TabIndex = 1
        Me.optNormalProcessingNo.Text = "No"
        Me.optNormalProcessingNo.UseVisualStyleBackColor = True
        '
        'optNormalProcessingYes
        '
        Me.optNormalProcessingYes.AutoSize = True
        Me.optNormalProcessingYes.Location = New System.Drawing.Point(31, 34)
        Me.optNormalProcessingYes.Name = "optNormalProcessingYes"
        Me.optNormalProcessingYes.Size = New System.Drawing.Size(40, 17)
        Me.optNormalProcessingYes.TabIndex = 0
        Me.optNormalProcessingYes.Text = "Yes"
        Me.optNormalProcessingYes.UseVisualStyleBackColor = True
        '
        'Label195
        '
        Me.Label195.AutoSize = True
        Me.Label195.Location = New System.Drawing.Point(13, 18)
        Me.Label195.Name = "Label195"
        Me.Label195.Size = New System.Drawing.Size(54, 13)
        Me.Label195.TabIndex = 4
        Me.Label195.Text = "Standard"
        '
        'chkInvBlockSession
        '
        Me.chkInvBlockSession.AutoSize = True
        Me.chkInvBlockSession.Location = New System.Drawing.Point(301, 265)
        Me.chkInvBlockSession.Name = "chkInvBlockSession"
        Me.chkInvBlockSession.Size = New System.Drawing.Size(204, 17)
        Me.chkInvBlockSession.TabIndex = 9
        Me.chkInvBlockSession.Text = "Block Invoice Entry to Session Date"
        Me.chkInvBlockSession.UseVisualStyleBackColor = True
        '
        'chkInvCNAdmin
        '
        Me.chkInvCNAdmin.AutoSize = True
        Me.chkInvCNAdmin.Location = New System.Drawing.Point(301, 288)
        Me.chkInvCNAdmin.Name = "chkInvCNAdmin"
        Me.chkInvCNAdmin.Size = New System.Drawing.Size(290, 17)
        Me.chkInvCNAdmin.TabIndex = 10
        Me.chkInvCNAdmin.Text = "Require Administrator Level on Invoice Credit Notes"
        Me.chkInvCNAdmin.UseVisualStyleBackColor = True
        '
        'chkInvAdjAdmin
        '
        Me.chkInvAdjAdmin.AutoSize = True
        Me.chkInvAdjAdmin.Location = New System.Drawing.Point(8, 311)
        Me.chkInvAdjAdmin.Name = "chkInvAdjAdmin"
        Me.chkInvAdjAdmin.Size = New System.Drawing.Size(290, 17)
        Me.chkInvAdjAdmin.TabIndex = 7
        Me.chkInvAdjAdmin.Text = "Require Administrator Level on Invoice Adjustments"
        Me.chkInvAdjAdmin.UseVisualStyleBackColor = True
        '
        'gbxCreditControl
        '
        Me.gbxCreditControl.Controls.Add(Me.nudCreditLimit)
        Me.gbxCreditControl.Controls.Add(Me.Label76)
        Me.gbxCreditControl.Controls.Add(Me.chkUseCredControl)
        Me.gbxCreditControl.Location = New System.Drawing.Point(8, 209)
        Me.gbxCreditControl.Name = "gbxCreditControl"
        Me.gbxCreditControl.Size = New System.Drawing.Size(447, 50)
        Me.gbxCreditControl.TabIndex = 4
        Me.gbxCreditControl.TabStop = False
        Me.gbxCreditControl.Text = "Default Credit Control for New Customers"
        '
        'nudCreditLimit
        '
        Me.nudCreditLimit.DecimalPlaces = 2
        Me.nudCreditLimit.Enabled = False
        Me.nudCreditLimit.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudCreditLimit.Location = New System.Drawing.Point(220, 18)
        Me.nudCreditLimit.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudCreditLimit.Name = "nudCreditLimit"
        Me.nudCreditLimit.Size = New System.Drawing.Size(98, 22)
        Me.nudCreditLimit.TabIndex = 2
        Me.nudCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCreditLimit.ThousandsSeparator = True
        Me.nudCreditLimit.Value = New Decimal(New Integer() {100000, 0, 0, 0})
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Location = New System.Drawing.Point(136, 20)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(78, 13)
        Me.Label76.TabIndex = 1
        Me.Label76.Text = "Limit Amount:"
        '
        'chkUseCredControl
        '
        Me.chkUseCredControl.AutoSize = True
        Me.chkUseCredControl.Location = New System.Drawing.Point(24, 19)
        Me.chkUseCredControl.Name = "chkUseCredControl"
        Me.chkUseCredControl.Size = New System.Drawing.Size(106, 17)
        Me.chkUseCredControl.TabIndex = 0
        Me.chkUseCredControl.Text = "Use Credit Limit"
        Me.chkUseCredControl.UseVisualStyleBackColor = True
        '
        'GroupBox15
        '
        Me.GroupBox15.Controls.Add(Me.optRefBlankError)
        Me.GroupBox15.Controls.Add(Me.optRefBlankWarning)
        Me.GroupBox15.Controls.Add(Me.optRefBlankAllow)
        Me.GroupBox15.Location = New System.Drawing.Point(228, 104)
        Me.GroupBox15.Name = "GroupBox15"
        Me.GroupBox15.Size = New System.Drawing.Size(227, 40)
        Me.GroupBox15.TabIndex = 2
        Me.GroupBox15.TabStop = False
        Me.GroupBox15.Text = "Blank Reference Number"
        '
        'optRefBlankError
        '
        Me.optRefBlankError.AutoSize = True
        Me.optRefBlankError.Location = New System.Drawing.Point(161, 17)
        Me.optRefBlankError.Name = "optRefBlankError"
        Me.optRefBlankError.Size = New System.Drawing.Size(50, 17)
        Me.optRefBlankError.TabIndex = 2
        Me.optRefBlankError.TabStop = True
        Me.optRefBlankError.Text = "Error"
        Me.optRefBlankError.UseVisualStyleBackColor = True
        '
        'optRefBlankWarning
        '
        Me.optRefBlankWarning.AutoSize = True
        Me.optRefBlankWarning.Location = New System.Drawing.Point(85, 17)
        Me.optRefBlankWarning.Name = "optRefBlankWarning"
        Me.optRefBlankWarning.Size = New System.Drawing.Size(70, 17)
        Me.optRefBlankWarning.TabIndex = 1
        Me.optRefBlankWarning.TabStop = True
        Me.optRefBlankWarning.Text = "Warning"
        Me.optRefBlankWarning.UseVisualStyleBackColor = True
        '
        'optRefBlankAllow
        '
        Me.optRefBlankAllow.AutoSize = True
        Me.optRefBlankAllow.Location = New System.Drawing.Point(25, 17)
        Me.optRefBlankAllow.Name = "optRefBlankAllow"
        Me.optRefBlankAllow.Size = New System.Drawing.Size(54, 17)
        Me.optRefBlankAllow.TabIndex = 0
        Me.optRefBlankAllow.TabStop = True
        Me.optRefBlankAllow.Text = "Allow"
        Me.optRefBlankAllow.UseVisualStyleBackColor = True
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.optRefCkError)
        Me.GroupBox14.Controls.Add(Me.optRefCkWarning)
        Me.GroupBox14.Controls.Add(Me.optRefCkDisabled)
        Me.GroupBox14.Location = New System.Drawing.Point(228, 8)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(227, 90)
        Me.GroupBox14.TabIndex = 1
        Me.GroupBox14.TabStop = False
        Me.GroupBox14.Text = "Customer Reference Number Checking"
        '
        'optRefCkError
        '
        Me.optRefCkError.AutoSize = True
        Me.optRefCkError.Location = New System.Drawing.Point(25, 65)
        Me.optRefCkError.Name = "optRefCkError"
        Me.optRefCkError.Size = New System.Drawing.Size(171, 17)
        Me.optRefCkError.TabIndex = 2
        Me.optRefCkError.TabStop = True
        Me.optRefCkError.Text = "Error on Duplicate (SO / INV)"
        Me.optRefCkError.UseVisualStyleBackColor = True
        '
        'optRefCkWarning
        '
        Me.optRefCkWarning.AutoSize = True
        Me.optRefCkWarning.Location = New System.Drawing.Point(25, 42)
        Me.optRefCkWarning.Name = "optRefCkWarning"
        Me.optRefCkWarning.Size = New System.Drawing.Size(191, 17)
        Me.optRefCkWarning.TabIndex = 1
        Me.optRefCkWarning.TabStop = True
        Me.optRefCkWarning.Text = "Warning on Duplicate (SO / INV)"
        Me.optRefCkWarning.UseVisualStyleBackColor = True
        '
        'optRefCkDisabled
        '
        Me.optRefCkDisabled.AutoSize = True
        Me.optRefCkDisabled.Location = New System.Drawing.Point(25, 19)
        Me.optRefCkDisabled.Name = "optRefCkDisabled"
        Me.optRefCkDisabled.Size = New System.Drawing.Size(70, 17)
        Me.optRefCkDisabled.TabIndex = 0
        Me.optRefCkDisabled.TabStop = True
        Me.optRefCkDisabled.Text = "Disabled"
        Me.optRefCkDisabled.UseVisualStyleBackColor = True
        '
        'chkInvReceipts
        '
        Me.chkInvReceipts.AutoSize = True
        Me.chkInvReceipts.Location = New System.Drawing.Point(8, 288)
        Me.chkInvReceipts.Name = "chkInvReceipts"
        Me.chkInvReceipts.Size = New System.Drawing.Size(186, 17)
        Me.chkInvReceipts.TabIndex = 6
        Me.chkInvReceipts.Text = "Allow Receipts on Invoice Entry"
        Me.chkInvReceipts.UseVisualStyleBackColor = True
        '
        'nudRecReq
        '
        Me.nudRecReq.Location = New System.Drawing.Point(216, 265)
        Me.nudRecReq.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudRecReq.Name = "nudRecReq"
        Me.nudRecReq.Size = New System.Drawing.Size(55, 22)
        Me.nudRecReq.TabIndex = 5
        Me.nudRecReq.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudRecReq.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(9, 267)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(201, 13)
        Me.Label33.TabIndex = 13
        Me.Label33.Text = "Default Number of Days for Required:"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkUseCalAgeRec)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.nudR3)
        Me.GroupBox3.Controls.Add(Me.nudR2)
        Me.GroupBox3.Controls.Add(Me.nudR1)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(214, 136)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Aging"
        '
        'chkUseCalAgeRec
        '
        Me.chkUseCalAgeRec.AutoSize = True
        Me.chkUseCalAgeRec.Location = New System.Drawing.Point(27, 19)
        Me.chkUseCalAgeRec.Name = "chkUseCalAgeRec"
        Me.chkUseCalAgeRec.Size = New System.Drawing.Size(128, 17)
        Me.chkUseCalAgeRec.TabIndex = 3
        Me.chkUseCalAgeRec.Text = "Use Calendar Aging"
        Me.chkUseCalAgeRec.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(153, 96)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 13)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Days"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(153, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(31, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Days"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(153, 44)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Days"
        '
        'nudR3
        '
        Me.nudR3.Location = New System.Drawing.Point(77, 94)
        Me.nudR3.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudR3.Name = "nudR3"
        Me.nudR3.Size = New System.Drawing.Size(70, 22)
        Me.nudR3.TabIndex = 2
        Me.nudR3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudR3.Value = New Decimal(New Integer() {90, 0, 0, 0})
        '
        'nudR2
        '
        Me.nudR2.Location = New System.Drawing.Point(77, 68)
        Me.nudR2.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudR2.Name = "nudR2"
        Me.nudR2.Size = New System.Drawing.Size(70, 22)
        Me.nudR2.TabIndex = 1
        Me.nudR2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudR2.Value = New Decimal(New Integer() {60, 0, 0, 0})
        '
        'nudR1
        '
        Me.nudR1.Location = New System.Drawing.Point(77, 42)
        Me.nudR1.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.nudR1.Name = "nudR1"
        Me.nudR1.Size = New System.Drawing.Size(70, 22)
        Me.nudR1.TabIndex = 0
        Me.nudR1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudR1.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(22, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Period 3:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(22, 70)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(52, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Period 2:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(22, 44)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Period 1:"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label15)
        Me.GroupBox2.Controls.Add(Me.nudNetDays)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.nudDiscDays)
        Me.GroupBox2.Controls.Add(Me.Label13)
        Me.GroupBox2.Controls.Add(Me.nudDiscPct)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 150)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(447, 53)
        Me.GroupBox2.TabIndex = 3
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Default Payment Terms for New Customers"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(411, 21)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(33, 13)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "days."
        '
        'nudNetDays
        '
        Me.nudNetDays.Location = New System.Drawing.Point(357, 19)
        Me.nudNetDays.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudNetDays.Name = "nudNetDays"
        Me.nudNetDays.Size = New System.Drawing.Size(48, 22)
        Me.nudNetDays.TabIndex = 2
        Me.nudNetDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudNetDays.Value = New Decimal(New Integer() {30, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(267, 21)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(90, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "days. Net due in"
        '
        'nudDiscDays
        '
        Me.nudDiscDays.Location = New System.Drawing.Point(213, 19)
        Me.nudDiscDays.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.nudDiscDays.Name = "nudDiscDays"
        Me.nudDiscDays.Size = New System.Drawing.Size(48, 22)
        Me.nudDiscDays.TabIndex = 1
        Me.nudDiscDays.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudDiscDays.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(99, 21)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(113, 13)
        Me.Label13.TabIndex = 3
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
        'TabPage13
        '
        Me.TabPage13.Controls.Add(Me.GroupBox19)
        Me.TabPage13.Controls.Add(Me.GroupBox13)
        Me.TabPage13.Location = New System.Drawing.Point(4, 40)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage13.Size = New System.Drawing.Size(595, 464)
        Me.TabPage13.TabIndex = 12
        Me.TabPage13.Text = "Inventory & Services"
        Me.TabPage13.UseVisualStyleBackColor = True
        '
        'GroupBox19
        '
        Me.GroupBox19.Controls.Add(Me.Label66)
        Me.GroupBox19.Controls.Add(Me.optInvSortNumber)
        Me.GroupBox19.Controls.Add(Me.optInvSortDesc)
        Me.GroupBox19.Location = New System.Drawing.Point(8, 117)
        Me.GroupBox19.Name = "GroupBox19"
        Me.GroupBox19.Size = New System.Drawing.Size(410, 55)
        Me.GroupBox19.TabIndex = 5
        Me.GroupBox19.TabStop = False
        Me.GroupBox19.Text = "Items Sorting"
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.Location = New System.Drawing.Point(19, 25)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(76, 13)
        Me.Label66.TabIndex = 4
        Me.Label66.Text = "Sort Items by:"
        '
        'optInvSortNumber
        '
        Me.optInvSortNumber.AutoSize = True
        Me.optInvSortNumber.Location = New System.Drawing.Point(101, 23)
        Me.optInvSortNumber.Name = "optInvSortNumber"
        Me.optInvSortNumber.Size = New System.Drawing.Size(91, 17)
        Me.optInvSortNumber.TabIndex = 1
        Me.optInvSortNumber.TabStop = True
        Me.optInvSortNumber.Text = "Item Number"
        Me.optInvSortNumber.UseVisualStyleBackColor = True
        '
        'optInvSortDesc
        '
        Me.optInvSortDesc.AutoSize = True
        Me.optInvSortDesc.Location = New System.Drawing.Point(198, 23)
        Me.optInvSortDesc.Name = "optInvSortDesc"
        Me.optInvSortDesc.Size = New System.Drawing.Size(84, 17)
        Me.optInvSortDesc.TabIndex = 2
        Me.optInvSortDesc.TabStop = True
        Me.optInvSortDesc.Text = "Description"
        Me.optInvSortDesc.UseVisualStyleBackColor = True
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.Label68)
        Me.GroupBox13.Controls.Add(Me.chkNegInventory)
        Me.GroupBox13.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(410, 103)
        Me.GroupBox13.TabIndex = 1
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Negative Inventory"
        '
        'Label68
        '
        Me.Label68.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label68.Location = New System.Drawing.Point(39, 39)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(353, 57)
        Me.Label68.TabIndex = 3
        Me.Label68.Text = resources.GetString("Label68.Text")
        '
        'chkNegInventory
        '
        Me.chkNegInventory.AutoSize = True
        Me.chkNegInventory.Location = New System.Drawing.Point(22, 19)
        Me.chkNegInventory.Name = "chkNegInventory"
        Me.chkNegInventory.Size = New System.Drawing.Size(187, 17)
        Me.chkNegInventory.TabIndex = 0
        Me.chkNegInventory.Text = "Allow Negative Inventory Levels"
        Me.chkNegInventory.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtSender)
        Me.TabPage4.Controls.Add(Me.Label35)
        Me.TabPage4.Controls.Add(Me.GroupBox20)
        Me.TabPage4.Controls.Add(Me.chkAutoSMSSendReceive)
        Me.TabPage4.Controls.Add(Me.txtAutoSMSInv)
        Me.TabPage4.Controls.Add(Me.chkAutoSMSInv)
        Me.TabPage4.Controls.Add(Me.txtAutoSMSSO)
        Me.TabPage4.Controls.Add(Me.chkAutoSMSSO)
        Me.TabPage4.Controls.Add(Me.txtAutoSMSQuote)
        Me.TabPage4.Controls.Add(Me.chkAutoSMSQuote)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.txtUser)
        Me.TabPage4.Controls.Add(Me.txtPassword)
        Me.TabPage4.Controls.Add(Me.lblSMSPwd)
        Me.TabPage4.Controls.Add(Me.lblSMSUser)
        Me.TabPage4.Location = New System.Drawing.Point(4, 40)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage4.Size = New System.Drawing.Size(595, 464)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "SMS"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtSender
        '
        Me.txtSender.Enabled = False
        Me.txtSender.Location = New System.Drawing.Point(392, 97)
        Me.txtSender.Name = "txtSender"
        Me.txtSender.Size = New System.Drawing.Size(137, 22)
        Me.txtSender.TabIndex = 4
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(318, 100)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(68, 13)
        Me.Label35.TabIndex = 27
        Me.Label35.Text = "SMS Sender"
        '
        'GroupBox20
        '
        Me.GroupBox20.Controls.Add(Me.optNoProvider)
        Me.GroupBox20.Controls.Add(Me.optObberenNew)
        Me.GroupBox20.Controls.Add(Me.optObberenOld)
        Me.GroupBox20.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox20.Name = "GroupBox20"
        Me.GroupBox20.Size = New System.Drawing.Size(564, 54)
        Me.GroupBox20.TabIndex = 0
        Me.GroupBox20.TabStop = False
        Me.GroupBox20.Text = "Provider"
        '
        'optNoProvider
        '
        Me.optNoProvider.AutoSize = True
        Me.optNoProvider.Checked = True
        Me.optNoProvider.Location = New System.Drawing.Point(7, 21)
        Me.optNoProvider.Name = "optNoProvider"
        Me.optNoProvider.Size = New System.Drawing.Size(53, 17)
        Me.optNoProvider.TabIndex = 2
        Me.optNoProvider.TabStop = True
        Me.optNoProvider.Text = "None"
        Me.optNoProvider.UseVisualStyleBackColor = True
        '
        'optObberenNew
        '
        Me.optObberenNew.AutoSize = True
        Me.optObberenNew.Location = New System.Drawing.Point(222, 21)
        Me.optObberenNew.Name = "optObberenNew"
        Me.optObberenNew.Size = New System.Drawing.Size(101, 17)
        Me.optObberenNew.TabIndex = 1
        Me.optObberenNew.Text = "Obberen New"
        Me.optObberenNew.UseVisualStyleBackColor = True
        '
        'optObberenOld
        '
        Me.optObberenOld.AutoSize = True
        Me.optObberenOld.Location = New System.Drawing.Point(94, 21)
        Me.optObberenOld.Name = "optObberenOld"
        Me.optObberenOld.Size = New System.Drawing.Size(97, 17)
        Me.optObberenOld.TabIndex = 0
        Me.optObberenOld.Text = "Obberen Old"
        Me.optObberenOld.UseVisualStyleBackColor = True
        '
        'chkAutoSMSSendReceive
        '
        Me.chkAutoSMSSendReceive.AutoSize = True
        Me.chkAutoSMSSendReceive.Location = New System.Drawing.Point(321, 73)
        Me.chkAutoSMSSendReceive.Name = "chkAutoSMSSendReceive"
        Me.chkAutoSMSSendReceive.Size = New System.Drawing.Size(258, 17)
        Me.chkAutoSMSSendReceive.TabIndex = 3
        Me.chkAutoSMSSendReceive.Text = "Automatic Send/Receive On Software Startup"
        Me.chkAutoSMSSendReceive.UseVisualStyleBackColor = True
        '
        'txtAutoSMSInv
        '
        Me.txtAutoSMSInv.AcceptsReturn = True
        Me.txtAutoSMSInv.Enabled = False
        Me.txtAutoSMSInv.Location = New System.Drawing.Point(15, 254)
        Me.txtAutoSMSInv.MaxLength = 160
        Me.txtAutoSMSInv.Name = "txtAutoSMSInv"
        Me.txtAutoSMSInv.Size = New System.Drawing.Size(518, 22)
        Me.txtAutoSMSInv.TabIndex = 10
        '
        'chkAutoSMSInv
        '
        Me.chkAutoSMSInv.AutoSize = True
        Me.chkAutoSMSInv.Location = New System.Drawing.Point(15, 231)
        Me.chkAutoSMSInv.Name = "chkAutoSMSInv"
        Me.chkAutoSMSInv.Size = New System.Drawing.Size(288, 17)
        Me.chkAutoSMSInv.TabIndex = 9
        Me.chkAutoSMSInv.Text = "Automatically Send SMS on Sales Invoice. Message:"
        Me.chkAutoSMSInv.UseVisualStyleBackColor = True
        '
        'txtAutoSMSSO
        '
        Me.txtAutoSMSSO.AcceptsReturn = True
        Me.txtAutoSMSSO.Enabled = False
        Me.txtAutoSMSSO.Location = New System.Drawing.Point(15, 205)
        Me.txtAutoSMSSO.MaxLength = 160
        Me.txtAutoSMSSO.Name = "txtAutoSMSSO"
        Me.txtAutoSMSSO.Size = New System.Drawing.Size(518, 22)
        Me.txtAutoSMSSO.TabIndex = 8
        '
        'chkAutoSMSSO
        '
        Me.chkAutoSMSSO.AutoSize = True
        Me.chkAutoSMSSO.Location = New System.Drawing.Point(15, 182)
        Me.chkAutoSMSSO.Name = "chkAutoSMSSO"
        Me.chkAutoSMSSO.Size = New System.Drawing.Size(282, 17)
        Me.chkAutoSMSSO.TabIndex = 7
        Me.chkAutoSMSSO.Text = "Automatically Send SMS on Sales Order. Message:"
        Me.chkAutoSMSSO.UseVisualStyleBackColor = True
        '
        'txtAutoSMSQuote
        '
        Me.txtAutoSMSQuote.Enabled = False
        Me.txtAutoSMSQuote.Location = New System.Drawing.Point(15, 156)
        Me.txtAutoSMSQuote.MaxLength = 160
        Me.txtAutoSMSQuote.Name = "txtAutoSMSQuote"
        Me.txtAutoSMSQuote.Size = New System.Drawing.Size(518, 22)
        Me.txtAutoSMSQuote.TabIndex = 6
        '
        'chkAutoSMSQuote
        '
        Me.chkAutoSMSQuote.AutoSize = True
        Me.chkAutoSMSQuote.Location = New System.Drawing.Point(15, 133)
        Me.chkAutoSMSQuote.Name = "chkAutoSMSQuote"
        Me.chkAutoSMSQuote.Size = New System.Drawing.Size(284, 17)
        Me.chkAutoSMSQuote.TabIndex = 5
        Me.chkAutoSMSQuote.Text = "Automatically Send SMS on Sales Quote. Message:"
        Me.chkAutoSMSQuote.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 431)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(362, 13)
        Me.Label18.TabIndex = 12
        Me.Label18.Text = "Please Call Your Authorized Obberen Dealer to Purchase SMS Credits"
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(102, 71)
        Me.txtUser.MaxLength = 50
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(210, 22)
        Me.txtUser.TabIndex = 1
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(102, 97)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtPassword.Size = New System.Drawing.Size(210, 22)
        Me.txtPassword.TabIndex = 2
        '
        'lblSMSPwd
        '
        Me.lblSMSPwd.AutoSize = True
        Me.lblSMSPwd.Location = New System.Drawing.Point(12, 100)
        Me.lblSMSPwd.Name = "lblSMSPwd"
        Me.lblSMSPwd.Size = New System.Drawing.Size(84, 13)
        Me.lblSMSPwd.TabIndex = 11
        Me.lblSMSPwd.Text = "SMS Password:"
        '
        'lblSMSUser
        '
        Me.lblSMSUser.AutoSize = True
        Me.lblSMSUser.Location = New System.Drawing.Point(12, 74)
        Me.lblSMSUser.Name = "lblSMSUser"
        Me.lblSMSUser.Size = New System.Drawing.Size(58, 13)
        Me.lblSMSUser.TabIndex = 10
        Me.lblSMSUser.Text = "SMS User:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox16)
        Me.TabPage5.Controls.Add(Me.GroupBox7)
        Me.TabPage5.Controls.Add(Me.Label24)
        Me.TabPage5.Controls.Add(Me.GroupBox6)
        Me.TabPage5.Controls.Add(Me.GroupBox5)
        Me.TabPage5.Location = New System.Drawing.Point(4, 40)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage5.Size = New System.Drawing.Size(595, 464)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "Form Numbers"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label69)
        Me.GroupBox16.Controls.Add(Me.nudJournalJE)
        Me.GroupBox16.Location = New System.Drawing.Point(8, 171)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Size = New System.Drawing.Size(264, 77)
        Me.GroupBox16.TabIndex = 2
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "General Ledger"
        '
        'Label69
        '
        Me.Label69.AutoSize = True
        Me.Label69.Location = New System.Drawing.Point(27, 21)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(96, 13)
        Me.Label69.TabIndex = 1
        Me.Label69.Text = "Journal Entry (JE):"
        '
        'nudJournalJE
        '
        Me.nudJournalJE.Location = New System.Drawing.Point(126, 19)
        Me.nudJournalJE.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudJournalJE.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudJournalJE.Name = "nudJournalJE"
        Me.nudJournalJE.Size = New System.Drawing.Size(120, 22)
        Me.nudJournalJE.TabIndex = 0
        Me.nudJournalJE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudJournalJE.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label67)
        Me.GroupBox7.Controls.Add(Me.nudDepositSlip)
        Me.GroupBox7.Controls.Add(Me.Label26)
        Me.GroupBox7.Controls.Add(Me.nudCheque)
        Me.GroupBox7.Location = New System.Drawing.Point(278, 171)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(264, 77)
        Me.GroupBox7.TabIndex = 3
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Bank"
        '
        'Label67
        '
        Me.Label67.AutoSize = True
        Me.Label67.Location = New System.Drawing.Point(27, 47)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(72, 13)
        Me.Label67.TabIndex = 3
        Me.Label67.Text = "Deposit Slip:"
        '
        'nudDepositSlip
        '
        Me.nudDepositSlip.Location = New System.Drawing.Point(131, 45)
        Me.nudDepositSlip.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudDepositSlip.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDepositSlip.Name = "nudDepositSlip"
        Me.nudDepositSlip.Size = New System.Drawing.Size(120, 22)
        Me.nudDepositSlip.TabIndex = 1
        Me.nudDepositSlip.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDepositSlip.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(27, 21)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(94, 13)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Cheque Number:"
        '
        'nudCheque
        '
        Me.nudCheque.Location = New System.Drawing.Point(131, 19)
        Me.nudCheque.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudCheque.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCheque.Name = "nudCheque"
        Me.nudCheque.Size = New System.Drawing.Size(120, 22)
        Me.nudCheque.TabIndex = 0
        Me.nudCheque.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCheque.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(406, 435)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(166, 13)
        Me.Label24.TabIndex = 4
        Me.Label24.Text = "Next Numbers to Use on Forms"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.nudRequisition)
        Me.GroupBox6.Controls.Add(Me.Label74)
        Me.GroupBox6.Controls.Add(Me.nudDebitNotes)
        Me.GroupBox6.Controls.Add(Me.Label71)
        Me.GroupBox6.Controls.Add(Me.nudPurchaseInvoices)
        Me.GroupBox6.Controls.Add(Me.Label22)
        Me.GroupBox6.Controls.Add(Me.nudPurchaseOrders)
        Me.GroupBox6.Controls.Add(Me.Label23)
        Me.GroupBox6.Location = New System.Drawing.Point(278, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(264, 157)
        Me.GroupBox6.TabIndex = 1
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Payables:"
        '
        'nudRequisition
        '
        Me.nudRequisition.Location = New System.Drawing.Point(131, 19)
        Me.nudRequisition.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudRequisition.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudRequisition.Name = "nudRequisition"
        Me.nudRequisition.Size = New System.Drawing.Size(120, 22)
        Me.nudRequisition.TabIndex = 0
        Me.nudRequisition.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudRequisition.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Location = New System.Drawing.Point(27, 21)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(69, 13)
        Me.Label74.TabIndex = 6
        Me.Label74.Text = "Requisition:"
        '
        'nudDebitNotes
        '
        Me.nudDebitNotes.Location = New System.Drawing.Point(131, 97)
        Me.nudDebitNotes.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudDebitNotes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDebitNotes.Name = "nudDebitNotes"
        Me.nudDebitNotes.Size = New System.Drawing.Size(120, 22)
        Me.nudDebitNotes.TabIndex = 3
        Me.nudDebitNotes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDebitNotes.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label71
        '
        Me.Label71.AutoSize = True
        Me.Label71.Location = New System.Drawing.Point(27, 99)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(71, 13)
        Me.Label71.TabIndex = 9
        Me.Label71.Text = "Debit Notes:"
        '
        'nudPurchaseInvoices
        '
        Me.nudPurchaseInvoices.Location = New System.Drawing.Point(131, 71)
        Me.nudPurchaseInvoices.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudPurchaseInvoices.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPurchaseInvoices.Name = "nudPurchaseInvoices"
        Me.nudPurchaseInvoices.Size = New System.Drawing.Size(120, 22)
        Me.nudPurchaseInvoices.TabIndex = 2
        Me.nudPurchaseInvoices.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseInvoices.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(27, 47)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(94, 13)
        Me.Label22.TabIndex = 7
        Me.Label22.Text = "Purchase Orders:"
        '
        'nudPurchaseOrders
        '
        Me.nudPurchaseOrders.Location = New System.Drawing.Point(131, 45)
        Me.nudPurchaseOrders.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudPurchaseOrders.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPurchaseOrders.Name = "nudPurchaseOrders"
        Me.nudPurchaseOrders.Size = New System.Drawing.Size(120, 22)
        Me.nudPurchaseOrders.TabIndex = 1
        Me.nudPurchaseOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPurchaseOrders.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(27, 73)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(100, 13)
        Me.Label23.TabIndex = 8
        Me.Label23.Text = "Purchase Invoices:"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label70)
        Me.GroupBox5.Controls.Add(Me.nudCreditNotes)
        Me.GroupBox5.Controls.Add(Me.Label25)
        Me.GroupBox5.Controls.Add(Me.nudReceipts)
        Me.GroupBox5.Controls.Add(Me.Label19)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.nudInvoices)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.nudSalesOrders)
        Me.GroupBox5.Controls.Add(Me.nudQuotes)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(264, 157)
        Me.GroupBox5.TabIndex = 0
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Receivables:"
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Location = New System.Drawing.Point(27, 99)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(74, 13)
        Me.Label70.TabIndex = 8
        Me.Label70.Text = "Credit Notes:"
        '
        'nudCreditNotes
        '
        Me.nudCreditNotes.Location = New System.Drawing.Point(126, 97)
        Me.nudCreditNotes.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudCreditNotes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudCreditNotes.Name = "nudCreditNotes"
        Me.nudCreditNotes.Size = New System.Drawing.Size(120, 22)
        Me.nudCreditNotes.TabIndex = 3
        Me.nudCreditNotes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCreditNotes.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(27, 125)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 13)
        Me.Label25.TabIndex = 9
        Me.Label25.Text = "Receipts:"
        '
        'nudReceipts
        '
        Me.nudReceipts.Location = New System.Drawing.Point(126, 123)
        Me.nudReceipts.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudReceipts.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudReceipts.Name = "nudReceipts"
        Me.nudReceipts.Size = New System.Drawing.Size(120, 22)
        Me.nudReceipts.TabIndex = 4
        Me.nudReceipts.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudReceipts.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(27, 73)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(51, 13)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "Invoices:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(27, 47)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(74, 13)
        Me.Label20.TabIndex = 6
        Me.Label20.Text = "Sales Orders:"
        '
        'nudInvoices
        '
        Me.nudInvoices.Location = New System.Drawing.Point(126, 71)
        Me.nudInvoices.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudInvoices.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudInvoices.Name = "nudInvoices"
        Me.nudInvoices.Size = New System.Drawing.Size(120, 22)
        Me.nudInvoices.TabIndex = 2
        Me.nudInvoices.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInvoices.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(27, 21)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(47, 13)
        Me.Label21.TabIndex = 5
        Me.Label21.Text = "Quotes:"
        '
        'nudSalesOrders
        '
        Me.nudSalesOrders.Location = New System.Drawing.Point(126, 45)
        Me.nudSalesOrders.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudSalesOrders.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSalesOrders.Name = "nudSalesOrders"
        Me.nudSalesOrders.Size = New System.Drawing.Size(120, 22)
        Me.nudSalesOrders.TabIndex = 1
        Me.nudSalesOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSalesOrders.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudQuotes
        '
        Me.nudQuotes.Location = New System.Drawing.Point(126, 19)
        Me.nudQuotes.Maximum = New Decimal(New Integer() {1215752192, 23, 0, 0})
        Me.nudQuotes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudQuotes.Name = "nudQuotes"
        Me.nudQuotes.Size = New System.Drawing.Size(120, 22)
        Me.nudQuotes.TabIndex = 0
        Me.nudQuotes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudQuotes.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.Label75)
        Me.TabPage6.Controls.Add(Me.txtAutoRQ)
        Me.TabPage6.Controls.Add(Me.Label32)
        Me.TabPage6.Controls.Add(Me.Label31)
        Me.TabPage6.Controls.Add(Me.txtAutoPO)
        Me.TabPage6.Controls.Add(Me.txtAutoPI)
        Me.TabPage6.Controls.Add(Me.Label30)
        Me.TabPage6.Controls.Add(Me.txtAutoInvoices)
        Me.TabPage6.Controls.Add(Me.txtAutoQuotes)
        Me.TabPage6.Controls.Add(Me.txtAutoSO)
        Me.TabPage6.Controls.Add(Me.Label29)
        Me.TabPage6.Controls.Add(Me.Label28)
        Me.TabPage6.Controls.Add(Me.Label27)
        Me.TabPage6.Location = New System.Drawing.Point(4, 40)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage6.Size = New System.Drawing.Size(595, 464)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "Auto Notes"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'Label75
        '
        Me.Label75.Location = New System.Drawing.Point(8, 253)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(81, 40)
        Me.Label75.TabIndex = 11
        Me.Label75.Text = "Purchase Requisitions:"
        '
        'txtAutoRQ
        '
        Me.txtAutoRQ.AcceptsReturn = True
        Me.txtAutoRQ.Location = New System.Drawing.Point(90, 253)
        Me.txtAutoRQ.MaxLength = 100
        Me.txtAutoRQ.Multiline = True
        Me.txtAutoRQ.Name = "txtAutoRQ"
        Me.txtAutoRQ.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoRQ.Size = New System.Drawing.Size(437, 43)
        Me.txtAutoRQ.TabIndex = 5
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(8, 207)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(70, 40)
        Me.Label32.TabIndex = 10
        Me.Label32.Text = "Purchase Orders:"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(8, 158)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(70, 40)
        Me.Label31.TabIndex = 9
        Me.Label31.Text = "Purchase Invoices:"
        '
        'txtAutoPO
        '
        Me.txtAutoPO.AcceptsReturn = True
        Me.txtAutoPO.Location = New System.Drawing.Point(90, 204)
        Me.txtAutoPO.MaxLength = 100
        Me.txtAutoPO.Multiline = True
        Me.txtAutoPO.Name = "txtAutoPO"
        Me.txtAutoPO.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoPO.Size = New System.Drawing.Size(437, 43)
        Me.txtAutoPO.TabIndex = 4
        '
        'txtAutoPI
        '
        Me.txtAutoPI.AcceptsReturn = True
        Me.txtAutoPI.Location = New System.Drawing.Point(90, 155)
        Me.txtAutoPI.MaxLength = 100
        Me.txtAutoPI.Multiline = True
        Me.txtAutoPI.Name = "txtAutoPI"
        Me.txtAutoPI.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoPI.Size = New System.Drawing.Size(437, 43)
        Me.txtAutoPI.TabIndex = 3
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(444, 413)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(153, 13)
        Me.Label30.TabIndex = 12
        Me.Label30.Text = "Appears on New Documents"
        '
        'txtAutoInvoices
        '
        Me.txtAutoInvoices.AcceptsReturn = True
        Me.txtAutoInvoices.Location = New System.Drawing.Point(90, 8)
        Me.txtAutoInvoices.MaxLength = 100
        Me.txtAutoInvoices.Multiline = True
        Me.txtAutoInvoices.Name = "txtAutoInvoices"
        Me.txtAutoInvoices.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoInvoices.Size = New System.Drawing.Size(437, 43)
        Me.txtAutoInvoices.TabIndex = 0
        '
        'txtAutoQuotes
        '
        Me.txtAutoQuotes.AcceptsReturn = True
        Me.txtAutoQuotes.Location = New System.Drawing.Point(90, 106)
        Me.txtAutoQuotes.MaxLength = 100
        Me.txtAutoQuotes.Multiline = True
        Me.txtAutoQuotes.Name = "txtAutoQuotes"
        Me.txtAutoQuotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoQuotes.Size = New System.Drawing.Size(437, 43)
        Me.txtAutoQuotes.TabIndex = 2
        '
        'txtAutoSO
        '
        Me.txtAutoSO.AcceptsReturn = True
        Me.txtAutoSO.Location = New System.Drawing.Point(90, 57)
        Me.txtAutoSO.MaxLength = 100
        Me.txtAutoSO.Multiline = True
        Me.txtAutoSO.Name = "txtAutoSO"
        Me.txtAutoSO.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtAutoSO.Size = New System.Drawing.Size(437, 43)
        Me.txtAutoSO.TabIndex = 1
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 60)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(74, 13)
        Me.Label29.TabIndex = 7
        Me.Label29.Text = "Sales Orders:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 109)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(47, 13)
        Me.Label28.TabIndex = 8
        Me.Label28.Text = "Quotes:"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(8, 11)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(70, 40)
        Me.Label27.TabIndex = 6
        Me.Label27.Text = "Sales Invoices:"
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox12)
        Me.TabPage7.Controls.Add(Me.GroupBox11)
        Me.TabPage7.Controls.Add(Me.GroupBox10)
        Me.TabPage7.Controls.Add(Me.GroupBox9)
        Me.TabPage7.Location = New System.Drawing.Point(4, 40)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage7.Size = New System.Drawing.Size(595, 464)
        Me.TabPage7.TabIndex = 6
        Me.TabPage7.Text = "Optional Fields"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.txtInv6)
        Me.GroupBox12.Controls.Add(Me.txtInv1)
        Me.GroupBox12.Controls.Add(Me.Label54)
        Me.GroupBox12.Controls.Add(Me.Label55)
        Me.GroupBox12.Controls.Add(Me.txtInv5)
        Me.GroupBox12.Controls.Add(Me.Label56)
        Me.GroupBox12.Controls.Add(Me.Label57)
        Me.GroupBox12.Controls.Add(Me.txtInv2)
        Me.GroupBox12.Controls.Add(Me.txtInv4)
        Me.GroupBox12.Controls.Add(Me.Label58)
        Me.GroupBox12.Controls.Add(Me.Label59)
        Me.GroupBox12.Controls.Add(Me.txtInv3)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 254)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(532, 76)
        Me.GroupBox12.TabIndex = 3
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Inventory && Services Field Names:"
        '
        'txtInv6
        '
        Me.txtInv6.Location = New System.Drawing.Point(384, 45)
        Me.txtInv6.MaxLength = 20
        Me.txtInv6.Name = "txtInv6"
        Me.txtInv6.Size = New System.Drawing.Size(100, 22)
        Me.txtInv6.TabIndex = 5
        '
        'txtInv1
        '
        Me.txtInv1.Location = New System.Drawing.Point(63, 19)
        Me.txtInv1.MaxLength = 20
        Me.txtInv1.Name = "txtInv1"
        Me.txtInv1.Size = New System.Drawing.Size(100, 22)
        Me.txtInv1.TabIndex = 0
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(333, 48)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(44, 13)
        Me.Label54.TabIndex = 11
        Me.Label54.Text = "Field 6:"
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(12, 22)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(44, 13)
        Me.Label55.TabIndex = 6
        Me.Label55.Text = "Field 1:"
        '
        'txtInv5
        '
        Me.txtInv5.Location = New System.Drawing.Point(384, 19)
        Me.txtInv5.MaxLength = 20
        Me.txtInv5.Name = "txtInv5"
        Me.txtInv5.Size = New System.Drawing.Size(100, 22)
        Me.txtInv5.TabIndex = 4
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(12, 48)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(44, 13)
        Me.Label56.TabIndex = 7
        Me.Label56.Text = "Field 2:"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(333, 22)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(44, 13)
        Me.Label57.TabIndex = 10
        Me.Label57.Text = "Field 5:"
        '
        'txtInv2
        '
        Me.txtInv2.Location = New System.Drawing.Point(63, 45)
        Me.txtInv2.MaxLength = 20
        Me.txtInv2.Name = "txtInv2"
        Me.txtInv2.Size = New System.Drawing.Size(100, 22)
        Me.txtInv2.TabIndex = 1
        '
        'txtInv4
        '
        Me.txtInv4.Location = New System.Drawing.Point(224, 45)
        Me.txtInv4.MaxLength = 20
        Me.txtInv4.Name = "txtInv4"
        Me.txtInv4.Size = New System.Drawing.Size(100, 22)
        Me.txtInv4.TabIndex = 3
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(173, 22)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(44, 13)
        Me.Label58.TabIndex = 8
        Me.Label58.Text = "Field 3:"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(173, 48)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(44, 13)
        Me.Label59.TabIndex = 9
        Me.Label59.Text = "Field 4:"
        '
        'txtInv3
        '
        Me.txtInv3.Location = New System.Drawing.Point(224, 19)
        Me.txtInv3.MaxLength = 20
        Me.txtInv3.Name = "txtInv3"
        Me.txtInv3.Size = New System.Drawing.Size(100, 22)
        Me.txtInv3.TabIndex = 2
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.txtRec6)
        Me.GroupBox11.Controls.Add(Me.txtRec1)
        Me.GroupBox11.Controls.Add(Me.Label48)
        Me.GroupBox11.Controls.Add(Me.Label49)
        Me.GroupBox11.Controls.Add(Me.txtRec5)
        Me.GroupBox11.Controls.Add(Me.Label50)
        Me.GroupBox11.Controls.Add(Me.Label51)
        Me.GroupBox11.Controls.Add(Me.txtRec2)
        Me.GroupBox11.Controls.Add(Me.txtRec4)
        Me.GroupBox11.Controls.Add(Me.Label52)
        Me.GroupBox11.Controls.Add(Me.Label53)
        Me.GroupBox11.Controls.Add(Me.txtRec3)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 172)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(532, 76)
        Me.GroupBox11.TabIndex = 2
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Receivables Field Names:"
        '
        'txtRec6
        '
        Me.txtRec6.Location = New System.Drawing.Point(384, 45)
        Me.txtRec6.MaxLength = 20
        Me.txtRec6.Name = "txtRec6"
        Me.txtRec6.Size = New System.Drawing.Size(100, 22)
        Me.txtRec6.TabIndex = 5
        '
        'txtRec1
        '
        Me.txtRec1.Location = New System.Drawing.Point(63, 19)
        Me.txtRec1.MaxLength = 20
        Me.txtRec1.Name = "txtRec1"
        Me.txtRec1.Size = New System.Drawing.Size(100, 22)
        Me.txtRec1.TabIndex = 0
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(333, 48)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(44, 13)
        Me.Label48.TabIndex = 11
        Me.Label48.Text = "Field 6:"
        '
        'Label49
        '
        Me.Label49.AutoSize = True
        Me.Label49.Location = New System.Drawing.Point(12, 22)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(44, 13)
        Me.Label49.TabIndex = 6
        Me.Label49.Text = "Field 1:"
        '
        'txtRec5
        '
        Me.txtRec5.Location = New System.Drawing.Point(384, 19)
        Me.txtRec5.MaxLength = 20
        Me.txtRec5.Name = "txtRec5"
        Me.txtRec5.Size = New System.Drawing.Size(100, 22)
        Me.txtRec5.TabIndex = 4
        '
        'Label50
        '
        Me.Label50.AutoSize = True
        Me.Label50.Location = New System.Drawing.Point(12, 48)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(44, 13)
        Me.Label50.TabIndex = 7
        Me.Label50.Text = "Field 2:"
        '
        'Label51
        '
        Me.Label51.AutoSize = True
        Me.Label51.Location = New System.Drawing.Point(333, 22)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(44, 13)
        Me.Label51.TabIndex = 10
        Me.Label51.Text = "Field 5:"
        '
        'txtRec2
        '
        Me.txtRec2.Location = New System.Drawing.Point(63, 45)
        Me.txtRec2.MaxLength = 20
        Me.txtRec2.Name = "txtRec2"
        Me.txtRec2.Size = New System.Drawing.Size(100, 22)
        Me.txtRec2.TabIndex = 1
        '
        'txtRec4
        '
        Me.txtRec4.Location = New System.Drawing.Point(224, 45)
        Me.txtRec4.MaxLength = 20
        Me.txtRec4.Name = "txtRec4"
        Me.txtRec4.Size = New System.Drawing.Size(100, 22)
        Me.txtRec4.TabIndex = 3
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Location = New System.Drawing.Point(173, 22)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(44, 13)
        Me.Label52.TabIndex = 8
        Me.Label52.Text = "Field 3:"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(173, 48)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(44, 13)
        Me.Label53.TabIndex = 9
        Me.Label53.Text = "Field 4:"
        '
        'txtRec3
        '
        Me.txtRec3.Location = New System.Drawing.Point(224, 19)
        Me.txtRec3.MaxLength = 20
        Me.txtRec3.Name = "txtRec3"
        Me.txtRec3.Size = New System.Drawing.Size(100, 22)
        Me.txtRec3.TabIndex = 2
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.txtPay6)
        Me.GroupBox10.Controls.Add(Me.txtPay1)
        Me.GroupBox10.Controls.Add(Me.Label42)
        Me.GroupBox10.Controls.Add(Me.Label43)
        Me.GroupBox10.Controls.Add(Me.txtPay5)
        Me.GroupBox10.Controls.Add(Me.Label44)
        Me.GroupBox10.Controls.Add(Me.Label45)
        Me.GroupBox10.Controls.Add(Me.txtPay2)
        Me.GroupBox10.Controls.Add(Me.txtPay4)
        Me.GroupBox10.Controls.Add(Me.Label46)
        Me.GroupBox10.Controls.Add(Me.Label47)
        Me.GroupBox10.Controls.Add(Me.txtPay3)
        Me.GroupBox10.Location = New System.Drawing.Point(8, 90)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(532, 76)
        Me.GroupBox10.TabIndex = 1
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Payables Field Names:"
        '
        'txtPay6
        '
        Me.txtPay6.Location = New System.Drawing.Point(384, 45)
        Me.txtPay6.MaxLength = 20
        Me.txtPay6.Name = "txtPay6"
        Me.txtPay6.Size = New System.Drawing.Size(100, 22)
        Me.txtPay6.TabIndex = 5
        '
        'txtPay1
        '
        Me.txtPay1.Location = New System.Drawing.Point(63, 19)
        Me.txtPay1.MaxLength = 20
        Me.txtPay1.Name = "txtPay1"
        Me.txtPay1.Size = New System.Drawing.Size(100, 22)
        Me.txtPay1.TabIndex = 0
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(333, 48)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(44, 13)
        Me.Label42.TabIndex = 11
        Me.Label42.Text = "Field 6:"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Location = New System.Drawing.Point(12, 22)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(44, 13)
        Me.Label43.TabIndex = 6
        Me.Label43.Text = "Field 1:"
        '
        'txtPay5
        '
        Me.txtPay5.Location = New System.Drawing.Point(384, 19)
        Me.txtPay5.MaxLength = 20
        Me.txtPay5.Name = "txtPay5"
        Me.txtPay5.Size = New System.Drawing.Size(100, 22)
        Me.txtPay5.TabIndex = 4
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(12, 48)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(44, 13)
        Me.Label44.TabIndex = 7
        Me.Label44.Text = "Field 2:"
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(333, 22)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(44, 13)
        Me.Label45.TabIndex = 10
        Me.Label45.Text = "Field 5:"
        '
        'txtPay2
        '
        Me.txtPay2.Location = New System.Drawing.Point(63, 45)
        Me.txtPay2.MaxLength = 20
        Me.txtPay2.Name = "txtPay2"
        Me.txtPay2.Size = New System.Drawing.Size(100, 22)
        Me.txtPay2.TabIndex = 1
        '
        'txtPay4
        '
        Me.txtPay4.Location = New System.Drawing.Point(224, 45)
        Me.txtPay4.MaxLength = 20
        Me.txtPay4.Name = "txtPay4"
        Me.txtPay4.Size = New System.Drawing.Size(100, 22)
        Me.txtPay4.TabIndex = 3
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(173, 22)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(44, 13)
        Me.Label46.TabIndex = 8
        Me.Label46.Text = "Field 3:"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(173, 48)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(44, 13)
        Me.Label47.TabIndex = 9
        Me.Label47.Text = "Field 4:"
        '
        'txtPay3
        '
        Me.txtPay3.Location = New System.Drawing.Point(224, 19)
        Me.txtPay3.MaxLength = 20
        Me.txtPay3.Name = "txtPay3"
        Me.txtPay3.Size = New System.Drawing.Size(100, 22)
        Me.txtPay3.TabIndex = 2
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.txtGL6)
        Me.GroupBox9.Controls.Add(Me.txtGL1)
        Me.GroupBox9.Controls.Add(Me.Label41)
        Me.GroupBox9.Controls.Add(Me.Label36)
        Me.GroupBox9.Controls.Add(Me.txtGL5)
        Me.GroupBox9.Controls.Add(Me.Label37)
        Me.GroupBox9.Controls.Add(Me.Label40)
        Me.GroupBox9.Controls.Add(Me.txtGL2)
        Me.GroupBox9.Controls.Add(Me.txtGL4)
        Me.GroupBox9.Controls.Add(Me.Label38)
        Me.GroupBox9.Controls.Add(Me.Label39)
        Me.GroupBox9.Controls.Add(Me.txtGL3)
        Me.GroupBox9.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(532, 76)
        Me.GroupBox9.TabIndex = 0
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "General Ledger Field Names:"
        '
        'txtGL6
        '
        Me.txtGL6.Location = New System.Drawing.Point(384, 45)
        Me.txtGL6.MaxLength = 20
        Me.txtGL6.Name = "txtGL6"
        Me.txtGL6.Size = New System.Drawing.Size(100, 22)
        Me.txtGL6.TabIndex = 5
        '
        'txtGL1
        '
        Me.txtGL1.Location = New System.Drawing.Point(63, 19)
        Me.txtGL1.MaxLength = 20
        Me.txtGL1.Name = "txtGL1"
        Me.txtGL1.Size = New System.Drawing.Size(100, 22)
        Me.txtGL1.TabIndex = 0
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(333, 48)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(44, 13)
        Me.Label41.TabIndex = 11
        Me.Label41.Text = "Field 6:"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(12, 22)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(44, 13)
        Me.Label36.TabIndex = 6
        Me.Label36.Text = "Field 1:"
        '
        'txtGL5
        '
        Me.txtGL5.Location = New System.Drawing.Point(384, 19)
        Me.txtGL5.MaxLength = 20
        Me.txtGL5.Name = "txtGL5"
        Me.txtGL5.Size = New System.Drawing.Size(100, 22)
        Me.txtGL5.TabIndex = 4
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(12, 48)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(44, 13)
        Me.Label37.TabIndex = 7
        Me.Label37.Text = "Field 2:"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(333, 22)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(44, 13)
        Me.Label40.TabIndex = 10
        Me.Label40.Text = "Field 5:"
        '
        'txtGL2
        '
        Me.txtGL2.Location = New System.Drawing.Point(63, 45)
        Me.txtGL2.MaxLength = 20
        Me.txtGL2.Name = "txtGL2"
        Me.txtGL2.Size = New System.Drawing.Size(100, 22)
        Me.txtGL2.TabIndex = 1
        '
        'txtGL4
        '
        Me.txtGL4.Location = New System.Drawing.Point(224, 45)
        Me.txtGL4.MaxLength = 20
        Me.txtGL4.Name = "txtGL4"
        Me.txtGL4.Size = New System.Drawing.Size(100, 22)
        Me.txtGL4.TabIndex = 3
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(173, 22)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(44, 13)
        Me.Label38.TabIndex = 8
        Me.Label38.Text = "Field 3:"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(173, 48)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(44, 13)
        Me.Label39.TabIndex = 9
        Me.Label39.Text = "Field 4:"
        '
        'txtGL3
        '
        Me.txtGL3.Location = New System.Drawing.Point(224, 19)
        Me.txtGL3.MaxLength = 20
        Me.txtGL3.Name = "txtGL3"
        Me.txtGL3.Size = New System.Drawing.Size(100, 22)
        Me.txtGL3.TabIndex = 2
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.gbxDirect)
        Me.TabPage10.Controls.Add(Me.gbxOutlook)
        Me.TabPage10.Controls.Add(Me.optSendMailDirect)
        Me.TabPage10.Controls.Add(Me.GroupBox1)
        Me.TabPage10.Controls.Add(Me.optSendMailOutlook)
        Me.TabPage10.Location = New System.Drawing.Point(4, 40)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage10.Size = New System.Drawing.Size(595, 464)
        Me.TabPage10.TabIndex = 9
        Me.TabPage10.Text = "Email"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'gbxDirect
        '
        Me.gbxDirect.Controls.Add(Me.cmdTest)
        Me.gbxDirect.Controls.Add(Me.txtEmailPwd)
        Me.gbxDirect.Controls.Add(Me.Label79)
        Me.gbxDirect.Controls.Add(Me.txtEmailUser)
        Me.gbxDirect.Controls.Add(Me.Label80)
        Me.gbxDirect.Controls.Add(Me.chkAuthenticate)
        Me.gbxDirect.Controls.Add(Me.txtEmailSMTPServer)
        Me.gbxDirect.Controls.Add(Me.Label81)
        Me.gbxDirect.Controls.Add(Me.Label82)
        Me.gbxDirect.Controls.Add(Me.txtEmailFrom)
        Me.gbxDirect.Controls.Add(Me.Label77)
        Me.gbxDirect.Controls.Add(Me.Label78)
        Me.gbxDirect.Enabled = False
        Me.gbxDirect.Location = New System.Drawing.Point(21, 133)
        Me.gbxDirect.Name = "gbxDirect"
        Me.gbxDirect.Size = New System.Drawing.Size(528, 179)
        Me.gbxDirect.TabIndex = 3
        Me.gbxDirect.TabStop = False
        Me.gbxDirect.Text = "Direct Settings"
        '
        'cmdTest
        '
        Me.cmdTest.Location = New System.Drawing.Point(358, 126)
        Me.cmdTest.Name = "cmdTest"
        Me.cmdTest.Size = New System.Drawing.Size(102, 23)
        Me.cmdTest.TabIndex = 11
        Me.cmdTest.Text = "Test Settings"
        Me.cmdTest.UseVisualStyleBackColor = True
        '
        'txtEmailPwd
        '
        Me.txtEmailPwd.Enabled = False
        Me.txtEmailPwd.Location = New System.Drawing.Point(166, 127)
        Me.txtEmailPwd.Name = "txtEmailPwd"
        Me.txtEmailPwd.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtEmailPwd.Size = New System.Drawing.Size(183, 22)
        Me.txtEmailPwd.TabIndex = 4
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Location = New System.Drawing.Point(91, 130)
        Me.Label79.Name = "Label79"
        Me.Label79.Size = New System.Drawing.Size(59, 13)
        Me.Label79.TabIndex = 8
        Me.Label79.Text = "Password:"
        '
        'txtEmailUser
        '
        Me.txtEmailUser.Enabled = False
        Me.txtEmailUser.Location = New System.Drawing.Point(166, 101)
        Me.txtEmailUser.Name = "txtEmailUser"
        Me.txtEmailUser.Size = New System.Drawing.Size(183, 22)
        Me.txtEmailUser.TabIndex = 3
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Location = New System.Drawing.Point(91, 104)
        Me.Label80.Name = "Label80"
        Me.Label80.Size = New System.Drawing.Size(33, 13)
        Me.Label80.TabIndex = 7
        Me.Label80.Text = "User:"
        '
        'chkAuthenticate
        '
        Me.chkAuthenticate.AutoSize = True
        Me.chkAuthenticate.Location = New System.Drawing.Point(92, 78)
        Me.chkAuthenticate.Name = "chkAuthenticate"
        Me.chkAuthenticate.Size = New System.Drawing.Size(234, 17)
        Me.chkAuthenticate.TabIndex = 2
        Me.chkAuthenticate.Text = "My SMTP Server Requires Authentication"
        Me.chkAuthenticate.UseVisualStyleBackColor = True
        '
        'txtEmailSMTPServer
        '
        Me.txtEmailSMTPServer.Location = New System.Drawing.Point(92, 50)
        Me.txtEmailSMTPServer.Name = "txtEmailSMTPServer"
        Me.txtEmailSMTPServer.Size = New System.Drawing.Size(257, 22)
        Me.txtEmailSMTPServer.TabIndex = 1
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Location = New System.Drawing.Point(355, 53)
        Me.Label81.Name = "Label81"
        Me.Label81.Size = New System.Drawing.Size(116, 13)
        Me.Label81.TabIndex = 10
        Me.Label81.Text = "(smtp.yourhost.co.za)"
        '
        'Label82
        '
        Me.Label82.AutoSize = True
        Me.Label82.Location = New System.Drawing.Point(12, 53)
        Me.Label82.Name = "Label82"
        Me.Label82.Size = New System.Drawing.Size(72, 13)
        Me.Label82.TabIndex = 6
        Me.Label82.Text = "SMTP Server:"
        '
        'txtEmailFrom
        '
        Me.txtEmailFrom.Location = New System.Drawing.Point(92, 24)
        Me.txtEmailFrom.Name = "txtEmailFrom"
        Me.txtEmailFrom.Size = New System.Drawing.Size(257, 22)
        Me.txtEmailFrom.TabIndex = 0
        '
        'Label77
        '
        Me.Label77.AutoSize = True
        Me.Label77.Location = New System.Drawing.Point(355, 27)
        Me.Label77.Name = "Label77"
        Me.Label77.Size = New System.Drawing.Size(109, 13)
        Me.Label77.TabIndex = 9
        Me.Label77.Text = "(your email address)"
        '
        'Label78
        '
        Me.Label78.AutoSize = True
        Me.Label78.Location = New System.Drawing.Point(12, 27)
        Me.Label78.Name = "Label78"
        Me.Label78.Size = New System.Drawing.Size(66, 13)
        Me.Label78.TabIndex = 5
        Me.Label78.Text = "Email From:"
        '
        'gbxOutlook
        '
        Me.gbxOutlook.Controls.Add(Me.optPreviewFirst)
        Me.gbxOutlook.Controls.Add(Me.optNoPreview)
        Me.gbxOutlook.Location = New System.Drawing.Point(21, 31)
        Me.gbxOutlook.Name = "gbxOutlook"
        Me.gbxOutlook.Size = New System.Drawing.Size(200, 71)
        Me.gbxOutlook.TabIndex = 1
        Me.gbxOutlook.TabStop = False
        Me.gbxOutlook.Text = "Outlook Options"
        '
        'optPreviewFirst
        '
        Me.optPreviewFirst.AutoSize = True
        Me.optPreviewFirst.Checked = True
        Me.optPreviewFirst.Location = New System.Drawing.Point(15, 42)
        Me.optPreviewFirst.Name = "optPreviewFirst"
        Me.optPreviewFirst.Size = New System.Drawing.Size(89, 17)
        Me.optPreviewFirst.TabIndex = 1
        Me.optPreviewFirst.TabStop = True
        Me.optPreviewFirst.Text = "Preview First"
        Me.optPreviewFirst.UseVisualStyleBackColor = True
        '
        'optNoPreview
        '
        Me.optNoPreview.AutoSize = True
        Me.optNoPreview.Location = New System.Drawing.Point(15, 19)
        Me.optNoPreview.Name = "optNoPreview"
        Me.optNoPreview.Size = New System.Drawing.Size(173, 17)
        Me.optNoPreview.TabIndex = 0
        Me.optNoPreview.Text = "No Preview (Warning Dialog)"
        Me.optNoPreview.UseVisualStyleBackColor = True
        '
        'optSendMailDirect
        '
        Me.optSendMailDirect.AutoSize = True
        Me.optSendMailDirect.Location = New System.Drawing.Point(8, 110)
        Me.optSendMailDirect.Name = "optSendMailDirect"
        Me.optSendMailDirect.Size = New System.Drawing.Size(182, 17)
        Me.optSendMailDirect.TabIndex = 2
        Me.optSendMailDirect.Text = "Send Mail Direct to Mail Server"
        Me.optSendMailDirect.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkEmailHighPriority)
        Me.GroupBox1.Controls.Add(Me.chkEmailReadReceipt)
        Me.GroupBox1.Location = New System.Drawing.Point(227, 31)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(202, 71)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Email Handling Options"
        '
        'chkEmailHighPriority
        '
        Me.chkEmailHighPriority.AutoSize = True
        Me.chkEmailHighPriority.Location = New System.Drawing.Point(22, 42)
        Me.chkEmailHighPriority.Name = "chkEmailHighPriority"
        Me.chkEmailHighPriority.Size = New System.Drawing.Size(90, 17)
        Me.chkEmailHighPriority.TabIndex = 1
        Me.chkEmailHighPriority.Text = "High Priority"
        Me.chkEmailHighPriority.UseVisualStyleBackColor = True
        '
        'chkEmailReadReceipt
        '
        Me.chkEmailReadReceipt.AutoSize = True
        Me.chkEmailReadReceipt.Location = New System.Drawing.Point(22, 19)
        Me.chkEmailReadReceipt.Name = "chkEmailReadReceipt"
        Me.chkEmailReadReceipt.Size = New System.Drawing.Size(151, 17)
        Me.chkEmailReadReceipt.TabIndex = 0
        Me.chkEmailReadReceipt.Text = "Read Receipt Requested"
        Me.chkEmailReadReceipt.UseVisualStyleBackColor = True
        '
        'optSendMailOutlook
        '
        Me.optSendMailOutlook.AutoSize = True
        Me.optSendMailOutlook.Checked = True
        Me.optSendMailOutlook.Location = New System.Drawing.Point(8, 8)
        Me.optSendMailOutlook.Name = "optSendMailOutlook"
        Me.optSendMailOutlook.Size = New System.Drawing.Size(191, 17)
        Me.optSendMailOutlook.TabIndex = 0
        Me.optSendMailOutlook.TabStop = True
        Me.optSendMailOutlook.Text = "Send Mail via Microsoft Outlook"
        Me.optSendMailOutlook.UseVisualStyleBackColor = True
        '
        'TabPage11
        '
        Me.TabPage11.Controls.Add(Me.gbxCenterEntry)
        Me.TabPage11.Location = New System.Drawing.Point(4, 40)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage11.Size = New System.Drawing.Size(595, 464)
        Me.TabPage11.TabIndex = 10
        Me.TabPage11.Text = "Profit Centers"
        Me.TabPage11.UseVisualStyleBackColor = True
        '
        'gbxCenterEntry
        '
        Me.gbxCenterEntry.Controls.Add(Me.Label83)
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterPurchases)
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterSales)
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterInvAdj)
        Me.gbxCenterEntry.Controls.Add(Me.chkCenterJournal)
        Me.gbxCenterEntry.Location = New System.Drawing.Point(8, 8)
        Me.gbxCenterEntry.Name = "gbxCenterEntry"
        Me.gbxCenterEntry.Size = New System.Drawing.Size(489, 177)
        Me.gbxCenterEntry.TabIndex = 0
        Me.gbxCenterEntry.TabStop = False
        Me.gbxCenterEntry.Text = "Automatically Prompt User on Entry"
        '
        'Label83
        '
        Me.Label83.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label83.Location = New System.Drawing.Point(18, 117)
        Me.Label83.Name = "Label83"
        Me.Label83.Size = New System.Drawing.Size(465, 47)
        Me.Label83.TabIndex = 5
        Me.Label83.Text = resources.GetString("Label83.Text")
        '
        'chkCenterPurchases
        '
        Me.chkCenterPurchases.AutoSize = True
        Me.chkCenterPurchases.Location = New System.Drawing.Point(21, 42)
        Me.chkCenterPurchases.Name = "chkCenterPurchases"
        Me.chkCenterPurchases.Size = New System.Drawing.Size(77, 17)
        Me.chkCenterPurchases.TabIndex = 1
        Me.chkCenterPurchases.Text = "Purchases"
        Me.chkCenterPurchases.UseVisualStyleBackColor = True
        '
        'chkCenterSales
        '
        Me.chkCenterSales.AutoSize = True
        Me.chkCenterSales.Location = New System.Drawing.Point(21, 65)
        Me.chkCenterSales.Name = "chkCenterSales"
        Me.chkCenterSales.Size = New System.Drawing.Size(52, 17)
        Me.chkCenterSales.TabIndex = 3
        Me.chkCenterSales.Text = "Sales"
        Me.chkCenterSales.UseVisualStyleBackColor = True
        '
        'chkCenterInvAdj
        '
        Me.chkCenterInvAdj.AutoSize = True
        Me.chkCenterInvAdj.Location = New System.Drawing.Point(21, 88)
        Me.chkCenterInvAdj.Name = "chkCenterInvAdj"
        Me.chkCenterInvAdj.Size = New System.Drawing.Size(141, 17)
        Me.chkCenterInvAdj.TabIndex = 4
        Me.chkCenterInvAdj.Text = "Inventory Adjustments"
        Me.chkCenterInvAdj.UseVisualStyleBackColor = True
        '
        'chkCenterJournal
        '
        Me.chkCenterJournal.AutoSize = True
        Me.chkCenterJournal.Location = New System.Drawing.Point(21, 19)
        Me.chkCenterJournal.Name = "chkCenterJournal"
        Me.chkCenterJournal.Size = New System.Drawing.Size(93, 17)
        Me.chkCenterJournal.TabIndex = 0
        Me.chkCenterJournal.Text = "Journal Entry"
        Me.chkCenterJournal.UseVisualStyleBackColor = True
        '
        'TabPage14
        '
        Me.TabPage14.Controls.Add(Me.Label119)
        Me.TabPage14.Controls.Add(Me.GroupBox21)
        Me.TabPage14.Controls.Add(Me.cmdDenomDelete)
        Me.TabPage14.Controls.Add(Me.Label116)
        Me.TabPage14.Controls.Add(Me.lvwDenominations)
        Me.TabPage14.Location = New System.Drawing.Point(4, 40)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage14.Size = New System.Drawing.Size(595, 464)
        Me.TabPage14.TabIndex = 13
        Me.TabPage14.Text = "Deposit Slips"
        Me.TabPage14.UseVisualStyleBackColor = True
        '
        'Label119
        '
        Me.Label119.AutoSize = True
        Me.Label119.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label119.Location = New System.Drawing.Point(8, 310)
        Me.Label119.Name = "Label119"
        Me.Label119.Size = New System.Drawing.Size(323, 13)
        Me.Label119.TabIndex = 4
        Me.Label119.Text = "An entry for miscellaneous coins will automatically be added. "
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.cmdDenomAdd)
        Me.GroupBox21.Controls.Add(Me.Label118)
        Me.GroupBox21.Controls.Add(Me.Label117)
        Me.GroupBox21.Controls.Add(Me.txtDenom)
        Me.GroupBox21.Controls.Add(Me.nudDenom)
        Me.GroupBox21.Location = New System.Drawing.Point(11, 230)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Size = New System.Drawing.Size(439, 77)
        Me.GroupBox21.TabIndex = 2
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "Add Denomination"
        '
        'cmdDenomAdd
        '
        Me.cmdDenomAdd.Location = New System.Drawing.Point(309, 18)
        Me.cmdDenomAdd.Name = "cmdDenomAdd"
        Me.cmdDenomAdd.Size = New System.Drawing.Size(75, 23)
        Me.cmdDenomAdd.TabIndex = 2
        Me.cmdDenomAdd.Text = "Add"
        Me.cmdDenomAdd.UseVisualStyleBackColor = True
        '
        'Label118
        '
        Me.Label118.AutoSize = True
        Me.Label118.Location = New System.Drawing.Point(32, 48)
        Me.Label118.Name = "Label118"
        Me.Label118.Size = New System.Drawing.Size(39, 13)
        Me.Label118.TabIndex = 4
        Me.Label118.Text = "Name:"
        '
        'Label117
        '
        Me.Label117.AutoSize = True
        Me.Label117.Location = New System.Drawing.Point(32, 21)
        Me.Label117.Name = "Label117"
        Me.Label117.Size = New System.Drawing.Size(84, 13)
        Me.Label117.TabIndex = 3
        Me.Label117.Text = "Denomination:"
        '
        'txtDenom
        '
        Me.txtDenom.Location = New System.Drawing.Point(122, 45)
        Me.txtDenom.MaxLength = 20
        Me.txtDenom.Name = "txtDenom"
        Me.txtDenom.Size = New System.Drawing.Size(174, 22)
        Me.txtDenom.TabIndex = 1
        '
        'nudDenom
        '
        Me.nudDenom.DecimalPlaces = 2
        Me.nudDenom.Location = New System.Drawing.Point(122, 19)
        Me.nudDenom.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudDenom.Minimum = New Decimal(New Integer() {25, 0, 0, 196608})
        Me.nudDenom.Name = "nudDenom"
        Me.nudDenom.Size = New System.Drawing.Size(174, 22)
        Me.nudDenom.TabIndex = 0
        Me.nudDenom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDenom.ThousandsSeparator = True
        Me.nudDenom.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmdDenomDelete
        '
        Me.cmdDenomDelete.Location = New System.Drawing.Point(456, 55)
        Me.cmdDenomDelete.Name = "cmdDenomDelete"
        Me.cmdDenomDelete.Size = New System.Drawing.Size(75, 23)
        Me.cmdDenomDelete.TabIndex = 1
        Me.cmdDenomDelete.Text = "Remove"
        Me.cmdDenomDelete.UseVisualStyleBackColor = True
        '
        'Label116
        '
        Me.Label116.AutoSize = True
        Me.Label116.Location = New System.Drawing.Point(8, 14)
        Me.Label116.Name = "Label116"
        Me.Label116.Size = New System.Drawing.Size(86, 13)
        Me.Label116.TabIndex = 3
        Me.Label116.Text = "Denominations"
        '
        'lvwDenominations
        '
        Me.lvwDenominations.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwDenominations.FullRowSelect = True
        Me.lvwDenominations.GridLines = True
        Me.lvwDenominations.HideSelection = False
        Me.lvwDenominations.Location = New System.Drawing.Point(11, 30)
        Me.lvwDenominations.MultiSelect = False
        Me.lvwDenominations.Name = "lvwDenominations"
        Me.lvwDenominations.Size = New System.Drawing.Size(439, 194)
        Me.lvwDenominations.TabIndex = 0
        Me.lvwDenominations.UseCompatibleStateImageBehavior = False
        Me.lvwDenominations.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Denomination"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Denomination Name"
        Me.ColumnHeader2.Width = 300
        '
        'frmCompanyOptions
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(630, 561)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCompanyOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Company Options"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox17.ResumeLayout(False)
        Me.GroupBox28.ResumeLayout(False)
        Me.GroupBox18.ResumeLayout(False)
        Me.GroupBox18.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.GroupBox30.ResumeLayout(False)
        Me.GroupBox30.PerformLayout()
        CType(Me.nudPayReq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        CType(Me.nudP3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudP2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudP1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.GroupBox31.ResumeLayout(False)
        Me.GroupBox31.PerformLayout()
        Me.gbxCreditControl.ResumeLayout(False)
        Me.gbxCreditControl.PerformLayout()
        CType(Me.nudCreditLimit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox15.ResumeLayout(False)
        Me.GroupBox15.PerformLayout()
        Me.GroupBox14.ResumeLayout(False)
        Me.GroupBox14.PerformLayout()
        CType(Me.nudRecReq, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        CType(Me.nudR3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudR2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudR1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.nudNetDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscDays, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscPct, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage13.ResumeLayout(False)
        Me.GroupBox19.ResumeLayout(False)
        Me.GroupBox19.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.GroupBox20.ResumeLayout(False)
        Me.GroupBox20.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        CType(Me.nudJournalJE, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.nudDepositSlip, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCheque, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        CType(Me.nudRequisition, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDebitNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPurchaseInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPurchaseOrders, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        CType(Me.nudCreditNotes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudReceipts, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInvoices, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSalesOrders, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudQuotes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.gbxDirect.ResumeLayout(False)
        Me.gbxDirect.PerformLayout()
        Me.gbxOutlook.ResumeLayout(False)
        Me.gbxOutlook.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage11.ResumeLayout(False)
        Me.gbxCenterEntry.ResumeLayout(False)
        Me.gbxCenterEntry.PerformLayout()
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        Me.GroupBox21.ResumeLayout(False)
        Me.GroupBox21.PerformLayout()
        CType(Me.nudDenom, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
