<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportSimply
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportSimply))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.UiGroupBox1 = New System.Windows.Forms.GroupBox()
        Me.cmdCoLookup = New System.Windows.Forms.Button()
        Me.txtCoLoc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ofdSimplyCo = New System.Windows.Forms.OpenFileDialog()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkPricelists = New System.Windows.Forms.CheckBox()
        Me.chkTaxCodes = New System.Windows.Forms.CheckBox()
        Me.chkAccountSets = New System.Windows.Forms.CheckBox()
        Me.chkInventory = New System.Windows.Forms.CheckBox()
        Me.chkVendors = New System.Windows.Forms.CheckBox()
        Me.chkCustomers = New System.Windows.Forms.CheckBox()
        Me.chkGL = New System.Windows.Forms.CheckBox()
        Me.gbxAccountSets = New System.Windows.Forms.GroupBox()
        Me.chkLinkSets = New System.Windows.Forms.CheckBox()
        Me.cboCategory = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboAcctSetServ = New System.Windows.Forms.ComboBox()
        Me.cboAcctSetInv = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.UiGroupBox1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.gbxAccountSets.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(399, 309)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 3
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
        'UiGroupBox1
        '
        Me.UiGroupBox1.Controls.Add(Me.cmdCoLookup)
        Me.UiGroupBox1.Controls.Add(Me.txtCoLoc)
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(530, 68)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.TabStop = False
        Me.UiGroupBox1.Text = "Simply Company"
        '
        'cmdCoLookup
        '
        Me.cmdCoLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdCoLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCoLookup.Location = New System.Drawing.Point(454, 26)
        Me.cmdCoLookup.Name = "cmdCoLookup"
        Me.cmdCoLookup.Size = New System.Drawing.Size(35, 21)
        Me.cmdCoLookup.TabIndex = 0
        Me.cmdCoLookup.UseVisualStyleBackColor = True
        '
        'txtCoLoc
        '
        Me.txtCoLoc.Location = New System.Drawing.Point(80, 27)
        Me.txtCoLoc.Name = "txtCoLoc"
        Me.txtCoLoc.ReadOnly = True
        Me.txtCoLoc.Size = New System.Drawing.Size(368, 22)
        Me.txtCoLoc.TabIndex = 1
        Me.txtCoLoc.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Location:"
        '
        'ofdSimplyCo
        '
        Me.ofdSimplyCo.DefaultExt = "sdb"
        Me.ofdSimplyCo.Filter = "Simply Accounting Databases|*.sdb"
        Me.ofdSimplyCo.Title = "Select Simply Company to Import..."
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkPricelists)
        Me.GroupBox1.Controls.Add(Me.chkTaxCodes)
        Me.GroupBox1.Controls.Add(Me.chkAccountSets)
        Me.GroupBox1.Controls.Add(Me.chkInventory)
        Me.GroupBox1.Controls.Add(Me.chkVendors)
        Me.GroupBox1.Controls.Add(Me.chkCustomers)
        Me.GroupBox1.Controls.Add(Me.chkGL)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 86)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(240, 192)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Items to Import"
        '
        'chkPricelists
        '
        Me.chkPricelists.AutoSize = True
        Me.chkPricelists.Location = New System.Drawing.Point(26, 88)
        Me.chkPricelists.Name = "chkPricelists"
        Me.chkPricelists.Size = New System.Drawing.Size(70, 17)
        Me.chkPricelists.TabIndex = 3
        Me.chkPricelists.Text = "Pricelists"
        Me.chkPricelists.UseVisualStyleBackColor = True
        '
        'chkTaxCodes
        '
        Me.chkTaxCodes.AutoSize = True
        Me.chkTaxCodes.Location = New System.Drawing.Point(26, 65)
        Me.chkTaxCodes.Name = "chkTaxCodes"
        Me.chkTaxCodes.Size = New System.Drawing.Size(77, 17)
        Me.chkTaxCodes.TabIndex = 2
        Me.chkTaxCodes.Text = "Tax Codes"
        Me.chkTaxCodes.UseVisualStyleBackColor = True
        '
        'chkAccountSets
        '
        Me.chkAccountSets.AutoSize = True
        Me.chkAccountSets.Location = New System.Drawing.Point(44, 42)
        Me.chkAccountSets.Name = "chkAccountSets"
        Me.chkAccountSets.Size = New System.Drawing.Size(128, 17)
        Me.chkAccountSets.TabIndex = 1
        Me.chkAccountSets.Text = "Create Account Sets"
        Me.chkAccountSets.UseVisualStyleBackColor = True
        '
        'chkInventory
        '
        Me.chkInventory.AutoSize = True
        Me.chkInventory.Location = New System.Drawing.Point(26, 157)
        Me.chkInventory.Name = "chkInventory"
        Me.chkInventory.Size = New System.Drawing.Size(104, 17)
        Me.chkInventory.TabIndex = 6
        Me.chkInventory.Text = "Inventory Items"
        Me.chkInventory.UseVisualStyleBackColor = True
        '
        'chkVendors
        '
        Me.chkVendors.AutoSize = True
        Me.chkVendors.Location = New System.Drawing.Point(26, 134)
        Me.chkVendors.Name = "chkVendors"
        Me.chkVendors.Size = New System.Drawing.Size(69, 17)
        Me.chkVendors.TabIndex = 5
        Me.chkVendors.Text = "Vendors"
        Me.chkVendors.UseVisualStyleBackColor = True
        '
        'chkCustomers
        '
        Me.chkCustomers.AutoSize = True
        Me.chkCustomers.Checked = True
        Me.chkCustomers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCustomers.Location = New System.Drawing.Point(26, 111)
        Me.chkCustomers.Name = "chkCustomers"
        Me.chkCustomers.Size = New System.Drawing.Size(80, 17)
        Me.chkCustomers.TabIndex = 4
        Me.chkCustomers.Text = "Customers"
        Me.chkCustomers.UseVisualStyleBackColor = True
        '
        'chkGL
        '
        Me.chkGL.AutoSize = True
        Me.chkGL.Location = New System.Drawing.Point(26, 19)
        Me.chkGL.Name = "chkGL"
        Me.chkGL.Size = New System.Drawing.Size(89, 17)
        Me.chkGL.TabIndex = 0
        Me.chkGL.Text = "GL Accounts"
        Me.chkGL.UseVisualStyleBackColor = True
        '
        'gbxAccountSets
        '
        Me.gbxAccountSets.Controls.Add(Me.chkLinkSets)
        Me.gbxAccountSets.Controls.Add(Me.cboCategory)
        Me.gbxAccountSets.Controls.Add(Me.Label4)
        Me.gbxAccountSets.Controls.Add(Me.Label3)
        Me.gbxAccountSets.Controls.Add(Me.Label2)
        Me.gbxAccountSets.Controls.Add(Me.cboAcctSetServ)
        Me.gbxAccountSets.Controls.Add(Me.cboAcctSetInv)
        Me.gbxAccountSets.Location = New System.Drawing.Point(258, 86)
        Me.gbxAccountSets.Name = "gbxAccountSets"
        Me.gbxAccountSets.Size = New System.Drawing.Size(284, 192)
        Me.gbxAccountSets.TabIndex = 2
        Me.gbxAccountSets.TabStop = False
        Me.gbxAccountSets.Text = "Inventory / Services Account Sets && Categories"
        '
        'chkLinkSets
        '
        Me.chkLinkSets.AutoSize = True
        Me.chkLinkSets.Location = New System.Drawing.Point(74, 111)
        Me.chkLinkSets.Name = "chkLinkSets"
        Me.chkLinkSets.Size = New System.Drawing.Size(188, 17)
        Me.chkLinkSets.TabIndex = 3
        Me.chkLinkSets.Text = "Attempt to Link to Account Sets"
        Me.chkLinkSets.UseVisualStyleBackColor = True
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(74, 82)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(194, 21)
        Me.cboCategory.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(10, 85)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Category:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(10, 58)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Services:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 31)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Inventory:"
        '
        'cboAcctSetServ
        '
        Me.cboAcctSetServ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAcctSetServ.FormattingEnabled = True
        Me.cboAcctSetServ.Location = New System.Drawing.Point(74, 55)
        Me.cboAcctSetServ.Name = "cboAcctSetServ"
        Me.cboAcctSetServ.Size = New System.Drawing.Size(194, 21)
        Me.cboAcctSetServ.TabIndex = 1
        '
        'cboAcctSetInv
        '
        Me.cboAcctSetInv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAcctSetInv.FormattingEnabled = True
        Me.cboAcctSetInv.Location = New System.Drawing.Point(74, 28)
        Me.cboAcctSetInv.Name = "cboAcctSetInv"
        Me.cboAcctSetInv.Size = New System.Drawing.Size(194, 21)
        Me.cboAcctSetInv.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 281)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(533, 22)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Once import is complete, check your tax codes and set customers and vendors to def" & _
    "ault."
        '
        'frmImportSimply
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(557, 350)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.gbxAccountSets)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportSimply"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import From ACCPAC Simply Accounting"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbxAccountSets.ResumeLayout(False)
        Me.gbxAccountSets.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents UiGroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCoLookup As System.Windows.Forms.Button
    Friend WithEvents txtCoLoc As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ofdSimplyCo As System.Windows.Forms.OpenFileDialog
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkInventory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVendors As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustomers As System.Windows.Forms.CheckBox
    Friend WithEvents chkGL As System.Windows.Forms.CheckBox
    Friend WithEvents gbxAccountSets As System.Windows.Forms.GroupBox
    Friend WithEvents cboAcctSetServ As System.Windows.Forms.ComboBox
    Friend WithEvents cboAcctSetInv As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chkAccountSets As System.Windows.Forms.CheckBox
    Friend WithEvents chkLinkSets As System.Windows.Forms.CheckBox
    Friend WithEvents chkTaxCodes As System.Windows.Forms.CheckBox
    Friend WithEvents chkPricelists As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label

End Class
