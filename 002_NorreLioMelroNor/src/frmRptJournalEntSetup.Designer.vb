<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptJournalEntSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptJournalEntSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblHistoryYear = New System.Windows.Forms.Label()
        Me.cboHistoryYear = New System.Windows.Forms.ComboBox()
        Me.optHistoryYear = New System.Windows.Forms.RadioButton()
        Me.optPreviousYear = New System.Windows.Forms.RadioButton()
        Me.optCurrentYear = New System.Windows.Forms.RadioButton()
        Me.optGeneral = New System.Windows.Forms.RadioButton()
        Me.optRecon = New System.Windows.Forms.RadioButton()
        Me.optInventoryAdj = New System.Windows.Forms.RadioButton()
        Me.optPayments = New System.Windows.Forms.RadioButton()
        Me.optMakeOtherPayment = New System.Windows.Forms.RadioButton()
        Me.optPurchases = New System.Windows.Forms.RadioButton()
        Me.optReceipts = New System.Windows.Forms.RadioButton()
        Me.optSales = New System.Windows.Forms.RadioButton()
        Me.optALL = New System.Windows.Forms.RadioButton()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.optRecPayJournal = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.pnlDates = New System.Windows.Forms.Panel()
        Me.dtpStart = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.optJournalNumber = New System.Windows.Forms.RadioButton()
        Me.optDateRange = New System.Windows.Forms.RadioButton()
        Me.pnlJournal = New System.Windows.Forms.Panel()
        Me.nudJourStart = New System.Windows.Forms.NumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudJourEnd = New System.Windows.Forms.NumericUpDown()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.pnlDates.SuspendLayout()
        Me.pnlJournal.SuspendLayout()
        CType(Me.nudJourStart, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudJourEnd, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(219, 363)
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
        Me.GroupBox1.Controls.Add(Me.lblHistoryYear)
        Me.GroupBox1.Controls.Add(Me.cboHistoryYear)
        Me.GroupBox1.Controls.Add(Me.optHistoryYear)
        Me.GroupBox1.Controls.Add(Me.optPreviousYear)
        Me.GroupBox1.Controls.Add(Me.optCurrentYear)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(273, 78)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Options (Year)"
        '
        'lblHistoryYear
        '
        Me.lblHistoryYear.AutoSize = True
        Me.lblHistoryYear.Enabled = False
        Me.lblHistoryYear.Location = New System.Drawing.Point(29, 49)
        Me.lblHistoryYear.Name = "lblHistoryYear"
        Me.lblHistoryYear.Size = New System.Drawing.Size(87, 13)
        Me.lblHistoryYear.TabIndex = 4
        Me.lblHistoryYear.Text = "Historical Years:"
        '
        'cboHistoryYear
        '
        Me.cboHistoryYear.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboHistoryYear.Enabled = False
        Me.cboHistoryYear.FormattingEnabled = True
        Me.cboHistoryYear.Location = New System.Drawing.Point(122, 46)
        Me.cboHistoryYear.Name = "cboHistoryYear"
        Me.cboHistoryYear.Size = New System.Drawing.Size(111, 21)
        Me.cboHistoryYear.TabIndex = 3
        '
        'optHistoryYear
        '
        Me.optHistoryYear.AutoSize = True
        Me.optHistoryYear.Location = New System.Drawing.Point(160, 19)
        Me.optHistoryYear.Name = "optHistoryYear"
        Me.optHistoryYear.Size = New System.Drawing.Size(73, 17)
        Me.optHistoryYear.TabIndex = 2
        Me.optHistoryYear.Text = "Historical"
        Me.optHistoryYear.UseVisualStyleBackColor = True
        '
        'optPreviousYear
        '
        Me.optPreviousYear.AutoSize = True
        Me.optPreviousYear.Location = New System.Drawing.Point(86, 19)
        Me.optPreviousYear.Name = "optPreviousYear"
        Me.optPreviousYear.Size = New System.Drawing.Size(68, 17)
        Me.optPreviousYear.TabIndex = 1
        Me.optPreviousYear.Text = "Previous"
        Me.optPreviousYear.UseVisualStyleBackColor = True
        '
        'optCurrentYear
        '
        Me.optCurrentYear.AutoSize = True
        Me.optCurrentYear.Location = New System.Drawing.Point(16, 19)
        Me.optCurrentYear.Name = "optCurrentYear"
        Me.optCurrentYear.Size = New System.Drawing.Size(64, 17)
        Me.optCurrentYear.TabIndex = 0
        Me.optCurrentYear.Text = "Current"
        Me.optCurrentYear.UseVisualStyleBackColor = True
        '
        'optGeneral
        '
        Me.optGeneral.AutoSize = True
        Me.optGeneral.Location = New System.Drawing.Point(10, 42)
        Me.optGeneral.Name = "optGeneral"
        Me.optGeneral.Size = New System.Drawing.Size(106, 17)
        Me.optGeneral.TabIndex = 1
        Me.optGeneral.Text = "General Journal"
        Me.optGeneral.UseVisualStyleBackColor = True
        '
        'optRecon
        '
        Me.optRecon.AutoSize = True
        Me.optRecon.Location = New System.Drawing.Point(10, 65)
        Me.optRecon.Name = "optRecon"
        Me.optRecon.Size = New System.Drawing.Size(127, 17)
        Me.optRecon.TabIndex = 2
        Me.optRecon.Text = "Bank Reconciliation"
        Me.optRecon.UseVisualStyleBackColor = True
        '
        'optInventoryAdj
        '
        Me.optInventoryAdj.AutoSize = True
        Me.optInventoryAdj.Location = New System.Drawing.Point(10, 88)
        Me.optInventoryAdj.Name = "optInventoryAdj"
        Me.optInventoryAdj.Size = New System.Drawing.Size(140, 17)
        Me.optInventoryAdj.TabIndex = 3
        Me.optInventoryAdj.Text = "Inventory Adjustments"
        Me.optInventoryAdj.UseVisualStyleBackColor = True
        '
        'optPayments
        '
        Me.optPayments.AutoSize = True
        Me.optPayments.Location = New System.Drawing.Point(169, 65)
        Me.optPayments.Name = "optPayments"
        Me.optPayments.Size = New System.Drawing.Size(73, 17)
        Me.optPayments.TabIndex = 7
        Me.optPayments.Text = "Payments"
        Me.optPayments.UseVisualStyleBackColor = True
        '
        'optMakeOtherPayment
        '
        Me.optMakeOtherPayment.AutoSize = True
        Me.optMakeOtherPayment.Location = New System.Drawing.Point(169, 88)
        Me.optMakeOtherPayment.Name = "optMakeOtherPayment"
        Me.optMakeOtherPayment.Size = New System.Drawing.Size(106, 17)
        Me.optMakeOtherPayment.TabIndex = 8
        Me.optMakeOtherPayment.Text = "Direct Payments"
        Me.optMakeOtherPayment.UseVisualStyleBackColor = True
        '
        'optPurchases
        '
        Me.optPurchases.AutoSize = True
        Me.optPurchases.Location = New System.Drawing.Point(169, 42)
        Me.optPurchases.Name = "optPurchases"
        Me.optPurchases.Size = New System.Drawing.Size(76, 17)
        Me.optPurchases.TabIndex = 6
        Me.optPurchases.Text = "Purchases"
        Me.optPurchases.UseVisualStyleBackColor = True
        '
        'optReceipts
        '
        Me.optReceipts.AutoSize = True
        Me.optReceipts.Location = New System.Drawing.Point(10, 134)
        Me.optReceipts.Name = "optReceipts"
        Me.optReceipts.Size = New System.Drawing.Size(68, 17)
        Me.optReceipts.TabIndex = 5
        Me.optReceipts.Text = "Receipts"
        Me.optReceipts.UseVisualStyleBackColor = True
        '
        'optSales
        '
        Me.optSales.AutoSize = True
        Me.optSales.Location = New System.Drawing.Point(10, 111)
        Me.optSales.Name = "optSales"
        Me.optSales.Size = New System.Drawing.Size(51, 17)
        Me.optSales.TabIndex = 4
        Me.optSales.Text = "Sales"
        Me.optSales.UseVisualStyleBackColor = True
        '
        'optALL
        '
        Me.optALL.AutoSize = True
        Me.optALL.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optALL.Location = New System.Drawing.Point(10, 19)
        Me.optALL.Name = "optALL"
        Me.optALL.Size = New System.Drawing.Size(77, 17)
        Me.optALL.TabIndex = 0
        Me.optALL.Text = "All Entries"
        Me.optALL.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optRecPayJournal)
        Me.GroupBox2.Controls.Add(Me.optALL)
        Me.GroupBox2.Controls.Add(Me.optMakeOtherPayment)
        Me.GroupBox2.Controls.Add(Me.optPurchases)
        Me.GroupBox2.Controls.Add(Me.optPayments)
        Me.GroupBox2.Controls.Add(Me.optReceipts)
        Me.GroupBox2.Controls.Add(Me.optSales)
        Me.GroupBox2.Controls.Add(Me.optGeneral)
        Me.GroupBox2.Controls.Add(Me.optRecon)
        Me.GroupBox2.Controls.Add(Me.optInventoryAdj)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 188)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(349, 160)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Entry Types"
        '
        'optRecPayJournal
        '
        Me.optRecPayJournal.AutoSize = True
        Me.optRecPayJournal.Location = New System.Drawing.Point(169, 111)
        Me.optRecPayJournal.Name = "optRecPayJournal"
        Me.optRecPayJournal.Size = New System.Drawing.Size(162, 17)
        Me.optRecPayJournal.TabIndex = 9
        Me.optRecPayJournal.Text = "Receipt && Payment Journal"
        Me.optRecPayJournal.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.pnlDates)
        Me.GroupBox3.Controls.Add(Me.optJournalNumber)
        Me.GroupBox3.Controls.Add(Me.optDateRange)
        Me.GroupBox3.Controls.Add(Me.pnlJournal)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 96)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(349, 86)
        Me.GroupBox3.TabIndex = 1
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Report By:"
        '
        'pnlDates
        '
        Me.pnlDates.Controls.Add(Me.dtpStart)
        Me.pnlDates.Controls.Add(Me.Label1)
        Me.pnlDates.Controls.Add(Me.dtpFinish)
        Me.pnlDates.Controls.Add(Me.Label2)
        Me.pnlDates.Location = New System.Drawing.Point(149, 13)
        Me.pnlDates.Name = "pnlDates"
        Me.pnlDates.Size = New System.Drawing.Size(194, 67)
        Me.pnlDates.TabIndex = 4
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(54, 10)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 0
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Start:"
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(54, 36)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 1
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Finish:"
        '
        'optJournalNumber
        '
        Me.optJournalNumber.AutoSize = True
        Me.optJournalNumber.Location = New System.Drawing.Point(16, 42)
        Me.optJournalNumber.Name = "optJournalNumber"
        Me.optJournalNumber.Size = New System.Drawing.Size(107, 17)
        Me.optJournalNumber.TabIndex = 1
        Me.optJournalNumber.Text = "Journal Number"
        Me.optJournalNumber.UseVisualStyleBackColor = True
        '
        'optDateRange
        '
        Me.optDateRange.AutoSize = True
        Me.optDateRange.Location = New System.Drawing.Point(16, 19)
        Me.optDateRange.Name = "optDateRange"
        Me.optDateRange.Size = New System.Drawing.Size(85, 17)
        Me.optDateRange.TabIndex = 0
        Me.optDateRange.Text = "Date Range"
        Me.optDateRange.UseVisualStyleBackColor = True
        '
        'pnlJournal
        '
        Me.pnlJournal.Controls.Add(Me.nudJourStart)
        Me.pnlJournal.Controls.Add(Me.Label3)
        Me.pnlJournal.Controls.Add(Me.Label4)
        Me.pnlJournal.Controls.Add(Me.nudJourEnd)
        Me.pnlJournal.Location = New System.Drawing.Point(149, 13)
        Me.pnlJournal.Name = "pnlJournal"
        Me.pnlJournal.Size = New System.Drawing.Size(194, 67)
        Me.pnlJournal.TabIndex = 3
        '
        'nudJourStart
        '
        Me.nudJourStart.Location = New System.Drawing.Point(54, 12)
        Me.nudJourStart.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudJourStart.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudJourStart.Name = "nudJourStart"
        Me.nudJourStart.Size = New System.Drawing.Size(125, 22)
        Me.nudJourStart.TabIndex = 0
        Me.nudJourStart.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudJourStart.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Start:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 40)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Finish:"
        '
        'nudJourEnd
        '
        Me.nudJourEnd.Location = New System.Drawing.Point(54, 38)
        Me.nudJourEnd.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudJourEnd.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudJourEnd.Name = "nudJourEnd"
        Me.nudJourEnd.Size = New System.Drawing.Size(125, 22)
        Me.nudJourEnd.TabIndex = 1
        Me.nudJourEnd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudJourEnd.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'frmRptJournalEntSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(377, 404)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptJournalEntSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Journal Entries"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.pnlDates.ResumeLayout(False)
        Me.pnlDates.PerformLayout()
        Me.pnlJournal.ResumeLayout(False)
        Me.pnlJournal.PerformLayout()
        CType(Me.nudJourStart, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudJourEnd, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optPreviousYear As System.Windows.Forms.RadioButton
    Friend WithEvents optCurrentYear As System.Windows.Forms.RadioButton
    Friend WithEvents optGeneral As System.Windows.Forms.RadioButton
    Friend WithEvents optRecon As System.Windows.Forms.RadioButton
    Friend WithEvents optInventoryAdj As System.Windows.Forms.RadioButton
    Friend WithEvents optPayments As System.Windows.Forms.RadioButton
    Friend WithEvents optMakeOtherPayment As System.Windows.Forms.RadioButton
    Friend WithEvents optPurchases As System.Windows.Forms.RadioButton
    Friend WithEvents optReceipts As System.Windows.Forms.RadioButton
    Friend WithEvents optSales As System.Windows.Forms.RadioButton
    Friend WithEvents optALL As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents optDateRange As System.Windows.Forms.RadioButton
    Friend WithEvents optJournalNumber As System.Windows.Forms.RadioButton
    Friend WithEvents pnlJournal As System.Windows.Forms.Panel
    Friend WithEvents nudJourEnd As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudJourStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents optHistoryYear As System.Windows.Forms.RadioButton
    Friend WithEvents lblHistoryYear As System.Windows.Forms.Label
    Friend WithEvents cboHistoryYear As System.Windows.Forms.ComboBox
    Friend WithEvents optRecPayJournal As System.Windows.Forms.RadioButton
    Friend WithEvents pnlDates As System.Windows.Forms.Panel
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
End Class
