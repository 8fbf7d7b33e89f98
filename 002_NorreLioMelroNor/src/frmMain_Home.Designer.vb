<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_Home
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_Home))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Processing Items", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Cash Book", 6)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Receipt & Payment Journal", 7)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("GL Journal Entry", 0)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Purchase Invoices", 1)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Payments", 2)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Invoices", 4)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Receipts", 3)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"POS Sales"}, 5, System.Drawing.SystemColors.ControlDarkDark, System.Drawing.Color.Empty, Nothing)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Actions", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Standard Cubes", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup6 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Custom Cubes", System.Windows.Forms.HorizontalAlignment.Left)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFocus = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.C1DockingTab1 = New C1.Win.C1Command.C1DockingTab()
        Me.tpgHomePage = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.gbMyObberen = New System.Windows.Forms.GroupBox()
        Me.lnkBulletins = New System.Windows.Forms.LinkLabel()
        Me.lnkTasks = New System.Windows.Forms.LinkLabel()
        Me.lnkMyStatistics = New System.Windows.Forms.LinkLabel()
        Me.lnkMyAccount = New System.Windows.Forms.LinkLabel()
        Me.gbCurrentSessionDate = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmdChange = New System.Windows.Forms.Button()
        Me.dtpSessionDate = New System.Windows.Forms.DateTimePicker()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.tpgFileCabinet = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lvwFiles = New System.Windows.Forms.ListView()
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhSize = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.tbarFiles = New System.Windows.Forms.ToolStrip()
        Me.btnFAdd = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFExtract = New System.Windows.Forms.ToolStripButton()
        Me.btnFEject = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.txtSearch = New System.Windows.Forms.ToolStripTextBox()
        Me.btnSearch = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnFEncryption = New System.Windows.Forms.ToolStripButton()
        Me.lblFPassword = New System.Windows.Forms.ToolStripLabel()
        Me.txtFPassword = New System.Windows.Forms.ToolStripTextBox()
        Me.tpgTaskList = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.toolToDo = New System.Windows.Forms.ToolStrip()
        Me.btnToDoNew = New System.Windows.Forms.ToolStripButton()
        Me.btnToDoEdit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnToDoAssign = New System.Windows.Forms.ToolStripButton()
        Me.btnToDoInProgress = New System.Windows.Forms.ToolStripButton()
        Me.btnToDoCompleted = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnToDoDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboTasks = New System.Windows.Forms.ToolStripComboBox()
        Me.lvwToDoList = New System.Windows.Forms.ListView()
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader22 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader23 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader24 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgToDo = New System.Windows.Forms.ImageList(Me.components)
        Me.tpgBulletins = New C1.Win.C1Command.C1DockingTabPage()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.rtbBulletin = New System.Windows.Forms.RichTextBox()
        Me.tbarBulletins = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButton1 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton2 = New System.Windows.Forms.ToolStripButton()
        Me.C1DockingTabPage1 = New C1.Win.C1Command.C1DockingTabPage()
        Me.lvwBusinessIntelligence = New System.Windows.Forms.ListView()
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgListBI = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStripButton9 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton10 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButton11 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton12 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripTextBox1 = New System.Windows.Forms.ToolStripTextBox()
        Me.ToolStripButton13 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButton14 = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripTextBox2 = New System.Windows.Forms.ToolStripTextBox()
        Me.btnBulletinSave = New System.Windows.Forms.ToolStripButton()
        Me.btnBulletineDelete = New System.Windows.Forms.ToolStripButton()
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.imgFiles = New System.Windows.Forms.ImageList(Me.components)
        Me.fbdFolders = New System.Windows.Forms.FolderBrowserDialog()
        Me.Panel1.SuspendLayout()
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab1.SuspendLayout()
        Me.tpgHomePage.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.gbMyObberen.SuspendLayout()
        Me.gbCurrentSessionDate.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpgFileCabinet.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.tbarFiles.SuspendLayout()
        Me.tpgTaskList.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.toolToDo.SuspendLayout()
        Me.tpgBulletins.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.tbarBulletins.SuspendLayout()
        Me.C1DockingTabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "General Ledger Edit.png")
        Me.ImageList1.Images.SetKeyName(1, "Purchase Order.png")
        Me.ImageList1.Images.SetKeyName(2, "Receipt Send.png")
        Me.ImageList1.Images.SetKeyName(3, "Receipt.png")
        Me.ImageList1.Images.SetKeyName(4, "Invoice.png")
        Me.ImageList1.Images.SetKeyName(5, "Cash Register.png")
        Me.ImageList1.Images.SetKeyName(6, "Settlement Method.png")
        Me.ImageList1.Images.SetKeyName(7, "Settlement Method Edit.png")
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(36, 40)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(93, 22)
        Me.txtFocus.TabIndex = 61
        Me.txtFocus.Text = "Powered by Example Vendor® - ©2014 (www.vendor.example)"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1DockingTab1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(730, 536)
        Me.Panel1.TabIndex = 63
        '
        'C1DockingTab1
        '
        Me.C1DockingTab1.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab1.Controls.Add(Me.tpgHomePage)
        Me.C1DockingTab1.Controls.Add(Me.tpgFileCabinet)
        Me.C1DockingTab1.Controls.Add(Me.tpgTaskList)
        Me.C1DockingTab1.Controls.Add(Me.tpgBulletins)
        Me.C1DockingTab1.Controls.Add(Me.C1DockingTabPage1)
        Me.C1DockingTab1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab1.HotTrack = True
        Me.C1DockingTab1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTab1.Name = "C1DockingTab1"
        Me.C1DockingTab1.ShowTabList = True
        Me.C1DockingTab1.Size = New System.Drawing.Size(730, 536)
        Me.C1DockingTab1.TabIndex = 0
        Me.C1DockingTab1.TabsCanFocus = False
        Me.C1DockingTab1.TabsSpacing = 5
        Me.C1DockingTab1.TabStyle = CType(6, C1.Win.C1Command.TabStyleEnum)
        Me.C1DockingTab1.VisualStyle = CType(6, C1.Win.C1Command.VisualStyle)
        Me.C1DockingTab1.VisualStyleBase = CType(6, C1.Win.C1Command.VisualStyle)
        '
        'tpgHomePage
        '
        Me.tpgHomePage.CaptionText = "Home Page"
        Me.tpgHomePage.Controls.Add(Me.Panel5)
        Me.tpgHomePage.Location = New System.Drawing.Point(0, 0)
        Me.tpgHomePage.Name = "tpgHomePage"
        Me.tpgHomePage.Size = New System.Drawing.Size(730, 510)
        Me.tpgHomePage.TabIndex = 0
        Me.tpgHomePage.Text = "Home Page"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Panel7)
        Me.Panel5.Controls.Add(Me.Panel6)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(730, 510)
        Me.Panel5.TabIndex = 58
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.lvwMenu)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 218)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(730, 292)
        Me.Panel7.TabIndex = 61
        '
        'lvwMenu
        '
        Me.lvwMenu.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwMenu.BackColor = System.Drawing.Color.White
        Me.lvwMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewGroup1.Header = "Processing Items"
        ListViewGroup1.Name = "lvgQL"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1})
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.Tag = "CashBook"
        ListViewItem2.Group = ListViewGroup1
        ListViewItem2.Tag = "CashBookBatch"
        ListViewItem3.Group = ListViewGroup1
        ListViewItem3.Tag = "JournalEntry"
        ListViewItem4.Group = ListViewGroup1
        ListViewItem4.Tag = "Purchases"
        ListViewItem5.Group = ListViewGroup1
        ListViewItem5.Tag = "Payments"
        ListViewItem6.Group = ListViewGroup1
        ListViewItem6.Tag = "Sales"
        ListViewItem7.Group = ListViewGroup1
        ListViewItem7.Tag = "Receipts"
        ListViewItem8.Group = ListViewGroup1
        ListViewItem8.Tag = "POS"
        ListViewItem8.ToolTipText = "Only available in Obberen Enterprise"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8})
        Me.lvwMenu.LargeImageList = Me.ImageList1
        Me.lvwMenu.Location = New System.Drawing.Point(0, 0)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.ShowItemToolTips = True
        Me.lvwMenu.Size = New System.Drawing.Size(730, 292)
        Me.lvwMenu.TabIndex = 59
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.White
        Me.Panel6.Controls.Add(Me.gbMyObberen)
        Me.Panel6.Controls.Add(Me.gbCurrentSessionDate)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(730, 218)
        Me.Panel6.TabIndex = 60
        '
        'gbMyObberen
        '
        Me.gbMyObberen.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbMyObberen.BackColor = System.Drawing.Color.White
        Me.gbMyObberen.Controls.Add(Me.lnkBulletins)
        Me.gbMyObberen.Controls.Add(Me.lnkTasks)
        Me.gbMyObberen.Controls.Add(Me.lnkMyStatistics)
        Me.gbMyObberen.Controls.Add(Me.lnkMyAccount)
        Me.gbMyObberen.Location = New System.Drawing.Point(6, 109)
        Me.gbMyObberen.Name = "gbMyObberen"
        Me.gbMyObberen.Size = New System.Drawing.Size(717, 97)
        Me.gbMyObberen.TabIndex = 61
        Me.gbMyObberen.TabStop = False
        Me.gbMyObberen.Text = "My Obberen"
        '
        'lnkBulletins
        '
        Me.lnkBulletins.Image = My.Resources.Resources.Presentation
        Me.lnkBulletins.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkBulletins.Location = New System.Drawing.Point(278, 25)
        Me.lnkBulletins.Name = "lnkBulletins"
        Me.lnkBulletins.Size = New System.Drawing.Size(145, 54)
        Me.lnkBulletins.TabIndex = 3
        Me.lnkBulletins.TabStop = True
        Me.lnkBulletins.Text = "Company Bulletins"
        Me.lnkBulletins.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkTasks
        '
        Me.lnkTasks.Image = My.Resources.Resources.Task
        Me.lnkTasks.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkTasks.Location = New System.Drawing.Point(138, 25)
        Me.lnkTasks.Name = "lnkTasks"
        Me.lnkTasks.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lnkTasks.Size = New System.Drawing.Size(107, 54)
        Me.lnkTasks.TabIndex = 2
        Me.lnkTasks.TabStop = True
        Me.lnkTasks.Text = "Task List"
        Me.lnkTasks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lnkMyStatistics
        '
        Me.lnkMyStatistics.AutoSize = True
        Me.lnkMyStatistics.Location = New System.Drawing.Point(27, 57)
        Me.lnkMyStatistics.Name = "lnkMyStatistics"
        Me.lnkMyStatistics.Size = New System.Drawing.Size(70, 13)
        Me.lnkMyStatistics.TabIndex = 1
        Me.lnkMyStatistics.TabStop = True
        Me.lnkMyStatistics.Text = "My Statistics"
        '
        'lnkMyAccount
        '
        Me.lnkMyAccount.AutoSize = True
        Me.lnkMyAccount.Location = New System.Drawing.Point(27, 34)
        Me.lnkMyAccount.Name = "lnkMyAccount"
        Me.lnkMyAccount.Size = New System.Drawing.Size(67, 13)
        Me.lnkMyAccount.TabIndex = 0
        Me.lnkMyAccount.TabStop = True
        Me.lnkMyAccount.Text = "My Account"
        '
        'gbCurrentSessionDate
        '
        Me.gbCurrentSessionDate.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gbCurrentSessionDate.BackColor = System.Drawing.Color.White
        Me.gbCurrentSessionDate.Controls.Add(Me.Label1)
        Me.gbCurrentSessionDate.Controls.Add(Me.cmdChange)
        Me.gbCurrentSessionDate.Controls.Add(Me.dtpSessionDate)
        Me.gbCurrentSessionDate.Controls.Add(Me.PictureBox1)
        Me.gbCurrentSessionDate.Location = New System.Drawing.Point(6, 6)
        Me.gbCurrentSessionDate.Name = "gbCurrentSessionDate"
        Me.gbCurrentSessionDate.Size = New System.Drawing.Size(717, 97)
        Me.gbCurrentSessionDate.TabIndex = 60
        Me.gbCurrentSessionDate.TabStop = False
        Me.gbCurrentSessionDate.Text = "Current Session Date"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(88, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(623, 35)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "The session date is the default date used on all new transactions and reports.  C" & _
            "hanging your session date to the day or period you are currently working on will" & _
            " save you time."
        '
        'cmdChange
        '
        Me.cmdChange.BackColor = System.Drawing.SystemColors.Control
        Me.cmdChange.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdChange.Location = New System.Drawing.Point(260, 23)
        Me.cmdChange.Name = "cmdChange"
        Me.cmdChange.Size = New System.Drawing.Size(67, 23)
        Me.cmdChange.TabIndex = 2
        Me.cmdChange.Text = "Change"
        Me.cmdChange.UseVisualStyleBackColor = False
        '
        'dtpSessionDate
        '
        Me.dtpSessionDate.Location = New System.Drawing.Point(91, 24)
        Me.dtpSessionDate.Name = "dtpSessionDate"
        Me.dtpSessionDate.Size = New System.Drawing.Size(163, 22)
        Me.dtpSessionDate.TabIndex = 1
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.Calendar_2_Events
        Me.PictureBox1.Location = New System.Drawing.Point(15, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 53)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'tpgFileCabinet
        '
        Me.tpgFileCabinet.CaptionText = "File Cabinet"
        Me.tpgFileCabinet.Controls.Add(Me.Panel2)
        Me.tpgFileCabinet.Location = New System.Drawing.Point(0, 0)
        Me.tpgFileCabinet.Name = "tpgFileCabinet"
        Me.tpgFileCabinet.Size = New System.Drawing.Size(730, 510)
        Me.tpgFileCabinet.TabIndex = 1
        Me.tpgFileCabinet.Text = "File Cabinet"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lvwFiles)
        Me.Panel2.Controls.Add(Me.tbarFiles)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(730, 510)
        Me.Panel2.TabIndex = 7
        '
        'lvwFiles
        '
        Me.lvwFiles.AllowDrop = True
        Me.lvwFiles.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwFiles.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.clhSize, Me.ColumnHeader13})
        Me.lvwFiles.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwFiles.FullRowSelect = True
        Me.lvwFiles.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwFiles.HideSelection = False
        Me.lvwFiles.Location = New System.Drawing.Point(0, 25)
        Me.lvwFiles.Name = "lvwFiles"
        Me.lvwFiles.Size = New System.Drawing.Size(730, 485)
        Me.lvwFiles.TabIndex = 7
        Me.lvwFiles.UseCompatibleStateImageBehavior = False
        Me.lvwFiles.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Name"
        Me.ColumnHeader10.Width = 200
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Date Modified"
        Me.ColumnHeader11.Width = 140
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Type"
        Me.ColumnHeader12.Width = 100
        '
        'clhSize
        '
        Me.clhSize.Text = "Size"
        Me.clhSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhSize.Width = 100
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "User"
        Me.ColumnHeader13.Width = 120
        '
        'tbarFiles
        '
        Me.tbarFiles.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbarFiles.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarFiles.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnFAdd, Me.ToolStripSeparator2, Me.btnFExtract, Me.btnFEject, Me.ToolStripSeparator3, Me.btnFDelete, Me.ToolStripSeparator4, Me.txtSearch, Me.btnSearch, Me.ToolStripSeparator5, Me.btnFEncryption, Me.lblFPassword, Me.txtFPassword})
        Me.tbarFiles.Location = New System.Drawing.Point(0, 0)
        Me.tbarFiles.Name = "tbarFiles"
        Me.tbarFiles.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tbarFiles.Size = New System.Drawing.Size(730, 25)
        Me.tbarFiles.TabIndex = 8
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
        'txtSearch
        '
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(70, 25)
        '
        'btnSearch
        '
        Me.btnSearch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.btnSearch.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(23, 22)
        Me.btnSearch.Text = "Search"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(6, 25)
        '
        'btnFEncryption
        '
        Me.btnFEncryption.CheckOnClick = True
        Me.btnFEncryption.Image = My.Resources.Resources.Symbol_Security
        Me.btnFEncryption.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnFEncryption.Name = "btnFEncryption"
        Me.btnFEncryption.Size = New System.Drawing.Size(67, 22)
        Me.btnFEncryption.Text = "Encrypt"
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
        'tpgTaskList
        '
        Me.tpgTaskList.CaptionText = "Task List"
        Me.tpgTaskList.Controls.Add(Me.Panel3)
        Me.tpgTaskList.Location = New System.Drawing.Point(0, 0)
        Me.tpgTaskList.Name = "tpgTaskList"
        Me.tpgTaskList.Size = New System.Drawing.Size(730, 510)
        Me.tpgTaskList.TabIndex = 2
        Me.tpgTaskList.Text = "Task List"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.lvwToDoList)
        Me.Panel3.Controls.Add(Me.toolToDo)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(730, 510)
        Me.Panel3.TabIndex = 0
        '
        'toolToDo
        '
        Me.toolToDo.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.toolToDo.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.toolToDo.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolToDo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnToDoNew, Me.btnToDoEdit, Me.ToolStripSeparator1, Me.btnToDoAssign, Me.btnToDoInProgress, Me.btnToDoCompleted, Me.ToolStripSeparator6, Me.btnToDoDelete, Me.ToolStripSeparator8, Me.cboTasks})
        Me.toolToDo.Location = New System.Drawing.Point(0, 0)
        Me.toolToDo.Name = "toolToDo"
        Me.toolToDo.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.toolToDo.Size = New System.Drawing.Size(730, 25)
        Me.toolToDo.TabIndex = 4
        Me.toolToDo.Text = "ToolStrip2"
        '
        'btnToDoNew
        '
        Me.btnToDoNew.Image = My.Resources.Resources._New
        Me.btnToDoNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoNew.Name = "btnToDoNew"
        Me.btnToDoNew.Size = New System.Drawing.Size(51, 22)
        Me.btnToDoNew.Text = "New"
        '
        'btnToDoEdit
        '
        Me.btnToDoEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnToDoEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoEdit.Name = "btnToDoEdit"
        Me.btnToDoEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnToDoEdit.Text = "Edit"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'btnToDoAssign
        '
        Me.btnToDoAssign.Image = CType(resources.GetObject("btnToDoAssign.Image"), System.Drawing.Image)
        Me.btnToDoAssign.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoAssign.Name = "btnToDoAssign"
        Me.btnToDoAssign.Size = New System.Drawing.Size(75, 22)
        Me.btnToDoAssign.Text = "Assigned"
        Me.btnToDoAssign.ToolTipText = "Mark Assigned"
        '
        'btnToDoInProgress
        '
        Me.btnToDoInProgress.Image = CType(resources.GetObject("btnToDoInProgress.Image"), System.Drawing.Image)
        Me.btnToDoInProgress.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoInProgress.Name = "btnToDoInProgress"
        Me.btnToDoInProgress.Size = New System.Drawing.Size(85, 22)
        Me.btnToDoInProgress.Text = "In Progress"
        Me.btnToDoInProgress.ToolTipText = "Mark In Progress"
        '
        'btnToDoCompleted
        '
        Me.btnToDoCompleted.Image = CType(resources.GetObject("btnToDoCompleted.Image"), System.Drawing.Image)
        Me.btnToDoCompleted.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoCompleted.Name = "btnToDoCompleted"
        Me.btnToDoCompleted.Size = New System.Drawing.Size(86, 22)
        Me.btnToDoCompleted.Text = "Completed"
        Me.btnToDoCompleted.ToolTipText = "Mark Completed"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(6, 25)
        '
        'btnToDoDelete
        '
        Me.btnToDoDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnToDoDelete.Image = My.Resources.Resources.Delete
        Me.btnToDoDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnToDoDelete.Name = "btnToDoDelete"
        Me.btnToDoDelete.Size = New System.Drawing.Size(23, 22)
        Me.btnToDoDelete.Text = "Delete"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(6, 25)
        '
        'cboTasks
        '
        Me.cboTasks.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTasks.Items.AddRange(New Object() {"Open", "Assigned", "In Progress", "Completed"})
        Me.cboTasks.Name = "cboTasks"
        Me.cboTasks.Size = New System.Drawing.Size(110, 25)
        '
        'lvwToDoList
        '
        Me.lvwToDoList.BackColor = System.Drawing.Color.White
        Me.lvwToDoList.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwToDoList.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader24})
        Me.lvwToDoList.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwToDoList.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwToDoList.FullRowSelect = True
        Me.lvwToDoList.HideSelection = False
        Me.lvwToDoList.Location = New System.Drawing.Point(0, 0)
        Me.lvwToDoList.MultiSelect = False
        Me.lvwToDoList.Name = "lvwToDoList"
        Me.lvwToDoList.ShowGroups = False
        Me.lvwToDoList.Size = New System.Drawing.Size(730, 510)
        Me.lvwToDoList.SmallImageList = Me.imgToDo
        Me.lvwToDoList.TabIndex = 3
        Me.lvwToDoList.UseCompatibleStateImageBehavior = False
        Me.lvwToDoList.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Assigned To"
        Me.ColumnHeader18.Width = 90
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Due Date"
        Me.ColumnHeader19.Width = 80
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Assigned By"
        Me.ColumnHeader20.Width = 80
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Assigned Time"
        Me.ColumnHeader21.Width = 140
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Module"
        Me.ColumnHeader22.Width = 120
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Title"
        Me.ColumnHeader23.Width = 200
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "ID"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader24.Width = 0
        '
        'imgToDo
        '
        Me.imgToDo.ImageStream = CType(resources.GetObject("imgToDo.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgToDo.TransparentColor = System.Drawing.Color.Transparent
        Me.imgToDo.Images.SetKeyName(0, "Status Flag Yellow.png")
        Me.imgToDo.Images.SetKeyName(1, "Status Flag Blue.png")
        Me.imgToDo.Images.SetKeyName(2, "Status Flag Green.png")
        '
        'tpgBulletins
        '
        Me.tpgBulletins.CaptionText = "Company Bulletins"
        Me.tpgBulletins.Controls.Add(Me.Panel4)
        Me.tpgBulletins.Location = New System.Drawing.Point(0, 0)
        Me.tpgBulletins.Name = "tpgBulletins"
        Me.tpgBulletins.Size = New System.Drawing.Size(730, 510)
        Me.tpgBulletins.TabIndex = 3
        Me.tpgBulletins.Text = "Company Bulletins"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.rtbBulletin)
        Me.Panel4.Controls.Add(Me.tbarBulletins)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(730, 510)
        Me.Panel4.TabIndex = 0
        '
        'rtbBulletin
        '
        Me.rtbBulletin.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.rtbBulletin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtbBulletin.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rtbBulletin.Location = New System.Drawing.Point(0, 25)
        Me.rtbBulletin.MaxLength = 1073741823
        Me.rtbBulletin.Name = "rtbBulletin"
        Me.rtbBulletin.Size = New System.Drawing.Size(730, 485)
        Me.rtbBulletin.TabIndex = 1
        Me.rtbBulletin.Text = ""
        '
        'tbarBulletins
        '
        Me.tbarBulletins.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.tbarBulletins.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.tbarBulletins.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.tbarBulletins.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnBulletinSave, Me.btnBulletineDelete})
        Me.tbarBulletins.Location = New System.Drawing.Point(0, 0)
        Me.tbarBulletins.Name = "tbarBulletins"
        Me.tbarBulletins.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tbarBulletins.Size = New System.Drawing.Size(730, 25)
        Me.tbarBulletins.TabIndex = 4
        Me.tbarBulletins.Text = "ToolStrip2"
        '
        'ToolStripButton1
        '
        Me.ToolStripButton1.Image = My.Resources.Resources.Save
        Me.ToolStripButton1.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton1.Name = "ToolStripButton1"
        Me.ToolStripButton1.Size = New System.Drawing.Size(51, 22)
        Me.ToolStripButton1.Text = "Save"
        '
        'ToolStripButton2
        '
        Me.ToolStripButton2.Image = My.Resources.Resources.Delete
        Me.ToolStripButton2.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton2.Name = "ToolStripButton2"
        Me.ToolStripButton2.Size = New System.Drawing.Size(98, 22)
        Me.ToolStripButton2.Text = "Delete / Clear"
        Me.ToolStripButton2.ToolTipText = "Delete / Clear"
        '
        'C1DockingTabPage1
        '
        Me.C1DockingTabPage1.Controls.Add(Me.lvwBusinessIntelligence)
        Me.C1DockingTabPage1.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage1.Name = "C1DockingTabPage1"
        Me.C1DockingTabPage1.Size = New System.Drawing.Size(730, 510)
        Me.C1DockingTabPage1.TabIndex = 4
        Me.C1DockingTabPage1.Text = "Business Intelligence"
        '
        'lvwBusinessIntelligence
        '
        Me.lvwBusinessIntelligence.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwBusinessIntelligence.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwBusinessIntelligence.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwBusinessIntelligence.FullRowSelect = True
        ListViewGroup4.Header = "Actions"
        ListViewGroup4.Name = "lvgActions"
        ListViewGroup5.Header = "Standard Cubes"
        ListViewGroup5.Name = "lvgStandardViews"
        ListViewGroup6.Header = "Custom Cubes"
        ListViewGroup6.Name = "lvgCustomViews"
        Me.lvwBusinessIntelligence.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup4, ListViewGroup5, ListViewGroup6})
        Me.lvwBusinessIntelligence.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwBusinessIntelligence.Location = New System.Drawing.Point(0, 0)
        Me.lvwBusinessIntelligence.MultiSelect = False
        Me.lvwBusinessIntelligence.Name = "lvwBusinessIntelligence"
        Me.lvwBusinessIntelligence.ShowItemToolTips = True
        Me.lvwBusinessIntelligence.Size = New System.Drawing.Size(730, 510)
        Me.lvwBusinessIntelligence.SmallImageList = Me.imgListBI
        Me.lvwBusinessIntelligence.TabIndex = 2
        Me.lvwBusinessIntelligence.UseCompatibleStateImageBehavior = False
        Me.lvwBusinessIntelligence.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Name"
        Me.ColumnHeader3.Width = 300
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Description"
        Me.ColumnHeader4.Width = 600
        '
        'imgListBI
        '
        Me.imgListBI.ImageStream = CType(resources.GetObject("imgListBI.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgListBI.TransparentColor = System.Drawing.Color.Transparent
        Me.imgListBI.Images.SetKeyName(0, "Atom.png")
        Me.imgListBI.Images.SetKeyName(1, "Atom Configuration.png")
        Me.imgListBI.Images.SetKeyName(2, "Atom Add.png")
        Me.imgListBI.Images.SetKeyName(3, "Atom Refresh.png")
        '
        'ToolStripButton9
        '
        Me.ToolStripButton9.Image = My.Resources.Resources.Add
        Me.ToolStripButton9.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton9.Name = "ToolStripButton9"
        Me.ToolStripButton9.Size = New System.Drawing.Size(49, 22)
        Me.ToolStripButton9.Text = "Add"
        Me.ToolStripButton9.ToolTipText = "Add Files"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton10
        '
        Me.ToolStripButton10.Image = My.Resources.Resources.Arrow_Up
        Me.ToolStripButton10.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton10.Name = "ToolStripButton10"
        Me.ToolStripButton10.Size = New System.Drawing.Size(62, 22)
        Me.ToolStripButton10.Text = "Extract"
        Me.ToolStripButton10.ToolTipText = "Extract Files"
        '
        'ToolStripButton11
        '
        Me.ToolStripButton11.Image = My.Resources.Resources.Export
        Me.ToolStripButton11.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton11.Name = "ToolStripButton11"
        Me.ToolStripButton11.Size = New System.Drawing.Size(52, 22)
        Me.ToolStripButton11.Text = "Eject"
        Me.ToolStripButton11.ToolTipText = "Extract & Delete"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton12
        '
        Me.ToolStripButton12.Image = My.Resources.Resources.Delete
        Me.ToolStripButton12.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton12.Name = "ToolStripButton12"
        Me.ToolStripButton12.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripButton12.Text = "Delete"
        Me.ToolStripButton12.ToolTipText = "Delete Files"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripTextBox1
        '
        Me.ToolStripTextBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ToolStripTextBox1.Name = "ToolStripTextBox1"
        Me.ToolStripTextBox1.Size = New System.Drawing.Size(70, 23)
        '
        'ToolStripButton13
        '
        Me.ToolStripButton13.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButton13.Image = My.Resources.Resources.Navigation_2_Go
        Me.ToolStripButton13.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton13.Name = "ToolStripButton13"
        Me.ToolStripButton13.Size = New System.Drawing.Size(23, 22)
        Me.ToolStripButton13.Text = "Search"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripButton14
        '
        Me.ToolStripButton14.CheckOnClick = True
        Me.ToolStripButton14.Image = My.Resources.Resources.Symbol_Security
        Me.ToolStripButton14.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButton14.Name = "ToolStripButton14"
        Me.ToolStripButton14.Size = New System.Drawing.Size(67, 22)
        Me.ToolStripButton14.Text = "Encrypt"
        Me.ToolStripButton14.ToolTipText = "Use 256bit AES Encryption"
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(60, 22)
        Me.ToolStripLabel1.Text = "Password:"
        Me.ToolStripLabel1.Visible = False
        '
        'ToolStripTextBox2
        '
        Me.ToolStripTextBox2.Name = "ToolStripTextBox2"
        Me.ToolStripTextBox2.Size = New System.Drawing.Size(100, 25)
        Me.ToolStripTextBox2.Visible = False
        '
        'btnBulletinSave
        '
        Me.btnBulletinSave.Image = My.Resources.Resources.Save
        Me.btnBulletinSave.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBulletinSave.Name = "btnBulletinSave"
        Me.btnBulletinSave.Size = New System.Drawing.Size(51, 22)
        Me.btnBulletinSave.Text = "Save"
        '
        'btnBulletineDelete
        '
        Me.btnBulletineDelete.Image = My.Resources.Resources.Delete
        Me.btnBulletineDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBulletineDelete.Name = "btnBulletineDelete"
        Me.btnBulletineDelete.Size = New System.Drawing.Size(98, 22)
        Me.btnBulletineDelete.Text = "Delete / Clear"
        Me.btnBulletineDelete.ToolTipText = "Delete / Clear"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.Filter = "All Files|*.*"
        Me.OpenFileDialog1.Multiselect = True
        Me.OpenFileDialog1.RestoreDirectory = True
        Me.OpenFileDialog1.Title = "Select File to Add..."
        '
        'imgFiles
        '
        Me.imgFiles.ImageStream = CType(resources.GetObject("imgFiles.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgFiles.TransparentColor = System.Drawing.Color.Transparent
        Me.imgFiles.Images.SetKeyName(0, "Document.png")
        Me.imgFiles.Images.SetKeyName(1, "Document Security.png")
        '
        'fbdFolders
        '
        Me.fbdFolders.Description = "Please select location to save extracted files:"
        '
        'frmMain_Home
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(730, 536)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtFocus)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_Home"
        Me.Text = "Home Page"
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1DockingTab1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab1.ResumeLayout(False)
        Me.tpgHomePage.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.gbMyObberen.ResumeLayout(False)
        Me.gbMyObberen.PerformLayout()
        Me.gbCurrentSessionDate.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpgFileCabinet.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.tbarFiles.ResumeLayout(False)
        Me.tbarFiles.PerformLayout()
        Me.tpgTaskList.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.toolToDo.ResumeLayout(False)
        Me.toolToDo.PerformLayout()
        Me.tpgBulletins.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.tbarBulletins.ResumeLayout(False)
        Me.tbarBulletins.PerformLayout()
        Me.C1DockingTabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents C1DockingTab1 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tpgHomePage As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tpgFileCabinet As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tpgTaskList As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents tpgBulletins As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents imgFiles As System.Windows.Forms.ImageList
    Friend WithEvents fbdFolders As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lvwFiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhSize As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnFAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFExtract As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnFEject As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtSearch As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents btnSearch As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnFEncryption As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblFPassword As System.Windows.Forms.ToolStripLabel
    Friend WithEvents txtFPassword As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents lvwToDoList As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents imgToDo As System.Windows.Forms.ImageList
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents rtbBulletin As System.Windows.Forms.RichTextBox
    Friend WithEvents btnBulletinSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBulletineDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents gbCurrentSessionDate As System.Windows.Forms.GroupBox
    Friend WithEvents gbMyObberen As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents dtpSessionDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdChange As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lnkBulletins As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkTasks As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMyStatistics As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkMyAccount As System.Windows.Forms.LinkLabel
    Friend WithEvents tbarBulletins As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolToDo As System.Windows.Forms.ToolStrip
    Friend WithEvents btnToDoNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnToDoEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnToDoAssign As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnToDoInProgress As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnToDoCompleted As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnToDoDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboTasks As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents tbarFiles As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton9 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton10 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton11 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton12 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripTextBox1 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents ToolStripButton13 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator14 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton14 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripTextBox2 As System.Windows.Forms.ToolStripTextBox
    Friend WithEvents C1DockingTabPage1 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lvwBusinessIntelligence As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents imgListBI As System.Windows.Forms.ImageList

End Class
