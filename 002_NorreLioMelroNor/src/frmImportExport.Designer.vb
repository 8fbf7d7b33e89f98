<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportExport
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
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.btnGetData = New System.Windows.Forms.ToolStripButton()
        Me.btnExport = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnLoadFile = New System.Windows.Forms.ToolStripButton()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.sfdExcel = New System.Windows.Forms.SaveFileDialog()
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog()
        Me.flxImportExport = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'stsCompany
        '
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.TabIndex = 0
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Image = My.Resources.Resources.Bank_Branch
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.TabIndex = 1
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnHome, Me.btnGetData, Me.btnExport, Me.ToolStripSeparator1, Me.btnLoadFile, Me.btnImport})
        '
        'btnHome
        '
        Me.btnHome.Name = "btnHome"
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'btnGetData
        '
        Me.btnGetData.Name = "btnGetData"
        Me.btnGetData.Image = My.Resources.Resources.Refresh
        Me.btnGetData.Text = "Get Data"
        Me.btnGetData.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'btnExport
        '
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Image = My.Resources.Resources.Export
        Me.btnExport.Text = "Export"
        Me.btnExport.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'btnLoadFile
        '
        Me.btnLoadFile.Name = "btnLoadFile"
        Me.btnLoadFile.Image = My.Resources.Resources.Excel_icon
        Me.btnLoadFile.Text = "Load File"
        Me.btnLoadFile.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'btnImport
        '
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Image = My.Resources.Resources.Import
        Me.btnImport.Text = "Import"
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Location = New System.Drawing.Point(0, 25)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(792, 40)
        Me.Panel1.TabIndex = 2
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(9, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(770, 32)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = ""
        '
        'sfdExcel
        '
        Me.sfdExcel.Filter = "Excel|*.xls"
        '
        'ofdExcel
        '
        Me.ofdExcel.Filter = "Excel|*.xls;*.xlsx"
        '
        'flxImportExport
        '
        Me.flxImportExport.Name = "flxImportExport"
        Me.flxImportExport.TabIndex = 3
        Me.flxImportExport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxImportExport.Rows.Count = 1
        Me.flxImportExport.Cols.Count = 1
        Me.flxImportExport.Cols.Fixed = 1
        '
        'frmImportExport
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(792, 473)
        Me.Controls.Add(Me.flxImportExport)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "frmImportExport"
        Me.Text = "Import & Export"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnGetData As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnLoadFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents sfdExcel As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ofdExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents flxImportExport As C1.Win.C1FlexGrid.C1FlexGrid
End Class
