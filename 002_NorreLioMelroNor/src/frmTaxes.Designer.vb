<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxes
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaxes))
        Me.tabTaxes = New System.Windows.Forms.TabControl
        Me.tpgDefinition = New System.Windows.Forms.TabPage
        Me.lvwDefinition = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.tpgCodes = New System.Windows.Forms.TabPage
        Me.lvwCodes = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnNew = New System.Windows.Forms.ToolStripButton
        Me.btnEdit = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.btnDelete = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.btnCustomerDefault = New System.Windows.Forms.ToolStripButton
        Me.btnVendorDefault = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.btnUpdate = New System.Windows.Forms.ToolStripButton
        Me.tabTaxes.SuspendLayout()
        Me.tpgDefinition.SuspendLayout()
        Me.tpgCodes.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'tabTaxes
        '
        Me.tabTaxes.Controls.Add(Me.tpgDefinition)
        Me.tabTaxes.Controls.Add(Me.tpgCodes)
        Me.tabTaxes.Location = New System.Drawing.Point(8, 41)
        Me.tabTaxes.Name = "tabTaxes"
        Me.tabTaxes.Padding = New System.Drawing.Point(53, 3)
        Me.tabTaxes.SelectedIndex = 0
        Me.tabTaxes.Size = New System.Drawing.Size(724, 259)
        Me.tabTaxes.TabIndex = 11
        '
        'tpgDefinition
        '
        Me.tpgDefinition.Controls.Add(Me.lvwDefinition)
        Me.tpgDefinition.Location = New System.Drawing.Point(4, 22)
        Me.tpgDefinition.Name = "tpgDefinition"
        Me.tpgDefinition.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDefinition.Size = New System.Drawing.Size(716, 233)
        Me.tpgDefinition.TabIndex = 0
        Me.tpgDefinition.Text = "Tax Definition"
        Me.tpgDefinition.UseVisualStyleBackColor = True
        '
        'lvwDefinition
        '
        Me.lvwDefinition.BackColor = System.Drawing.Color.White
        Me.lvwDefinition.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwDefinition.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwDefinition.FullRowSelect = True
        Me.lvwDefinition.HideSelection = False
        Me.lvwDefinition.Location = New System.Drawing.Point(3, 3)
        Me.lvwDefinition.MultiSelect = False
        Me.lvwDefinition.Name = "lvwDefinition"
        Me.lvwDefinition.ShowGroups = False
        Me.lvwDefinition.Size = New System.Drawing.Size(710, 227)
        Me.lvwDefinition.TabIndex = 1
        Me.lvwDefinition.UseCompatibleStateImageBehavior = False
        Me.lvwDefinition.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Tax Name"
        Me.ColumnHeader1.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Purchases Control Account"
        Me.ColumnHeader2.Width = 250
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Sales Control Account"
        Me.ColumnHeader3.Width = 250
        '
        'tpgCodes
        '
        Me.tpgCodes.Controls.Add(Me.lvwCodes)
        Me.tpgCodes.Location = New System.Drawing.Point(4, 22)
        Me.tpgCodes.Name = "tpgCodes"
        Me.tpgCodes.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgCodes.Size = New System.Drawing.Size(716, 233)
        Me.tpgCodes.TabIndex = 1
        Me.tpgCodes.Text = "Tax Codes"
        Me.tpgCodes.UseVisualStyleBackColor = True
        '
        'lvwCodes
        '
        Me.lvwCodes.BackColor = System.Drawing.Color.White
        Me.lvwCodes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.lvwCodes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCodes.FullRowSelect = True
        Me.lvwCodes.HideSelection = False
        Me.lvwCodes.Location = New System.Drawing.Point(3, 3)
        Me.lvwCodes.MultiSelect = False
        Me.lvwCodes.Name = "lvwCodes"
        Me.lvwCodes.ShowGroups = False
        Me.lvwCodes.Size = New System.Drawing.Size(710, 227)
        Me.lvwCodes.TabIndex = 2
        Me.lvwCodes.UseCompatibleStateImageBehavior = False
        Me.lvwCodes.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Code"
        Me.ColumnHeader4.Width = 40
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Description"
        Me.ColumnHeader5.Width = 160
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Journals Allowed In"
        Me.ColumnHeader6.Width = 120
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Vendor Default"
        Me.ColumnHeader7.Width = 90
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Customer Default"
        Me.ColumnHeader8.Width = 90
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Pmt Journal Default"
        Me.ColumnHeader9.Width = 90
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Rec Journal Default"
        Me.ColumnHeader10.Width = 90
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.ToolStripSeparator1, Me.btnDelete, Me.ToolStripSeparator3, Me.btnUpdate, Me.ToolStripSeparator2, Me.btnCustomerDefault, Me.btnVendorDefault})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(740, 25)
        Me.ToolStrip1.TabIndex = 12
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
        'btnEdit
        '
        Me.btnEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnEdit.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(47, 22)
        Me.btnEdit.Text = "Edit"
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
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 25)
        Me.ToolStripSeparator2.Visible = False
        '
        'btnCustomerDefault
        '
        Me.btnCustomerDefault.Image = CType(resources.GetObject("btnCustomerDefault.Image"), System.Drawing.Image)
        Me.btnCustomerDefault.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnCustomerDefault.Name = "btnCustomerDefault"
        Me.btnCustomerDefault.Size = New System.Drawing.Size(84, 22)
        Me.btnCustomerDefault.Text = "Set Default"
        Me.btnCustomerDefault.ToolTipText = "Set All Customers to Default Tax Code"
        Me.btnCustomerDefault.Visible = False
        '
        'btnVendorDefault
        '
        Me.btnVendorDefault.Image = CType(resources.GetObject("btnVendorDefault.Image"), System.Drawing.Image)
        Me.btnVendorDefault.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVendorDefault.Name = "btnVendorDefault"
        Me.btnVendorDefault.Size = New System.Drawing.Size(84, 22)
        Me.btnVendorDefault.Text = "Set Default"
        Me.btnVendorDefault.ToolTipText = "Set All Vendors Default Tax Code"
        Me.btnVendorDefault.Visible = False
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(6, 25)
        '
        'btnUpdate
        '
        Me.btnUpdate.Image = My.Resources.Resources.Save
        Me.btnUpdate.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnUpdate.Name = "btnUpdate"
        Me.btnUpdate.Size = New System.Drawing.Size(102, 22)
        Me.btnUpdate.Text = "Global Update"
        '
        'frmTaxes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(740, 309)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.tabTaxes)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaxes"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sales Taxes / VAT"
        Me.tabTaxes.ResumeLayout(False)
        Me.tpgDefinition.ResumeLayout(False)
        Me.tpgCodes.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents tabTaxes As System.Windows.Forms.TabControl
    Friend WithEvents tpgDefinition As System.Windows.Forms.TabPage
    Friend WithEvents tpgCodes As System.Windows.Forms.TabPage
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents lvwDefinition As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwCodes As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents btnCustomerDefault As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnVendorDefault As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnUpdate As System.Windows.Forms.ToolStripButton
End Class
