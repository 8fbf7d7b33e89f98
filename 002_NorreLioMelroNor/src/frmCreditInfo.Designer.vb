<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCreditInfo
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
        Me.txtNumber = New System.Windows.Forms.TextBox()
        Me.lblLabel = New System.Windows.Forms.Label()
        Me.pnlAR = New System.Windows.Forms.Panel()
        Me.lblARTempLimitExpiry = New System.Windows.Forms.Label()
        Me.txtARTempLimitExpiry = New System.Windows.Forms.TextBox()
        Me.txtARCreditAvailable = New System.Windows.Forms.TextBox()
        Me.txtAROpenOrders = New System.Windows.Forms.TextBox()
        Me.txtARAccBalance = New System.Windows.Forms.TextBox()
        Me.txtARCreditLimit = New System.Windows.Forms.TextBox()
        Me.lblARAvailCredit = New System.Windows.Forms.Label()
        Me.lblAROpenOrders = New System.Windows.Forms.Label()
        Me.lblARAccBalance = New System.Windows.Forms.Label()
        Me.lblARCreditLimit = New System.Windows.Forms.Label()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnlAP = New System.Windows.Forms.Panel()
        Me.txtAPCreditUsed = New System.Windows.Forms.TextBox()
        Me.txtAPOpenOrders = New System.Windows.Forms.TextBox()
        Me.txtAPOutsInvoices = New System.Windows.Forms.TextBox()
        Me.lblAPCreditUsed = New System.Windows.Forms.Label()
        Me.lblAPOpenOrders = New System.Windows.Forms.Label()
        Me.lblAPOutsInvoices = New System.Windows.Forms.Label()
        Me.pnlAR.SuspendLayout()
        Me.pnlAP.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtNumber
        '
        Me.txtNumber.Location = New System.Drawing.Point(84, 12)
        Me.txtNumber.Name = "txtNumber"
        Me.txtNumber.ReadOnly = True
        Me.txtNumber.Size = New System.Drawing.Size(206, 22)
        Me.txtNumber.TabIndex = 20
        Me.txtNumber.TabStop = False
        '
        'lblLabel
        '
        Me.lblLabel.AutoSize = True
        Me.lblLabel.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLabel.Location = New System.Drawing.Point(13, 16)
        Me.lblLabel.Name = "lblLabel"
        Me.lblLabel.Size = New System.Drawing.Size(37, 13)
        Me.lblLabel.TabIndex = 22
        Me.lblLabel.Text = "Label:"
        '
        'pnlAR
        '
        Me.pnlAR.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlAR.Controls.Add(Me.lblARTempLimitExpiry)
        Me.pnlAR.Controls.Add(Me.txtARTempLimitExpiry)
        Me.pnlAR.Controls.Add(Me.txtARCreditAvailable)
        Me.pnlAR.Controls.Add(Me.txtAROpenOrders)
        Me.pnlAR.Controls.Add(Me.txtARAccBalance)
        Me.pnlAR.Controls.Add(Me.txtARCreditLimit)
        Me.pnlAR.Controls.Add(Me.lblARAvailCredit)
        Me.pnlAR.Controls.Add(Me.lblAROpenOrders)
        Me.pnlAR.Controls.Add(Me.lblARAccBalance)
        Me.pnlAR.Controls.Add(Me.lblARCreditLimit)
        Me.pnlAR.Location = New System.Drawing.Point(4, 40)
        Me.pnlAR.Name = "pnlAR"
        Me.pnlAR.Size = New System.Drawing.Size(296, 100)
        Me.pnlAR.TabIndex = 23
        '
        'lblARTempLimitExpiry
        '
        Me.lblARTempLimitExpiry.AutoSize = True
        Me.lblARTempLimitExpiry.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblARTempLimitExpiry.Location = New System.Drawing.Point(7, 124)
        Me.lblARTempLimitExpiry.Name = "lblARTempLimitExpiry"
        Me.lblARTempLimitExpiry.Size = New System.Drawing.Size(97, 13)
        Me.lblARTempLimitExpiry.TabIndex = 25
        Me.lblARTempLimitExpiry.Text = "Temp Limit Expiry:"
        '
        'txtARTempLimitExpiry
        '
        Me.txtARTempLimitExpiry.Location = New System.Drawing.Point(139, 121)
        Me.txtARTempLimitExpiry.Name = "txtARTempLimitExpiry"
        Me.txtARTempLimitExpiry.ReadOnly = True
        Me.txtARTempLimitExpiry.Size = New System.Drawing.Size(148, 22)
        Me.txtARTempLimitExpiry.TabIndex = 26
        Me.txtARTempLimitExpiry.TabStop = False
        Me.txtARTempLimitExpiry.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtARCreditAvailable
        '
        Me.txtARCreditAvailable.Location = New System.Drawing.Point(139, 93)
        Me.txtARCreditAvailable.Name = "txtARCreditAvailable"
        Me.txtARCreditAvailable.ReadOnly = True
        Me.txtARCreditAvailable.Size = New System.Drawing.Size(148, 22)
        Me.txtARCreditAvailable.TabIndex = 7
        Me.txtARCreditAvailable.TabStop = False
        Me.txtARCreditAvailable.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAROpenOrders
        '
        Me.txtAROpenOrders.Location = New System.Drawing.Point(139, 60)
        Me.txtAROpenOrders.Name = "txtAROpenOrders"
        Me.txtAROpenOrders.ReadOnly = True
        Me.txtAROpenOrders.Size = New System.Drawing.Size(148, 22)
        Me.txtAROpenOrders.TabIndex = 6
        Me.txtAROpenOrders.TabStop = False
        Me.txtAROpenOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtARAccBalance
        '
        Me.txtARAccBalance.Location = New System.Drawing.Point(139, 35)
        Me.txtARAccBalance.Name = "txtARAccBalance"
        Me.txtARAccBalance.ReadOnly = True
        Me.txtARAccBalance.Size = New System.Drawing.Size(148, 22)
        Me.txtARAccBalance.TabIndex = 5
        Me.txtARAccBalance.TabStop = False
        Me.txtARAccBalance.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtARCreditLimit
        '
        Me.txtARCreditLimit.Location = New System.Drawing.Point(139, 10)
        Me.txtARCreditLimit.Name = "txtARCreditLimit"
        Me.txtARCreditLimit.ReadOnly = True
        Me.txtARCreditLimit.Size = New System.Drawing.Size(148, 22)
        Me.txtARCreditLimit.TabIndex = 4
        Me.txtARCreditLimit.TabStop = False
        Me.txtARCreditLimit.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblARAvailCredit
        '
        Me.lblARAvailCredit.AutoSize = True
        Me.lblARAvailCredit.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblARAvailCredit.Location = New System.Drawing.Point(7, 96)
        Me.lblARAvailCredit.Name = "lblARAvailCredit"
        Me.lblARAvailCredit.Size = New System.Drawing.Size(90, 13)
        Me.lblARAvailCredit.TabIndex = 3
        Me.lblARAvailCredit.Text = "Available Credit:"
        '
        'lblAROpenOrders
        '
        Me.lblAROpenOrders.AutoSize = True
        Me.lblAROpenOrders.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblAROpenOrders.Location = New System.Drawing.Point(7, 63)
        Me.lblAROpenOrders.Name = "lblAROpenOrders"
        Me.lblAROpenOrders.Size = New System.Drawing.Size(77, 13)
        Me.lblAROpenOrders.TabIndex = 2
        Me.lblAROpenOrders.Text = "Open Orders:"
        '
        'lblARAccBalance
        '
        Me.lblARAccBalance.AutoSize = True
        Me.lblARAccBalance.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblARAccBalance.Location = New System.Drawing.Point(7, 38)
        Me.lblARAccBalance.Name = "lblARAccBalance"
        Me.lblARAccBalance.Size = New System.Drawing.Size(95, 13)
        Me.lblARAccBalance.TabIndex = 1
        Me.lblARAccBalance.Text = "Account Balance:"
        '
        'lblARCreditLimit
        '
        Me.lblARCreditLimit.AutoSize = True
        Me.lblARCreditLimit.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblARCreditLimit.Location = New System.Drawing.Point(7, 13)
        Me.lblARCreditLimit.Name = "lblARCreditLimit"
        Me.lblARCreditLimit.Size = New System.Drawing.Size(68, 13)
        Me.lblARCreditLimit.TabIndex = 0
        Me.lblARCreditLimit.Text = "Credit Limit:"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnOK.Location = New System.Drawing.Point(229, 146)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(64, 20)
        Me.btnOK.TabIndex = 24
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'pnlAP
        '
        Me.pnlAP.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pnlAP.Controls.Add(Me.txtAPCreditUsed)
        Me.pnlAP.Controls.Add(Me.txtAPOpenOrders)
        Me.pnlAP.Controls.Add(Me.txtAPOutsInvoices)
        Me.pnlAP.Controls.Add(Me.lblAPCreditUsed)
        Me.pnlAP.Controls.Add(Me.lblAPOpenOrders)
        Me.pnlAP.Controls.Add(Me.lblAPOutsInvoices)
        Me.pnlAP.Location = New System.Drawing.Point(4, 40)
        Me.pnlAP.Name = "pnlAP"
        Me.pnlAP.Size = New System.Drawing.Size(296, 100)
        Me.pnlAP.TabIndex = 25
        '
        'txtAPCreditUsed
        '
        Me.txtAPCreditUsed.Location = New System.Drawing.Point(139, 68)
        Me.txtAPCreditUsed.Name = "txtAPCreditUsed"
        Me.txtAPCreditUsed.ReadOnly = True
        Me.txtAPCreditUsed.Size = New System.Drawing.Size(148, 22)
        Me.txtAPCreditUsed.TabIndex = 6
        Me.txtAPCreditUsed.TabStop = False
        Me.txtAPCreditUsed.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAPOpenOrders
        '
        Me.txtAPOpenOrders.Location = New System.Drawing.Point(139, 35)
        Me.txtAPOpenOrders.Name = "txtAPOpenOrders"
        Me.txtAPOpenOrders.ReadOnly = True
        Me.txtAPOpenOrders.Size = New System.Drawing.Size(148, 22)
        Me.txtAPOpenOrders.TabIndex = 5
        Me.txtAPOpenOrders.TabStop = False
        Me.txtAPOpenOrders.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtAPOutsInvoices
        '
        Me.txtAPOutsInvoices.Location = New System.Drawing.Point(139, 10)
        Me.txtAPOutsInvoices.Name = "txtAPOutsInvoices"
        Me.txtAPOutsInvoices.ReadOnly = True
        Me.txtAPOutsInvoices.Size = New System.Drawing.Size(148, 22)
        Me.txtAPOutsInvoices.TabIndex = 4
        Me.txtAPOutsInvoices.TabStop = False
        Me.txtAPOutsInvoices.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblAPCreditUsed
        '
        Me.lblAPCreditUsed.AutoSize = True
        Me.lblAPCreditUsed.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblAPCreditUsed.Location = New System.Drawing.Point(7, 71)
        Me.lblAPCreditUsed.Name = "lblAPCreditUsed"
        Me.lblAPCreditUsed.Size = New System.Drawing.Size(70, 13)
        Me.lblAPCreditUsed.TabIndex = 2
        Me.lblAPCreditUsed.Text = "Credit Used:"
        '
        'lblAPOpenOrders
        '
        Me.lblAPOpenOrders.AutoSize = True
        Me.lblAPOpenOrders.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblAPOpenOrders.Location = New System.Drawing.Point(7, 38)
        Me.lblAPOpenOrders.Name = "lblAPOpenOrders"
        Me.lblAPOpenOrders.Size = New System.Drawing.Size(106, 13)
        Me.lblAPOpenOrders.TabIndex = 1
        Me.lblAPOpenOrders.Text = "Open Requisitions:"
        '
        'lblAPOutsInvoices
        '
        Me.lblAPOutsInvoices.AutoSize = True
        Me.lblAPOutsInvoices.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.lblAPOutsInvoices.Location = New System.Drawing.Point(7, 13)
        Me.lblAPOutsInvoices.Name = "lblAPOutsInvoices"
        Me.lblAPOutsInvoices.Size = New System.Drawing.Size(120, 13)
        Me.lblAPOutsInvoices.TabIndex = 0
        Me.lblAPOutsInvoices.Text = "Outstanding Invoices:"
        '
        'frmCreditInfo
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.btnOK
        Me.ClientSize = New System.Drawing.Size(304, 174)
        Me.Controls.Add(Me.pnlAP)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.pnlAR)
        Me.Controls.Add(Me.txtNumber)
        Me.Controls.Add(Me.lblLabel)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmCreditInfo"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Credit Information"
        Me.pnlAR.ResumeLayout(False)
        Me.pnlAR.PerformLayout()
        Me.pnlAP.ResumeLayout(False)
        Me.pnlAP.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblLabel As System.Windows.Forms.Label
    Friend WithEvents pnlAR As System.Windows.Forms.Panel
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents lblARAccBalance As System.Windows.Forms.Label
    Friend WithEvents lblARCreditLimit As System.Windows.Forms.Label
    Friend WithEvents txtARCreditLimit As System.Windows.Forms.TextBox
    Friend WithEvents lblARAvailCredit As System.Windows.Forms.Label
    Friend WithEvents lblAROpenOrders As System.Windows.Forms.Label
    Friend WithEvents txtARCreditAvailable As System.Windows.Forms.TextBox
    Friend WithEvents txtAROpenOrders As System.Windows.Forms.TextBox
    Friend WithEvents txtARAccBalance As System.Windows.Forms.TextBox
    Friend WithEvents txtARTempLimitExpiry As System.Windows.Forms.TextBox
    Friend WithEvents lblARTempLimitExpiry As System.Windows.Forms.Label
    Friend WithEvents pnlAP As System.Windows.Forms.Panel
    Friend WithEvents txtAPCreditUsed As System.Windows.Forms.TextBox
    Friend WithEvents txtAPOpenOrders As System.Windows.Forms.TextBox
    Friend WithEvents txtAPOutsInvoices As System.Windows.Forms.TextBox
    Friend WithEvents lblAPCreditUsed As System.Windows.Forms.Label
    Friend WithEvents lblAPOpenOrders As System.Windows.Forms.Label
    Friend WithEvents lblAPOutsInvoices As System.Windows.Forms.Label

End Class
