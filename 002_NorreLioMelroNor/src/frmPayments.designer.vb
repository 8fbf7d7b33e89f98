Partial Class frmPayments
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPayments))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnReverse = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnUserEntered = New System.Windows.Forms.ToolStripButton()
        Me.btnJournal = New System.Windows.Forms.ToolStripButton()
        Me.bmnuPrintMain = New System.Windows.Forms.ToolStripSplitButton()
        Me.bmnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuPreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.bmnuEmail = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.flxPayments = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdVendLookup = New System.Windows.Forms.Button()
        Me.txtVendName = New System.Windows.Forms.TextBox()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cboPaidBy = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.dtpDocDate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.cmdAutoAll = New System.Windows.Forms.Button()
        Me.cmdAuto = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.nudTotal = New System.Windows.Forms.NumericUpDown()
        Me.nudPrePayment = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.nudPayment = New System.Windows.Forms.NumericUpDown()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.pnlSummary = New System.Windows.Forms.TableLayoutPanel()
        Me.nudPayUnmatched = New System.Windows.Forms.NumericUpDown()
        Me.lblPayUnmatch = New System.Windows.Forms.Label()
        Me.nudDiscAmt = New System.Windows.Forms.NumericUpDown()
        Me.nudPayAmt = New System.Windows.Forms.NumericUpDown()
        Me.lblDiscAmt = New System.Windows.Forms.Label()
        Me.nudDiscMatched = New System.Windows.Forms.NumericUpDown()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblPayAmt = New System.Windows.Forms.Label()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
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
        Me.mnuEditReverse = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReport = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportJournalEntry = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuReportUserEntered = New System.Windows.Forms.ToolStripMenuItem()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.flxPayments, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPrePayment, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPayment, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlSummary.SuspendLayout()
        CType(Me.nudPayUnmatched, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPayAmt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDiscMatched, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnOpen, Me.ToolStripSeparator1, Me.btnReverse, Me.btnHome, Me.ToolStripSeparator2, Me.btnUserEntered, Me.btnJournal, Me.bmnuPrintMain, Me.ToolStripSeparator3, Me.btnRecord})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 28)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(914, 27)
        Me.ToolStrip1.TabIndex = 4
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(63, 24)
        Me.btnNew.Text = "New"
        '
        'btnOpen
        '
        Me.btnOpen.Image = My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(69, 24)
        Me.btnOpen.Text = "Open"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 27)
        '
        'btnReverse
        '
        Me.btnReverse.Image = My.Resources.Resources.Delete
        Me.btnReverse.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReverse.Name = "btnReverse"
        Me.btnReverse.Size = New System.Drawing.Size(84, 24)
        Me.btnReverse.Text = "Reverse"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(24, 24)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 27)
        '
        'btnUserEntered
        '
        Me.btnUserEntered.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnUserEntered.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.btnUserEntered.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUserEntered.Name = "btnUserEntered"
        Me.btnUserEntered.Size = New System.Drawing.Size(24, 24)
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
        Me.btnJournal.Size = New System.Drawing.Size(24, 24)
        Me.btnJournal.Text = "View Journal Entry"
        '
        'bmnuPrintMain
        '
        Me.bmnuPrintMain.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.bmnuPrintMain.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.bmnuPrint, Me.bmnuPreview, Me.bmnuEmail})
        Me.bmnuPrintMain.Image = My.Resources.Resources.Printer_Laser1
        Me.bmnuPrintMain.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.bmnuPrintMain.Name = "bmnuPrintMain"
        Me.bmnuPrintMain.Size = New System.Drawing.Size(78, 24)
        Me.bmnuPrintMain.Text = "Print"
        '
        'bmnuPrint
        '
        Me.bmnuPrint.Image = My.Resources.Resources.Printer_Laser1
        Me.bmnuPrint.Name = "bmnuPrint"
        Me.bmnuPrint.Size = New System.Drawing.Size(135, 26)
        Me.bmnuPrint.Text = "Print"
        '
        'bmnuPreview
        '
        Me.bmnuPreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.bmnuPreview.Name = "bmnuPreview"
        Me.bmnuPreview.Size = New System.Drawing.Size(135, 26)
        Me.bmnuPreview.Text = "Preview"
        '
        'bmnuEmail
        '
        Me.bmnuEmail.Image = My.Resources.Resources.Email
        Me.bmnuEmail.Name = "bmnuEmail"
        Me.bmnuEmail.Size = New System.Drawing.Size(135, 26)
        Me.bmnuEmail.Text = "Email"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 27)
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Size = New System.Drawing.Size(80, 24)
        Me.btnRecord.Text = "Record"
        '
        'flxPayments
        '
        Me.flxPayments.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPayments.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPayments.AutoClipboard = True
        Me.flxPayments.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPayments.ColumnInfo = resources.GetString("flxPayments.ColumnInfo")
        Me.flxPayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPayments.ExtendLastCol = True
        Me.flxPayments.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPayments.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPayments.Location = New System.Drawing.Point(0, 150)
        Me.flxPayments.Name = "flxPayments"
        Me.flxPayments.Rows.Count = 1
        Me.flxPayments.Rows.DefaultSize = 25
        Me.flxPayments.Size = New System.Drawing.Size(914, 270)
        Me.flxPayments.StyleInfo = resources.GetString("flxPayments.StyleInfo")
        Me.flxPayments.TabIndex = 1
        Me.flxPayments.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel1.Controls.Add(Me.cmdVendLookup)
        Me.Panel1.Controls.Add(Me.txtVendName)
        Me.Panel1.Controls.Add(Me.txtSource)
        Me.Panel1.Controls.Add(Me.txtComment)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.cboPaidBy)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.dtpDocDate)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmdFind1)
        Me.Panel1.Controls.Add(Me.txtDesc1)
        Me.Panel1.Controls.Add(Me.txtAcct1)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 55)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(914, 95)
        Me.Panel1.TabIndex = 0
        '
        'cmdVendLookup
        '
        Me.cmdVendLookup.Image = CType(resources.GetObject("cmdVendLookup.Image"), System.Drawing.Image)
        Me.cmdVendLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdVendLookup.Location = New System.Drawing.Point(286, 11)
        Me.cmdVendLookup.Name = "cmdVendLookup"
        Me.cmdVendLookup.Size = New System.Drawing.Size(39, 20)
        Me.cmdVendLookup.TabIndex = 0
        Me.cmdVendLookup.UseVisualStyleBackColor = True
        '
        'txtVendName
        '
        Me.txtVendName.Location = New System.Drawing.Point(76, 12)
        Me.txtVendName.Name = "txtVendName"
        Me.txtVendName.ReadOnly = True
        Me.txtVendName.Size = New System.Drawing.Size(204, 26)
        Me.txtVendName.TabIndex = 9
        Me.txtVendName.TabStop = False
        '
        'txtSource
        '
        Me.txtSource.Location = New System.Drawing.Point(539, 37)
        Me.txtSource.MaxLength = 50
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(127, 26)
        Me.txtSource.TabIndex = 4
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(76, 64)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(590, 26)
        Me.txtComment.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(687, 73)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(224, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Double Click Document Number to Open"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(489, 42)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 19)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Source:"
        '
        'cboPaidBy
        '
        Me.cboPaidBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPaidBy.FormattingEnabled = True
        Me.cboPaidBy.Items.AddRange(New Object() {"Cash", "Cheque", "EFT", "Credit Card"})
        Me.cboPaidBy.Location = New System.Drawing.Point(375, 37)
        Me.cboPaidBy.Name = "cboPaidBy"
        Me.cboPaidBy.Size = New System.Drawing.Size(108, 27)
        Me.cboPaidBy.TabIndex = 3
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(11, 67)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 19)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Comment:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(338, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(27, 19)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "By:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(8, 42)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 19)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Date:"
        '
        'dtpDocDate
        '
        Me.dtpDocDate.Location = New System.Drawing.Point(76, 38)
        Me.dtpDocDate.Name = "dtpDocDate"
        Me.dtpDocDate.Size = New System.Drawing.Size(204, 26)
        Me.dtpDocDate.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(338, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 19)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "From:"
        '
        'cmdFind1
        '
        Me.cmdFind1.Image = CType(resources.GetObject("cmdFind1.Image"), System.Drawing.Image)
        Me.cmdFind1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind1.Location = New System.Drawing.Point(627, 10)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind1.TabIndex = 1
        Me.cmdFind1.UseVisualStyleBackColor = True
        '
        'txtDesc1
        '
        Me.txtDesc1.Location = New System.Drawing.Point(447, 11)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.ReadOnly = True
        Me.txtDesc1.Size = New System.Drawing.Size(174, 26)
        Me.txtDesc1.TabIndex = 11
        Me.txtDesc1.TabStop = False
        '
        'txtAcct1
        '
        Me.txtAcct1.Location = New System.Drawing.Point(375, 11)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.ReadOnly = True
        Me.txtAcct1.Size = New System.Drawing.Size(66, 26)
        Me.txtAcct1.TabIndex = 10
        Me.txtAcct1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(8, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 19)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Vendor:"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Panel2.Controls.Add(Me.cmdAutoAll)
        Me.Panel2.Controls.Add(Me.cmdAuto)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Controls.Add(Me.pnlSummary)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 420)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(914, 97)
        Me.Panel2.TabIndex = 2
        '
        'cmdAutoAll
        '
        Me.cmdAutoAll.Location = New System.Drawing.Point(430, 65)
        Me.cmdAutoAll.Name = "cmdAutoAll"
        Me.cmdAutoAll.Size = New System.Drawing.Size(77, 23)
        Me.cmdAutoAll.TabIndex = 1
        Me.cmdAutoAll.Text = "Match All"
        Me.cmdAutoAll.UseVisualStyleBackColor = True
        '
        'cmdAuto
        '
        Me.cmdAuto.Location = New System.Drawing.Point(513, 65)
        Me.cmdAuto.Name = "cmdAuto"
        Me.cmdAuto.Size = New System.Drawing.Size(77, 23)
        Me.cmdAuto.TabIndex = 2
        Me.cmdAuto.Text = "Auto Match"
        Me.cmdAuto.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.nudTotal, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.nudPrePayment, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.nudPayment, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(696, 7)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 3
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.34!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(214, 82)
        Me.TableLayoutPanel1.TabIndex = 3
        '
        'nudTotal
        '
        Me.nudTotal.DecimalPlaces = 2
        Me.nudTotal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudTotal.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudTotal.Location = New System.Drawing.Point(89, 56)
        Me.nudTotal.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotal.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotal.Name = "nudTotal"
        Me.nudTotal.ReadOnly = True
        Me.nudTotal.Size = New System.Drawing.Size(121, 26)
        Me.nudTotal.TabIndex = 2
        Me.nudTotal.TabStop = False
        Me.nudTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotal.ThousandsSeparator = True
        Me.nudTotal.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudPrePayment
        '
        Me.nudPrePayment.DecimalPlaces = 2
        Me.nudPrePayment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudPrePayment.ForeColor = System.Drawing.SystemColors.WindowText
        Me.nudPrePayment.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPrePayment.Location = New System.Drawing.Point(89, 30)
        Me.nudPrePayment.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPrePayment.Name = "nudPrePayment"
        Me.nudPrePayment.ReadOnly = True
        Me.nudPrePayment.Size = New System.Drawing.Size(121, 26)
        Me.nudPrePayment.TabIndex = 1
        Me.nudPrePayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPrePayment.ThousandsSeparator = True
        Me.nudPrePayment.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Red
        Me.Label11.Location = New System.Drawing.Point(4, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 25)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "Prepayment:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(4, 53)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 28)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Total:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudPayment
        '
        Me.nudPayment.DecimalPlaces = 2
        Me.nudPayment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudPayment.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPayment.Location = New System.Drawing.Point(89, 4)
        Me.nudPayment.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPayment.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPayment.Name = "nudPayment"
        Me.nudPayment.ReadOnly = True
        Me.nudPayment.Size = New System.Drawing.Size(121, 26)
        Me.nudPayment.TabIndex = 0
        Me.nudPayment.TabStop = False
        Me.nudPayment.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPayment.ThousandsSeparator = True
        Me.nudPayment.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(78, 25)
        Me.Label9.TabIndex = 3
        Me.Label9.Text = "Payment:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlSummary
        '
        Me.pnlSummary.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.pnlSummary.ColumnCount = 4
        Me.pnlSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlSummary.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.pnlSummary.Controls.Add(Me.nudPayUnmatched, 3, 1)
        Me.pnlSummary.Controls.Add(Me.lblPayUnmatch, 3, 0)
        Me.pnlSummary.Controls.Add(Me.nudDiscAmt, 0, 1)
        Me.pnlSummary.Controls.Add(Me.nudPayAmt, 2, 1)
        Me.pnlSummary.Controls.Add(Me.lblDiscAmt, 0, 0)
        Me.pnlSummary.Controls.Add(Me.nudDiscMatched, 1, 1)
        Me.pnlSummary.Controls.Add(Me.Label13, 1, 0)
        Me.pnlSummary.Controls.Add(Me.lblPayAmt, 2, 0)
        Me.pnlSummary.Location = New System.Drawing.Point(7, 7)
        Me.pnlSummary.Name = "pnlSummary"
        Me.pnlSummary.RowCount = 2
        Me.pnlSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlSummary.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlSummary.Size = New System.Drawing.Size(581, 55)
        Me.pnlSummary.TabIndex = 0
        '
        'nudPayUnmatched
        '
        Me.nudPayUnmatched.DecimalPlaces = 2
        Me.nudPayUnmatched.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudPayUnmatched.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPayUnmatched.Location = New System.Drawing.Point(439, 31)
        Me.nudPayUnmatched.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPayUnmatched.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPayUnmatched.Name = "nudPayUnmatched"
        Me.nudPayUnmatched.ReadOnly = True
        Me.nudPayUnmatched.Size = New System.Drawing.Size(138, 26)
        Me.nudPayUnmatched.TabIndex = 3
        Me.nudPayUnmatched.TabStop = False
        Me.nudPayUnmatched.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPayUnmatched.ThousandsSeparator = True
        Me.nudPayUnmatched.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblPayUnmatch
        '
        Me.lblPayUnmatch.AutoSize = True
        Me.lblPayUnmatch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPayUnmatch.Location = New System.Drawing.Point(439, 1)
        Me.lblPayUnmatch.Name = "lblPayUnmatch"
        Me.lblPayUnmatch.Size = New System.Drawing.Size(138, 26)
        Me.lblPayUnmatch.TabIndex = 7
        Me.lblPayUnmatch.Text = "Payment Unmatched"
        Me.lblPayUnmatch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDiscAmt
        '
        Me.nudDiscAmt.DecimalPlaces = 2
        Me.nudDiscAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDiscAmt.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDiscAmt.Location = New System.Drawing.Point(4, 31)
        Me.nudDiscAmt.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDiscAmt.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudDiscAmt.Name = "nudDiscAmt"
        Me.nudDiscAmt.ReadOnly = True
        Me.nudDiscAmt.Size = New System.Drawing.Size(138, 26)
        Me.nudDiscAmt.TabIndex = 0
        Me.nudDiscAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiscAmt.ThousandsSeparator = True
        Me.nudDiscAmt.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'nudPayAmt
        '
        Me.nudPayAmt.DecimalPlaces = 2
        Me.nudPayAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudPayAmt.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudPayAmt.Location = New System.Drawing.Point(294, 31)
        Me.nudPayAmt.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudPayAmt.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudPayAmt.Name = "nudPayAmt"
        Me.nudPayAmt.ReadOnly = True
        Me.nudPayAmt.Size = New System.Drawing.Size(138, 26)
        Me.nudPayAmt.TabIndex = 2
        Me.nudPayAmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPayAmt.ThousandsSeparator = True
        Me.nudPayAmt.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'lblDiscAmt
        '
        Me.lblDiscAmt.AutoSize = True
        Me.lblDiscAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDiscAmt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDiscAmt.Location = New System.Drawing.Point(4, 1)
        Me.lblDiscAmt.Name = "lblDiscAmt"
        Me.lblDiscAmt.Size = New System.Drawing.Size(138, 26)
        Me.lblDiscAmt.TabIndex = 4
        Me.lblDiscAmt.Text = "Discount Amount"
        Me.lblDiscAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'nudDiscMatched
        '
        Me.nudDiscMatched.DecimalPlaces = 2
        Me.nudDiscMatched.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudDiscMatched.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudDiscMatched.Location = New System.Drawing.Point(149, 31)
        Me.nudDiscMatched.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudDiscMatched.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudDiscMatched.Name = "nudDiscMatched"
        Me.nudDiscMatched.ReadOnly = True
        Me.nudDiscMatched.Size = New System.Drawing.Size(138, 26)
        Me.nudDiscMatched.TabIndex = 1
        Me.nudDiscMatched.TabStop = False
        Me.nudDiscMatched.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDiscMatched.ThousandsSeparator = True
        Me.nudDiscMatched.UpDownAlign = System.Windows.Forms.LeftRightAlignment.Left
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label13.Location = New System.Drawing.Point(149, 1)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(138, 26)
        Me.Label13.TabIndex = 5
        Me.Label13.Text = "Discount Matched"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblPayAmt
        '
        Me.lblPayAmt.AutoSize = True
        Me.lblPayAmt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPayAmt.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPayAmt.Location = New System.Drawing.Point(294, 1)
        Me.lblPayAmt.Name = "lblPayAmt"
        Me.lblPayAmt.Size = New System.Drawing.Size(138, 26)
        Me.lblPayAmt.TabIndex = 6
        Me.lblPayAmt.Text = "Payment Amount"
        Me.lblPayAmt.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuEdit, Me.mnuNavigate, Me.mnuReport})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(914, 28)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripMenuItem1, Me.mnuFileRecord, Me.ToolStripMenuItem4, Me.mnuFilePrint, Me.mnuFilePreview, Me.mnuFileEmail, Me.ToolStripMenuItem5, Me.mnuFileFormsSetup, Me.ToolStripMenuItem6, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeyDisplayString = ""
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(255, 26)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(255, 26)
        Me.mnuFileOpen.Text = "&Open Document"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(252, 6)
        '
        'mnuFileRecord
        '
        Me.mnuFileRecord.Image = My.Resources.Resources.Restart
        Me.mnuFileRecord.Name = "mnuFileRecord"
        Me.mnuFileRecord.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuFileRecord.Size = New System.Drawing.Size(255, 26)
        Me.mnuFileRecord.Text = "&Record Document"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(252, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = My.Resources.Resources.Printer_Laser1
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(255, 26)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(255, 26)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'mnuFileEmail
        '
        Me.mnuFileEmail.Image = My.Resources.Resources.Email
        Me.mnuFileEmail.Name = "mnuFileEmail"
        Me.mnuFileEmail.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuFileEmail.Size = New System.Drawing.Size(255, 26)
        Me.mnuFileEmail.Text = "&Email"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(252, 6)
        '
        'mnuFileFormsSetup
        '
        Me.mnuFileFormsSetup.Image = My.Resources.Resources.Menu
        Me.mnuFileFormsSetup.Name = "mnuFileFormsSetup"
        Me.mnuFileFormsSetup.Size = New System.Drawing.Size(255, 26)
        Me.mnuFileFormsSetup.Text = "&Forms Setup..."
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(252, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(255, 26)
        Me.mnuFileClose.Text = "C&lose"
        '
        'mnuEdit
        '
        Me.mnuEdit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditReverse})
        Me.mnuEdit.Name = "mnuEdit"
        Me.mnuEdit.Size = New System.Drawing.Size(47, 24)
        Me.mnuEdit.Text = "&Edit"
        '
        'mnuEditReverse
        '
        Me.mnuEditReverse.Image = My.Resources.Resources.Delete
        Me.mnuEditReverse.Name = "mnuEditReverse"
        Me.mnuEditReverse.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuEditReverse.Size = New System.Drawing.Size(235, 26)
        Me.mnuEditReverse.Text = "&Reverse..."
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(81, 24)
        Me.mnuNavigate.Text = "&Navigate"
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(149, 26)
        Me.mnuNavHome.Text = "&Home"
        '
        'mnuReport
        '
        Me.mnuReport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReportJournalEntry, Me.mnuReportUserEntered})
        Me.mnuReport.Name = "mnuReport"
        Me.mnuReport.Size = New System.Drawing.Size(66, 24)
        Me.mnuReport.Text = "&Report"
        '
        'mnuReportJournalEntry
        '
        Me.mnuReportJournalEntry.Image = My.Resources.Resources.General_Ledger
        Me.mnuReportJournalEntry.Name = "mnuReportJournalEntry"
        Me.mnuReportJournalEntry.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuReportJournalEntry.Size = New System.Drawing.Size(273, 26)
        Me.mnuReportJournalEntry.Text = "Display &Journal Entry"
        '
        'mnuReportUserEntered
        '
        Me.mnuReportUserEntered.Image = My.Resources.Resources.User_Group_Diverse
        Me.mnuReportUserEntered.Name = "mnuReportUserEntered"
        Me.mnuReportUserEntered.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.U), System.Windows.Forms.Keys)
        Me.mnuReportUserEntered.Size = New System.Drawing.Size(273, 26)
        Me.mnuReportUserEntered.Text = "Display &User Entered"
        '
        'stsCompany
        '
        Me.stsCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.stsCompany.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 517)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(914, 25)
        Me.stsCompany.TabIndex = 37
        Me.stsCompany.Text = "StatusStrip1"
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Size = New System.Drawing.Size(726, 20)
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(173, 20)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'frmPayments
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 19.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(914, 542)
        Me.Controls.Add(Me.flxPayments)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(830, 250)
        Me.Name = "frmPayments"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payments"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.flxPayments, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPrePayment, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPayment, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlSummary.ResumeLayout(False)
        Me.pnlSummary.PerformLayout()
        CType(Me.nudPayUnmatched, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPayAmt, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDiscMatched, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
