<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomersImportDelLoc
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnGetData = New System.Windows.Forms.ToolStripButton
        Me.btnExport = New System.Windows.Forms.ToolStripButton
        Me.btnLoadFile = New System.Windows.Forms.ToolStripButton
        Me.btnImport = New System.Windows.Forms.ToolStripButton
        Me.flxDelLoc = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.ofdExcel = New System.Windows.Forms.OpenFileDialog
        Me.sfdExcel = New System.Windows.Forms.SaveFileDialog
        Me.ToolStrip1.SuspendLayout()
        CType(Me.flxDelLoc, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnGetData, Me.btnExport, Me.btnLoadFile, Me.btnImport})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(760, 25)
        Me.ToolStrip1.TabIndex = 0
        Me.btnGetData.Name = "btnGetData"
        Me.btnGetData.Text = "Get Data"
        Me.btnExport.Name = "btnExport"
        Me.btnExport.Text = "Export to Excel"
        Me.btnLoadFile.Name = "btnLoadFile"
        Me.btnLoadFile.Text = "Load from Excel"
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Text = "Import"
        '
        'flxDelLoc
        '
        Me.flxDelLoc.AllowEditing = True
        Me.flxDelLoc.ColumnInfo = "7,0,0,0,0,95,Columns:0{Name:""strCustName"";Caption:""Customer"";Width:160;}" & vbTab & "1{Name:""strLocName"";Caption:""Location"";Width:120;}" & vbTab & "2{Name:""strStreet1"";Caption:""Street 1"";Width:140;}" & vbTab & "3{Name:""strStreet2"";Caption:""Street 2"";Width:140;}" & vbTab & "4{Name:""strCity"";Caption:""City"";}" & vbTab & "5{Name:""strProvince"";Caption:""Province"";}" & vbTab & "6{Name:""strPostal"";Caption:""Postal Code"";}" & vbTab
        Me.flxDelLoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxDelLoc.Location = New System.Drawing.Point(0, 25)
        Me.flxDelLoc.Name = "flxDelLoc"
        Me.flxDelLoc.Rows.Count = 1
        Me.flxDelLoc.Size = New System.Drawing.Size(760, 405)
        Me.flxDelLoc.TabIndex = 1
        '
        'ofdExcel / sfdExcel
        '
        Me.ofdExcel.Filter = "Excel files|*.xls;*.xlsx"
        Me.sfdExcel.Filter = "Excel files|*.xls"
        '
        'frmCustomersImportDelLoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 430)
        Me.Controls.Add(Me.flxDelLoc)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "frmCustomersImportDelLoc"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Customer Delivery Locations"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.flxDelLoc, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnGetData As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnExport As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLoadFile As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton
    Friend WithEvents flxDelLoc As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents ofdExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents sfdExcel As System.Windows.Forms.SaveFileDialog

End Class
