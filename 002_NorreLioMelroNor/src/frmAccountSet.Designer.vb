<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.optInventory = New System.Windows.Forms.RadioButton
        Me.optService = New System.Windows.Forms.RadioButton
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdFind3 = New System.Windows.Forms.Button
        Me.txtDescEXP = New System.Windows.Forms.TextBox
        Me.txtAcctEXP = New System.Windows.Forms.TextBox
        Me.cmdFind2 = New System.Windows.Forms.Button
        Me.txtDescREV = New System.Windows.Forms.TextBox
        Me.txtAcctREV = New System.Windows.Forms.TextBox
        Me.cmdFind1 = New System.Windows.Forms.Button
        Me.txtDescASST = New System.Windows.Forms.TextBox
        Me.txtAcctASST = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cmdFind4 = New System.Windows.Forms.Button
        Me.txtDescVAR = New System.Windows.Forms.TextBox
        Me.txtAcctVAR = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(301, 263)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'optInventory
        '
        Me.optInventory.AutoSize = True
        Me.optInventory.Checked = True
        Me.optInventory.Location = New System.Drawing.Point(87, 68)
        Me.optInventory.Name = "optInventory"
        Me.optInventory.Size = New System.Drawing.Size(73, 17)
        Me.optInventory.TabIndex = 2
        Me.optInventory.TabStop = True
        Me.optInventory.Text = "Inventory"
        Me.optInventory.UseVisualStyleBackColor = True
        '
        'optService
        '
        Me.optService.AutoSize = True
        Me.optService.Location = New System.Drawing.Point(162, 68)
        Me.optService.Name = "optService"
        Me.optService.Size = New System.Drawing.Size(148, 17)
        Me.optService.TabIndex = 3
        Me.optService.Text = "Service / General Ledger"
        Me.optService.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 18)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(37, 13)
        Me.Label19.TabIndex = 7
        Me.Label19.Text = "Code:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(87, 15)
        Me.txtName.MaxLength = 10
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(93, 22)
        Me.txtName.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 54)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(54, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Revenue:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 80)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Expense (COGS):"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 29)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Asset:"
        '
        'cmdFind3
        '
        Me.cmdFind3.Image = CType(resources.GetObject("cmdFind3.Image"), System.Drawing.Image)
        Me.cmdFind3.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind3.Location = New System.Drawing.Point(367, 77)
        Me.cmdFind3.Name = "cmdFind3"
        Me.cmdFind3.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind3.TabIndex = 2
        Me.cmdFind3.UseVisualStyleBackColor = True
        '
        'txtDescEXP
        '
        Me.txtDescEXP.Location = New System.Drawing.Point(187, 77)
        Me.txtDescEXP.Name = "txtDescEXP"
        Me.txtDescEXP.ReadOnly = True
        Me.txtDescEXP.Size = New System.Drawing.Size(170, 22)
        Me.txtDescEXP.TabIndex = 14
        Me.txtDescEXP.TabStop = False
        '
        'txtAcctEXP
        '
        Me.txtAcctEXP.Location = New System.Drawing.Point(115, 77)
        Me.txtAcctEXP.Name = "txtAcctEXP"
        Me.txtAcctEXP.ReadOnly = True
        Me.txtAcctEXP.Size = New System.Drawing.Size(66, 22)
        Me.txtAcctEXP.TabIndex = 10
        Me.txtAcctEXP.TabStop = False
        '
        'cmdFind2
        '
        Me.cmdFind2.Image = CType(resources.GetObject("cmdFind2.Image"), System.Drawing.Image)
        Me.cmdFind2.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind2.Location = New System.Drawing.Point(367, 51)
        Me.cmdFind2.Name = "cmdFind2"
        Me.cmdFind2.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind2.TabIndex = 1
        Me.cmdFind2.UseVisualStyleBackColor = True
        '
        'txtDescREV
        '
        Me.txtDescREV.Location = New System.Drawing.Point(187, 51)
        Me.txtDescREV.Name = "txtDescREV"
        Me.txtDescREV.ReadOnly = True
        Me.txtDescREV.Size = New System.Drawing.Size(170, 22)
        Me.txtDescREV.TabIndex = 13
        Me.txtDescREV.TabStop = False
        '
        'txtAcctREV
        '
        Me.txtAcctREV.Location = New System.Drawing.Point(115, 51)
        Me.txtAcctREV.Name = "txtAcctREV"
        Me.txtAcctREV.ReadOnly = True
        Me.txtAcctREV.Size = New System.Drawing.Size(66, 22)
        Me.txtAcctREV.TabIndex = 9
        Me.txtAcctREV.TabStop = False
        '
        'cmdFind1
        '
        Me.cmdFind1.Image = CType(resources.GetObject("cmdFind1.Image"), System.Drawing.Image)
        Me.cmdFind1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind1.Location = New System.Drawing.Point(367, 25)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind1.TabIndex = 0
        Me.cmdFind1.UseVisualStyleBackColor = True
        '
        'txtDescASST
        '
        Me.txtDescASST.Location = New System.Drawing.Point(187, 25)
        Me.txtDescASST.Name = "txtDescASST"
        Me.txtDescASST.ReadOnly = True
        Me.txtDescASST.Size = New System.Drawing.Size(170, 22)
        Me.txtDescASST.TabIndex = 12
        Me.txtDescASST.TabStop = False
        '
        'txtAcctASST
        '
        Me.txtAcctASST.Location = New System.Drawing.Point(115, 25)
        Me.txtAcctASST.Name = "txtAcctASST"
        Me.txtAcctASST.ReadOnly = True
        Me.txtAcctASST.Size = New System.Drawing.Size(66, 22)
        Me.txtAcctASST.TabIndex = 8
        Me.txtAcctASST.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Variance:"
        '
        'cmdFind4
        '
        Me.cmdFind4.Image = CType(resources.GetObject("cmdFind4.Image"), System.Drawing.Image)
        Me.cmdFind4.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFind4.Location = New System.Drawing.Point(367, 103)
        Me.cmdFind4.Name = "cmdFind4"
        Me.cmdFind4.Size = New System.Drawing.Size(39, 20)
        Me.cmdFind4.TabIndex = 3
        Me.cmdFind4.UseVisualStyleBackColor = True
        '
        'txtDescVAR
        '
        Me.txtDescVAR.Location = New System.Drawing.Point(187, 103)
        Me.txtDescVAR.Name = "txtDescVAR"
        Me.txtDescVAR.ReadOnly = True
        Me.txtDescVAR.Size = New System.Drawing.Size(170, 22)
        Me.txtDescVAR.TabIndex = 15
        Me.txtDescVAR.TabStop = False
        '
        'txtAcctVAR
        '
        Me.txtAcctVAR.Location = New System.Drawing.Point(115, 103)
        Me.txtAcctVAR.Name = "txtAcctVAR"
        Me.txtAcctVAR.ReadOnly = True
        Me.txtAcctVAR.Size = New System.Drawing.Size(66, 22)
        Me.txtAcctVAR.TabIndex = 11
        Me.txtAcctVAR.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 44)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 13)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Description:"
        '
        'txtDesc
        '
        Me.txtDesc.Location = New System.Drawing.Point(87, 41)
        Me.txtDesc.MaxLength = 100
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.Size = New System.Drawing.Size(256, 22)
        Me.txtDesc.TabIndex = 1
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(15, 256)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 5
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 70)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(33, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Type:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtAcctASST)
        Me.GroupBox1.Controls.Add(Me.txtDescASST)
        Me.GroupBox1.Controls.Add(Me.cmdFind1)
        Me.GroupBox1.Controls.Add(Me.txtAcctREV)
        Me.GroupBox1.Controls.Add(Me.txtDescREV)
        Me.GroupBox1.Controls.Add(Me.cmdFind2)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtAcctEXP)
        Me.GroupBox1.Controls.Add(Me.cmdFind4)
        Me.GroupBox1.Controls.Add(Me.txtDescEXP)
        Me.GroupBox1.Controls.Add(Me.txtDescVAR)
        Me.GroupBox1.Controls.Add(Me.cmdFind3)
        Me.GroupBox1.Controls.Add(Me.txtAcctVAR)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(15, 105)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(429, 145)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Linked Accounts"
        '
        'frmAccountSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(459, 304)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.optService)
        Me.Controls.Add(Me.optInventory)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.txtDesc)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Account Set"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents optInventory As System.Windows.Forms.RadioButton
    Friend WithEvents optService As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmdFind3 As System.Windows.Forms.Button
    Friend WithEvents txtDescEXP As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctEXP As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind2 As System.Windows.Forms.Button
    Friend WithEvents txtDescREV As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctREV As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind1 As System.Windows.Forms.Button
    Friend WithEvents txtDescASST As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctASST As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdFind4 As System.Windows.Forms.Button
    Friend WithEvents txtDescVAR As System.Windows.Forms.TextBox
    Friend WithEvents txtAcctVAR As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
End Class
