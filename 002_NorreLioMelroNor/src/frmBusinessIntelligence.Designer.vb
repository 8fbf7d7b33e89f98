<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBusinessIntelligence
    Inherits C1.Win.C1Ribbon.C1RibbonForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBusinessIntelligence))
        Me.C1Ribbon1 = New C1.Win.C1Ribbon.C1Ribbon()
        Me.RibbonApplicationMenu1 = New C1.Win.C1Ribbon.RibbonApplicationMenu()
        Me.RibbonConfigToolBar1 = New C1.Win.C1Ribbon.RibbonConfigToolBar()
        Me.RibbonQat1 = New C1.Win.C1Ribbon.RibbonQat()
        Me.rbtHome = New C1.Win.C1Ribbon.RibbonTab()
        Me.rbgViewDefinitions = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbmCubesStandard = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rbmCubesCustom = New C1.Win.C1Ribbon.RibbonMenu()
        Me.RibbonSeparator1 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.RibbonLabel1 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.rbtxtCubeName = New C1.Win.C1Ribbon.RibbonTextBox()
        Me.RibbonSeparator3 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.rbSave = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbSaveAs = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbDelete = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbgDateFilters = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbcboFilterCriteria = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.rbcboDateFilterColumn = New C1.Win.C1Ribbon.RibbonComboBox()
        Me.RibbonSeparator2 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.dtpFrom = New C1.Win.C1Ribbon.RibbonDatePicker()
        Me.dtpTo = New C1.Win.C1Ribbon.RibbonDatePicker()
        Me.RibbonSeparator4 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.rbchbAutoRefresh = New C1.Win.C1Ribbon.RibbonCheckBox()
        Me.rbNumRefreshRate = New C1.Win.C1Ribbon.RibbonNumericBox()
        Me.RibbonLabel2 = New C1.Win.C1Ribbon.RibbonLabel()
        Me.RibbonSeparator5 = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.rbRefresh = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbgSettings = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbmChartType = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rbmChartPalette = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rbsChartOptions = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.rbmChartOtherSettings = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rbtbChartShowTitle = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.rbtbChartShowGridLines = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.rbtbChartStacked = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.rbtbChartTotalsOnly = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.rbgGridSettings = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbtbShowZeros = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.mnuRowTotals = New C1.Win.C1Ribbon.RibbonMenu()
        Me.mnuColumnTotals = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rgSettings = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbtbShowOLAPPanel = New C1.Win.C1Ribbon.RibbonToggleButton()
        Me.rbgReporting = New C1.Win.C1Ribbon.RibbonGroup()
        Me.rbbReportCreate = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbsReport = New C1.Win.C1Ribbon.RibbonSeparator()
        Me.rbmEmailAs = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rbEmailAsPDF = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbEmailAsExcel = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbEmailAsWord = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbmExportTo = New C1.Win.C1Ribbon.RibbonMenu()
        Me.rbExportToPDF = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbExportToExcel = New C1.Win.C1Ribbon.RibbonButton()
        Me.rbExportToWord = New C1.Win.C1Ribbon.RibbonButton()
        Me.pnlOLAPMain = New System.Windows.Forms.Panel()
        Me.pnlOLAPGrid = New System.Windows.Forms.Panel()
        Me.tcOLAP = New C1.Win.C1Command.C1DockingTab()
        Me.tcpOLAPGrid = New C1.Win.C1Command.C1DockingTabPage()
        Me.olapGrid = New C1.Win.Olap.C1OlapGrid()
        Me.tcpOLAPChart = New C1.Win.C1Command.C1DockingTabPage()
        Me.olapChart = New C1.Win.Olap.C1OlapChart()
        Me.pnlOLAPInfo = New System.Windows.Forms.Panel()
        Me.olapPanel = New C1.Win.Olap.C1OlapPanel()
        Me.olapPrintDocument = New C1.Win.Olap.C1OlapPrintDocument()
        Me.tmrRefresh = New System.Windows.Forms.Timer(Me.components)
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOLAPMain.SuspendLayout()
        Me.pnlOLAPGrid.SuspendLayout()
        CType(Me.tcOLAP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcOLAP.SuspendLayout()
        Me.tcpOLAPGrid.SuspendLayout()
        CType(Me.olapGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tcpOLAPChart.SuspendLayout()
        CType(Me.olapChart, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlOLAPInfo.SuspendLayout()
        CType(Me.olapPanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'C1Ribbon1
        '
        Me.C1Ribbon1.ApplicationMenuHolder = Me.RibbonApplicationMenu1
        Me.C1Ribbon1.ConfigToolBarHolder = Me.RibbonConfigToolBar1
        Me.C1Ribbon1.Location = New System.Drawing.Point(0, 0)
        Me.C1Ribbon1.Name = "C1Ribbon1"
        Me.C1Ribbon1.QatHolder = Me.RibbonQat1
        Me.C1Ribbon1.Size = New System.Drawing.Size(1490, 152)
        Me.C1Ribbon1.Tabs.Add(Me.rbtHome)
        '
        'RibbonApplicationMenu1
        '
        Me.RibbonApplicationMenu1.Name = "RibbonApplicationMenu1"
        Me.RibbonApplicationMenu1.Visible = False
        '
        'RibbonConfigToolBar1
        '
        Me.RibbonConfigToolBar1.Name = "RibbonConfigToolBar1"
        Me.RibbonConfigToolBar1.Visible = False
        '
        'RibbonQat1
        '
        Me.RibbonQat1.Name = "RibbonQat1"
        Me.RibbonQat1.Visible = False
        '
        'rbtHome
        '
        Me.rbtHome.Groups.Add(Me.rbgViewDefinitions)
        Me.rbtHome.Groups.Add(Me.rbgDateFilters)
        Me.rbtHome.Groups.Add(Me.rbgSettings)
        Me.rbtHome.Groups.Add(Me.rbgGridSettings)
        Me.rbtHome.Groups.Add(Me.rgSettings)
        Me.rbtHome.Groups.Add(Me.rbgReporting)
        Me.rbtHome.Name = "rbtHome"
        Me.rbtHome.Text = "Home"
        '
        'rbgViewDefinitions
        '
        Me.rbgViewDefinitions.Items.Add(Me.rbmCubesStandard)
        Me.rbgViewDefinitions.Items.Add(Me.rbmCubesCustom)
        Me.rbgViewDefinitions.Items.Add(Me.RibbonSeparator1)
        Me.rbgViewDefinitions.Items.Add(Me.RibbonLabel1)
        Me.rbgViewDefinitions.Items.Add(Me.rbtxtCubeName)
        Me.rbgViewDefinitions.Items.Add(Me.RibbonSeparator3)
        Me.rbgViewDefinitions.Items.Add(Me.rbSave)
        Me.rbgViewDefinitions.Items.Add(Me.rbSaveAs)
        Me.rbgViewDefinitions.Items.Add(Me.rbDelete)
        Me.rbgViewDefinitions.Name = "rbgViewDefinitions"
        Me.rbgViewDefinitions.Text = "View Definitions"
        '
        'rbmCubesStandard
        '
        Me.rbmCubesStandard.LargeImage = CType(resources.GetObject("rbmCubesStandard.LargeImage"), System.Drawing.Image)
        Me.rbmCubesStandard.Name = "rbmCubesStandard"
        Me.rbmCubesStandard.Text = "Standard Views"
        Me.rbmCubesStandard.TextImageRelation = CType(2, C1.Win.C1Ribbon.TextImageRelation)
        '
        'rbmCubesCustom
        '
        Me.rbmCubesCustom.LargeImage = CType(resources.GetObject("rbmCubesCustom.LargeImage"), System.Drawing.Image)
        Me.rbmCubesCustom.Name = "rbmCubesCustom"
        Me.rbmCubesCustom.Text = "Custom Views"
        Me.rbmCubesCustom.TextImageRelation = CType(2, C1.Win.C1Ribbon.TextImageRelation)
        Me.rbmCubesCustom.ToolTip = "Only available in Obberen Enterprise"
        '
        'RibbonSeparator1
        '
        Me.RibbonSeparator1.Name = "RibbonSeparator1"
        '
        'RibbonLabel1
        '
        Me.RibbonLabel1.Name = "RibbonLabel1"
        Me.RibbonLabel1.Text = "Selected View name:"
        '
        'rbtxtCubeName
        '
        Me.rbtxtCubeName.Enabled = False
        Me.rbtxtCubeName.MaxLength = 200
        Me.rbtxtCubeName.Name = "rbtxtCubeName"
        Me.rbtxtCubeName.TextAreaWidth = 250
        '
        'RibbonSeparator3
        '
        Me.RibbonSeparator3.Name = "RibbonSeparator3"
        '
        'rbSave
        '
        Me.rbSave.Enabled = False
        Me.rbSave.LargeImage = CType(resources.GetObject("rbSave.LargeImage"), System.Drawing.Image)
        Me.rbSave.Name = "rbSave"
        Me.rbSave.Text = "Save"
        Me.rbSave.ToolTip = "Only available in Obberen Enterprise"
        '
        'rbSaveAs
        '
        Me.rbSaveAs.Enabled = False
        Me.rbSaveAs.LargeImage = CType(resources.GetObject("rbSaveAs.LargeImage"), System.Drawing.Image)
        Me.rbSaveAs.Name = "rbSaveAs"
        Me.rbSaveAs.Text = "Save As"
        Me.rbSaveAs.ToolTip = "Only available in Obberen Enterprise"
        '
        'rbDelete
        '
        Me.rbDelete.Enabled = False
        Me.rbDelete.LargeImage = CType(resources.GetObject("rbDelete.LargeImage"), System.Drawing.Image)
        Me.rbDelete.Name = "rbDelete"
        Me.rbDelete.Text = "Delete"
        Me.rbDelete.ToolTip = "Only available in Obberen Enterprise"
        '
        'rbgDateFilters
        '
        Me.rbgDateFilters.Items.Add(Me.rbcboFilterCriteria)
        Me.rbgDateFilters.Items.Add(Me.rbcboDateFilterColumn)
        Me.rbgDateFilters.Items.Add(Me.RibbonSeparator2)
        Me.rbgDateFilters.Items.Add(Me.dtpFrom)
        Me.rbgDateFilters.Items.Add(Me.dtpTo)
        Me.rbgDateFilters.Items.Add(Me.RibbonSeparator4)
        Me.rbgDateFilters.Items.Add(Me.rbchbAutoRefresh)
        Me.rbgDateFilters.Items.Add(Me.rbNumRefreshRate)
        Me.rbgDateFilters.Items.Add(Me.RibbonLabel2)
        Me.rbgDateFilters.Items.Add(Me.RibbonSeparator5)
        Me.rbgDateFilters.Items.Add(Me.rbRefresh)
        Me.rbgDateFilters.Name = "rbgDateFilters"
        Me.rbgDateFilters.Text = "Date Filters"
        '
        'rbcboFilterCriteria
        '
        Me.rbcboFilterCriteria.Label = "Date Filter:"
        Me.rbcboFilterCriteria.LabelWidth = 90
        Me.rbcboFilterCriteria.Name = "rbcboFilterCriteria"
        Me.rbcboFilterCriteria.TextAreaWidth = 120
        Me.rbcboFilterCriteria.ToolTip = resources.GetString("rbcboFilterCriteria.ToolTip")
        '
        'rbcboDateFilterColumn
        '
        Me.rbcboDateFilterColumn.AutoCompleteMode = C1.Win.C1Ribbon.ComboBoxAutoCompleteMode.None
        Me.rbcboDateFilterColumn.Label = "Date Filter Column:"
        Me.rbcboDateFilterColumn.Name = "rbcboDateFilterColumn"
        Me.rbcboDateFilterColumn.TextAreaWidth = 120
        Me.rbcboDateFilterColumn.ToolTip = resources.GetString("rbcboDateFilterColumn.ToolTip")
        '
        'RibbonSeparator2
        '
        Me.RibbonSeparator2.Name = "RibbonSeparator2"
        '
        'dtpFrom
        '
        Me.dtpFrom.Enabled = False
        Me.dtpFrom.Label = "From:"
        Me.dtpFrom.LabelWidth = 25
        Me.dtpFrom.Name = "dtpFrom"
        Me.dtpFrom.TextAreaWidth = 80
        Me.dtpFrom.ToolTip = resources.GetString("dtpFrom.ToolTip")
        Me.dtpFrom.Value = New Date(2011, 12, 7, 0, 0, 0, 0)
        '
        'dtpTo
        '
        Me.dtpTo.Enabled = False
        Me.dtpTo.Label = "To:"
        Me.dtpTo.LabelWidth = 25
        Me.dtpTo.Name = "dtpTo"
        Me.dtpTo.TextAreaWidth = 80
        Me.dtpTo.ToolTip = resources.GetString("dtpTo.ToolTip")
        Me.dtpTo.Value = New Date(2011, 12, 7, 0, 0, 0, 0)
        '
        'RibbonSeparator4
        '
        Me.RibbonSeparator4.Name = "RibbonSeparator4"
        '
        'rbchbAutoRefresh
        '
        Me.rbchbAutoRefresh.Name = "rbchbAutoRefresh"
        Me.rbchbAutoRefresh.Text = "Auto Refresh"
        '
        'rbNumRefreshRate
        '
        Me.rbNumRefreshRate.Enabled = False
        Me.rbNumRefreshRate.Label = "every"
        Me.rbNumRefreshRate.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.rbNumRefreshRate.Name = "rbNumRefreshRate"
        Me.rbNumRefreshRate.TextAreaWidth = 22
        Me.rbNumRefreshRate.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RibbonLabel2
        '
        Me.RibbonLabel2.Name = "RibbonLabel2"
        Me.RibbonLabel2.Text = "minutes"
        '
        'RibbonSeparator5
        '
        Me.RibbonSeparator5.Name = "RibbonSeparator5"
        '
        'rbRefresh
        '
        Me.rbRefresh.LargeImage = CType(resources.GetObject("rbRefresh.LargeImage"), System.Drawing.Image)
        Me.rbRefresh.Name = "rbRefresh"
        Me.rbRefresh.Text = "Refresh Data"
        '
        'rbgSettings
        '
        Me.rbgSettings.Items.Add(Me.rbmChartType)
        Me.rbgSettings.Items.Add(Me.rbmChartPalette)
        Me.rbgSettings.Items.Add(Me.rbsChartOptions)
        Me.rbgSettings.Items.Add(Me.rbmChartOtherSettings)
        Me.rbgSettings.Name = "rbgSettings"
        Me.rbgSettings.Text = "Chart Settings"
        '
        'rbmChartType
        '
        Me.rbmChartType.LargeImage = CType(resources.GetObject("rbmChartType.LargeImage"), System.Drawing.Image)
        Me.rbmChartType.Name = "rbmChartType"
        Me.rbmChartType.Text = "Chart Type"
        Me.rbmChartType.TextImageRelation = CType(2, C1.Win.C1Ribbon.TextImageRelation)
        '
        'rbmChartPalette
        '
        Me.rbmChartPalette.LargeImage = CType(resources.GetObject("rbmChartPalette.LargeImage"), System.Drawing.Image)
        Me.rbmChartPalette.Name = "rbmChartPalette"
        Me.rbmChartPalette.Text = "Palette"
        Me.rbmChartPalette.TextImageRelation = CType(2, C1.Win.C1Ribbon.TextImageRelation)
        '
        'rbsChartOptions
        '
        Me.rbsChartOptions.Name = "rbsChartOptions"
        '
        'rbmChartOtherSettings
        '
        Me.rbmChartOtherSettings.Items.Add(Me.rbtbChartShowTitle)
        Me.rbmChartOtherSettings.Items.Add(Me.rbtbChartShowGridLines)
        Me.rbmChartOtherSettings.Items.Add(Me.rbtbChartStacked)
        Me.rbmChartOtherSettings.Items.Add(Me.rbtbChartTotalsOnly)
        Me.rbmChartOtherSettings.LargeImage = CType(resources.GetObject("rbmChartOtherSettings.LargeImage"), System.Drawing.Image)
        Me.rbmChartOtherSettings.Name = "rbmChartOtherSettings"
        Me.rbmChartOtherSettings.Text = "Other Settings"
        '
        'rbtbChartShowTitle
        '
        Me.rbtbChartShowTitle.Name = "rbtbChartShowTitle"
        Me.rbtbChartShowTitle.Pressed = True
        Me.rbtbChartShowTitle.Text = "Show Title"
        '
        'rbtbChartShowGridLines
        '
        Me.rbtbChartShowGridLines.Name = "rbtbChartShowGridLines"
        Me.rbtbChartShowGridLines.Pressed = True
        Me.rbtbChartShowGridLines.Text = "Show Grid Lines"
        '
        'rbtbChartStacked
        '
        Me.rbtbChartStacked.Name = "rbtbChartStacked"
        Me.rbtbChartStacked.Pressed = True
        Me.rbtbChartStacked.Text = "Stacked"
        '
        'rbtbChartTotalsOnly
        '
        Me.rbtbChartTotalsOnly.Name = "rbtbChartTotalsOnly"
        Me.rbtbChartTotalsOnly.Text = "Totals Only"
        '
        'rbgGridSettings
        '
        Me.rbgGridSettings.Items.Add(Me.rbtbShowZeros)
        Me.rbgGridSettings.Items.Add(Me.mnuRowTotals)
        Me.rbgGridSettings.Items.Add(Me.mnuColumnTotals)
        Me.rbgGridSettings.Name = "rbgGridSettings"
        Me.rbgGridSettings.Text = "Grid Settings"
        '
        'rbtbShowZeros
        '
        Me.rbtbShowZeros.LargeImage = CType(resources.GetObject("rbtbShowZeros.LargeImage"), System.Drawing.Image)
        Me.rbtbShowZeros.Name = "rbtbShowZeros"
        Me.rbtbShowZeros.Pressed = True
        Me.rbtbShowZeros.Text = "Show Zeros"
        '
        'mnuRowTotals
        '
        Me.mnuRowTotals.LargeImage = CType(resources.GetObject("mnuRowTotals.LargeImage"), System.Drawing.Image)
        Me.mnuRowTotals.Name = "mnuRowTotals"
        Me.mnuRowTotals.Text = "Row Totals"
        '
        'mnuColumnTotals
        '
        Me.mnuColumnTotals.LargeImage = CType(resources.GetObject("mnuColumnTotals.LargeImage"), System.Drawing.Image)
        Me.mnuColumnTotals.Name = "mnuColumnTotals"
        Me.mnuColumnTotals.Text = "Column Totals"
        '
        'rgSettings
        '
        Me.rgSettings.Items.Add(Me.rbtbShowOLAPPanel)
        Me.rgSettings.Name = "rgSettings"
        Me.rgSettings.Text = "Settings"
        '
        'rbtbShowOLAPPanel
        '
        Me.rbtbShowOLAPPanel.LargeImage = CType(resources.GetObject("rbtbShowOLAPPanel.LargeImage"), System.Drawing.Image)
        Me.rbtbShowOLAPPanel.Name = "rbtbShowOLAPPanel"
        Me.rbtbShowOLAPPanel.Pressed = True
        Me.rbtbShowOLAPPanel.Text = "Show Field Panel"
        '
        'rbgReporting
        '
        Me.rbgReporting.Items.Add(Me.rbbReportCreate)
        Me.rbgReporting.Items.Add(Me.rbsReport)
        Me.rbgReporting.Items.Add(Me.rbmEmailAs)
        Me.rbgReporting.Items.Add(Me.rbmExportTo)
        Me.rbgReporting.Name = "rbgReporting"
        Me.rbgReporting.Text = "Reporting"
        '
        'rbbReportCreate
        '
        Me.rbbReportCreate.Enabled = False
        Me.rbbReportCreate.LargeImage = CType(resources.GetObject("rbbReportCreate.LargeImage"), System.Drawing.Image)
        Me.rbbReportCreate.Name = "rbbReportCreate"
        Me.rbbReportCreate.Text = "Create Report"
        '
        'rbsReport
        '
        Me.rbsReport.Name = "rbsReport"
        '
        'rbmEmailAs
        '
        Me.rbmEmailAs.Enabled = False
        Me.rbmEmailAs.Items.Add(Me.rbEmailAsPDF)
        Me.rbmEmailAs.Items.Add(Me.rbEmailAsExcel)
        Me.rbmEmailAs.Items.Add(Me.rbEmailAsWord)
        Me.rbmEmailAs.LargeImage = My.Resources.Resources.Email1
        Me.rbmEmailAs.Name = "rbmEmailAs"
        Me.rbmEmailAs.Text = "Email As"
        Me.rbmEmailAs.TextImageRelation = CType(2, C1.Win.C1Ribbon.TextImageRelation)
        '
        'rbEmailAsPDF
        '
        Me.rbEmailAsPDF.Name = "rbEmailAsPDF"
        Me.rbEmailAsPDF.SmallImage = My.Resources.Resources.Adobe_Reader_8_icon
        Me.rbEmailAsPDF.Text = "PDF"
        '
        'rbEmailAsExcel
        '
        Me.rbEmailAsExcel.Name = "rbEmailAsExcel"
        Me.rbEmailAsExcel.SmallImage = My.Resources.Resources.Excel_icon
        Me.rbEmailAsExcel.Text = "Excel"
        '
        'rbEmailAsWord
        '
        Me.rbEmailAsWord.Name = "rbEmailAsWord"
        Me.rbEmailAsWord.SmallImage = My.Resources.Resources.ms_word_2
        Me.rbEmailAsWord.Text = "Word"
        '
        'rbmExportTo
        '
        Me.rbmExportTo.Enabled = False
        Me.rbmExportTo.Items.Add(Me.rbExportToPDF)
        Me.rbmExportTo.Items.Add(Me.rbExportToExcel)
        Me.rbmExportTo.Items.Add(Me.rbExportToWord)
        Me.rbmExportTo.LargeImage = My.Resources.Resources.Export1
        Me.rbmExportTo.Name = "rbmExportTo"
        Me.rbmExportTo.Text = "Export To"
        Me.rbmExportTo.TextImageRelation = CType(2, C1.Win.C1Ribbon.TextImageRelation)
        '
        'rbExportToPDF
        '
        Me.rbExportToPDF.Name = "rbExportToPDF"
        Me.rbExportToPDF.SmallImage = My.Resources.Resources.Adobe_Reader_8_icon
        Me.rbExportToPDF.Text = "PDF"
        '
        'rbExportToExcel
        '
        Me.rbExportToExcel.Name = "rbExportToExcel"
        Me.rbExportToExcel.SmallImage = My.Resources.Resources.Excel_icon
        Me.rbExportToExcel.Text = "Excel"
        '
        'rbExportToWord
        '
        Me.rbExportToWord.Name = "rbExportToWord"
        Me.rbExportToWord.SmallImage = My.Resources.Resources.ms_word_2
        Me.rbExportToWord.Text = "Word"
        '
        'pnlOLAPMain
        '
        Me.pnlOLAPMain.Controls.Add(Me.pnlOLAPGrid)
        Me.pnlOLAPMain.Controls.Add(Me.pnlOLAPInfo)
        Me.pnlOLAPMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOLAPMain.Location = New System.Drawing.Point(0, 152)
        Me.pnlOLAPMain.Name = "pnlOLAPMain"
        Me.pnlOLAPMain.Size = New System.Drawing.Size(1490, 428)
        Me.pnlOLAPMain.TabIndex = 4
        '
        'pnlOLAPGrid
        '
        Me.pnlOLAPGrid.Controls.Add(Me.tcOLAP)
        Me.pnlOLAPGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOLAPGrid.Location = New System.Drawing.Point(288, 0)
        Me.pnlOLAPGrid.Name = "pnlOLAPGrid"
        Me.pnlOLAPGrid.Size = New System.Drawing.Size(1202, 428)
        Me.pnlOLAPGrid.TabIndex = 1
        '
        'tcOLAP
        '
        Me.tcOLAP.Controls.Add(Me.tcpOLAPGrid)
        Me.tcOLAP.Controls.Add(Me.tcpOLAPChart)
        Me.tcOLAP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tcOLAP.Location = New System.Drawing.Point(0, 0)
        Me.tcOLAP.Name = "tcOLAP"
        Me.tcOLAP.Size = New System.Drawing.Size(1202, 428)
        Me.tcOLAP.TabIndex = 2
        Me.tcOLAP.TabsSpacing = 5
        Me.tcOLAP.TabStyle = CType(6, C1.Win.C1Command.TabStyleEnum)
        Me.tcOLAP.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Black
        Me.tcOLAP.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Black
        '
        'tcpOLAPGrid
        '
        Me.tcpOLAPGrid.Controls.Add(Me.olapGrid)
        Me.tcpOLAPGrid.Location = New System.Drawing.Point(1, 24)
        Me.tcpOLAPGrid.Name = "tcpOLAPGrid"
        Me.tcpOLAPGrid.Size = New System.Drawing.Size(1200, 403)
        Me.tcpOLAPGrid.TabIndex = 0
        Me.tcpOLAPGrid.Text = "Grid"
        '
        'olapGrid
        '
        Me.olapGrid.AllowMergingFixed = CType(9, C1.Win.C1FlexGrid.AllowMergingEnum)
        Me.olapGrid.ColumnInfo = "10,1,0,0,0,105,Columns:0{Width:95;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.olapGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.olapGrid.DrawMode = C1.Win.C1FlexGrid.DrawModeEnum.OwnerDraw
        Me.olapGrid.Location = New System.Drawing.Point(0, 0)
        Me.olapGrid.Name = "olapGrid"
        Me.olapGrid.Rows.Count = 1
        Me.olapGrid.Rows.DefaultSize = 21
        Me.olapGrid.Rows.Fixed = 0
        Me.olapGrid.ShowCellLabels = True
        Me.olapGrid.Size = New System.Drawing.Size(1200, 403)
        Me.olapGrid.StyleInfo = resources.GetString("olapGrid.StyleInfo")
        Me.olapGrid.SubtotalBackground = System.Drawing.Color.Empty
        Me.olapGrid.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.olapGrid.TabIndex = 1
        Me.olapGrid.Tree.LineColor = System.Drawing.Color.White
        Me.olapGrid.VisualStyle = CType(3, C1.Win.C1FlexGrid.VisualStyle)
        '
        'tcpOLAPChart
        '
        Me.tcpOLAPChart.BackColor = System.Drawing.Color.White
        Me.tcpOLAPChart.Controls.Add(Me.olapChart)
        Me.tcpOLAPChart.Location = New System.Drawing.Point(1, 24)
        Me.tcpOLAPChart.Name = "tcpOLAPChart"
        Me.tcpOLAPChart.Size = New System.Drawing.Size(1200, 403)
        Me.tcpOLAPChart.TabIndex = 1
        Me.tcpOLAPChart.Text = "Chart"
        '
        'olapChart
        '
        Me.olapChart.Dock = System.Windows.Forms.DockStyle.Fill
        Me.olapChart.Location = New System.Drawing.Point(0, 0)
        Me.olapChart.Name = "olapChart"
        Me.olapChart.Size = New System.Drawing.Size(1200, 403)
        Me.olapChart.TabIndex = 0
        '
        'pnlOLAPInfo
        '
        Me.pnlOLAPInfo.Controls.Add(Me.olapPanel)
        Me.pnlOLAPInfo.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlOLAPInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnlOLAPInfo.Name = "pnlOLAPInfo"
        Me.pnlOLAPInfo.Size = New System.Drawing.Size(288, 428)
        Me.pnlOLAPInfo.TabIndex = 0
        '
        'olapPanel
        '
        Me.olapPanel.BackColor = System.Drawing.Color.Transparent
        Me.olapPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.olapPanel.Location = New System.Drawing.Point(0, 0)
        Me.olapPanel.Name = "olapPanel"
        Me.olapPanel.ShowTotalsColumns = C1.Olap.ShowTotals.None
        Me.olapPanel.ShowTotalsRows = C1.Olap.ShowTotals.Subtotals
        Me.olapPanel.Size = New System.Drawing.Size(288, 428)
        Me.olapPanel.TabIndex = 0
        '
        'olapPrintDocument
        '
        Me.olapPrintDocument.DocumentName = "C1Olap Report"
        Me.olapPrintDocument.FooterSeparator = True
        Me.olapPrintDocument.FooterText = "Page &[Page]"
        Me.olapPrintDocument.HeaderText = "&[ViewTitle]"
        Me.olapPrintDocument.OlapChart = Me.olapChart
        Me.olapPrintDocument.OlapGrid = Me.olapGrid
        '
        'frmBusinessIntelligence
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1490, 580)
        Me.Controls.Add(Me.pnlOLAPMain)
        Me.Controls.Add(Me.C1Ribbon1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmBusinessIntelligence"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Business Intelligence"
        Me.VisualStyleHolder = CType(2, C1.Win.C1Ribbon.VisualStyle)
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.C1Ribbon1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOLAPMain.ResumeLayout(False)
        Me.pnlOLAPGrid.ResumeLayout(False)
        CType(Me.tcOLAP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcOLAP.ResumeLayout(False)
        Me.tcpOLAPGrid.ResumeLayout(False)
        CType(Me.olapGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tcpOLAPChart.ResumeLayout(False)
        CType(Me.olapChart, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlOLAPInfo.ResumeLayout(False)
        CType(Me.olapPanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents C1Ribbon1 As C1.Win.C1Ribbon.C1Ribbon
    Friend WithEvents RibbonApplicationMenu1 As C1.Win.C1Ribbon.RibbonApplicationMenu
    Friend WithEvents RibbonConfigToolBar1 As C1.Win.C1Ribbon.RibbonConfigToolBar
    Friend WithEvents RibbonQat1 As C1.Win.C1Ribbon.RibbonQat
    Friend WithEvents rbtHome As C1.Win.C1Ribbon.RibbonTab
    Friend WithEvents rbgViewDefinitions As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbmCubesStandard As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbmCubesCustom As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbtbShowOLAPPanel As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents rbgSettings As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbmChartType As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbmChartPalette As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbsChartOptions As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents rbmChartOtherSettings As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbtbChartShowTitle As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents rbtbChartShowGridLines As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents rbtbChartStacked As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents rbtbChartTotalsOnly As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents rbgReporting As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbbReportCreate As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbsReport As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents rbmEmailAs As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbEmailAsPDF As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbEmailAsExcel As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbEmailAsWord As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbmExportTo As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbExportToPDF As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbExportToExcel As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbExportToWord As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents pnlOLAPMain As System.Windows.Forms.Panel
    Friend WithEvents pnlOLAPGrid As System.Windows.Forms.Panel
    Friend WithEvents tcOLAP As C1.Win.C1Command.C1DockingTab
    Friend WithEvents tcpOLAPGrid As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents olapGrid As C1.Win.Olap.C1OlapGrid
    Friend WithEvents tcpOLAPChart As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents olapChart As C1.Win.Olap.C1OlapChart
    Friend WithEvents pnlOLAPInfo As System.Windows.Forms.Panel
    Friend WithEvents olapPanel As C1.Win.Olap.C1OlapPanel
    Friend WithEvents olapPrintDocument As C1.Win.Olap.C1OlapPrintDocument
    Friend WithEvents rbRefresh As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbtxtCubeName As C1.Win.C1Ribbon.RibbonTextBox
    Friend WithEvents rbSave As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbSaveAs As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents RibbonSeparator1 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents rbchbAutoRefresh As C1.Win.C1Ribbon.RibbonCheckBox
    Friend WithEvents rbNumRefreshRate As C1.Win.C1Ribbon.RibbonNumericBox
    Friend WithEvents tmrRefresh As System.Windows.Forms.Timer
    Friend WithEvents rbDelete As C1.Win.C1Ribbon.RibbonButton
    Friend WithEvents rbgDateFilters As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents dtpFrom As C1.Win.C1Ribbon.RibbonDatePicker
    Friend WithEvents dtpTo As C1.Win.C1Ribbon.RibbonDatePicker
    Friend WithEvents RibbonSeparator3 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RibbonLabel1 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents RibbonSeparator4 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents RibbonLabel2 As C1.Win.C1Ribbon.RibbonLabel
    Friend WithEvents RibbonSeparator5 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents rbcboDateFilterColumn As C1.Win.C1Ribbon.RibbonComboBox
    Friend WithEvents rbtbShowZeros As C1.Win.C1Ribbon.RibbonToggleButton
    Friend WithEvents rgSettings As C1.Win.C1Ribbon.RibbonGroup
    Friend WithEvents rbcboFilterCriteria As C1.Win.C1Ribbon.RibbonComboBox
    Friend WithEvents RibbonSeparator2 As C1.Win.C1Ribbon.RibbonSeparator
    Friend WithEvents mnuRowTotals As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents mnuColumnTotals As C1.Win.C1Ribbon.RibbonMenu
    Friend WithEvents rbgGridSettings As C1.Win.C1Ribbon.RibbonGroup
End Class
