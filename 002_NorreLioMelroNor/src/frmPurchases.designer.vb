Partial Class frmPurchases
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchases))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnPrev = New System.Windows.Forms.ToolStripButton()
        Me.btnNext = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdjust = New System.Windows.Forms.ToolStripButton()
        Me.btnCredit = New System.Windows.Forms.ToolStripButton()
        Me.btnConvert = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtNoCopies = New System.Windows.Forms.ToolStripTextBox()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnSeperator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.btnRecall = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnOrderForm = New System.Windows.Forms.ToolStripButton()
        Me.btnCenters = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtStatsAccBalance = New System.Windows.Forms.TextBox()
        Me.btnStatsAccBalance = New System.Windows.Forms.Button()
        Me.txtStatsOpenOrders = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtStatsOpenQuotes = New System.Windows.Forms.TextBox()
        Me.btnStatsOpenOrders = New System.Windows.Forms.Button()
        Me.btnStatsOpenQuotes = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.btnStatsCreditAvailable = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtStatsCreditAvailable = New System.Windows.Forms.TextBox()
        Me.lblStatsCreditAvailable = New System.Windows.Forms.Label()
        Me.btnLocation = New System.Windows.Forms.Button()
        Me.cmdVendLookup = New System.Windows.Forms.Button()
        Me.txtVendName = New System.Windows.Forms.TextBox()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.txtShipTo = New System.Windows.Forms.TextBox()
        Me.lblShipTo = New System.Windows.Forms.Label()
        Me.txtVendorInfo = New System.Windows.Forms.TextBox()
        Me.cboDelLocations = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblReqDate = New System.Windows.Forms.Label()
        Me.dtpReqDate = New System.Windows.Forms.DateTimePicker()
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtDocNumber = New System.Windows.Forms.TextBox()
        Me.txtVendInvNo = New System.Windows.Forms.TextBox()
        Me.lblRef = New System.Windows.Forms.Label()
        Me.lblDocType = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtNotes = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.tlpTotals = New System.Windows.Forms.TableLayoutPanel()
        Me.nudSubTotal = New System.Windows.Forms.NumericUpDown()
        Me.nudTotal = New System.Windows.Forms.NumericUpDown()
        Me.nudVAT = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.flxPurchases = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.cmsInsertDelete = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.InsertRowAToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.toolPayment = New System.Windows.Forms.ToolStrip()
        Me.lblPayment = New System.Windows.Forms.ToolStripLabel()
        Me.cboPayment = New System.Windows.Forms.ToolStripComboBox()
        Me.txtAcctNumber = New System.Windows.Forms.ToolStripLabel()
        Me.txtAcctDesc = New System.Windows.Forms.ToolStripLabel()
        Me.cmdPaymentAcct = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnAdditionalCosts = New System.Windows.Forms.ToolStripButton()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRecall = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileConvert = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileRemove = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileRecord = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileFormsSetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditAdjust = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditCredit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditChangeReferenceNotes = New System.Windows.Forms.ToolStripMenuItem()
        Me.ViewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuViewConvDoc = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuViewPrice = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavPrevious = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNext = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavPreviousNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavNextNumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPurchases = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPurchaseDiscount = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPurchaseOrderForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuPurchasesCenters = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuAdditionalCosts = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tsbMain = New System.Windows.Forms.ToolStripDropDownButton()
        Me.tsbInventory = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbServices = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsbJournal = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsbAllCombined = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblPayWarning = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.ToolStrip1.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.Panel2.SuspendLayout
        Me.Panel4.SuspendLayout
        Me.Panel3.SuspendLayout
        Me.tlpTotals.SuspendLayout
        CType(Me.nudSubTotal,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.nudTotal,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.nudVAT,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.flxPurchases,System.ComponentModel.ISupportInitialize).BeginInit
        Me.cmsInsertDelete.SuspendLayout
        Me.toolPayment.SuspendLayout
        Me.MenuStrip1.SuspendLayout
        Me.stsCompany.SuspendLayout
        CType(Me.C1SpellChecker1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.SuspendLayout
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator1, Me.btnPrev, Me.btnNext, Me.ToolStripSeparator5, Me.btnAdjust, Me.btnCredit, Me.btnConvert, Me.btnHome, Me.ToolStripSeparator7, Me.btnUserEntered, Me.btnJournal, Me.ToolStripSeparator2, Me.txtNoCopies, Me.bmnuPrintMain, Me.btnSeperator22, Me.btnRecord, Me.ToolStripSeparator3, Me.btnSave, Me.btnRecall, Me.ToolStripSeparator4, Me.btnOrderForm, Me.btnCenters})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1034, 25)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(51, 22)
        Me.btnNew.Text = "New"
        Me.btnNew.ToolTipText = "New Document"
        '
        'btnOpen
        '
        Me.btnOpen.Image = My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(56, 22)
        Me.btnOpen.Text = "Open"
        Me.btnOpen.ToolTipText = "Open Document"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnPrev
        '
        Me.btnPrev.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnPrev.Image = My.Resources.Resources.Collapse_Left
        Me.btnPrev.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPrev.Name = "btnPrev"
        Me.btnPrev.Size = New System.Drawing.Size(23, 22)
        Me.btnPrev.Text = "Previous Document"
        '
        'btnNext
        '
        Me.btnNext.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnNext.Image = My.Resources.Resources.Collapse_Right
        Me.btnNext.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(23, 22)
        Me.btnNext.Text = "Next Document"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnAdjust
        '
        Me.btnAdjust.Image = My.Resources.Resources.Rename
        Me.btnAdjust.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdjust.Name = "btnAdjust"
        Me.btnAdjust.Size = New System.Drawing.Size(61, 22)
        Me.btnAdjust.Text = "Adjust"
        '
        'btnCredit
        '
        Me.btnCredit.Image = My.Resources.Resources._Loop
        Me.btnCredit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCredit.Name = "btnCredit"
        Me.btnCredit.Size = New System.Drawing.Size(59, 22)
        Me.btnCredit.Text = "Credit"
        '
        'btnConvert
        '
        Me.btnConvert.Image = My.Resources.Resources.Repeat
        Me.btnConvert.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnConvert.Name = "btnConvert"
        Me.btnConvert.Size = New System.Drawing.Size(69, 22)
        Me.btnConvert.Text = "Convert"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(6, 25)
        '
        'btnUserEntered
        '
        Me.btnUserEntered.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUserEntered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.btnUserEntered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUserEntered.Name = "btnUserEntered"
        Me.btnUserEntered.Size = New System.Drawing.Size(23, 22)
        Me.btnUserEntered.Text = "User"
        Me.btnUserEntered.ToolTipText = "Show User Entered"
        '
        'btnJournal
        '
        Me.btnJournal.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnJournal.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnJournal.Image = My.Resources.Resources.General_Ledger
        Me.btnJournal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnJournal.Name = "btnJournal"
        Me.btnJournal.Size = New System.Drawing.Size(23, 22)
        Me.btnJournal.Text = "View Journal Entry"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'txtNoCopies
        '
        Me.txtNoCopies.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.txtNoCopies.MaxLength = 1
        Me.txtNoCopies.Name = "txtNoCopies"
        Me.txtNoCopies.Size = New System.Drawing.Size(25, 25)
        Me.txtNoCopies.Text = "1"
        Me.txtNoCopies.TextBoxTextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtNoCopies.ToolTipText = "Number of Copies"
        '
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview, Me.bmnuEmail})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser1
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(64, 22)
        Me.bmnuPrintMain.Text = "Print"
        '
        'bmnuPrint
        '
        Me.bmnuPrint.Image = My.Resources.Resources.Printer_Laser1
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(115, 22)
        Me.bmnuPreview.Text = "Preview"
        '
        'bmnuEmail
        '
        Me.bmnuEmail.Image = My.Resources.Resources.Email
        Me.bmnuEmail.Name = "bmnuEmail"
        Me.bmnuEmail.Size = New System.Drawing.Size(115, 22)
        Me.bmnuEmail.Text = "Email"
        '
        'btnSeperator22
        '
        Me.btnSeperator22.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnSeperator22.Name = "btnSeperator22"
        Me.btnSeperator22.Size = New System.Drawing.Size(6, 25)
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(64, 22)
        Me.btnRecord.Text = "Record"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnSave
        '
        Me.btnSave.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSave.Image = My.Resources.Resources.Save
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(23, 22)
        Me.btnSave.Text = "Save"
        Me.btnSave.ToolTipText = "Save for Recall Later"
        '
        'btnRecall
        '
        Me.btnRecall.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnRecall.Image = My.Resources.Resources.Paste
        Me.btnRecall.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecall.Name = "btnRecall"
        Me.btnRecall.Size = New System.Drawing.Size(23, 22)
        Me.btnRecall.Text = "Recall"
        Me.btnRecall.ToolTipText = "Recall a Saved Transaction"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(6, 25)
        '
        'btnOrderForm
        '
        Me.btnOrderForm.Image = My.Resources.Resources.Purchase_Order_Add
        Me.btnOrderForm.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOrderForm.Name = "btnOrderForm"
        Me.btnOrderForm.Size = New System.Drawing.Size(57, 22)
        Me.btnOrderForm.Text = "Order"
        Me.btnOrderForm.ToolTipText = "Order Form"
        '
        'btnCenters
        '
        Me.btnCenters.Image = My.Resources.Resources.Chart_Bar_Accounting
        Me.btnCenters.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCenters.Name = "btnCenters"
        Me.btnCenters.Size = New System.Drawing.Size(67, 22)
        Me.btnCenters.Text = "Centers"
        Me.btnCenters.ToolTipText = "Centers (Allocate / View)"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.Panel1.Controls.Add(Me.txtStatsAccBalance)
        Me.Panel1.Controls.Add(Me.btnStatsAccBalance)
        Me.Panel1.Controls.Add(Me.txtStatsOpenOrders)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.txtStatsOpenQuotes)
        Me.Panel1.Controls.Add(Me.btnStatsOpenOrders)
        Me.Panel1.Controls.Add(Me.btnStatsOpenQuotes)
        Me.Panel1.Controls.Add(Me.Label17)
        Me.Panel1.Controls.Add(Me.btnStatsCreditAvailable)
        Me.Panel1.Controls.Add(Me.Label16)
        Me.Panel1.Controls.Add(Me.txtStatsCreditAvailable)
        Me.Panel1.Controls.Add(Me.lblStatsCreditAvailable)
        Me.Panel1.Controls.Add(Me.btnLocation)
        Me.Panel1.Controls.Add(Me.cmdVendLookup)
        Me.Panel1.Controls.Add(Me.txtVendName)
        Me.Panel1.Controls.Add(Me.txtSource)
        Me.Panel1.Controls.Add(Me.lblSource)
        Me.Panel1.Controls.Add(Me.txtShipTo)
        Me.Panel1.Controls.Add(Me.lblShipTo)
        Me.Panel1.Controls.Add(Me.txtVendorInfo)
        Me.Panel1.Controls.Add(Me.cboDelLocations)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lblReqDate)
        Me.Panel1.Controls.Add(Me.dtpReqDate)
        Me.Panel1.Controls.Add(Me.dtpDocDate)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.txtDocNumber)
        Me.Panel1.Controls.Add(Me.txtVendInvNo)
        Me.Panel1.Controls.Add(Me.lblRef)
        Me.Panel1.Controls.Add(Me.lblDocType)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 74)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1034, 182)
        Me.Panel1.TabIndex = 0
        '
        'txtStatsAccBalance
        '
        Me.txtStatsAccBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtStatsAccBalance.Location = New System.Drawing.Point(641, 38)
        Me.txtStatsAccBalance.Multiline = true
        Me.txtStatsAccBalance.Name = "txtStatsAccBalance"
        Me.txtStatsAccBalance.ReadOnly = true
        Me.txtStatsAccBalance.Size = New System.Drawing.Size(122, 22)
        Me.txtStatsAccBalance.TabIndex = 109
        Me.txtStatsAccBalance.TabStop = false
        Me.txtStatsAccBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnStatsAccBalance
        '
        Me.btnStatsAccBalance.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnStatsAccBalance.Enabled = false
        Me.btnStatsAccBalance.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnStatsAccBalance.Location = New System.Drawing.Point(769, 38)
        Me.btnStatsAccBalance.Name = "btnStatsAccBalance"
        Me.btnStatsAccBalance.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsAccBalance.TabIndex = 105
        Me.btnStatsAccBalance.Text = "..."
        Me.btnStatsAccBalance.UseVisualStyleBackColor = true
        '
        'txtStatsOpenOrders
        '
        Me.txtStatsOpenOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtStatsOpenOrders.Location = New System.Drawing.Point(641, 62)
        Me.txtStatsOpenOrders.Multiline = true
        Me.txtStatsOpenOrders.Name = "txtStatsOpenOrders"
        Me.txtStatsOpenOrders.ReadOnly = true
        Me.txtStatsOpenOrders.Size = New System.Drawing.Size(122, 22)
        Me.txtStatsOpenOrders.TabIndex = 110
        Me.txtStatsOpenOrders.TabStop = false
        Me.txtStatsOpenOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = true
        Me.Label18.Location = New System.Drawing.Point(515, 41)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(120, 13)
        Me.Label18.TabIndex = 101
        Me.Label18.Text = "Outstanding Invoices:"
        '
        'txtStatsOpenQuotes
        '
        Me.txtStatsOpenQuotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtStatsOpenQuotes.Location = New System.Drawing.Point(641, 86)
        Me.txtStatsOpenQuotes.Multiline = true
        Me.txtStatsOpenQuotes.Name = "txtStatsOpenQuotes"
        Me.txtStatsOpenQuotes.ReadOnly = true
        Me.txtStatsOpenQuotes.Size = New System.Drawing.Size(122, 22)
        Me.txtStatsOpenQuotes.TabIndex = 111
        Me.txtStatsOpenQuotes.TabStop = false
        Me.txtStatsOpenQuotes.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnStatsOpenOrders
        '
        Me.btnStatsOpenOrders.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnStatsOpenOrders.Enabled = false
        Me.btnStatsOpenOrders.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnStatsOpenOrders.Location = New System.Drawing.Point(769, 62)
        Me.btnStatsOpenOrders.Name = "btnStatsOpenOrders"
        Me.btnStatsOpenOrders.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsOpenOrders.TabIndex = 106
        Me.btnStatsOpenOrders.Text = "..."
        Me.btnStatsOpenOrders.UseVisualStyleBackColor = true
        '
        'btnStatsOpenQuotes
        '
        Me.btnStatsOpenQuotes.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnStatsOpenQuotes.Enabled = false
        Me.btnStatsOpenQuotes.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnStatsOpenQuotes.Location = New System.Drawing.Point(769, 86)
        Me.btnStatsOpenQuotes.Name = "btnStatsOpenQuotes"
        Me.btnStatsOpenQuotes.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsOpenQuotes.TabIndex = 107
        Me.btnStatsOpenQuotes.Text = "..."
        Me.btnStatsOpenQuotes.UseVisualStyleBackColor = true
        '
        'Label17
        '
        Me.Label17.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label17.AutoSize = true
        Me.Label17.Location = New System.Drawing.Point(515, 65)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(77, 13)
        Me.Label17.TabIndex = 102
        Me.Label17.Text = "Open Orders:"
        '
        'btnStatsCreditAvailable
        '
        Me.btnStatsCreditAvailable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnStatsCreditAvailable.Enabled = false
        Me.btnStatsCreditAvailable.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnStatsCreditAvailable.Location = New System.Drawing.Point(769, 110)
        Me.btnStatsCreditAvailable.Name = "btnStatsCreditAvailable"
        Me.btnStatsCreditAvailable.Size = New System.Drawing.Size(25, 23)
        Me.btnStatsCreditAvailable.TabIndex = 108
        Me.btnStatsCreditAvailable.Text = "..."
        Me.btnStatsCreditAvailable.UseVisualStyleBackColor = true
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = true
        Me.Label16.Location = New System.Drawing.Point(515, 89)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(106, 13)
        Me.Label16.TabIndex = 103
        Me.Label16.Text = "Open Requisitions:"
        '
        'txtStatsCreditAvailable
        '
        Me.txtStatsCreditAvailable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtStatsCreditAvailable.Location = New System.Drawing.Point(641, 110)
        Me.txtStatsCreditAvailable.Multiline = true
        Me.txtStatsCreditAvailable.Name = "txtStatsCreditAvailable"
        Me.txtStatsCreditAvailable.ReadOnly = true
        Me.txtStatsCreditAvailable.Size = New System.Drawing.Size(122, 22)
        Me.txtStatsCreditAvailable.TabIndex = 112
        Me.txtStatsCreditAvailable.TabStop = false
        Me.txtStatsCreditAvailable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStatsCreditAvailable
        '
        Me.lblStatsCreditAvailable.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblStatsCreditAvailable.AutoSize = true
        Me.lblStatsCreditAvailable.Location = New System.Drawing.Point(515, 113)
        Me.lblStatsCreditAvailable.Name = "lblStatsCreditAvailable"
        Me.lblStatsCreditAvailable.Size = New System.Drawing.Size(70, 13)
        Me.lblStatsCreditAvailable.TabIndex = 104
        Me.lblStatsCreditAvailable.Text = "Credit Used:"
        '
        'btnLocation
        '
        Me.btnLocation.Enabled = false
        Me.btnLocation.Image = My.Resources.Resources.Location
        Me.btnLocation.Location = New System.Drawing.Point(247, 64)
        Me.btnLocation.Name = "btnLocation"
        Me.btnLocation.Size = New System.Drawing.Size(22, 23)
        Me.btnLocation.TabIndex = 34
        Me.btnLocation.UseVisualStyleBackColor = true
        '
        'cmdVendLookup
        '
        Me.cmdVendLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdVendLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVendLookup.Location = New System.Drawing.Point(212, 38)
        Me.cmdVendLookup.Name = "cmdVendLookup"
        Me.cmdVendLookup.Size = New System.Drawing.Size(29, 20)
        Me.cmdVendLookup.TabIndex = 0
        Me.cmdVendLookup.UseVisualStyleBackColor = true
        '
        'txtVendName
        '
        Me.txtVendName.Location = New System.Drawing.Point(15, 38)
        Me.txtVendName.Name = "txtVendName"
        Me.txtVendName.ReadOnly = true
        Me.txtVendName.Size = New System.Drawing.Size(191, 22)
        Me.txtVendName.TabIndex = 8
        Me.txtVendName.TabStop = false
        '
        'txtSource
        '
        Me.txtSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtSource.Location = New System.Drawing.Point(888, 134)
        Me.txtSource.MaxLength = 30
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(133, 22)
        Me.txtSource.TabIndex = 6
        '
        'lblSource
        '
        Me.lblSource.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblSource.AutoSize = true
        Me.lblSource.Location = New System.Drawing.Point(804, 137)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Size = New System.Drawing.Size(45, 13)
        Me.lblSource.TabIndex = 15
        Me.lblSource.Text = "Source:"
        '
        'txtShipTo
        '
        Me.txtShipTo.Location = New System.Drawing.Point(276, 64)
        Me.txtShipTo.MaxLength = 500
        Me.txtShipTo.Multiline = true
        Me.txtShipTo.Name = "txtShipTo"
        Me.txtShipTo.Size = New System.Drawing.Size(226, 112)
        Me.txtShipTo.TabIndex = 2
        '
        'lblShipTo
        '
        Me.lblShipTo.AutoSize = true
        Me.lblShipTo.Location = New System.Drawing.Point(273, 16)
        Me.lblShipTo.Name = "lblShipTo"
        Me.lblShipTo.Size = New System.Drawing.Size(48, 13)
        Me.lblShipTo.TabIndex = 10
        Me.lblShipTo.Text = "Ship To:"
        '
        'txtVendorInfo
        '
        Me.txtVendorInfo.Location = New System.Drawing.Point(15, 64)
        Me.txtVendorInfo.Multiline = true
        Me.txtVendorInfo.Name = "txtVendorInfo"
        Me.txtVendorInfo.ReadOnly = true
        Me.txtVendorInfo.Size = New System.Drawing.Size(226, 112)
        Me.txtVendorInfo.TabIndex = 9
        Me.txtVendorInfo.TabStop = false
        '
        'cboDelLocations
        '
        Me.cboDelLocations.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelLocations.FormattingEnabled = true
        Me.cboDelLocations.Location = New System.Drawing.Point(276, 38)
        Me.cboDelLocations.Name = "cboDelLocations"
        Me.cboDelLocations.Size = New System.Drawing.Size(226, 21)
        Me.cboDelLocations.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Location = New System.Drawing.Point(12, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Vendor:"
        '
        'lblReqDate
        '
        Me.lblReqDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblReqDate.AutoSize = true
        Me.lblReqDate.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblReqDate.Location = New System.Drawing.Point(804, 89)
        Me.lblReqDate.Name = "lblReqDate"
        Me.lblReqDate.Size = New System.Drawing.Size(57, 13)
        Me.lblReqDate.TabIndex = 13
        Me.lblReqDate.Text = "Required:"
        '
        'dtpReqDate
        '
        Me.dtpReqDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.dtpReqDate.Location = New System.Drawing.Point(888, 86)
        Me.dtpReqDate.Name = "dtpReqDate"
        Me.dtpReqDate.Size = New System.Drawing.Size(133, 22)
        Me.dtpReqDate.TabIndex = 4
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.dtpDocDate.Location = New System.Drawing.Point(888, 62)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(133, 22)
        Me.dtpDocDate.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = true
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label1.Location = New System.Drawing.Point(804, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Date:"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = true
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label5.Location = New System.Drawing.Point(804, 41)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Doc Number:"
        '
        'txtDocNumber
        '
        Me.txtDocNumber.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtDocNumber.Location = New System.Drawing.Point(888, 38)
        Me.txtDocNumber.Name = "txtDocNumber"
        Me.txtDocNumber.ReadOnly = true
        Me.txtDocNumber.Size = New System.Drawing.Size(133, 22)
        Me.txtDocNumber.TabIndex = 16
        Me.txtDocNumber.TabStop = false
        '
        'txtVendInvNo
        '
        Me.txtVendInvNo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.txtVendInvNo.Location = New System.Drawing.Point(888, 110)
        Me.txtVendInvNo.MaxLength = 50
        Me.txtVendInvNo.Name = "txtVendInvNo"
        Me.txtVendInvNo.Size = New System.Drawing.Size(133, 22)
        Me.txtVendInvNo.TabIndex = 5
        '
        'lblRef
        '
        Me.lblRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblRef.AutoSize = true
        Me.lblRef.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblRef.Location = New System.Drawing.Point(804, 113)
        Me.lblRef.Name = "lblRef"
        Me.lblRef.Size = New System.Drawing.Size(65, 13)
        Me.lblRef.TabIndex = 14
        Me.lblRef.Text = "Vend Inv #:"
        '
        'lblDocType
        '
        Me.lblDocType.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblDocType.Font = New System.Drawing.Font("Century Gothic", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDocType.ForeColor = System.Drawing.Color.Gray
        Me.lblDocType.Location = New System.Drawing.Point(12, 6)
        Me.lblDocType.Name = "lblDocType"
        Me.lblDocType.Size = New System.Drawing.Size(1010, 23)
        Me.lblDocType.TabIndex = 19
        Me.lblDocType.Text = "INVOICE"
        Me.lblDocType.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.Panel3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 440)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1034, 90)
        Me.Panel2.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtNotes)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel4.Size = New System.Drawing.Size(801, 90)
        Me.Panel4.TabIndex = 0
        '
        'txtNotes
        '
        Me.txtNotes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNotes.Location = New System.Drawing.Point(5, 5)
        Me.txtNotes.MaxLength = 500
        Me.txtNotes.Multiline = true
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtNotes.Size = New System.Drawing.Size(791, 80)
        Me.txtNotes.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.tlpTotals)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(801, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(233, 90)
        Me.Panel3.TabIndex = 1
        '
        'tlpTotals
        '
        Me.tlpTotals.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.tlpTotals.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlpTotals.ColumnCount = 2
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.tlpTotals.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20!))
        Me.tlpTotals.Controls.Add(Me.nudSubTotal, 1, 0)
        Me.tlpTotals.Controls.Add(Me.nudTotal, 1, 2)
        Me.tlpTotals.Controls.Add(Me.nudVAT, 1, 1)
        Me.tlpTotals.Controls.Add(Me.Label8, 0, 2)
        Me.tlpTotals.Controls.Add(Me.Label7, 0, 1)
        Me.tlpTotals.Controls.Add(Me.Label6, 0, 0)
        Me.tlpTotals.Location = New System.Drawing.Point(6, 6)
        Me.tlpTotals.Name = "tlpTotals"
        Me.tlpTotals.RowCount = 3
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.3!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.3!))
        Me.tlpTotals.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.4!))
        Me.tlpTotals.Size = New System.Drawing.Size(214, 79)
        Me.tlpTotals.TabIndex = 0
        '
        'nudSubTotal
        '
        Me.nudSubTotal.DecimalPlaces = 2
        Me.nudSubTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudSubTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudSubTotal.Location = New System.Drawing.Point(89, 4)
        Me.nudSubTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudSubTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudSubTotal.Name = "nudSubTotal"
        Me.nudSubTotal.ReadOnly = true
        Me.nudSubTotal.Size = New System.Drawing.Size(121, 22)
        Me.nudSubTotal.TabIndex = 3
        Me.nudSubTotal.TabStop = false
        Me.nudSubTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudSubTotal.ThousandsSeparator = true
        Me.nudSubTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudTotal
        '
        Me.nudTotal.DecimalPlaces = 2
        Me.nudTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTotal.Location = New System.Drawing.Point(89, 54)
        Me.nudTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotal.Name = "nudTotal"
        Me.nudTotal.ReadOnly = true
        Me.nudTotal.Size = New System.Drawing.Size(121, 22)
        Me.nudTotal.TabIndex = 5
        Me.nudTotal.TabStop = false
        Me.nudTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotal.ThousandsSeparator = true
        Me.nudTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudVAT
        '
        Me.nudVAT.DecimalPlaces = 2
        Me.nudVAT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudVAT.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudVAT.Location = New System.Drawing.Point(89, 29)
        Me.nudVAT.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudVAT.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudVAT.Name = "nudVAT"
        Me.nudVAT.ReadOnly = true
        Me.nudVAT.Size = New System.Drawing.Size(121, 22)
        Me.nudVAT.TabIndex = 4
        Me.nudVAT.TabStop = false
        Me.nudVAT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudVAT.ThousandsSeparator = true
        Me.nudVAT.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label8
        '
        Me.Label8.AutoSize = true
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label8.Location = New System.Drawing.Point(4, 51)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(78, 27)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Total:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.AutoSize = true
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label7.Location = New System.Drawing.Point(4, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 24)
        Me.Label7.TabIndex = 1
        Me.Label7.Text = "Tax:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label6.Location = New System.Drawing.Point(4, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(78, 24)
        Me.Label6.TabIndex = 0
        Me.Label6.Text = "Subtotal:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'flxPurchases
        '
        Me.flxPurchases.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPurchases.AllowEditing = false
        Me.flxPurchases.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxPurchases.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPurchases.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPurchases.ColumnInfo = resources.GetString("flxPurchases.ColumnInfo")
        Me.flxPurchases.ContextMenuStrip = Me.cmsInsertDelete
        Me.flxPurchases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPurchases.ExtendLastCol = true
        Me.flxPurchases.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPurchases.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxPurchases.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPurchases.Location = New System.Drawing.Point(0, 256)
        Me.flxPurchases.Name = "flxPurchases"
        Me.flxPurchases.Rows.Count = 2
        Me.flxPurchases.Rows.DefaultSize = 21
        Me.flxPurchases.Size = New System.Drawing.Size(1034, 184)
        Me.flxPurchases.StyleInfo = resources.GetString("flxPurchases.StyleInfo")
        Me.flxPurchases.TabIndex = 1
        Me.flxPurchases.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'cmsInsertDelete
        '
        Me.cmsInsertDelete.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InsertRowAToolStripMenuItem, Me.DeleteRowToolStripMenuItem})
        Me.cmsInsertDelete.Name = "cmsInsertDelete"
        Me.cmsInsertDelete.Size = New System.Drawing.Size(167, 48)
        '
        'InsertRowAToolStripMenuItem
        '
        Me.InsertRowAToolStripMenuItem.Name = "InsertRowAToolStripMenuItem"
        Me.InsertRowAToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.InsertRowAToolStripMenuItem.Text = "Insert Row Above"
        '
        'DeleteRowToolStripMenuItem
        '
        Me.DeleteRowToolStripMenuItem.Name = "DeleteRowToolStripMenuItem"
        Me.DeleteRowToolStripMenuItem.Size = New System.Drawing.Size(166, 22)
        Me.DeleteRowToolStripMenuItem.Text = "Delete Row"
        '
        'toolPayment
        '
        Me.toolPayment.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.toolPayment.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.toolPayment.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.lblPayment, Me.cboPayment, Me.txtAcctNumber, Me.txtAcctDesc, Me.cmdPaymentAcct, Me.ToolStripSeparator6, Me.btnAdditionalCosts})
        Me.toolPayment.Location = New System.Drawing.Point(0, 49)
        Me.toolPayment.Name = "toolPayment"
        Me.toolPayment.Size = New System.Drawing.Size(1034, 25)
        Me.toolPayment.TabIndex = 4
        Me.toolPayment.Text = "ToolStrip2"
        '
        'lblPayment
        '
        Me.lblPayment.Name = "lblPayment"
        Me.lblPayment.Size = New System.Drawing.Size(57, 22)
        Me.lblPayment.Text = "Payment:"
        '
        'cboPayment
        '
        Me.cboPayment.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayment.Items.AddRange(New Object() {"On Account", "Cash", "Cheque", "EFT", "Credit Card"})
        Me.cboPayment.Name = "cboPayment"
        Me.cboPayment.Size = New System.Drawing.Size(90, 25)
        '
        'txtAcctNumber
        '
        Me.txtAcctNumber.Name = "txtAcctNumber"
        Me.txtAcctNumber.Size = New System.Drawing.Size(55, 22)
        Me.txtAcctNumber.Text = "00000000"
        '
        'txtAcctDesc
        '
        Me.txtAcctDesc.Name = "txtAcctDesc"
        Me.txtAcctDesc.Size = New System.Drawing.Size(52, 22)
        Me.txtAcctDesc.Text = "Account"
        '
        'cmdPaymentAcct
        '
        Me.cmdPaymentAcct.Image = My.Resources.Resources.Accounts
        Me.cmdPaymentAcct.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.cmdPaymentAcct.Name = "cmdPaymentAcct"
        Me.cmdPaymentAcct.Size = New System.Drawing.Size(68, 22)
        Me.cmdPaymentAcct.Text = "Change"
        Me.cmdPaymentAcct.ToolTipText = "Change Account"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'btnAdditionalCosts
        '
        Me.btnAdditionalCosts.Image = My.Resources.Resources.Freight_Car
        Me.btnAdditionalCosts.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnAdditionalCosts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnAdditionalCosts.Name = "btnAdditionalCosts"
        Me.btnAdditionalCosts.Size = New System.Drawing.Size(114, 22)
        Me.btnAdditionalCosts.Text = "Additional Costs"
        Me.btnAdditionalCosts.ToolTipText = "Additional Costs Adjustment"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.ViewToolStripMenuItem, Me.mnuNavigate, Me.mnuPurchases, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1034, 24)
        Me.MenuStrip1.TabIndex = 2
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuFileSave, Me.mnuFileRecall, Me.ToolStripMenuItem10, Me.mnuFileConvert, Me.mnuFileRemove, Me.ToolStripMenuItem2, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.mnuFileEmail, Me.ToolStripMenuItem5, Me.mnuFileFormsSetup, Me.ToolStripMenuItem6, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(37, 20)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeyDisplayString = ""
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N),System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(258, 22)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O),System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(258, 22)
        Me.mnuFileOpen.Text = "&Open Document"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(255, 6)
        '
        'mnuFileSave
        '
        Me.mnuFileSave.Image = My.Resources.Resources.Save
        Me.mnuFileSave.Name = "mnuFileSave"
        Me.mnuFileSave.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S),System.Windows.Forms.Keys)
        Me.mnuFileSave.Size = New System.Drawing.Size(258, 22)
        Me.mnuFileSave.Text = "&Save Document"
        '
        'mnuFileRecall
        '
        Me.mnuFileRecall.Image = My.Resources.Resources.Paste
        Me.mnuFileRecall.Name = "mnuFileRecall"
        Me.mnuFileRecall.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.R),System.Windows.Forms.Keys)
        Me.mnuFileRecall.Size = New System.Drawing.Size(258, 22)
        Me.mnuFileRecall.Text = "Recall Document"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(255, 6)
        '
        'mnuFileConvert
        '
        Me.mnuFileConvert.Image = My.Resources.Resources.Repeat
        Me.mnuFileConvert.Name = "mnuFileConvert"
        Me.mnuFileConvert.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.C),System.Windows.Forms.Keys)
        Me.mnuFileConvert.Size = New System.Drawing.Size(258, 22)
        Me.mnuFileConvert.Text = "&Convert Document..."
        '
        'mnuFileRemove
        '
        Me.mnuFileRemove.Image = My.Resources.Resources.Delete
        Me.mnuFileRemove.Name = "mnuFileRemove"
        Me.mnuFileRemove.Size = New System.Drawing.Size(258, 22)
        Me.mnuFileRemove.Text = "Re&move Document..."
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(255, 6)
        '
        'mnuFileRecord
        '
        Me.mnuFileRecord.Image = My.Resources.Resources.Restart
        Me.mnuFileRecord.Name = "mnuFileRecord"
        Me.mnuFileRecord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R),System.Windows.Forms.Keys)
        Me.mnuFileRecord.Size = New System.Drawing.Size(258, 22)
        Me.mnuFileRecord.Text = "&Record Document"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(255, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.Printer_Laser1
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P),System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(258, 22)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P),System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(258, 22)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'mnuFileEmail
        '
        Me.mnuFileEmail.Image = My.Resources.Resources.Email
        Me.mnuFileEmail.Name = "mnuFileEmail"
        Me.mnuFileEmail.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E),System.Windows.Forms.Keys)
        Me.mnuFileEmail.Size = New System.Drawing.Size(258, 22)
        Me.mnuFileEmail.Text = "&Email"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(255, 6)
        '
        'mnuFileFormsSetup
        '
        Me.mnuFileFormsSetup.Image = My.Resources.Resources.Menu
        Me.mnuFileFormsSetup.Name = "mnuFileFormsSetup"
        Me.mnuFileFormsSetup.Size = New System.Drawing.Size(258, 22)
        Me.mnuFileFormsSetup.Text = "&Forms Setup..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(255, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(258, 22)
        Me.mnuFileClose.Text = "C&lose"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditAdjust, Me.mnuEditCredit, Me.ToolStripMenuItem9, Me.mnuEditChangeReferenceNotes})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(39, 20)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditAdjust
        '
        Me.mnuEditAdjust.Image = My.Resources.Resources.Rename
        Me.mnuEditAdjust.Name = "mnuEditAdjust"
        Me.mnuEditAdjust.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A),System.Windows.Forms.Keys)
        Me.mnuEditAdjust.Size = New System.Drawing.Size(212, 22)
        Me.mnuEditAdjust.Text = "&Adjust Document"
        '
        'mnuEditCredit
        '
        Me.mnuEditCredit.Image = My.Resources.Resources._Loop
        Me.mnuEditCredit.Name = "mnuEditCredit"
        Me.mnuEditCredit.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.C),System.Windows.Forms.Keys)
        Me.mnuEditCredit.Size = New System.Drawing.Size(212, 22)
        Me.mnuEditCredit.Text = "&Credit Document..."
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(209, 6)
        '
        'mnuEditChangeReferenceNotes
        '
        Me.mnuEditChangeReferenceNotes.Name = "mnuEditChangeReferenceNotes"
        Me.mnuEditChangeReferenceNotes.Size = New System.Drawing.Size(212, 22)
        Me.mnuEditChangeReferenceNotes.Text = "Change Document &Info..."
        '
        'ViewToolStripMenuItem
        '
        Me.ViewToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuViewConvDoc, Me.ToolStripMenuItem11, Me.mnuViewPrice})
        Me.ViewToolStripMenuItem.Name = "ViewToolStripMenuItem"
        Me.ViewToolStripMenuItem.Size = New System.Drawing.Size(44, 20)
        Me.ViewToolStripMenuItem.Text = "&View"
        '
        'mnuViewConvDoc
        '
        Me.mnuViewConvDoc.Name = "mnuViewConvDoc"
        Me.mnuViewConvDoc.ShortcutKeys = System.Windows.Forms.Keys.F2
        Me.mnuViewConvDoc.Size = New System.Drawing.Size(211, 22)
        Me.mnuViewConvDoc.Text = "&Document Converting"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(208, 6)
        '
        'mnuViewPrice
        '
        Me.mnuViewPrice.Image = My.Resources.Resources.Analyze_Information
        Me.mnuViewPrice.Name = "mnuViewPrice"
        Me.mnuViewPrice.ShortcutKeys = System.Windows.Forms.Keys.F4
        Me.mnuViewPrice.Size = New System.Drawing.Size(211, 22)
        Me.mnuViewPrice.Text = "&Price && Stock Check..."
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavPrevious, Me.mnuNavNext, Me.ToolStripMenuItem7, Me.mnuNavPreviousNumber, Me.mnuNavNextNumber, Me.ToolStripMenuItem8, Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(66, 20)
        Me.mnuNavigate.Text = "&Navigate"
        '
        'mnuNavPrevious
        '
        Me.mnuNavPrevious.Image = My.Resources.Resources.Collapse_Left
        Me.mnuNavPrevious.Name = "mnuNavPrevious"
        Me.mnuNavPrevious.ShortcutKeys = System.Windows.Forms.Keys.F5
        Me.mnuNavPrevious.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavPrevious.Text = "&Previous Document (Vendor)"
        '
        'mnuNavNext
        '
        Me.mnuNavNext.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNext.Name = "mnuNavNext"
        Me.mnuNavNext.ShortcutKeys = System.Windows.Forms.Keys.F6
        Me.mnuNavNext.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavNext.Text = "&Next Document (Vendor)"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(249, 6)
        '
        'mnuNavPreviousNumber
        '
        Me.mnuNavPreviousNumber.Image = My.Resources.Resources.Collapse_Left
        Me.mnuNavPreviousNumber.Name = "mnuNavPreviousNumber"
        Me.mnuNavPreviousNumber.ShortcutKeys = System.Windows.Forms.Keys.F7
        Me.mnuNavPreviousNumber.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavPreviousNumber.Text = "&Previous Document (Number)"
        '
        'mnuNavNextNumber
        '
        Me.mnuNavNextNumber.Image = My.Resources.Resources.Collapse_Right
        Me.mnuNavNextNumber.Name = "mnuNavNextNumber"
        Me.mnuNavNextNumber.ShortcutKeys = System.Windows.Forms.Keys.F8
        Me.mnuNavNextNumber.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavNextNumber.Text = "&Next Document (Number)"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(249, 6)
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(252, 22)
        Me.mnuNavHome.Text = "&Home"
        '
        'mnuPurchases
        '
        Me.mnuPurchases.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPurchaseDiscount, Me.mnuPurchaseOrderForm, Me.ToolStripMenuItem3, Me.mnuPurchasesCenters, Me.mnuAdditionalCosts})
        Me.mnuPurchases.Name = "mnuPurchases"
        Me.mnuPurchases.Size = New System.Drawing.Size(72, 20)
        Me.mnuPurchases.Text = "&Purchases"
        '
        'mnuPurchaseDiscount
        '
        Me.mnuPurchaseDiscount.Image = My.Resources.Resources.Sign_Percentage___Green
        Me.mnuPurchaseDiscount.Name = "mnuPurchaseDiscount"
        Me.mnuPurchaseDiscount.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.D),System.Windows.Forms.Keys)
        Me.mnuPurchaseDiscount.Size = New System.Drawing.Size(278, 22)
        Me.mnuPurchaseDiscount.Text = "&Discount Document..."
        '
        'mnuPurchaseOrderForm
        '
        Me.mnuPurchaseOrderForm.Image = My.Resources.Resources.Purchase_Order_Add
        Me.mnuPurchaseOrderForm.Name = "mnuPurchaseOrderForm"
        Me.mnuPurchaseOrderForm.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.F),System.Windows.Forms.Keys)
        Me.mnuPurchaseOrderForm.Size = New System.Drawing.Size(278, 22)
        Me.mnuPurchaseOrderForm.Text = "&Order Form..."
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(275, 6)
        '
        'mnuPurchasesCenters
        '
        Me.mnuPurchasesCenters.Image = My.Resources.Resources.Chart_Bar_Accounting
        Me.mnuPurchasesCenters.Name = "mnuPurchasesCenters"
        Me.mnuPurchasesCenters.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.A),System.Windows.Forms.Keys)
        Me.mnuPurchasesCenters.Size = New System.Drawing.Size(278, 22)
        Me.mnuPurchasesCenters.Text = "&Centers (Allocate / View)"
        '
        'mnuAdditionalCosts
        '
        Me.mnuAdditionalCosts.Image = My.Resources.Resources.Freight_Car
        Me.mnuAdditionalCosts.Name = "mnuAdditionalCosts"
        Me.mnuAdditionalCosts.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.L),System.Windows.Forms.Keys)
        Me.mnuAdditionalCosts.Size = New System.Drawing.Size(278, 22)
        Me.mnuAdditionalCosts.Text = "&Additional Costs..."
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportJournalEntry, Me.mnuReportUserEntered})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(54, 20)
        Me.mnuReport.Text = "&Report"
        '
        'mnuReportJournalEntry
        '
        Me.mnuReportJournalEntry.Image = My.Resources.Resources.General_Ledger
        Me.mnuReportJournalEntry.Name = "mnuReportJournalEntry"
        Me.mnuReportJournalEntry.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J),System.Windows.Forms.Keys)
        Me.mnuReportJournalEntry.Size = New System.Drawing.Size(223, 22)
        Me.mnuReportJournalEntry.Text = "Display &Journal Entry"
        '
        'mnuReportUserEntered
        '
        Me.mnuReportUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.mnuReportUserEntered.Name = "mnuReportUserEntered"
        Me.mnuReportUserEntered.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U),System.Windows.Forms.Keys)
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(223, 22)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbMain, Me.lblPayWarning, Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 530)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(1034, 22)
        Me.stsCompany.TabIndex = 41
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tsbMain
        '
        Me.tsbMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbInventory, Me.tsbServices, Me.tsbJournal, Me.ToolStripMenuItem12, Me.tsbAllCombined})
        Me.tsbMain.Image = CType(resources.GetObject("tsbMain.Image"),System.Drawing.Image)
        Me.tsbMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbMain.Name = "tsbMain"
        Me.tsbMain.Size = New System.Drawing.Size(183, 20)
        Me.tsbMain.Text = "ToolStripDropDownButton1"
        Me.tsbMain.ToolTipText = "Filter Items by Entry Type"
        '
        'tsbInventory
        '
        Me.tsbInventory.Image = My.Resources.Resources.Analyze
        Me.tsbInventory.Name = "tsbInventory"
        Me.tsbInventory.Size = New System.Drawing.Size(195, 22)
        Me.tsbInventory.Text = "Inventory Transaction"
        '
        'tsbServices
        '
        Me.tsbServices.Image = My.Resources.Resources.Loan
        Me.tsbServices.Name = "tsbServices"
        Me.tsbServices.Size = New System.Drawing.Size(195, 22)
        Me.tsbServices.Text = "Services Transaction"
        '
        'tsbJournal
        '
        Me.tsbJournal.Image = My.Resources.Resources.Financial_Forecast
        Me.tsbJournal.Name = "tsbJournal"
        Me.tsbJournal.Size = New System.Drawing.Size(195, 22)
        Me.tsbJournal.Text = "Journal Transaction"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(192, 6)
        '
        'tsbAllCombined
        '
        Me.tsbAllCombined.Image = My.Resources.Resources.Sort_Descending
        Me.tsbAllCombined.Name = "tsbAllCombined"
        Me.tsbAllCombined.Size = New System.Drawing.Size(195, 22)
        Me.tsbAllCombined.Text = "Combined Transaction"
        '
        'lblPayWarning
        '
        Me.lblPayWarning.ForeColor = System.Drawing.Color.Red
        Me.lblPayWarning.Image = CType(resources.GetObject("lblPayWarning.Image"),System.Drawing.Image)
        Me.lblPayWarning.Name = "lblPayWarning"
        Me.lblPayWarning.Size = New System.Drawing.Size(191, 17)
        Me.lblPayWarning.Text = "Non-Account Payment Method"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(508, 17)
        Me.tslStatus.Spring = true
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21,Byte),Integer), CType(CType(66,Byte),Integer), CType(CType(139,Byte),Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(137, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'C1SpellChecker1
        '
        '
        'frmPurchases
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(1034, 552)
        Me.Controls.Add(Me.flxPurchases)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.toolPayment)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(1050, 590)
        Me.Name = "frmPurchases"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Purchases"
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.Panel2.ResumeLayout(false)
        Me.Panel4.ResumeLayout(false)
        Me.Panel4.PerformLayout
        Me.Panel3.ResumeLayout(false)
        Me.tlpTotals.ResumeLayout(false)
        Me.tlpTotals.PerformLayout
        CType(Me.nudSubTotal,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nudTotal,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.nudVAT,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.flxPurchases,System.ComponentModel.ISupportInitialize).EndInit
        Me.cmsInsertDelete.ResumeLayout(false)
        Me.toolPayment.ResumeLayout(false)
        Me.toolPayment.PerformLayout
        Me.MenuStrip1.ResumeLayout(false)
        Me.MenuStrip1.PerformLayout
        Me.stsCompany.ResumeLayout(false)
        Me.stsCompany.PerformLayout
        CType(Me.C1SpellChecker1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

End Class
