<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptOpenQU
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptOpenQU))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnRedo = New System.Windows.Forms.ToolStripButton
        Me.btnHome = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.tsbExport = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmExport_PDF = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExport_Excel = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmExport_Word = New System.Windows.Forms.ToolStripMenuItem
        Me.tsbEmail = New System.Windows.Forms.ToolStripDropDownButton
        Me.tsmEmail_PDF = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEmail_Excel = New System.Windows.Forms.ToolStripMenuItem
        Me.tsmEmail_Word = New System.Windows.Forms.ToolStripMenuItem
        Me.CrystalReportViewer1 = New CrystalDecisions.Windows.Forms.CrystalReportViewer
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRedo, Me.btnHome, Me.ToolStripSeparator2, Me.tsbExport, Me.tsbEmail})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(960, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnRedo
        '
        Me.btnRedo.Image = My.Resources.Resources.Refresh
        Me.btnRedo.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRedo.Name = "btnRedo"
        Me.btnRedo.Size = New System.Drawing.Size(92, 22)
        Me.btnRedo.Text = "Redo Report"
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        '
        'tsbExport
        '
        Me.tsbExport.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbExport.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmExport_PDF, Me.tsmExport_Excel, Me.tsmExport_Word})
        Me.tsbExport.Image = My.Resources.Resources.Export
        Me.tsbExport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbExport.Name = "tsbExport"
        Me.tsbExport.Size = New System.Drawing.Size(83, 22)
        Me.tsbExport.Text = "Export as"
        '
        'tsmExport_PDF
        '
        Me.tsmExport_PDF.Image = My.Resources.Resources.Adobe_Reader_8_icon
        Me.tsmExport_PDF.Name = "tsmExport_PDF"
        Me.tsmExport_PDF.Size = New System.Drawing.Size(103, 22)
        Me.tsmExport_PDF.Text = "PDF"
        '
        'tsmExport_Excel
        '
        Me.tsmExport_Excel.Image = My.Resources.Resources.Excel_icon
        Me.tsmExport_Excel.Name = "tsmExport_Excel"
        Me.tsmExport_Excel.Size = New System.Drawing.Size(103, 22)
        Me.tsmExport_Excel.Text = "Excel"
        '
        'tsmExport_Word
        '
        Me.tsmExport_Word.Image = My.Resources.Resources.ms_word_2
        Me.tsmExport_Word.Name = "tsmExport_Word"
        Me.tsmExport_Word.Size = New System.Drawing.Size(103, 22)
        Me.tsmExport_Word.Text = "Word"
        '
        'tsbEmail
        '
        Me.tsbEmail.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.tsbEmail.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmEmail_PDF, Me.tsmEmail_Excel, Me.tsmEmail_Word})
        Me.tsbEmail.Image = My.Resources.Resources.Email
        Me.tsbEmail.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbEmail.Name = "tsbEmail"
        Me.tsbEmail.Size = New System.Drawing.Size(79, 22)
        Me.tsbEmail.Text = "Email as"
        '
        'tsmEmail_PDF
        '
        Me.tsmEmail_PDF.Image = My.Resources.Resources.Adobe_Reader_8_icon
        Me.tsmEmail_PDF.Name = "tsmEmail_PDF"
        Me.tsmEmail_PDF.Size = New System.Drawing.Size(103, 22)
        Me.tsmEmail_PDF.Text = "PDF"
        '
        'tsmEmail_Excel
        '
        Me.tsmEmail_Excel.Image = My.Resources.Resources.Excel_icon
        Me.tsmEmail_Excel.Name = "tsmEmail_Excel"
        Me.tsmEmail_Excel.Size = New System.Drawing.Size(103, 22)
        Me.tsmEmail_Excel.Text = "Excel"
        '
        'tsmEmail_Word
        '
        Me.tsmEmail_Word.Image = My.Resources.Resources.ms_word_2
        Me.tsmEmail_Word.Name = "tsmEmail_Word"
        Me.tsmEmail_Word.Size = New System.Drawing.Size(103, 22)
        Me.tsmEmail_Word.Text = "Word"
        '
        'CrystalReportViewer1
        '
        Me.CrystalReportViewer1.ActiveViewIndex = -1
        Me.CrystalReportViewer1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.CrystalReportViewer1.Cursor = System.Windows.Forms.Cursors.Arrow
        Me.CrystalReportViewer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CrystalReportViewer1.EnableDrillDown = False
        Me.CrystalReportViewer1.Location = New System.Drawing.Point(0, 25)
        Me.CrystalReportViewer1.Name = "CrystalReportViewer1"
        Me.CrystalReportViewer1.ShowGroupTreeButton = False
        Me.CrystalReportViewer1.ShowParameterPanelButton = False
        Me.CrystalReportViewer1.ShowRefreshButton = False
        Me.CrystalReportViewer1.Size = New System.Drawing.Size(960, 469)
        Me.CrystalReportViewer1.TabIndex = 1
        Me.CrystalReportViewer1.ToolPanelView = CrystalDecisions.Windows.Forms.ToolPanelViewType.None
        '
        'frmRptOpenQU
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(960, 494)
        Me.Controls.Add(Me.CrystalReportViewer1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRptOpenQU"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Open Quotes"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRedo As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Private WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents tsbExport As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmExport_PDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExport_Excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmExport_Word As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbEmail As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsmEmail_PDF As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEmail_Excel As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmEmail_Word As System.Windows.Forms.ToolStripMenuItem
End Class
