<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportPastel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportPastel))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chkSalesPersons = New System.Windows.Forms.CheckBox()
        Me.chkInventory = New System.Windows.Forms.CheckBox()
        Me.chkVendors = New System.Windows.Forms.CheckBox()
        Me.chkCustomers = New System.Windows.Forms.CheckBox()
        Me.chkGL = New System.Windows.Forms.CheckBox()
        Me.UiGroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnTest = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboConnectionTypes = New System.Windows.Forms.ComboBox()
        Me.txtUser = New System.Windows.Forms.TextBox()
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.lblPassword = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cboDataSourceName = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.gbxAccountSets = New System.Windows.Forms.GroupBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cboAcctSetServ = New System.Windows.Forms.ComboBox()
        Me.cboAcctSetInv = New System.Windows.Forms.ComboBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.UiGroupBox1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(420, 305)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 5
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkSalesPersons)
        Me.GroupBox1.Controls.Add(Me.chkInventory)
        Me.GroupBox1.Controls.Add(Me.chkVendors)
        Me.GroupBox1.Controls.Add(Me.chkCustomers)
        Me.GroupBox1.Controls.Add(Me.chkGL)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 132)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(177, 162)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Items to Import"
        '
        'chkSalesPersons
        '
        Me.chkSalesPersons.AutoSize = True
        Me.chkSalesPersons.Location = New System.Drawing.Point(26, 88)
        Me.chkSalesPersons.Name = "chkSalesPersons"
        Me.chkSalesPersons.Size = New System.Drawing.Size(95, 17)
        Me.chkSalesPersons.TabIndex = 3
        Me.chkSalesPersons.Text = "Sales Persons"
        Me.chkSalesPersons.UseVisualStyleBackColor = True
        '
        'chkInventory
        '
        Me.chkInventory.AutoSize = True
        Me.chkInventory.Location = New System.Drawing.Point(26, 65)
        Me.chkInventory.Name = "chkInventory"
        Me.chkInventory.Size = New System.Drawing.Size(104, 17)
        Me.chkInventory.TabIndex = 2
        Me.chkInventory.Text = "Inventory Items"
        Me.chkInventory.UseVisualStyleBackColor = True
        '
        'chkVendors
        '
        Me.chkVendors.AutoSize = True
        Me.chkVendors.Location = New System.Drawing.Point(26, 42)
        Me.chkVendors.Name = "chkVendors"
        Me.chkVendors.Size = New System.Drawing.Size(69, 17)
        Me.chkVendors.TabIndex = 1
        Me.chkVendors.Text = "Vendors"
        Me.chkVendors.UseVisualStyleBackColor = True
        '
        'chkCustomers
        '
        Me.chkCustomers.AutoSize = True
        Me.chkCustomers.Location = New System.Drawing.Point(26, 19)
        Me.chkCustomers.Name = "chkCustomers"
        Me.chkCustomers.Size = New System.Drawing.Size(80, 17)
        Me.chkCustomers.TabIndex = 0
        Me.chkCustomers.Text = "Customers"
        Me.chkCustomers.UseVisualStyleBackColor = True
        '
        'chkGL
        '
        Me.chkGL.AutoSize = True
        Me.chkGL.Location = New System.Drawing.Point(26, 111)
        Me.chkGL.Name = "chkGL"
        Me.chkGL.Size = New System.Drawing.Size(89, 17)
        Me.chkGL.TabIndex = 4
        Me.chkGL.Text = "GL Accounts"
        Me.chkGL.UseVisualStyleBackColor = True
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.Controls.Add(Me.btnTest)
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Controls.Add(Me.cboConnectionTypes)
        Me.UiGroupBox1.Controls.Add(Me.txtUser)
        Me.UiGroupBox1.Controls.Add(Me.txtPassword)
        Me.UiGroupBox1.Controls.Add(Me.lblUser)
        Me.UiGroupBox1.Controls.Add(Me.lblPassword)
        Me.UiGroupBox1.Controls.Add(Me.Label2)
        Me.UiGroupBox1.Controls.Add(Me.cboDataSourceName)
        Me.UiGroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(554, 114)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.TabStop = False
        Me.UiGroupBox1.Text = "Connections"
        '
        'btnTest
        '
        Me.btnTest.BackColor = System.Drawing.SystemColors.Control
        Me.btnTest.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.btnTest.Location = New System.Drawing.Point(471, 81)
        Me.btnTest.Name = "btnTest"
        Me.btnTest.Size = New System.Drawing.Size(67, 23)
        Me.btnTest.TabIndex = 4
        Me.btnTest.Text = "Test"
        Me.btnTest.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(11, 54)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Connection Types:"
        '
        'cboConnectionTypes
        '
        Me.cboConnectionTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboConnectionTypes.FormattingEnabled = True
        Me.cboConnectionTypes.Items.AddRange(New Object() {"OLEDB", "ODBC", "ADODB"})
        Me.cboConnectionTypes.Location = New System.Drawing.Point(121, 51)
        Me.cboConnectionTypes.Name = "cboConnectionTypes"
        Me.cboConnectionTypes.Size = New System.Drawing.Size(90, 21)
        Me.cboConnectionTypes.TabIndex = 1
        '
        'txtUser
        '
        Me.txtUser.Location = New System.Drawing.Point(264, 51)
        Me.txtUser.MaxLength = 30
        Me.txtUser.Name = "txtUser"
        Me.txtUser.Size = New System.Drawing.Size(96, 22)
        Me.txtUser.TabIndex = 2
        '
        'txtPassword
        '
        Me.txtPassword.Location = New System.Drawing.Point(442, 51)
        Me.txtPassword.MaxLength = 128
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(96, 22)
        Me.txtPassword.TabIndex = 3
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Location = New System.Drawing.Point(225, 54)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(33, 13)
        Me.lblUser.TabIndex = 7
        Me.lblUser.Text = "User:"
        '
        'lblPassword
        '
        Me.lblPassword.AutoSize = True
        Me.lblPassword.Location = New System.Drawing.Point(378, 54)
        Me.lblPassword.Name = "lblPassword"
        Me.lblPassword.Size = New System.Drawing.Size(59, 13)
        Me.lblPassword.TabIndex = 8
        Me.lblPassword.Text = "Password:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 27)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Data Source Name:"
        '
        'cboDataSourceName
        '
        Me.cboDataSourceName.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDataSourceName.FormattingEnabled = True
        Me.cboDataSourceName.Location = New System.Drawing.Point(121, 24)
        Me.cboDataSourceName.Name = "cboDataSourceName"
        Me.cboDataSourceName.Size = New System.Drawing.Size(193, 21)
        Me.cboDataSourceName.TabIndex = 0
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(195, 221)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(374, 73)
        Me.Label7.TabIndex = 4
        Me.Label7.Text = resources.GetString("Label7.Text")
        '
        'gbxAccountSets
        '
        Me.gbxAccountSets.Controls.Add(Me.Label3)
        Me.gbxAccountSets.Controls.Add(Me.Label8)
        Me.gbxAccountSets.Controls.Add(Me.cboAcctSetServ)
        Me.gbxAccountSets.Controls.Add(Me.cboAcctSetInv)
        Me.gbxAccountSets.Location = New System.Drawing.Point(195, 133)
        Me.gbxAccountSets.Name = "gbxAccountSets"
        Me.gbxAccountSets.Size = New System.Drawing.Size(371, 81)
        Me.gbxAccountSets.TabIndex = 2
        Me.gbxAccountSets.TabStop = False
        Me.gbxAccountSets.Text = "Inventory / Services Account Sets && Categories"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 51)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Services:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(26, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(58, 13)
        Me.Label8.TabIndex = 2
        Me.Label8.Text = "Inventory:"
        '
        'cboAcctSetServ
        '
        Me.cboAcctSetServ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAcctSetServ.FormattingEnabled = True
        Me.cboAcctSetServ.Location = New System.Drawing.Point(90, 48)
        Me.cboAcctSetServ.Name = "cboAcctSetServ"
        Me.cboAcctSetServ.Size = New System.Drawing.Size(194, 21)
        Me.cboAcctSetServ.TabIndex = 1
        '
        'cboAcctSetInv
        '
        Me.cboAcctSetInv.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAcctSetInv.FormattingEnabled = True
        Me.cboAcctSetInv.Location = New System.Drawing.Point(90, 21)
        Me.cboAcctSetInv.Name = "cboAcctSetInv"
        Me.cboAcctSetInv.Size = New System.Drawing.Size(194, 21)
        Me.cboAcctSetInv.TabIndex = 0
        '
        'frmImportPastel
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(578, 346)
        Me.Controls.Add(Me.gbxAccountSets)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportPastel"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import From Pastel Partner Accounting"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        Me.gbxAccountSets.ResumeLayout(False)
        Me.gbxAccountSets.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkSalesPersons As System.Windows.Forms.CheckBox
    Friend WithEvents chkInventory As System.Windows.Forms.CheckBox
    Friend WithEvents chkVendors As System.Windows.Forms.CheckBox
    Friend WithEvents chkCustomers As System.Windows.Forms.CheckBox
    Friend WithEvents chkGL As System.Windows.Forms.CheckBox
    Friend WithEvents UiGroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboDataSourceName As System.Windows.Forms.ComboBox
    Friend WithEvents txtUser As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents lblPassword As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboConnectionTypes As System.Windows.Forms.ComboBox
    Friend WithEvents btnTest As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents gbxAccountSets As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboAcctSetServ As System.Windows.Forms.ComboBox
    Friend WithEvents cboAcctSetInv As System.Windows.Forms.ComboBox

End Class
