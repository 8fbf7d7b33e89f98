<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDepositSlips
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
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnPrint = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.lvwReceipts = New System.Windows.Forms.ListView()
        Me.clhDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhCustomer = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhSource = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhPayBy = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhAmount = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.dgvCash = New System.Windows.Forms.DataGridView()
        Me.colDenom = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colValue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colCount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colTotal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlTotals = New System.Windows.Forms.Panel()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.nudTotal = New System.Windows.Forms.NumericUpDown()
        Me.lblCash = New System.Windows.Forms.Label()
        Me.nudCash = New System.Windows.Forms.NumericUpDown()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        CType(Me.dgvCash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTotals.SuspendLayout()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCash, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnRecord, Me.btnPrint, Me.btnHome})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(684, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Text = "New"
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Text = "Record"
        '
        'btnPrint
        '
        Me.btnPrint.Enabled = False
        Me.btnPrint.Image = My.Resources.Resources.Printer_Laser1
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Text = "Print"
        '
        'btnHome
        '
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Controls.Add(Me.txtAcct1)
        Me.pnlHeader.Controls.Add(Me.txtDesc1)
        Me.pnlHeader.Controls.Add(Me.cmdFind1)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Controls.Add(Me.dtpDate)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.txtSource)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Controls.Add(Me.txtComment)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 25)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(684, 90)
        Me.pnlHeader.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Bank:"
        '
        'txtAcct1
        '
        Me.txtAcct1.Location = New System.Drawing.Point(80, 7)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.ReadOnly = True
        Me.txtAcct1.Size = New System.Drawing.Size(80, 20)
        Me.txtAcct1.TabStop = False
        '
        'txtDesc1
        '
        Me.txtDesc1.Location = New System.Drawing.Point(166, 7)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.ReadOnly = True
        Me.txtDesc1.Size = New System.Drawing.Size(230, 20)
        Me.txtDesc1.TabStop = False
        '
        'cmdFind1
        '
        Me.cmdFind1.Location = New System.Drawing.Point(402, 5)
        Me.cmdFind1.Name = "cmdFind1"
        Me.cmdFind1.Size = New System.Drawing.Size(28, 23)
        Me.cmdFind1.TabIndex = 0
        Me.cmdFind1.Text = "..."
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(8, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Text = "Date:"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(80, 33)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(180, 20)
        Me.dtpDate.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(280, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Reference:"
        '
        'txtSource
        '
        Me.txtSource.Location = New System.Drawing.Point(346, 33)
        Me.txtSource.MaxLength = 50
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(150, 20)
        Me.txtSource.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Comment:"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(80, 59)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(416, 20)
        Me.txtComment.TabIndex = 3
        '
        'lvwReceipts
        '
        Me.lvwReceipts.CheckBoxes = True
        Me.lvwReceipts.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhDate, Me.clhCustomer, Me.clhSource, Me.clhPayBy, Me.clhAmount})
        Me.lvwReceipts.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwReceipts.FullRowSelect = True
        Me.lvwReceipts.Location = New System.Drawing.Point(0, 115)
        Me.lvwReceipts.Name = "lvwReceipts"
        Me.lvwReceipts.Size = New System.Drawing.Size(424, 254)
        Me.lvwReceipts.TabIndex = 2
        Me.lvwReceipts.UseCompatibleStateImageBehavior = False
        Me.lvwReceipts.View = System.Windows.Forms.View.Details
        '
        'clhDate
        '
        Me.clhDate.Text = "Date"
        Me.clhDate.Width = 80
        '
        'clhCustomer
        '
        Me.clhCustomer.Text = "Customer"
        Me.clhCustomer.Width = 130
        '
        'clhSource
        '
        Me.clhSource.Text = "Reference"
        Me.clhSource.Width = 80
        '
        'clhPayBy
        '
        Me.clhPayBy.Text = "Paid By"
        Me.clhPayBy.Width = 55
        '
        'clhAmount
        '
        Me.clhAmount.Text = "Amount"
        Me.clhAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.clhAmount.Width = 75
        '
        'dgvCash
        '
        Me.dgvCash.AllowUserToAddRows = False
        Me.dgvCash.AllowUserToDeleteRows = False
        Me.dgvCash.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colDenom, Me.colValue, Me.colCount, Me.colTotal})
        Me.dgvCash.Dock = System.Windows.Forms.DockStyle.Right
        Me.dgvCash.Location = New System.Drawing.Point(424, 115)
        Me.dgvCash.Name = "dgvCash"
        Me.dgvCash.RowHeadersVisible = False
        Me.dgvCash.Size = New System.Drawing.Size(260, 254)
        Me.dgvCash.TabIndex = 3
        '
        'colDenom
        '
        Me.colDenom.HeaderText = "Cash"
        Me.colDenom.Name = "colDenom"
        Me.colDenom.ReadOnly = True
        Me.colDenom.Width = 80
        '
        'colValue
        '
        Me.colValue.HeaderText = "Value"
        Me.colValue.Name = "colValue"
        Me.colValue.ReadOnly = True
        Me.colValue.Width = 55
        '
        'colCount
        '
        Me.colCount.HeaderText = "Count"
        Me.colCount.Name = "colCount"
        Me.colCount.Width = 50
        '
        'colTotal
        '
        Me.colTotal.HeaderText = "Total"
        Me.colTotal.Name = "colTotal"
        Me.colTotal.ReadOnly = True
        Me.colTotal.Width = 70
        '
        'pnlTotals
        '
        Me.pnlTotals.Controls.Add(Me.lblCash)
        Me.pnlTotals.Controls.Add(Me.nudCash)
        Me.pnlTotals.Controls.Add(Me.lblTotal)
        Me.pnlTotals.Controls.Add(Me.nudTotal)
        Me.pnlTotals.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTotals.Location = New System.Drawing.Point(0, 369)
        Me.pnlTotals.Name = "pnlTotals"
        Me.pnlTotals.Size = New System.Drawing.Size(684, 32)
        Me.pnlTotals.TabIndex = 4
        '
        'lblCash
        '
        Me.lblCash.AutoSize = True
        Me.lblCash.Location = New System.Drawing.Point(250, 9)
        Me.lblCash.Name = "lblCash"
        Me.lblCash.Text = "Cash Counted:"
        '
        'nudCash
        '
        Me.nudCash.DecimalPlaces = 2
        Me.nudCash.Location = New System.Drawing.Point(340, 6)
        Me.nudCash.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudCash.Name = "nudCash"
        Me.nudCash.ReadOnly = True
        Me.nudCash.Size = New System.Drawing.Size(110, 20)
        Me.nudCash.TabStop = False
        Me.nudCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCash.ThousandsSeparator = True
        '
        'lblTotal
        '
        Me.lblTotal.AutoSize = True
        Me.lblTotal.Location = New System.Drawing.Point(470, 9)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Text = "Deposit Total:"
        '
        'nudTotal
        '
        Me.nudTotal.DecimalPlaces = 2
        Me.nudTotal.Location = New System.Drawing.Point(560, 6)
        Me.nudTotal.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudTotal.Name = "nudTotal"
        Me.nudTotal.ReadOnly = True
        Me.nudTotal.Size = New System.Drawing.Size(110, 20)
        Me.nudTotal.TabStop = False
        Me.nudTotal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudTotal.ThousandsSeparator = True
        '
        'stsCompany
        '
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 401)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(684, 22)
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.Name = "tslCoName"
        '
        'frmDepositSlips
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 423)
        Me.Controls.Add(Me.lvwReceipts)
        Me.Controls.Add(Me.dgvCash)
        Me.Controls.Add(Me.pnlTotals)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Name = "frmDepositSlips"
        Me.Text = "Deposit Slip"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        CType(Me.dgvCash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTotals.ResumeLayout(False)
        Me.pnlTotals.PerformLayout()
        CType(Me.nudTotal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCash, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPrint As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAcct1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents lvwReceipts As System.Windows.Forms.ListView
    Friend WithEvents clhDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhCustomer As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhSource As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhPayBy As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhAmount As System.Windows.Forms.ColumnHeader
    Friend WithEvents dgvCash As System.Windows.Forms.DataGridView
    Friend WithEvents colDenom As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colValue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colCount As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colTotal As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlTotals As System.Windows.Forms.Panel
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents nudTotal As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCash As System.Windows.Forms.Label
    Friend WithEvents nudCash As System.Windows.Forms.NumericUpDown
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel

End Class
