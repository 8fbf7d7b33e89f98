<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSalesInterest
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSalesInterest))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optDueDate = New System.Windows.Forms.RadioButton()
        Me.optInvDate = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudAPR = New System.Windows.Forms.NumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lvwCustomers = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.imgStatus = New System.Windows.Forms.ImageList(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtTaxCode = New System.Windows.Forms.TextBox()
        Me.cmdTax = New System.Windows.Forms.Button()
        Me.cmdItem = New System.Windows.Forms.Button()
        Me.txtServiceItem = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkSkipCredits = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtpRunDate = New System.Windows.Forms.DateTimePicker()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cmdSelectAll = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.lblHelp = New System.Windows.Forms.Label()
        Me.cmdRun = New System.Windows.Forms.Button()
        Me.pnlTop = New System.Windows.Forms.Panel()
        Me.chkIgnoreCreditLimit = New System.Windows.Forms.CheckBox()
        Me.cmdInvNotes = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboDelMethod = New System.Windows.Forms.ComboBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.nudAPR, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.pnlTop.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optDueDate)
        Me.GroupBox1.Controls.Add(Me.optInvDate)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(388, 46)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Calculate Interest (New Invoices):"
        '
        'optDueDate
        '
        Me.optDueDate.AutoSize = True
        Me.optDueDate.Location = New System.Drawing.Point(138, 19)
        Me.optDueDate.Name = "optDueDate"
        Me.optDueDate.Size = New System.Drawing.Size(141, 17)
        Me.optDueDate.TabIndex = 1
        Me.optDueDate.TabStop = True
        Me.optDueDate.Text = "From Invoice Due Date"
        Me.optDueDate.UseVisualStyleBackColor = True
        '
        'optInvDate
        '
        Me.optInvDate.AutoSize = True
        Me.optInvDate.Location = New System.Drawing.Point(15, 19)
        Me.optInvDate.Name = "optInvDate"
        Me.optInvDate.Size = New System.Drawing.Size(117, 17)
        Me.optInvDate.TabIndex = 0
        Me.optInvDate.TabStop = True
        Me.optInvDate.Text = "From Invoice Date"
        Me.optInvDate.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 111)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 13)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Interest Rate (APR):"
        '
        'nudAPR
        '
        Me.nudAPR.DecimalPlaces = 2
        Me.nudAPR.Location = New System.Drawing.Point(126, 108)
        Me.nudAPR.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.nudAPR.Minimum = New Decimal(New Integer() {25, 0, 0, 131072})
        Me.nudAPR.Name = "nudAPR"
        Me.nudAPR.Size = New System.Drawing.Size(87, 22)
        Me.nudAPR.TabIndex = 9
        Me.nudAPR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.nudAPR.Value = New Decimal(New Integer() {21, 0, 0, 0})
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(219, 110)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(16, 13)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "%"
        '
        'lvwCustomers
        '
        Me.lvwCustomers.CheckBoxes = True
        Me.lvwCustomers.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwCustomers.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwCustomers.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwCustomers.Location = New System.Drawing.Point(0, 145)
        Me.lvwCustomers.MultiSelect = False
        Me.lvwCustomers.Name = "lvwCustomers"
        Me.lvwCustomers.Size = New System.Drawing.Size(674, 203)
        Me.lvwCustomers.SmallImageList = Me.imgStatus
        Me.lvwCustomers.TabIndex = 1
        Me.lvwCustomers.UseCompatibleStateImageBehavior = False
        Me.lvwCustomers.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Customer"
        Me.ColumnHeader1.Width = 200
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Balance Due"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 125
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Invoice Amount"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 125
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Status"
        Me.ColumnHeader4.Width = 175
        '
        'imgStatus
        '
        Me.imgStatus.ImageStream = CType(resources.GetObject("imgStatus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.imgStatus.TransparentColor = System.Drawing.Color.Transparent
        Me.imgStatus.Images.SetKeyName(0, "Status Flag Blue.png")
        Me.imgStatus.Images.SetKeyName(1, "Symbol Check 2.png")
        Me.imgStatus.Images.SetKeyName(2, "Symbol Error 2.png")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(240, 110)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Tax Code:"
        '
        'txtTaxCode
        '
        Me.txtTaxCode.Location = New System.Drawing.Point(302, 107)
        Me.txtTaxCode.Name = "txtTaxCode"
        Me.txtTaxCode.ReadOnly = True
        Me.txtTaxCode.Size = New System.Drawing.Size(52, 22)
        Me.txtTaxCode.TabIndex = 12
        '
        'cmdTax
        '
        Me.cmdTax.Location = New System.Drawing.Point(360, 106)
        Me.cmdTax.Name = "cmdTax"
        Me.cmdTax.Size = New System.Drawing.Size(28, 21)
        Me.cmdTax.TabIndex = 13
        Me.cmdTax.Text = "..."
        Me.cmdTax.UseVisualStyleBackColor = True
        '
        'cmdItem
        '
        Me.cmdItem.Location = New System.Drawing.Point(625, 107)
        Me.cmdItem.Name = "cmdItem"
        Me.cmdItem.Size = New System.Drawing.Size(28, 21)
        Me.cmdItem.TabIndex = 16
        Me.cmdItem.Text = "..."
        Me.cmdItem.UseVisualStyleBackColor = True
        '
        'txtServiceItem
        '
        Me.txtServiceItem.Location = New System.Drawing.Point(473, 107)
        Me.txtServiceItem.Name = "txtServiceItem"
        Me.txtServiceItem.ReadOnly = True
        Me.txtServiceItem.Size = New System.Drawing.Size(146, 22)
        Me.txtServiceItem.TabIndex = 15
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(398, 110)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Service Item:"
        '
        'chkSkipCredits
        '
        Me.chkSkipCredits.AutoSize = True
        Me.chkSkipCredits.Checked = True
        Me.chkSkipCredits.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSkipCredits.Location = New System.Drawing.Point(416, 18)
        Me.chkSkipCredits.Name = "chkSkipCredits"
        Me.chkSkipCredits.Size = New System.Drawing.Size(190, 17)
        Me.chkSkipCredits.TabIndex = 1
        Me.chkSkipCredits.Text = "Ignore Interest if Credit Amount"
        Me.chkSkipCredits.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 76)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 13)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "Billing Date:"
        '
        'dtpRunDate
        '
        Me.dtpRunDate.Location = New System.Drawing.Point(91, 72)
        Me.dtpRunDate.Name = "dtpRunDate"
        Me.dtpRunDate.Size = New System.Drawing.Size(177, 22)
        Me.dtpRunDate.TabIndex = 4
        Me.dtpRunDate.Value = New Date(2008, 11, 26, 0, 0, 0, 0)
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdSelectAll)
        Me.Panel1.Controls.Add(Me.cmdCancel)
        Me.Panel1.Controls.Add(Me.lblHelp)
        Me.Panel1.Controls.Add(Me.cmdRun)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 348)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(674, 45)
        Me.Panel1.TabIndex = 2
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(12, 10)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 5
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(587, 10)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'lblHelp
        '
        Me.lblHelp.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblHelp.Location = New System.Drawing.Point(93, 6)
        Me.lblHelp.Name = "lblHelp"
        Me.lblHelp.Size = New System.Drawing.Size(412, 32)
        Me.lblHelp.TabIndex = 2
        Me.lblHelp.Text = "Please make sure you have cleared out the batch print, and batch email, as approp" & _
    "riate to aid you in distribution of the invoice documents after creation."
        '
        'cmdRun
        '
        Me.cmdRun.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdRun.Location = New System.Drawing.Point(506, 10)
        Me.cmdRun.Name = "cmdRun"
        Me.cmdRun.Size = New System.Drawing.Size(75, 23)
        Me.cmdRun.TabIndex = 0
        Me.cmdRun.Text = "Run"
        Me.cmdRun.UseVisualStyleBackColor = True
        '
        'pnlTop
        '
        Me.pnlTop.Controls.Add(Me.chkIgnoreCreditLimit)
        Me.pnlTop.Controls.Add(Me.cmdInvNotes)
        Me.pnlTop.Controls.Add(Me.Label3)
        Me.pnlTop.Controls.Add(Me.cboDelMethod)
        Me.pnlTop.Controls.Add(Me.GroupBox1)
        Me.pnlTop.Controls.Add(Me.Label1)
        Me.pnlTop.Controls.Add(Me.dtpRunDate)
        Me.pnlTop.Controls.Add(Me.nudAPR)
        Me.pnlTop.Controls.Add(Me.Label6)
        Me.pnlTop.Controls.Add(Me.Label2)
        Me.pnlTop.Controls.Add(Me.chkSkipCredits)
        Me.pnlTop.Controls.Add(Me.Label4)
        Me.pnlTop.Controls.Add(Me.cmdItem)
        Me.pnlTop.Controls.Add(Me.txtTaxCode)
        Me.pnlTop.Controls.Add(Me.txtServiceItem)
        Me.pnlTop.Controls.Add(Me.cmdTax)
        Me.pnlTop.Controls.Add(Me.Label5)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(674, 145)
        Me.pnlTop.TabIndex = 0
        '
        'chkIgnoreCreditLimit
        '
        Me.chkIgnoreCreditLimit.AutoSize = True
        Me.chkIgnoreCreditLimit.Checked = True
        Me.chkIgnoreCreditLimit.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIgnoreCreditLimit.Location = New System.Drawing.Point(416, 41)
        Me.chkIgnoreCreditLimit.Name = "chkIgnoreCreditLimit"
        Me.chkIgnoreCreditLimit.Size = New System.Drawing.Size(248, 17)
        Me.chkIgnoreCreditLimit.TabIndex = 2
        Me.chkIgnoreCreditLimit.Text = "Ignore Credit Limit / Hold When Processing"
        Me.chkIgnoreCreditLimit.UseVisualStyleBackColor = True
        '
        'cmdInvNotes
        '
        Me.cmdInvNotes.Location = New System.Drawing.Point(559, 72)
        Me.cmdInvNotes.Name = "cmdInvNotes"
        Me.cmdInvNotes.Size = New System.Drawing.Size(97, 23)
        Me.cmdInvNotes.TabIndex = 7
        Me.cmdInvNotes.Text = "Invoice Notes"
        Me.cmdInvNotes.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(274, 76)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Output To:"
        '
        'cboDelMethod
        '
        Me.cboDelMethod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDelMethod.FormattingEnabled = True
        Me.cboDelMethod.Items.AddRange(New Object() {"Customer Delivery Method", "Print Batches", "Email Batches", "Both Print & Email Batches", "No Distribution"})
        Me.cboDelMethod.Location = New System.Drawing.Point(338, 73)
        Me.cboDelMethod.Name = "cboDelMethod"
        Me.cboDelMethod.Size = New System.Drawing.Size(215, 21)
        Me.cboDelMethod.TabIndex = 6
        '
        'frmSalesInterest
        '
        Me.AcceptButton = Me.cmdRun
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdCancel
        Me.ClientSize = New System.Drawing.Size(674, 393)
        Me.Controls.Add(Me.lvwCustomers)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(690, 295)
        Me.Name = "frmSalesInterest"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Interest Billing"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.nudAPR, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.pnlTop.ResumeLayout(False)
        Me.pnlTop.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optDueDate As System.Windows.Forms.RadioButton
    Friend WithEvents optInvDate As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudAPR As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lvwCustomers As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTaxCode As System.Windows.Forms.TextBox
    Friend WithEvents cmdTax As System.Windows.Forms.Button
    Friend WithEvents cmdItem As System.Windows.Forms.Button
    Friend WithEvents txtServiceItem As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents chkSkipCredits As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents dtpRunDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents lblHelp As System.Windows.Forms.Label
    Friend WithEvents cmdRun As System.Windows.Forms.Button
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDelMethod As System.Windows.Forms.ComboBox
    Friend WithEvents cmdInvNotes As System.Windows.Forms.Button
    Friend WithEvents chkIgnoreCreditLimit As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents imgStatus As ImageList
End Class
