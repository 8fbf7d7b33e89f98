<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvPricelists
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnSave = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblPricelist = New System.Windows.Forms.Label()
        Me.txtPricelist = New System.Windows.Forms.TextBox()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.txtDesc = New System.Windows.Forms.TextBox()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.chkShowZero = New System.Windows.Forms.CheckBox()
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader()
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader()
        Me.lvwPricelists = New System.Windows.Forms.ListView()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnSave, Me.ToolStripSeparator1, Me.btnDelete, Me.ToolStripSeparator2, Me.btnHome})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(560, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Text = "New"
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'btnSave
        '
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Text = "Save"
        Me.btnSave.Image = My.Resources.Resources.Save
        Me.btnSave.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'btnDelete
        '
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Delete"
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        '
        'btnHome
        '
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Text = "Home"
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.lblPricelist)
        Me.pnlHeader.Controls.Add(Me.txtPricelist)
        Me.pnlHeader.Controls.Add(Me.lblDesc)
        Me.pnlHeader.Controls.Add(Me.txtDesc)
        Me.pnlHeader.Controls.Add(Me.chkInactive)
        Me.pnlHeader.Controls.Add(Me.chkShowZero)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 25)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(560, 85)
        Me.pnlHeader.TabIndex = 1
        '
        'lblPricelist
        '
        Me.lblPricelist.AutoSize = True
        Me.lblPricelist.Text = "Price List:"
        Me.lblPricelist.Location = New System.Drawing.Point(12, 12)
        Me.lblPricelist.Name = "lblPricelist"
        '
        'txtPricelist
        '
        Me.txtPricelist.MaxLength = 20
        Me.txtPricelist.Location = New System.Drawing.Point(100, 9)
        Me.txtPricelist.Name = "txtPricelist"
        Me.txtPricelist.Size = New System.Drawing.Size(150, 21)
        Me.txtPricelist.TabIndex = 0
        '
        'lblDesc
        '
        Me.lblDesc.AutoSize = True
        Me.lblDesc.Text = "Description:"
        Me.lblDesc.Location = New System.Drawing.Point(12, 39)
        Me.lblDesc.Name = "lblDesc"
        '
        'txtDesc
        '
        Me.txtDesc.MaxLength = 255
        Me.txtDesc.Location = New System.Drawing.Point(100, 36)
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(300, 21)
        Me.txtDesc.TabIndex = 1
        '
        'chkInactive
        '
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.Location = New System.Drawing.Point(100, 62)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(120, 20)
        Me.chkInactive.TabIndex = 2
        '
        'chkShowZero
        '
        Me.chkShowZero.Text = "Show zero selling prices"
        Me.chkShowZero.Location = New System.Drawing.Point(230, 62)
        Me.chkShowZero.Name = "chkShowZero"
        Me.chkShowZero.Size = New System.Drawing.Size(200, 20)
        Me.chkShowZero.TabIndex = 3
        '
        'lvwPricelists
        '
        Me.lvwPricelists.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwPricelists.FullRowSelect = True
        Me.lvwPricelists.HideSelection = False
        Me.lvwPricelists.MultiSelect = False
        Me.lvwPricelists.UseCompatibleStateImageBehavior = False
        Me.lvwPricelists.View = System.Windows.Forms.View.Details
        Me.lvwPricelists.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwPricelists.Name = "lvwPricelists"
        Me.lvwPricelists.TabIndex = 2
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Price List"
        Me.ColumnHeader1.Width = 140
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 240
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Inactive"
        Me.ColumnHeader3.Width = 70
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Show Zero"
        Me.ColumnHeader4.Width = 70
        '
        'stsCompany
        '
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslCoName})
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.TabIndex = 3
        '
        'tslCoName
        '
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Spring = True
        Me.tslCoName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmInvPricelists
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(560, 420)
        Me.Controls.Add(Me.lvwPricelists)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Name = "frmInvPricelists"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Price Lists"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnSave As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblPricelist As System.Windows.Forms.Label
    Friend WithEvents txtPricelist As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents chkShowZero As System.Windows.Forms.CheckBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwPricelists As System.Windows.Forms.ListView
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel

End Class
