<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvCountPDT
    Inherits frmInvCount

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.lblFile = New System.Windows.Forms.ToolStripLabel()
        Me.cboFile = New System.Windows.Forms.ToolStripComboBox()
        Me.btnImport = New System.Windows.Forms.ToolStripButton()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator2, Me.lblFile, Me.cboFile, Me.btnImport})
        '
        'lblFile
        '
        Me.lblFile.Name = "lblFile"
        Me.lblFile.Text = "Terminal File:"
        '
        'cboFile
        '
        Me.cboFile.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFile.Name = "cboFile"
        Me.cboFile.Size = New System.Drawing.Size(160, 25)
        '
        'btnImport
        '
        Me.btnImport.Image = My.Resources.Resources.Import
        Me.btnImport.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnImport.Name = "btnImport"
        Me.btnImport.Text = "Import"
        '
        'frmInvCountPDT
        '
        Me.Name = "frmInvCountPDT"
        Me.Text = "Stock Count (Portable Data Terminal)"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblFile As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboFile As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnImport As System.Windows.Forms.ToolStripButton

End Class
