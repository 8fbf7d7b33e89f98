<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptDocTransSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptDocTransSetup))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkPayments = New System.Windows.Forms.CheckBox
        Me.chkInvoices = New System.Windows.Forms.CheckBox
        Me.chkPurchases = New System.Windows.Forms.CheckBox
        Me.chkReceipts = New System.Windows.Forms.CheckBox
        Me.dtpStart = New System.Windows.Forms.DateTimePicker
        Me.Label1 = New System.Windows.Forms.Label
        Me.dtpFinish = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optEntDate = New System.Windows.Forms.RadioButton
        Me.optDocDate = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(271, 200)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 2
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkPayments)
        Me.GroupBox2.Controls.Add(Me.chkInvoices)
        Me.GroupBox2.Controls.Add(Me.chkPurchases)
        Me.GroupBox2.Controls.Add(Me.chkReceipts)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 123)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(401, 63)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Document Types"
        '
        'chkPayments
        '
        Me.chkPayments.AutoSize = True
        Me.chkPayments.Location = New System.Drawing.Point(247, 28)
        Me.chkPayments.Name = "chkPayments"
        Me.chkPayments.Size = New System.Drawing.Size(74, 17)
        Me.chkPayments.TabIndex = 3
        Me.chkPayments.Text = "Payments"
        Me.chkPayments.UseVisualStyleBackColor = True
        '
        'chkInvoices
        '
        Me.chkInvoices.AutoSize = True
        Me.chkInvoices.Location = New System.Drawing.Point(16, 28)
        Me.chkInvoices.Name = "chkInvoices"
        Me.chkInvoices.Size = New System.Drawing.Size(67, 17)
        Me.chkInvoices.TabIndex = 0
        Me.chkInvoices.Text = "Invoices"
        Me.chkInvoices.UseVisualStyleBackColor = True
        '
        'chkPurchases
        '
        Me.chkPurchases.AutoSize = True
        Me.chkPurchases.Location = New System.Drawing.Point(164, 28)
        Me.chkPurchases.Name = "chkPurchases"
        Me.chkPurchases.Size = New System.Drawing.Size(77, 17)
        Me.chkPurchases.TabIndex = 2
        Me.chkPurchases.Text = "Purchases"
        Me.chkPurchases.UseVisualStyleBackColor = True
        '
        'chkReceipts
        '
        Me.chkReceipts.AutoSize = True
        Me.chkReceipts.Location = New System.Drawing.Point(89, 28)
        Me.chkReceipts.Name = "chkReceipts"
        Me.chkReceipts.Size = New System.Drawing.Size(69, 17)
        Me.chkReceipts.TabIndex = 1
        Me.chkReceipts.Text = "Receipts"
        Me.chkReceipts.UseVisualStyleBackColor = True
        '
        'dtpStart
        '
        Me.dtpStart.Location = New System.Drawing.Point(57, 26)
        Me.dtpStart.Name = "dtpStart"
        Me.dtpStart.Size = New System.Drawing.Size(125, 22)
        Me.dtpStart.TabIndex = 0
        Me.dtpStart.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(34, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Start:"
        '
        'dtpFinish
        '
        Me.dtpFinish.Location = New System.Drawing.Point(240, 26)
        Me.dtpFinish.Name = "dtpFinish"
        Me.dtpFinish.Size = New System.Drawing.Size(125, 22)
        Me.dtpFinish.TabIndex = 1
        Me.dtpFinish.Value = New Date(2007, 5, 27, 0, 0, 0, 0)
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(193, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(41, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Finish:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optEntDate)
        Me.GroupBox1.Controls.Add(Me.optDocDate)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtpFinish)
        Me.GroupBox1.Controls.Add(Me.dtpStart)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(401, 105)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Date Range"
        '
        'optEntDate
        '
        Me.optEntDate.AutoSize = True
        Me.optEntDate.Location = New System.Drawing.Point(20, 79)
        Me.optEntDate.Name = "optEntDate"
        Me.optEntDate.Size = New System.Drawing.Size(239, 17)
        Me.optEntDate.TabIndex = 3
        Me.optEntDate.TabStop = True
        Me.optEntDate.Text = "Report on Actual Entry Date (Day of Entry)"
        Me.optEntDate.UseVisualStyleBackColor = True
        '
        'optDocDate
        '
        Me.optDocDate.AutoSize = True
        Me.optDocDate.Location = New System.Drawing.Point(20, 56)
        Me.optDocDate.Name = "optDocDate"
        Me.optDocDate.Size = New System.Drawing.Size(160, 17)
        Me.optDocDate.TabIndex = 2
        Me.optDocDate.TabStop = True
        Me.optDocDate.Text = "Report on Document Date"
        Me.optDocDate.UseVisualStyleBackColor = True
        '
        'frmRptDocTransSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(429, 241)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptDocTransSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Document Transactions"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents dtpFinish As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkPayments As System.Windows.Forms.CheckBox
    Friend WithEvents chkInvoices As System.Windows.Forms.CheckBox
    Friend WithEvents chkPurchases As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceipts As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optEntDate As System.Windows.Forms.RadioButton
    Friend WithEvents optDocDate As System.Windows.Forms.RadioButton
End Class
