<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccounts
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
        Me.lvwAccounts = New System.Windows.Forms.ListView()
        Me.clhAccount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhDesc = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhClass = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhBalance = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.btnInactive = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'lvwAccounts
        '
        Me.lvwAccounts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhAccount, Me.clhDesc, Me.clhClass, Me.clhBalance})
        Me.lvwAccounts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAccounts.FullRowSelect = True
        Me.lvwAccounts.HideSelection = False
        Me.lvwAccounts.Location = New System.Drawing.Point(0, 25)
        Me.lvwAccounts.MultiSelect = False
        Me.lvwAccounts.Name = "lvwAccounts"
        Me.lvwAccounts.Size = New System.Drawing.Size(584, 414)
        Me.lvwAccounts.TabIndex = 1
        Me.lvwAccounts.UseCompatibleStateImageBehavior = False
        Me.lvwAccounts.View = System.Windows.Forms.View.Details
        '
        'clhAccount
        '
        Me.clhAccount.Text = "Account"
        Me.clhAccount.Width = 80
        '
        'clhDesc
        '
        Me.clhDesc.Text = "Description"
        Me.clhDesc.Width = 220
        '
        'clhClass
        '
        Me.clhClass.Text = "Class"
        Me.clhClass.Width = 160
        '
        'clhBalance
        '
        Me.clhBalance.Text = "Balance"
        Me.clhBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhBalance.Width = 100
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnEdit, Me.btnDelete, Me.btnInactive, Me.btnHome})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(584, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.Image = My.Resources.Resources.Edit_Pen
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Text = "Edit"
        '
        'btnDelete
        '
        Me.btnDelete.Image = My.Resources.Resources.Delete
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Delete"
        '
        'btnInactive
        '
        Me.btnInactive.CheckOnClick = True
        Me.btnInactive.Name = "btnInactive"
        Me.btnInactive.Text = "Show Inactive"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'stsCompany
        '
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 439)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(584, 22)
        Me.stsCompany.TabIndex = 2
        '
        'tslCoName
        '
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Spring = True
        Me.tslCoName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmAccounts
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 461)
        Me.Controls.Add(Me.lvwAccounts)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Name = "frmAccounts"
        Me.Text = "Chart of Accounts"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lvwAccounts As System.Windows.Forms.ListView
    Friend WithEvents clhAccount As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhDesc As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhClass As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhBalance As System.Windows.Forms.ColumnHeader
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnInactive As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel

End Class
