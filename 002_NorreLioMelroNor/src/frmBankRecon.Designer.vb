<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankRecon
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
        Me.btnRefresh = New System.Windows.Forms.ToolStripButton()
        Me.btnAddPrior = New System.Windows.Forms.ToolStripButton()
        Me.btnAddPriorAcct = New System.Windows.Forms.ToolStripButton()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtAcct1 = New System.Windows.Forms.TextBox()
        Me.txtDesc1 = New System.Windows.Forms.TextBox()
        Me.cmdFind1 = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtpStatement = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudOpenBal = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudEndBal = New System.Windows.Forms.NumericUpDown()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudCharges = New System.Windows.Forms.NumericUpDown()
        Me.txtChargesAcct = New System.Windows.Forms.TextBox()
        Me.cmdFindCharges = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.nudInterest = New System.Windows.Forms.NumericUpDown()
        Me.txtInterestAcct = New System.Windows.Forms.TextBox()
        Me.cmdFindInterest = New System.Windows.Forms.Button()
        Me.lvwTrans = New System.Windows.Forms.ListView()
        Me.clhDate = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhSource = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhComment = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhDeposit = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.clhWithdrawal = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.pnlTotals = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.nudCleared = New System.Windows.Forms.NumericUpDown()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.nudDifference = New System.Windows.Forms.NumericUpDown()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlTotals.SuspendLayout()
        CType(Me.nudOpenBal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudEndBal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCharges, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudInterest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudCleared, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudDifference, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnRefresh, Me.btnAddPrior, Me.btnAddPriorAcct, Me.btnRecord, Me.btnHome})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(684, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'btnRefresh
        '
        Me.btnRefresh.Image = My.Resources.Resources.Refresh
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Text = "Refresh"
        '
        'btnAddPrior
        '
        Me.btnAddPrior.Image = My.Resources.Resources.Add
        Me.btnAddPrior.Name = "btnAddPrior"
        Me.btnAddPrior.Text = "Add Prior Outstanding"
        '
        'btnAddPriorAcct
        '
        Me.btnAddPriorAcct.Name = "btnAddPriorAcct"
        Me.btnAddPriorAcct.Text = "Add From Account"
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Text = "Post Reconciliation"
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
        Me.pnlHeader.Controls.Add(Me.dtpStatement)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.nudOpenBal)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Controls.Add(Me.nudEndBal)
        Me.pnlHeader.Controls.Add(Me.Label5)
        Me.pnlHeader.Controls.Add(Me.nudCharges)
        Me.pnlHeader.Controls.Add(Me.txtChargesAcct)
        Me.pnlHeader.Controls.Add(Me.cmdFindCharges)
        Me.pnlHeader.Controls.Add(Me.Label6)
        Me.pnlHeader.Controls.Add(Me.nudInterest)
        Me.pnlHeader.Controls.Add(Me.txtInterestAcct)
        Me.pnlHeader.Controls.Add(Me.cmdFindInterest)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 25)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(684, 112)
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
        Me.txtAcct1.Location = New System.Drawing.Point(110, 7)
        Me.txtAcct1.Name = "txtAcct1"
        Me.txtAcct1.ReadOnly = True
        Me.txtAcct1.Size = New System.Drawing.Size(80, 20)
        Me.txtAcct1.TabStop = False
        '
        'txtDesc1
        '
        Me.txtDesc1.Location = New System.Drawing.Point(196, 7)
        Me.txtDesc1.Name = "txtDesc1"
        Me.txtDesc1.ReadOnly = True
        Me.txtDesc1.Size = New System.Drawing.Size(230, 20)
        Me.txtDesc1.TabStop = False
        '
        'cmdFind1
        '
        Me.cmdFind1.Location = New System.Drawing.Point(432, 5)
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
        Me.Label2.Text = "Statement Date:"
        '
        'dtpStatement
        '
        Me.dtpStatement.Location = New System.Drawing.Point(110, 33)
        Me.dtpStatement.Name = "dtpStatement"
        Me.dtpStatement.Size = New System.Drawing.Size(180, 20)
        Me.dtpStatement.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 62)
        Me.Label3.Name = "Label3"
        Me.Label3.Text = "Opening Balance:"
        '
        'nudOpenBal
        '
        Me.nudOpenBal.DecimalPlaces = 2
        Me.nudOpenBal.Location = New System.Drawing.Point(110, 59)
        Me.nudOpenBal.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudOpenBal.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.nudOpenBal.Name = "nudOpenBal"
        Me.nudOpenBal.Size = New System.Drawing.Size(110, 20)
        Me.nudOpenBal.TabIndex = 2
        Me.nudOpenBal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudOpenBal.ThousandsSeparator = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(240, 62)
        Me.Label4.Name = "Label4"
        Me.Label4.Text = "Statement Balance:"
        '
        'nudEndBal
        '
        Me.nudEndBal.DecimalPlaces = 2
        Me.nudEndBal.Location = New System.Drawing.Point(350, 59)
        Me.nudEndBal.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudEndBal.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.nudEndBal.Name = "nudEndBal"
        Me.nudEndBal.Size = New System.Drawing.Size(110, 20)
        Me.nudEndBal.TabIndex = 3
        Me.nudEndBal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudEndBal.ThousandsSeparator = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 88)
        Me.Label5.Name = "Label5"
        Me.Label5.Text = "Bank Charges:"
        '
        'nudCharges
        '
        Me.nudCharges.DecimalPlaces = 2
        Me.nudCharges.Location = New System.Drawing.Point(110, 85)
        Me.nudCharges.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudCharges.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.nudCharges.Name = "nudCharges"
        Me.nudCharges.Size = New System.Drawing.Size(110, 20)
        Me.nudCharges.TabIndex = 4
        Me.nudCharges.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCharges.ThousandsSeparator = True
        '
        'txtChargesAcct
        '
        Me.txtChargesAcct.Location = New System.Drawing.Point(226, 85)
        Me.txtChargesAcct.Name = "txtChargesAcct"
        Me.txtChargesAcct.ReadOnly = True
        Me.txtChargesAcct.Size = New System.Drawing.Size(80, 20)
        Me.txtChargesAcct.TabStop = False
        '
        'cmdFindCharges
        '
        Me.cmdFindCharges.Location = New System.Drawing.Point(312, 83)
        Me.cmdFindCharges.Name = "cmdFindCharges"
        Me.cmdFindCharges.Size = New System.Drawing.Size(28, 23)
        Me.cmdFindCharges.TabIndex = 5
        Me.cmdFindCharges.Text = "..."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(350, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Text = "Interest:"
        '
        'nudInterest
        '
        Me.nudInterest.DecimalPlaces = 2
        Me.nudInterest.Location = New System.Drawing.Point(400, 85)
        Me.nudInterest.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudInterest.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.nudInterest.Name = "nudInterest"
        Me.nudInterest.Size = New System.Drawing.Size(110, 20)
        Me.nudInterest.TabIndex = 6
        Me.nudInterest.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudInterest.ThousandsSeparator = True
        '
        'txtInterestAcct
        '
        Me.txtInterestAcct.Location = New System.Drawing.Point(516, 85)
        Me.txtInterestAcct.Name = "txtInterestAcct"
        Me.txtInterestAcct.ReadOnly = True
        Me.txtInterestAcct.Size = New System.Drawing.Size(80, 20)
        Me.txtInterestAcct.TabStop = False
        '
        'cmdFindInterest
        '
        Me.cmdFindInterest.Location = New System.Drawing.Point(602, 83)
        Me.cmdFindInterest.Name = "cmdFindInterest"
        Me.cmdFindInterest.Size = New System.Drawing.Size(28, 23)
        Me.cmdFindInterest.TabIndex = 7
        Me.cmdFindInterest.Text = "..."
        '
        'lvwTrans
        '
        Me.lvwTrans.CheckBoxes = True
        Me.lvwTrans.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.clhDate, Me.clhSource, Me.clhComment, Me.clhDeposit, Me.clhWithdrawal})
        Me.lvwTrans.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTrans.FullRowSelect = True
        Me.lvwTrans.Location = New System.Drawing.Point(0, 137)
        Me.lvwTrans.Name = "lvwTrans"
        Me.lvwTrans.Size = New System.Drawing.Size(684, 232)
        Me.lvwTrans.TabIndex = 2
        Me.lvwTrans.UseCompatibleStateImageBehavior = False
        Me.lvwTrans.View = System.Windows.Forms.View.Details
        '
        'clhDate
        '
        Me.clhDate.Text = "Date"
        Me.clhDate.Width = 80
        '
        'clhSource
        '
        Me.clhSource.Text = "Reference"
        Me.clhSource.Width = 110
        '
        'clhComment
        '
        Me.clhComment.Text = "Comment"
        Me.clhComment.Width = 250
        '
        'clhDeposit
        '
        Me.clhDeposit.Text = "Deposit"
        Me.clhDeposit.Width = 100
        Me.clhDeposit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'clhWithdrawal
        '
        Me.clhWithdrawal.Text = "Withdrawal"
        Me.clhWithdrawal.Width = 100
        Me.clhWithdrawal.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlTotals
        '
        Me.pnlTotals.Controls.Add(Me.Label7)
        Me.pnlTotals.Controls.Add(Me.nudCleared)
        Me.pnlTotals.Controls.Add(Me.Label8)
        Me.pnlTotals.Controls.Add(Me.nudDifference)
        Me.pnlTotals.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlTotals.Location = New System.Drawing.Point(0, 369)
        Me.pnlTotals.Name = "pnlTotals"
        Me.pnlTotals.Size = New System.Drawing.Size(684, 32)
        Me.pnlTotals.TabIndex = 3
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(250, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Text = "Cleared:"
        '
        'nudCleared
        '
        Me.nudCleared.DecimalPlaces = 2
        Me.nudCleared.Location = New System.Drawing.Point(310, 6)
        Me.nudCleared.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudCleared.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.nudCleared.Name = "nudCleared"
        Me.nudCleared.Size = New System.Drawing.Size(110, 20)
        Me.nudCleared.TabIndex = 0
        Me.nudCleared.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudCleared.ThousandsSeparator = True
        Me.nudCleared.ReadOnly = True
        Me.nudCleared.Increment = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(450, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Text = "Difference:"
        '
        'nudDifference
        '
        Me.nudDifference.DecimalPlaces = 2
        Me.nudDifference.Location = New System.Drawing.Point(530, 6)
        Me.nudDifference.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudDifference.Minimum = New Decimal(New Integer() {1000000000, 0, 0, -2147483648})
        Me.nudDifference.Name = "nudDifference"
        Me.nudDifference.Size = New System.Drawing.Size(110, 20)
        Me.nudDifference.TabIndex = 1
        Me.nudDifference.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudDifference.ThousandsSeparator = True
        Me.nudDifference.ReadOnly = True
        Me.nudDifference.Increment = New Decimal(New Integer() {0, 0, 0, 0})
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
        'frmBankRecon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(684, 423)
        Me.Controls.Add(Me.lvwTrans)
        Me.Controls.Add(Me.pnlTotals)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Name = "frmBankRecon"
        Me.Text = "Bank Reconciliation"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlTotals.ResumeLayout(False)
        Me.pnlTotals.PerformLayout()
        CType(Me.nudOpenBal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudEndBal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCharges, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudInterest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudCleared, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudDifference, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnRefresh As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAddPrior As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAddPriorAcct As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtAcct1 As System.Windows.Forms.TextBox
    Friend WithEvents txtDesc1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind1 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtpStatement As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudOpenBal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudEndBal As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudCharges As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtChargesAcct As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindCharges As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents nudInterest As System.Windows.Forms.NumericUpDown
    Friend WithEvents txtInterestAcct As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindInterest As System.Windows.Forms.Button
    Friend WithEvents lvwTrans As System.Windows.Forms.ListView
    Friend WithEvents clhDate As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhSource As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhComment As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhDeposit As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhWithdrawal As System.Windows.Forms.ColumnHeader
    Friend WithEvents pnlTotals As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudCleared As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents nudDifference As System.Windows.Forms.NumericUpDown
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel

End Class
