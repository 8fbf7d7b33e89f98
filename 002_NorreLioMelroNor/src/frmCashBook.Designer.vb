<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCashBook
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCashBook))
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip
        Me.btnReceipts = New System.Windows.Forms.ToolStripButton
        Me.btnPayments = New System.Windows.Forms.ToolStripButton
        Me.btnVATPayments = New System.Windows.Forms.ToolStripButton
        Me.btnBankTransfer = New System.Windows.Forms.ToolStripButton
        Me.btnDeposits = New System.Windows.Forms.ToolStripButton
        Me.btnRecon = New System.Windows.Forms.ToolStripButton
        Me.btnRecPayJournal = New System.Windows.Forms.ToolStripButton
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel
        Me.cboFilter = New System.Windows.Forms.ToolStripComboBox
        Me.btnShow = New System.Windows.Forms.ToolStripButton
        Me.btnHome = New System.Windows.Forms.ToolStripButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabel1 = New System.Windows.Forms.ToolStripStatusLabel
        Me.lblCurrentAccount = New System.Windows.Forms.ToolStripStatusLabel
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.CashBookToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuReceipts = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuPayments = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuVATPayments = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTransfer = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuRecon = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDeposit = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuRecPayJournal = New System.Windows.Forms.ToolStripMenuItem
        Me.WindowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCloseAll = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuArrange = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStrip1.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.MenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnReceipts, Me.btnPayments, Me.btnVATPayments, Me.btnBankTransfer, Me.btnDeposits, Me.btnRecon, Me.btnRecPayJournal, Me.ToolStripSeparator1, Me.ToolStripLabel1, Me.cboFilter, Me.btnShow, Me.btnHome})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 24)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(934, 25)
        Me.ToolStrip1.TabIndex = 21
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnReceipts
        '
        Me.btnReceipts.Image = CType(resources.GetObject("btnReceipts.Image"), System.Drawing.Image)
        Me.btnReceipts.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnReceipts.Name = "btnReceipts"
        Me.btnReceipts.Size = New System.Drawing.Size(71, 22)
        Me.btnReceipts.Text = "Receipts"
        Me.btnReceipts.ToolTipText = "Customer Receipts"
        '
        'btnPayments
        '
        Me.btnPayments.Image = CType(resources.GetObject("btnPayments.Image"), System.Drawing.Image)
        Me.btnPayments.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnPayments.Name = "btnPayments"
        Me.btnPayments.Size = New System.Drawing.Size(79, 22)
        Me.btnPayments.Text = "Payments"
        Me.btnPayments.ToolTipText = "Supplier Payments"
        '
        'btnVATPayments
        '
        Me.btnVATPayments.Image = CType(resources.GetObject("btnVATPayments.Image"), System.Drawing.Image)
        Me.btnVATPayments.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnVATPayments.Name = "btnVATPayments"
        Me.btnVATPayments.Size = New System.Drawing.Size(67, 22)
        Me.btnVATPayments.Text = "Pay Tax"
        Me.btnVATPayments.ToolTipText = "Sales Tax / VAT Payments"
        '
        'btnBankTransfer
        '
        Me.btnBankTransfer.Image = CType(resources.GetObject("btnBankTransfer.Image"), System.Drawing.Image)
        Me.btnBankTransfer.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnBankTransfer.Name = "btnBankTransfer"
        Me.btnBankTransfer.Size = New System.Drawing.Size(70, 22)
        Me.btnBankTransfer.Text = "Transfer"
        Me.btnBankTransfer.ToolTipText = "Inter-Bank Transfer"
        '
        'btnDeposits
        '
        Me.btnDeposits.Image = CType(resources.GetObject("btnDeposits.Image"), System.Drawing.Image)
        Me.btnDeposits.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnDeposits.Name = "btnDeposits"
        Me.btnDeposits.Size = New System.Drawing.Size(67, 22)
        Me.btnDeposits.Text = "Deposit"
        Me.btnDeposits.ToolTipText = "Deposit Slips"
        '
        'btnRecon
        '
        Me.btnRecon.Image = CType(resources.GetObject("btnRecon.Image"), System.Drawing.Image)
        Me.btnRecon.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecon.Name = "btnRecon"
        Me.btnRecon.Size = New System.Drawing.Size(102, 22)
        Me.btnRecon.Text = "Reconciliation"
        '
        'btnRecPayJournal
        '
        Me.btnRecPayJournal.Image = CType(resources.GetObject("btnRecPayJournal.Image"), System.Drawing.Image)
        Me.btnRecPayJournal.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnRecPayJournal.Name = "btnRecPayJournal"
        Me.btnRecPayJournal.Size = New System.Drawing.Size(105, 22)
        Me.btnRecPayJournal.Text = "Rec && Pmt Jrnl"
        Me.btnRecPayJournal.ToolTipText = "Sundry Receipts & Payments"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(36, 22)
        Me.ToolStripLabel1.Text = "Filter:"
        '
        'cboFilter
        '
        Me.cboFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFilter.Items.AddRange(New Object() {"1 Month", "3 Months", "6 Months", "ALL"})
        Me.cboFilter.Name = "cboFilter"
        Me.cboFilter.Size = New System.Drawing.Size(90, 25)
        '
        'btnShow
        '
        Me.btnShow.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnShow.Image = CType(resources.GetObject("btnShow.Image"), System.Drawing.Image)
        Me.btnShow.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnShow.Name = "btnShow"
        Me.btnShow.Size = New System.Drawing.Size(23, 22)
        Me.btnShow.Text = "Show"
        Me.btnShow.ToolTipText = "Bring Account Window to Front"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = CType(My.Resources.Resources.Home, System.Drawing.Image)
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(23, 22)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabel1, Me.lblCurrentAccount, Me.tslCoName})
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 560)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(934, 22)
        Me.StatusStrip1.TabIndex = 22
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripStatusLabel1
        '
        Me.ToolStripStatusLabel1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ToolStripStatusLabel1.Name = "ToolStripStatusLabel1"
        Me.ToolStripStatusLabel1.Size = New System.Drawing.Size(102, 17)
        Me.ToolStripStatusLabel1.Text = "Current Account:"
        '
        'lblCurrentAccount
        '
        Me.lblCurrentAccount.Name = "lblCurrentAccount"
        Me.lblCurrentAccount.Size = New System.Drawing.Size(696, 17)
        Me.lblCurrentAccount.Spring = True
        Me.lblCurrentAccount.Text = "10000000 - Account"
        Me.lblCurrentAccount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.tslCoName.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Size = New System.Drawing.Size(121, 17)
        Me.tslCoName.Text = "ToolStripStatusLabel1"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.AllowMerge = False
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CashBookToolStripMenuItem, Me.WindowsToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.MdiWindowListItem = Me.WindowsToolStripMenuItem
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(934, 24)
        Me.MenuStrip1.TabIndex = 24
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'CashBookToolStripMenuItem
        '
        Me.CashBookToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuReceipts, Me.ToolStripMenuItem2, Me.mnuPayments, Me.mnuVATPayments, Me.ToolStripMenuItem3, Me.mnuTransfer, Me.mnuRecon, Me.mnuDeposit, Me.ToolStripMenuItem4, Me.mnuRecPayJournal})
        Me.CashBookToolStripMenuItem.Name = "CashBookToolStripMenuItem"
        Me.CashBookToolStripMenuItem.Size = New System.Drawing.Size(75, 20)
        Me.CashBookToolStripMenuItem.Text = "&Cash Book"
        '
        'mnuReceipts
        '
        Me.mnuReceipts.Name = "mnuReceipts"
        Me.mnuReceipts.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
                    Or System.Windows.Forms.Keys.R), System.Windows.Forms.Keys)
        Me.mnuReceipts.Size = New System.Drawing.Size(255, 22)
        Me.mnuReceipts.Text = "&Receipts"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(252, 6)
        '
        'mnuPayments
        '
        Me.mnuPayments.Name = "mnuPayments"
        Me.mnuPayments.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P), System.Windows.Forms.Keys)
        Me.mnuPayments.Size = New System.Drawing.Size(255, 22)
        Me.mnuPayments.Text = "&Payments"
        '
        'mnuVATPayments
        '
        Me.mnuVATPayments.Name = "mnuVATPayments"
        Me.mnuVATPayments.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.mnuVATPayments.Size = New System.Drawing.Size(255, 22)
        Me.mnuVATPayments.Text = "&Sales Tax / VAT Payments"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(252, 6)
        '
        'mnuTransfer
        '
        Me.mnuTransfer.Name = "mnuTransfer"
        Me.mnuTransfer.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.T), System.Windows.Forms.Keys)
        Me.mnuTransfer.Size = New System.Drawing.Size(255, 22)
        Me.mnuTransfer.Text = "&Transfer..."
        '
        'mnuRecon
        '
        Me.mnuRecon.Name = "mnuRecon"
        Me.mnuRecon.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.E), System.Windows.Forms.Keys)
        Me.mnuRecon.Size = New System.Drawing.Size(255, 22)
        Me.mnuRecon.Text = "R&econciliation..."
        '
        'mnuDeposit
        '
        Me.mnuDeposit.Name = "mnuDeposit"
        Me.mnuDeposit.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.mnuDeposit.Size = New System.Drawing.Size(255, 22)
        Me.mnuDeposit.Text = "Dep&osit Slips"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(252, 6)
        '
        'mnuRecPayJournal
        '
        Me.mnuRecPayJournal.Name = "mnuRecPayJournal"
        Me.mnuRecPayJournal.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.J), System.Windows.Forms.Keys)
        Me.mnuRecPayJournal.Size = New System.Drawing.Size(255, 22)
        Me.mnuRecPayJournal.Text = "Receipt && Payment Journal"
        '
        'WindowsToolStripMenuItem
        '
        Me.WindowsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCloseAll, Me.mnuArrange, Me.ToolStripMenuItem1})
        Me.WindowsToolStripMenuItem.Name = "WindowsToolStripMenuItem"
        Me.WindowsToolStripMenuItem.Size = New System.Drawing.Size(68, 20)
        Me.WindowsToolStripMenuItem.Text = "&Windows"
        '
        'mnuCloseAll
        '
        Me.mnuCloseAll.Name = "mnuCloseAll"
        Me.mnuCloseAll.Size = New System.Drawing.Size(172, 22)
        Me.mnuCloseAll.Text = "&Close All Windows"
        '
        'mnuArrange
        '
        Me.mnuArrange.Name = "mnuArrange"
        Me.mnuArrange.Size = New System.Drawing.Size(172, 22)
        Me.mnuArrange.Text = "&Arrange"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(169, 6)
        '
        'frmCashBook
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(934, 582)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "frmCashBook"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Cash Book"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnReceipts As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnPayments As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnShow As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripStatusLabel1 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblCurrentAccount As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnVATPayments As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnBankTransfer As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboFilter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents btnRecon As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents CashBookToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WindowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCloseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuArrange As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuReceipts As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuPayments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuVATPayments As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTransfer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuRecon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDeposits As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuDeposit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuRecPayJournal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRecPayJournal As System.Windows.Forms.ToolStripButton
End Class
