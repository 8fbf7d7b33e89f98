<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTaxesUpdate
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaxesUpdate))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.gbModule = New System.Windows.Forms.GroupBox()
        Me.optVendors = New System.Windows.Forms.RadioButton()
        Me.optCustomers = New System.Windows.Forms.RadioButton()
        Me.gbTaxCodes = New System.Windows.Forms.GroupBox()
        Me.cboTaxCodeFrom = New System.Windows.Forms.ComboBox()
        Me.cboTaxCodeTo = New System.Windows.Forms.ComboBox()
        Me.cboTaxCodeToHidden = New System.Windows.Forms.ComboBox()
        Me.cboTaxCodeFromHidden = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.gbDocuments = New System.Windows.Forms.GroupBox()
        Me.gbTransaction = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.chkRecallRecPayJnl = New System.Windows.Forms.CheckBox()
        Me.chkRecallJE = New System.Windows.Forms.CheckBox()
        Me.chkRecallInvoices = New System.Windows.Forms.CheckBox()
        Me.chkOpenQuotes = New System.Windows.Forms.CheckBox()
        Me.chkOpenOrders = New System.Windows.Forms.CheckBox()
        Me.gbMasterfile = New System.Windows.Forms.GroupBox()
        Me.gbStatus = New System.Windows.Forms.GroupBox()
        Me.proStatusBar = New System.Windows.Forms.ProgressBar()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.chkMasterfile = New System.Windows.Forms.CheckBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.gbModule.SuspendLayout()
        Me.gbTaxCodes.SuspendLayout()
        Me.gbDocuments.SuspendLayout()
        Me.gbTransaction.SuspendLayout()
        Me.gbMasterfile.SuspendLayout()
        Me.gbStatus.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(385, 415)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Run"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Cancel_Button.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(76, 3)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 1
        Me.Cancel_Button.Text = "Close"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'gbModule
        '
        Me.gbModule.Controls.Add(Me.optVendors)
        Me.gbModule.Controls.Add(Me.optCustomers)
        Me.gbModule.Location = New System.Drawing.Point(12, 12)
        Me.gbModule.Name = "gbModule"
        Me.gbModule.Size = New System.Drawing.Size(145, 71)
        Me.gbModule.TabIndex = 0
        Me.gbModule.TabStop = False
        Me.gbModule.Text = "Module"
        '
        'optVendors
        '
        Me.optVendors.AutoSize = True
        Me.optVendors.Location = New System.Drawing.Point(12, 43)
        Me.optVendors.Name = "optVendors"
        Me.optVendors.Size = New System.Drawing.Size(68, 17)
        Me.optVendors.TabIndex = 1
        Me.optVendors.TabStop = True
        Me.optVendors.Text = "Vendors"
        Me.optVendors.UseVisualStyleBackColor = True
        '
        'optCustomers
        '
        Me.optCustomers.AutoSize = True
        Me.optCustomers.Location = New System.Drawing.Point(12, 18)
        Me.optCustomers.Name = "optCustomers"
        Me.optCustomers.Size = New System.Drawing.Size(79, 17)
        Me.optCustomers.TabIndex = 0
        Me.optCustomers.TabStop = True
        Me.optCustomers.Text = "Customers"
        Me.optCustomers.UseVisualStyleBackColor = True
        '
        'gbTaxCodes
        '
        Me.gbTaxCodes.Controls.Add(Me.cboTaxCodeFrom)
        Me.gbTaxCodes.Controls.Add(Me.cboTaxCodeTo)
        Me.gbTaxCodes.Controls.Add(Me.cboTaxCodeToHidden)
        Me.gbTaxCodes.Controls.Add(Me.cboTaxCodeFromHidden)
        Me.gbTaxCodes.Controls.Add(Me.Label1)
        Me.gbTaxCodes.Controls.Add(Me.Label17)
        Me.gbTaxCodes.Location = New System.Drawing.Point(165, 12)
        Me.gbTaxCodes.Name = "gbTaxCodes"
        Me.gbTaxCodes.Size = New System.Drawing.Size(364, 71)
        Me.gbTaxCodes.TabIndex = 1
        Me.gbTaxCodes.TabStop = False
        Me.gbTaxCodes.Text = "Filter Tax Codes"
        '
        'cboTaxCodeFrom
        '
        Me.cboTaxCodeFrom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxCodeFrom.FormattingEnabled = True
        Me.cboTaxCodeFrom.Location = New System.Drawing.Point(99, 17)
        Me.cboTaxCodeFrom.Name = "cboTaxCodeFrom"
        Me.cboTaxCodeFrom.Size = New System.Drawing.Size(252, 21)
        Me.cboTaxCodeFrom.TabIndex = 0
        '
        'cboTaxCodeTo
        '
        Me.cboTaxCodeTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxCodeTo.FormattingEnabled = True
        Me.cboTaxCodeTo.Location = New System.Drawing.Point(99, 42)
        Me.cboTaxCodeTo.Name = "cboTaxCodeTo"
        Me.cboTaxCodeTo.Size = New System.Drawing.Size(252, 21)
        Me.cboTaxCodeTo.TabIndex = 1
        '
        'cboTaxCodeToHidden
        '
        Me.cboTaxCodeToHidden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxCodeToHidden.FormattingEnabled = True
        Me.cboTaxCodeToHidden.Location = New System.Drawing.Point(345, 42)
        Me.cboTaxCodeToHidden.Name = "cboTaxCodeToHidden"
        Me.cboTaxCodeToHidden.Size = New System.Drawing.Size(17, 21)
        Me.cboTaxCodeToHidden.TabIndex = 3
        Me.cboTaxCodeToHidden.Visible = False
        '
        'cboTaxCodeFromHidden
        '
        Me.cboTaxCodeFromHidden.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaxCodeFromHidden.FormattingEnabled = True
        Me.cboTaxCodeFromHidden.Location = New System.Drawing.Point(345, 17)
        Me.cboTaxCodeFromHidden.Name = "cboTaxCodeFromHidden"
        Me.cboTaxCodeFromHidden.Size = New System.Drawing.Size(17, 21)
        Me.cboTaxCodeFromHidden.TabIndex = 2
        Me.cboTaxCodeFromHidden.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(8, 45)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 13)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Tax Code To:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(8, 20)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(85, 13)
        Me.Label17.TabIndex = 4
        Me.Label17.Text = "Tax Code From:"
        '
        'gbDocuments
        '
        Me.gbDocuments.Controls.Add(Me.gbTransaction)
        Me.gbDocuments.Controls.Add(Me.gbMasterfile)
        Me.gbDocuments.Location = New System.Drawing.Point(12, 89)
        Me.gbDocuments.Name = "gbDocuments"
        Me.gbDocuments.Size = New System.Drawing.Size(517, 241)
        Me.gbDocuments.TabIndex = 2
        Me.gbDocuments.TabStop = False
        Me.gbDocuments.Text = "Update Selection"
        '
        'gbTransaction
        '
        Me.gbTransaction.Controls.Add(Me.Label2)
        Me.gbTransaction.Controls.Add(Me.chkRecallRecPayJnl)
        Me.gbTransaction.Controls.Add(Me.chkRecallJE)
        Me.gbTransaction.Controls.Add(Me.chkRecallInvoices)
        Me.gbTransaction.Controls.Add(Me.chkOpenQuotes)
        Me.gbTransaction.Controls.Add(Me.chkOpenOrders)
        Me.gbTransaction.Location = New System.Drawing.Point(12, 72)
        Me.gbTransaction.Name = "gbTransaction"
        Me.gbTransaction.Size = New System.Drawing.Size(492, 156)
        Me.gbTransaction.TabIndex = 1
        Me.gbTransaction.TabStop = False
        Me.gbTransaction.Text = "Transactions"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(9, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(477, 57)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'chkRecallRecPayJnl
        '
        Me.chkRecallRecPayJnl.AutoSize = True
        Me.chkRecallRecPayJnl.Location = New System.Drawing.Point(240, 44)
        Me.chkRecallRecPayJnl.Name = "chkRecallRecPayJnl"
        Me.chkRecallRecPayJnl.Size = New System.Drawing.Size(150, 17)
        Me.chkRecallRecPayJnl.TabIndex = 4
        Me.chkRecallRecPayJnl.Tag = ""
        Me.chkRecallRecPayJnl.Text = "Saved Rec / Pay Journals"
        Me.chkRecallRecPayJnl.UseVisualStyleBackColor = True
        '
        'chkRecallJE
        '
        Me.chkRecallJE.AutoSize = True
        Me.chkRecallJE.Location = New System.Drawing.Point(240, 21)
        Me.chkRecallJE.Name = "chkRecallJE"
        Me.chkRecallJE.Size = New System.Drawing.Size(135, 17)
        Me.chkRecallJE.TabIndex = 3
        Me.chkRecallJE.Tag = "Saved Journal Entries"
        Me.chkRecallJE.Text = "Saved Journal Entries"
        Me.chkRecallJE.UseVisualStyleBackColor = True
        '
        'chkRecallInvoices
        '
        Me.chkRecallInvoices.AutoSize = True
        Me.chkRecallInvoices.Location = New System.Drawing.Point(12, 67)
        Me.chkRecallInvoices.Name = "chkRecallInvoices"
        Me.chkRecallInvoices.Size = New System.Drawing.Size(100, 17)
        Me.chkRecallInvoices.TabIndex = 2
        Me.chkRecallInvoices.Tag = "Saved Invoices"
        Me.chkRecallInvoices.Text = "Saved Invoices"
        Me.chkRecallInvoices.UseVisualStyleBackColor = True
        '
        'chkOpenQuotes
        '
        Me.chkOpenQuotes.AutoSize = True
        Me.chkOpenQuotes.Location = New System.Drawing.Point(12, 44)
        Me.chkOpenQuotes.Name = "chkOpenQuotes"
        Me.chkOpenQuotes.Size = New System.Drawing.Size(95, 17)
        Me.chkOpenQuotes.TabIndex = 1
        Me.chkOpenQuotes.Tag = "Open Quotes"
        Me.chkOpenQuotes.Text = "Open Quotes"
        Me.chkOpenQuotes.UseVisualStyleBackColor = True
        '
        'chkOpenOrders
        '
        Me.chkOpenOrders.AutoSize = True
        Me.chkOpenOrders.Location = New System.Drawing.Point(12, 21)
        Me.chkOpenOrders.Name = "chkOpenOrders"
        Me.chkOpenOrders.Size = New System.Drawing.Size(93, 17)
        Me.chkOpenOrders.TabIndex = 0
        Me.chkOpenOrders.Tag = "Open Orders"
        Me.chkOpenOrders.Text = "Open Orders"
        Me.chkOpenOrders.UseVisualStyleBackColor = True
        '
        'gbMasterfile
        '
        Me.gbMasterfile.Controls.Add(Me.chkMasterfile)
        Me.gbMasterfile.Location = New System.Drawing.Point(12, 20)
        Me.gbMasterfile.Name = "gbMasterfile"
        Me.gbMasterfile.Size = New System.Drawing.Size(492, 46)
        Me.gbMasterfile.TabIndex = 0
        Me.gbMasterfile.TabStop = False
        Me.gbMasterfile.Text = "Masterfiles"
        '
        'gbStatus
        '
        Me.gbStatus.Controls.Add(Me.proStatusBar)
        Me.gbStatus.Controls.Add(Me.lblStatus)
        Me.gbStatus.Location = New System.Drawing.Point(12, 336)
        Me.gbStatus.Name = "gbStatus"
        Me.gbStatus.Size = New System.Drawing.Size(517, 66)
        Me.gbStatus.TabIndex = 3
        Me.gbStatus.TabStop = False
        Me.gbStatus.Text = "Update Status"
        '
        'proStatusBar
        '
        Me.proStatusBar.Location = New System.Drawing.Point(12, 33)
        Me.proStatusBar.Name = "proStatusBar"
        Me.proStatusBar.Size = New System.Drawing.Size(492, 23)
        Me.proStatusBar.Style = System.Windows.Forms.ProgressBarStyle.Marquee
        Me.proStatusBar.TabIndex = 1
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatus.Location = New System.Drawing.Point(9, 17)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(41, 13)
        Me.lblStatus.TabIndex = 0
        Me.lblStatus.Text = "Label1"
        '
        'chkMasterfile
        '
        Me.chkMasterfile.AutoSize = True
        Me.chkMasterfile.Location = New System.Drawing.Point(12, 21)
        Me.chkMasterfile.Name = "chkMasterfile"
        Me.chkMasterfile.Size = New System.Drawing.Size(83, 17)
        Me.chkMasterfile.TabIndex = 0
        Me.chkMasterfile.Tag = "Default Tax"
        Me.chkMasterfile.Text = "Default Tax"
        Me.chkMasterfile.UseVisualStyleBackColor = True
        '
        'frmTaxesUpdate
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(543, 456)
        Me.ControlBox = False
        Me.Controls.Add(Me.gbTaxCodes)
        Me.Controls.Add(Me.gbModule)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.gbDocuments)
        Me.Controls.Add(Me.gbStatus)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmTaxesUpdate"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tax Code Global Update"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.gbModule.ResumeLayout(False)
        Me.gbModule.PerformLayout()
        Me.gbTaxCodes.ResumeLayout(False)
        Me.gbTaxCodes.PerformLayout()
        Me.gbDocuments.ResumeLayout(False)
        Me.gbTransaction.ResumeLayout(False)
        Me.gbTransaction.PerformLayout()
        Me.gbMasterfile.ResumeLayout(False)
        Me.gbMasterfile.PerformLayout()
        Me.gbStatus.ResumeLayout(False)
        Me.gbStatus.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents gbModule As System.Windows.Forms.GroupBox
    Friend WithEvents optVendors As System.Windows.Forms.RadioButton
    Friend WithEvents optCustomers As System.Windows.Forms.RadioButton
    Friend WithEvents gbTaxCodes As System.Windows.Forms.GroupBox
    Friend WithEvents cboTaxCodeTo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTaxCodeFrom As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents cboTaxCodeToHidden As System.Windows.Forms.ComboBox
    Friend WithEvents cboTaxCodeFromHidden As System.Windows.Forms.ComboBox
    Friend WithEvents gbDocuments As System.Windows.Forms.GroupBox
    Friend WithEvents gbStatus As System.Windows.Forms.GroupBox
    Friend WithEvents proStatusBar As System.Windows.Forms.ProgressBar
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents gbTransaction As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkRecallRecPayJnl As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecallJE As System.Windows.Forms.CheckBox
    Friend WithEvents chkRecallInvoices As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpenQuotes As System.Windows.Forms.CheckBox
    Friend WithEvents chkOpenOrders As System.Windows.Forms.CheckBox
    Friend WithEvents gbMasterfile As System.Windows.Forms.GroupBox
    Friend WithEvents chkMasterfile As System.Windows.Forms.CheckBox
End Class
