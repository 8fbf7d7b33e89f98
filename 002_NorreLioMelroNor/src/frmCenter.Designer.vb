<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCenter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCenter))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.tabMain = New System.Windows.Forms.TabControl()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.chkBudgetR = New System.Windows.Forms.CheckBox()
        Me.pnlBudgetInnerR = New System.Windows.Forms.Panel()
        Me.nudBudget5R = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetR12 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblBudgetR11 = New System.Windows.Forms.Label()
        Me.nudTotalBudgetR = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetR10 = New System.Windows.Forms.Label()
        Me.lblBudgetR1 = New System.Windows.Forms.Label()
        Me.lblBudgetR9 = New System.Windows.Forms.Label()
        Me.cmdAllocateR = New System.Windows.Forms.Button()
        Me.lblBudgetR8 = New System.Windows.Forms.Label()
        Me.nudBudget1R = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetR7 = New System.Windows.Forms.Label()
        Me.nudBudget2R = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetR6 = New System.Windows.Forms.Label()
        Me.nudBudget3R = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetR5 = New System.Windows.Forms.Label()
        Me.nudBudget4R = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetR4 = New System.Windows.Forms.Label()
        Me.nudBudget9R = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetR3 = New System.Windows.Forms.Label()
        Me.nudBudget10R = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetR2 = New System.Windows.Forms.Label()
        Me.nudBudget11R = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget6R = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget12R = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget7R = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget8R = New System.Windows.Forms.NumericUpDown()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.chkBudgetE = New System.Windows.Forms.CheckBox()
        Me.pnlBudgetInnerE = New System.Windows.Forms.Panel()
        Me.nudBudget8E = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget5E = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetE12 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblBudgetE11 = New System.Windows.Forms.Label()
        Me.nudTotalBudgetE = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetE10 = New System.Windows.Forms.Label()
        Me.lblBudgetE1 = New System.Windows.Forms.Label()
        Me.lblBudgetE9 = New System.Windows.Forms.Label()
        Me.cmdAllocateE = New System.Windows.Forms.Button()
        Me.lblBudgetE8 = New System.Windows.Forms.Label()
        Me.nudBudget1E = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetE7 = New System.Windows.Forms.Label()
        Me.nudBudget2E = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetE6 = New System.Windows.Forms.Label()
        Me.nudBudget3E = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetE5 = New System.Windows.Forms.Label()
        Me.nudBudget4E = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetE4 = New System.Windows.Forms.Label()
        Me.nudBudget9E = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetE3 = New System.Windows.Forms.Label()
        Me.nudBudget10E = New System.Windows.Forms.NumericUpDown()
        Me.lblBudgetE2 = New System.Windows.Forms.Label()
        Me.nudBudget11E = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget6E = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget12E = New System.Windows.Forms.NumericUpDown()
        Me.nudBudget7E = New System.Windows.Forms.NumericUpDown()
        Me.nudBudgetProfit = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtName = New System.Windows.Forms.TextBox()
        Me.txtLocation = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.chkInactive = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.pnlBudgetInnerR.SuspendLayout()
        CType(Me.nudBudget5R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotalBudgetR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget1R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget2R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget3R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget4R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget9R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget10R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget11R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget6R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget12R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget7R, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget8R, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage3.SuspendLayout()
        Me.pnlBudgetInnerE.SuspendLayout()
        CType(Me.nudBudget8E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget5E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTotalBudgetE, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget1E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget2E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget3E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget4E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget9E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget10E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget11E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget6E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget12E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudget7E, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudBudgetProfit, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(414, 325)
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
        'tabMain
        '
        Me.tabMain.Controls.Add(Me.TabPage2)
        Me.tabMain.Controls.Add(Me.TabPage3)
        Me.tabMain.Location = New System.Drawing.Point(12, 78)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.Padding = New System.Drawing.Point(26, 3)
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(549, 240)
        Me.tabMain.TabIndex = 1
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.chkBudgetR)
        Me.TabPage2.Controls.Add(Me.pnlBudgetInnerR)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(541, 214)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Budget - Revenue"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'chkBudgetR
        '
        Me.chkBudgetR.AutoSize = True
        Me.chkBudgetR.Location = New System.Drawing.Point(13, 19)
        Me.chkBudgetR.Name = "chkBudgetR"
        Me.chkBudgetR.Size = New System.Drawing.Size(123, 17)
        Me.chkBudgetR.TabIndex = 0
        Me.chkBudgetR.Text = "Budget this Center"
        Me.chkBudgetR.UseVisualStyleBackColor = True
        '
        'pnlBudgetInnerR
        '
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget5R)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR12)
        Me.pnlBudgetInnerR.Controls.Add(Me.Label9)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR11)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudTotalBudgetR)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR10)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR1)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR9)
        Me.pnlBudgetInnerR.Controls.Add(Me.cmdAllocateR)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR8)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget1R)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR7)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget2R)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR6)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget3R)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR5)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget4R)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR4)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget9R)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR3)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget10R)
        Me.pnlBudgetInnerR.Controls.Add(Me.lblBudgetR2)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget11R)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget6R)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget12R)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget7R)
        Me.pnlBudgetInnerR.Controls.Add(Me.nudBudget8R)
        Me.pnlBudgetInnerR.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBudgetInnerR.Enabled = False
        Me.pnlBudgetInnerR.Location = New System.Drawing.Point(0, 45)
        Me.pnlBudgetInnerR.Name = "pnlBudgetInnerR"
        Me.pnlBudgetInnerR.Size = New System.Drawing.Size(541, 169)
        Me.pnlBudgetInnerR.TabIndex = 1
        '
        'nudBudget5R
        '
        Me.nudBudget5R.DecimalPlaces = 2
        Me.nudBudget5R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget5R.Location = New System.Drawing.Point(241, 53)
        Me.nudBudget5R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget5R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget5R.Name = "nudBudget5R"
        Me.nudBudget5R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget5R.TabIndex = 6
        Me.nudBudget5R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget5R.ThousandsSeparator = True
        '
        'lblBudgetR12
        '
        Me.lblBudgetR12.AutoSize = True
        Me.lblBudgetR12.Location = New System.Drawing.Point(352, 133)
        Me.lblBudgetR12.Name = "lblBudgetR12"
        Me.lblBudgetR12.Size = New System.Drawing.Size(61, 13)
        Me.lblBudgetR12.TabIndex = 26
        Me.lblBudgetR12.Text = "December:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(10, 12)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(133, 13)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Total Budgeted Amount:"
        '
        'lblBudgetR11
        '
        Me.lblBudgetR11.AutoSize = True
        Me.lblBudgetR11.Location = New System.Drawing.Point(352, 107)
        Me.lblBudgetR11.Name = "lblBudgetR11"
        Me.lblBudgetR11.Size = New System.Drawing.Size(62, 13)
        Me.lblBudgetR11.TabIndex = 25
        Me.lblBudgetR11.Text = "November:"
        '
        'nudTotalBudgetR
        '
        Me.nudTotalBudgetR.DecimalPlaces = 2
        Me.nudTotalBudgetR.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTotalBudgetR.Location = New System.Drawing.Point(151, 10)
        Me.nudTotalBudgetR.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotalBudgetR.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotalBudgetR.Name = "nudTotalBudgetR"
        Me.nudTotalBudgetR.Size = New System.Drawing.Size(135, 22)
        Me.nudTotalBudgetR.TabIndex = 0
        Me.nudTotalBudgetR.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotalBudgetR.ThousandsSeparator = True
        '
        'lblBudgetR10
        '
        Me.lblBudgetR10.AutoSize = True
        Me.lblBudgetR10.Location = New System.Drawing.Point(352, 81)
        Me.lblBudgetR10.Name = "lblBudgetR10"
        Me.lblBudgetR10.Size = New System.Drawing.Size(52, 13)
        Me.lblBudgetR10.TabIndex = 24
        Me.lblBudgetR10.Text = "October:"
        '
        'lblBudgetR1
        '
        Me.lblBudgetR1.AutoSize = True
        Me.lblBudgetR1.Location = New System.Drawing.Point(3, 55)
        Me.lblBudgetR1.Name = "lblBudgetR1"
        Me.lblBudgetR1.Size = New System.Drawing.Size(49, 13)
        Me.lblBudgetR1.TabIndex = 15
        Me.lblBudgetR1.Text = "January:"
        '
        'lblBudgetR9
        '
        Me.lblBudgetR9.AutoSize = True
        Me.lblBudgetR9.Location = New System.Drawing.Point(352, 55)
        Me.lblBudgetR9.Name = "lblBudgetR9"
        Me.lblBudgetR9.Size = New System.Drawing.Size(65, 13)
        Me.lblBudgetR9.TabIndex = 23
        Me.lblBudgetR9.Text = "September:"
        '
        'cmdAllocateR
        '
        Me.cmdAllocateR.Location = New System.Drawing.Point(306, 8)
        Me.cmdAllocateR.Name = "cmdAllocateR"
        Me.cmdAllocateR.Size = New System.Drawing.Size(159, 23)
        Me.cmdAllocateR.TabIndex = 1
        Me.cmdAllocateR.Text = "Allocate to Periods"
        Me.cmdAllocateR.UseVisualStyleBackColor = True
        '
        'lblBudgetR8
        '
        Me.lblBudgetR8.AutoSize = True
        Me.lblBudgetR8.Location = New System.Drawing.Point(178, 133)
        Me.lblBudgetR8.Name = "lblBudgetR8"
        Me.lblBudgetR8.Size = New System.Drawing.Size(47, 13)
        Me.lblBudgetR8.TabIndex = 22
        Me.lblBudgetR8.Text = "August:"
        '
        'nudBudget1R
        '
        Me.nudBudget1R.DecimalPlaces = 2
        Me.nudBudget1R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget1R.Location = New System.Drawing.Point(66, 53)
        Me.nudBudget1R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget1R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget1R.Name = "nudBudget1R"
        Me.nudBudget1R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget1R.TabIndex = 2
        Me.nudBudget1R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget1R.ThousandsSeparator = True
        '
        'lblBudgetR7
        '
        Me.lblBudgetR7.AutoSize = True
        Me.lblBudgetR7.Location = New System.Drawing.Point(178, 107)
        Me.lblBudgetR7.Name = "lblBudgetR7"
        Me.lblBudgetR7.Size = New System.Drawing.Size(29, 13)
        Me.lblBudgetR7.TabIndex = 21
        Me.lblBudgetR7.Text = "July:"
        '
        'nudBudget2R
        '
        Me.nudBudget2R.DecimalPlaces = 2
        Me.nudBudget2R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget2R.Location = New System.Drawing.Point(66, 79)
        Me.nudBudget2R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget2R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget2R.Name = "nudBudget2R"
        Me.nudBudget2R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget2R.TabIndex = 3
        Me.nudBudget2R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget2R.ThousandsSeparator = True
        '
        'lblBudgetR6
        '
        Me.lblBudgetR6.AutoSize = True
        Me.lblBudgetR6.Location = New System.Drawing.Point(178, 81)
        Me.lblBudgetR6.Name = "lblBudgetR6"
        Me.lblBudgetR6.Size = New System.Drawing.Size(34, 13)
        Me.lblBudgetR6.TabIndex = 20
        Me.lblBudgetR6.Text = "June:"
        '
        'nudBudget3R
        '
        Me.nudBudget3R.DecimalPlaces = 2
        Me.nudBudget3R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget3R.Location = New System.Drawing.Point(66, 105)
        Me.nudBudget3R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget3R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget3R.Name = "nudBudget3R"
        Me.nudBudget3R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget3R.TabIndex = 4
        Me.nudBudget3R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget3R.ThousandsSeparator = True
        '
        'lblBudgetR5
        '
        Me.lblBudgetR5.AutoSize = True
        Me.lblBudgetR5.Location = New System.Drawing.Point(178, 55)
        Me.lblBudgetR5.Name = "lblBudgetR5"
        Me.lblBudgetR5.Size = New System.Drawing.Size(31, 13)
        Me.lblBudgetR5.TabIndex = 19
        Me.lblBudgetR5.Text = "May:"
        '
        'nudBudget4R
        '
        Me.nudBudget4R.DecimalPlaces = 2
        Me.nudBudget4R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget4R.Location = New System.Drawing.Point(66, 131)
        Me.nudBudget4R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget4R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget4R.Name = "nudBudget4R"
        Me.nudBudget4R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget4R.TabIndex = 5
        Me.nudBudget4R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget4R.ThousandsSeparator = True
        '
        'lblBudgetR4
        '
        Me.lblBudgetR4.AutoSize = True
        Me.lblBudgetR4.Location = New System.Drawing.Point(3, 133)
        Me.lblBudgetR4.Name = "lblBudgetR4"
        Me.lblBudgetR4.Size = New System.Drawing.Size(34, 13)
        Me.lblBudgetR4.TabIndex = 18
        Me.lblBudgetR4.Text = "April:"
        '
        'nudBudget9R
        '
        Me.nudBudget9R.DecimalPlaces = 2
        Me.nudBudget9R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget9R.Location = New System.Drawing.Point(424, 53)
        Me.nudBudget9R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget9R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget9R.Name = "nudBudget9R"
        Me.nudBudget9R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget9R.TabIndex = 10
        Me.nudBudget9R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget9R.ThousandsSeparator = True
        '
        'lblBudgetR3
        '
        Me.lblBudgetR3.AutoSize = True
        Me.lblBudgetR3.Location = New System.Drawing.Point(3, 107)
        Me.lblBudgetR3.Name = "lblBudgetR3"
        Me.lblBudgetR3.Size = New System.Drawing.Size(42, 13)
        Me.lblBudgetR3.TabIndex = 17
        Me.lblBudgetR3.Text = "March:"
        '
        'nudBudget10R
        '
        Me.nudBudget10R.DecimalPlaces = 2
        Me.nudBudget10R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget10R.Location = New System.Drawing.Point(424, 79)
        Me.nudBudget10R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget10R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget10R.Name = "nudBudget10R"
        Me.nudBudget10R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget10R.TabIndex = 11
        Me.nudBudget10R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget10R.ThousandsSeparator = True
        '
        'lblBudgetR2
        '
        Me.lblBudgetR2.AutoSize = True
        Me.lblBudgetR2.Location = New System.Drawing.Point(3, 81)
        Me.lblBudgetR2.Name = "lblBudgetR2"
        Me.lblBudgetR2.Size = New System.Drawing.Size(55, 13)
        Me.lblBudgetR2.TabIndex = 16
        Me.lblBudgetR2.Text = "February:"
        '
        'nudBudget11R
        '
        Me.nudBudget11R.DecimalPlaces = 2
        Me.nudBudget11R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget11R.Location = New System.Drawing.Point(424, 105)
        Me.nudBudget11R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget11R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget11R.Name = "nudBudget11R"
        Me.nudBudget11R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget11R.TabIndex = 12
        Me.nudBudget11R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget11R.ThousandsSeparator = True
        '
        'nudBudget6R
        '
        Me.nudBudget6R.DecimalPlaces = 2
        Me.nudBudget6R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget6R.Location = New System.Drawing.Point(241, 79)
        Me.nudBudget6R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget6R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget6R.Name = "nudBudget6R"
        Me.nudBudget6R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget6R.TabIndex = 7
        Me.nudBudget6R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget6R.ThousandsSeparator = True
        '
        'nudBudget12R
        '
        Me.nudBudget12R.DecimalPlaces = 2
        Me.nudBudget12R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget12R.Location = New System.Drawing.Point(424, 131)
        Me.nudBudget12R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget12R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget12R.Name = "nudBudget12R"
        Me.nudBudget12R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget12R.TabIndex = 13
        Me.nudBudget12R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget12R.ThousandsSeparator = True
        '
        'nudBudget7R
        '
        Me.nudBudget7R.DecimalPlaces = 2
        Me.nudBudget7R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget7R.Location = New System.Drawing.Point(241, 105)
        Me.nudBudget7R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget7R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget7R.Name = "nudBudget7R"
        Me.nudBudget7R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget7R.TabIndex = 8
        Me.nudBudget7R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget7R.ThousandsSeparator = True
        '
        'nudBudget8R
        '
        Me.nudBudget8R.DecimalPlaces = 2
        Me.nudBudget8R.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget8R.Location = New System.Drawing.Point(241, 131)
        Me.nudBudget8R.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget8R.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget8R.Name = "nudBudget8R"
        Me.nudBudget8R.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget8R.TabIndex = 9
        Me.nudBudget8R.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget8R.ThousandsSeparator = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.chkBudgetE)
        Me.TabPage3.Controls.Add(Me.pnlBudgetInnerE)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(541, 214)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Budget - Expense"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'chkBudgetE
        '
        Me.chkBudgetE.AutoSize = True
        Me.chkBudgetE.Location = New System.Drawing.Point(13, 19)
        Me.chkBudgetE.Name = "chkBudgetE"
        Me.chkBudgetE.Size = New System.Drawing.Size(123, 17)
        Me.chkBudgetE.TabIndex = 0
        Me.chkBudgetE.Text = "Budget this Center"
        Me.chkBudgetE.UseVisualStyleBackColor = True
        '
        'pnlBudgetInnerE
        '
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget8E)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget5E)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE12)
        Me.pnlBudgetInnerE.Controls.Add(Me.Label5)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE11)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudTotalBudgetE)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE10)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE1)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE9)
        Me.pnlBudgetInnerE.Controls.Add(Me.cmdAllocateE)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE8)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget1E)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE7)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget2E)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE6)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget3E)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE5)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget4E)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE4)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget9E)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE3)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget10E)
        Me.pnlBudgetInnerE.Controls.Add(Me.lblBudgetE2)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget11E)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget6E)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget12E)
        Me.pnlBudgetInnerE.Controls.Add(Me.nudBudget7E)
        Me.pnlBudgetInnerE.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlBudgetInnerE.Enabled = False
        Me.pnlBudgetInnerE.Location = New System.Drawing.Point(0, 45)
        Me.pnlBudgetInnerE.Name = "pnlBudgetInnerE"
        Me.pnlBudgetInnerE.Size = New System.Drawing.Size(541, 169)
        Me.pnlBudgetInnerE.TabIndex = 1
        '
        'nudBudget8E
        '
        Me.nudBudget8E.DecimalPlaces = 2
        Me.nudBudget8E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget8E.Location = New System.Drawing.Point(241, 131)
        Me.nudBudget8E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget8E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget8E.Name = "nudBudget8E"
        Me.nudBudget8E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget8E.TabIndex = 9
        Me.nudBudget8E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget8E.ThousandsSeparator = True
        '
        'nudBudget5E
        '
        Me.nudBudget5E.DecimalPlaces = 2
        Me.nudBudget5E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget5E.Location = New System.Drawing.Point(241, 53)
        Me.nudBudget5E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget5E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget5E.Name = "nudBudget5E"
        Me.nudBudget5E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget5E.TabIndex = 6
        Me.nudBudget5E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget5E.ThousandsSeparator = True
        '
        'lblBudgetE12
        '
        Me.lblBudgetE12.AutoSize = True
        Me.lblBudgetE12.Location = New System.Drawing.Point(352, 133)
        Me.lblBudgetE12.Name = "lblBudgetE12"
        Me.lblBudgetE12.Size = New System.Drawing.Size(61, 13)
        Me.lblBudgetE12.TabIndex = 26
        Me.lblBudgetE12.Text = "December:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(10, 12)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(133, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Total Budgeted Amount:"
        '
        'lblBudgetE11
        '
        Me.lblBudgetE11.AutoSize = True
        Me.lblBudgetE11.Location = New System.Drawing.Point(352, 107)
        Me.lblBudgetE11.Name = "lblBudgetE11"
        Me.lblBudgetE11.Size = New System.Drawing.Size(62, 13)
        Me.lblBudgetE11.TabIndex = 25
        Me.lblBudgetE11.Text = "November:"
        '
        'nudTotalBudgetE
        '
        Me.nudTotalBudgetE.DecimalPlaces = 2
        Me.nudTotalBudgetE.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudTotalBudgetE.Location = New System.Drawing.Point(151, 10)
        Me.nudTotalBudgetE.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudTotalBudgetE.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudTotalBudgetE.Name = "nudTotalBudgetE"
        Me.nudTotalBudgetE.Size = New System.Drawing.Size(135, 22)
        Me.nudTotalBudgetE.TabIndex = 0
        Me.nudTotalBudgetE.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotalBudgetE.ThousandsSeparator = True
        '
        'lblBudgetE10
        '
        Me.lblBudgetE10.AutoSize = True
        Me.lblBudgetE10.Location = New System.Drawing.Point(352, 81)
        Me.lblBudgetE10.Name = "lblBudgetE10"
        Me.lblBudgetE10.Size = New System.Drawing.Size(52, 13)
        Me.lblBudgetE10.TabIndex = 24
        Me.lblBudgetE10.Text = "October:"
        '
        'lblBudgetE1
        '
        Me.lblBudgetE1.AutoSize = True
        Me.lblBudgetE1.Location = New System.Drawing.Point(3, 55)
        Me.lblBudgetE1.Name = "lblBudgetE1"
        Me.lblBudgetE1.Size = New System.Drawing.Size(49, 13)
        Me.lblBudgetE1.TabIndex = 15
        Me.lblBudgetE1.Text = "January:"
        '
        'lblBudgetE9
        '
        Me.lblBudgetE9.AutoSize = True
        Me.lblBudgetE9.Location = New System.Drawing.Point(352, 55)
        Me.lblBudgetE9.Name = "lblBudgetE9"
        Me.lblBudgetE9.Size = New System.Drawing.Size(65, 13)
        Me.lblBudgetE9.TabIndex = 23
        Me.lblBudgetE9.Text = "September:"
        '
        'cmdAllocateE
        '
        Me.cmdAllocateE.Location = New System.Drawing.Point(306, 8)
        Me.cmdAllocateE.Name = "cmdAllocateE"
        Me.cmdAllocateE.Size = New System.Drawing.Size(159, 23)
        Me.cmdAllocateE.TabIndex = 1
        Me.cmdAllocateE.Text = "Allocate to Periods"
        Me.cmdAllocateE.UseVisualStyleBackColor = True
        '
        'lblBudgetE8
        '
        Me.lblBudgetE8.AutoSize = True
        Me.lblBudgetE8.Location = New System.Drawing.Point(178, 133)
        Me.lblBudgetE8.Name = "lblBudgetE8"
        Me.lblBudgetE8.Size = New System.Drawing.Size(47, 13)
        Me.lblBudgetE8.TabIndex = 22
        Me.lblBudgetE8.Text = "August:"
        '
        'nudBudget1E
        '
        Me.nudBudget1E.DecimalPlaces = 2
        Me.nudBudget1E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget1E.Location = New System.Drawing.Point(66, 53)
        Me.nudBudget1E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget1E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget1E.Name = "nudBudget1E"
        Me.nudBudget1E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget1E.TabIndex = 2
        Me.nudBudget1E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget1E.ThousandsSeparator = True
        '
        'lblBudgetE7
        '
        Me.lblBudgetE7.AutoSize = True
        Me.lblBudgetE7.Location = New System.Drawing.Point(178, 107)
        Me.lblBudgetE7.Name = "lblBudgetE7"
        Me.lblBudgetE7.Size = New System.Drawing.Size(29, 13)
        Me.lblBudgetE7.TabIndex = 21
        Me.lblBudgetE7.Text = "July:"
        '
        'nudBudget2E
        '
        Me.nudBudget2E.DecimalPlaces = 2
        Me.nudBudget2E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget2E.Location = New System.Drawing.Point(66, 79)
        Me.nudBudget2E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget2E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget2E.Name = "nudBudget2E"
        Me.nudBudget2E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget2E.TabIndex = 3
        Me.nudBudget2E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget2E.ThousandsSeparator = True
        '
        'lblBudgetE6
        '
        Me.lblBudgetE6.AutoSize = True
        Me.lblBudgetE6.Location = New System.Drawing.Point(178, 81)
        Me.lblBudgetE6.Name = "lblBudgetE6"
        Me.lblBudgetE6.Size = New System.Drawing.Size(34, 13)
        Me.lblBudgetE6.TabIndex = 20
        Me.lblBudgetE6.Text = "June:"
        '
        'nudBudget3E
        '
        Me.nudBudget3E.DecimalPlaces = 2
        Me.nudBudget3E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget3E.Location = New System.Drawing.Point(66, 105)
        Me.nudBudget3E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget3E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget3E.Name = "nudBudget3E"
        Me.nudBudget3E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget3E.TabIndex = 4
        Me.nudBudget3E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget3E.ThousandsSeparator = True
        '
        'lblBudgetE5
        '
        Me.lblBudgetE5.AutoSize = True
        Me.lblBudgetE5.Location = New System.Drawing.Point(178, 55)
        Me.lblBudgetE5.Name = "lblBudgetE5"
        Me.lblBudgetE5.Size = New System.Drawing.Size(31, 13)
        Me.lblBudgetE5.TabIndex = 19
        Me.lblBudgetE5.Text = "May:"
        '
        'nudBudget4E
        '
        Me.nudBudget4E.DecimalPlaces = 2
        Me.nudBudget4E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget4E.Location = New System.Drawing.Point(66, 131)
        Me.nudBudget4E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget4E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget4E.Name = "nudBudget4E"
        Me.nudBudget4E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget4E.TabIndex = 5
        Me.nudBudget4E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget4E.ThousandsSeparator = True
        '
        'lblBudgetE4
        '
        Me.lblBudgetE4.AutoSize = True
        Me.lblBudgetE4.Location = New System.Drawing.Point(3, 133)
        Me.lblBudgetE4.Name = "lblBudgetE4"
        Me.lblBudgetE4.Size = New System.Drawing.Size(34, 13)
        Me.lblBudgetE4.TabIndex = 18
        Me.lblBudgetE4.Text = "April:"
        '
        'nudBudget9E
        '
        Me.nudBudget9E.DecimalPlaces = 2
        Me.nudBudget9E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget9E.Location = New System.Drawing.Point(424, 53)
        Me.nudBudget9E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget9E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget9E.Name = "nudBudget9E"
        Me.nudBudget9E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget9E.TabIndex = 10
        Me.nudBudget9E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget9E.ThousandsSeparator = True
        '
        'lblBudgetE3
        '
        Me.lblBudgetE3.AutoSize = True
        Me.lblBudgetE3.Location = New System.Drawing.Point(3, 107)
        Me.lblBudgetE3.Name = "lblBudgetE3"
        Me.lblBudgetE3.Size = New System.Drawing.Size(42, 13)
        Me.lblBudgetE3.TabIndex = 17
        Me.lblBudgetE3.Text = "March:"
        '
        'nudBudget10E
        '
        Me.nudBudget10E.DecimalPlaces = 2
        Me.nudBudget10E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget10E.Location = New System.Drawing.Point(424, 79)
        Me.nudBudget10E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget10E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget10E.Name = "nudBudget10E"
        Me.nudBudget10E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget10E.TabIndex = 11
        Me.nudBudget10E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget10E.ThousandsSeparator = True
        '
        'lblBudgetE2
        '
        Me.lblBudgetE2.AutoSize = True
        Me.lblBudgetE2.Location = New System.Drawing.Point(3, 81)
        Me.lblBudgetE2.Name = "lblBudgetE2"
        Me.lblBudgetE2.Size = New System.Drawing.Size(55, 13)
        Me.lblBudgetE2.TabIndex = 16
        Me.lblBudgetE2.Text = "February:"
        '
        'nudBudget11E
        '
        Me.nudBudget11E.DecimalPlaces = 2
        Me.nudBudget11E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget11E.Location = New System.Drawing.Point(424, 105)
        Me.nudBudget11E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget11E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget11E.Name = "nudBudget11E"
        Me.nudBudget11E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget11E.TabIndex = 12
        Me.nudBudget11E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget11E.ThousandsSeparator = True
        '
        'nudBudget6E
        '
        Me.nudBudget6E.DecimalPlaces = 2
        Me.nudBudget6E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget6E.Location = New System.Drawing.Point(241, 79)
        Me.nudBudget6E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget6E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget6E.Name = "nudBudget6E"
        Me.nudBudget6E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget6E.TabIndex = 7
        Me.nudBudget6E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget6E.ThousandsSeparator = True
        '
        'nudBudget12E
        '
        Me.nudBudget12E.DecimalPlaces = 2
        Me.nudBudget12E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget12E.Location = New System.Drawing.Point(424, 131)
        Me.nudBudget12E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget12E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget12E.Name = "nudBudget12E"
        Me.nudBudget12E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget12E.TabIndex = 13
        Me.nudBudget12E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget12E.ThousandsSeparator = True
        '
        'nudBudget7E
        '
        Me.nudBudget7E.DecimalPlaces = 2
        Me.nudBudget7E.Increment = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.nudBudget7E.Location = New System.Drawing.Point(241, 105)
        Me.nudBudget7E.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudget7E.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudget7E.Name = "nudBudget7E"
        Me.nudBudget7E.Size = New System.Drawing.Size(97, 22)
        Me.nudBudget7E.TabIndex = 8
        Me.nudBudget7E.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudget7E.ThousandsSeparator = True
        '
        'nudBudgetProfit
        '
        Me.nudBudgetProfit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudBudgetProfit.BackColor = System.Drawing.SystemColors.Control
        Me.nudBudgetProfit.DecimalPlaces = 2
        Me.nudBudgetProfit.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        Me.nudBudgetProfit.Location = New System.Drawing.Point(199, 328)
        Me.nudBudgetProfit.Maximum = New Decimal(New Integer() {1566804069, 214748, 0, 0})
        Me.nudBudgetProfit.Minimum = New Decimal(New Integer() {1566804069, 214748, 0, -2147483648})
        Me.nudBudgetProfit.Name = "nudBudgetProfit"
        Me.nudBudgetProfit.ReadOnly = True
        Me.nudBudgetProfit.Size = New System.Drawing.Size(129, 22)
        Me.nudBudgetProfit.TabIndex = 8
        Me.nudBudgetProfit.TabStop = False
        Me.nudBudgetProfit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudBudgetProfit.ThousandsSeparator = True
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(101, 331)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(92, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Budgeted Profit:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(72, 41)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(39, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Name:"
        '
        'txtName
        '
        Me.txtName.Location = New System.Drawing.Point(132, 38)
        Me.txtName.MaxLength = 20
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(405, 22)
        Me.txtName.TabIndex = 0
        '
        'txtLocation
        '
        Me.txtLocation.BackColor = System.Drawing.SystemColors.Control
        Me.txtLocation.Location = New System.Drawing.Point(132, 12)
        Me.txtLocation.Name = "txtLocation"
        Me.txtLocation.ReadOnly = True
        Me.txtLocation.Size = New System.Drawing.Size(405, 22)
        Me.txtLocation.TabIndex = 4
        Me.txtLocation.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(72, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Location:"
        '
        'chkInactive
        '
        Me.chkInactive.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(12, 330)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(65, 17)
        Me.chkInactive.TabIndex = 2
        Me.chkInactive.Text = "Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 9
        Me.PictureBox1.TabStop = False
        '
        'frmCenter
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(572, 366)
        Me.Controls.Add(Me.nudBudgetProfit)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tabMain)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.txtLocation)
        Me.Controls.Add(Me.Label1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCenter"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Profit Center"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.pnlBudgetInnerR.ResumeLayout(False)
        Me.pnlBudgetInnerR.PerformLayout()
        CType(Me.nudBudget5R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotalBudgetR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget1R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget2R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget3R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget4R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget9R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget10R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget11R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget6R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget12R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget7R, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget8R, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.pnlBudgetInnerE.ResumeLayout(False)
        Me.pnlBudgetInnerE.PerformLayout()
        CType(Me.nudBudget8E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget5E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTotalBudgetE, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget1E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget2E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget3E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget4E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget9E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget10E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget11E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget6E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget12E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudget7E, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudBudgetProfit, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents tabMain As System.Windows.Forms.TabControl
    Friend WithEvents nudBudgetProfit As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents txtLocation As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents chkBudgetR As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBudgetInnerR As System.Windows.Forms.Panel
    Friend WithEvents nudBudget5R As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetR12 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblBudgetR11 As System.Windows.Forms.Label
    Friend WithEvents nudTotalBudgetR As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetR10 As System.Windows.Forms.Label
    Friend WithEvents lblBudgetR1 As System.Windows.Forms.Label
    Friend WithEvents lblBudgetR9 As System.Windows.Forms.Label
    Friend WithEvents cmdAllocateR As System.Windows.Forms.Button
    Friend WithEvents lblBudgetR8 As System.Windows.Forms.Label
    Friend WithEvents nudBudget1R As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetR7 As System.Windows.Forms.Label
    Friend WithEvents nudBudget2R As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetR6 As System.Windows.Forms.Label
    Friend WithEvents nudBudget3R As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetR5 As System.Windows.Forms.Label
    Friend WithEvents nudBudget4R As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetR4 As System.Windows.Forms.Label
    Friend WithEvents nudBudget9R As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetR3 As System.Windows.Forms.Label
    Friend WithEvents nudBudget10R As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetR2 As System.Windows.Forms.Label
    Friend WithEvents nudBudget11R As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget6R As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget12R As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget7R As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget8R As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents chkBudgetE As System.Windows.Forms.CheckBox
    Friend WithEvents pnlBudgetInnerE As System.Windows.Forms.Panel
    Friend WithEvents nudBudget8E As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget5E As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetE12 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblBudgetE11 As System.Windows.Forms.Label
    Friend WithEvents nudTotalBudgetE As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetE10 As System.Windows.Forms.Label
    Friend WithEvents lblBudgetE1 As System.Windows.Forms.Label
    Friend WithEvents lblBudgetE9 As System.Windows.Forms.Label
    Friend WithEvents cmdAllocateE As System.Windows.Forms.Button
    Friend WithEvents lblBudgetE8 As System.Windows.Forms.Label
    Friend WithEvents nudBudget1E As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetE7 As System.Windows.Forms.Label
    Friend WithEvents nudBudget2E As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetE6 As System.Windows.Forms.Label
    Friend WithEvents nudBudget3E As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetE5 As System.Windows.Forms.Label
    Friend WithEvents nudBudget4E As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetE4 As System.Windows.Forms.Label
    Friend WithEvents nudBudget9E As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetE3 As System.Windows.Forms.Label
    Friend WithEvents nudBudget10E As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblBudgetE2 As System.Windows.Forms.Label
    Friend WithEvents nudBudget11E As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget6E As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget12E As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudBudget7E As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
