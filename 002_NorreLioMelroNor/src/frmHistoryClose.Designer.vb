<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmHistoryClose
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmHistoryClose))
        Me.cmdCloseHistory = New System.Windows.Forms.Button()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPurchasePrepayments = New System.Windows.Forms.Label()
        Me.lblSalesDeposits = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblDepositBalance = New System.Windows.Forms.Label()
        Me.lblPrePayBalance = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblActInventoryBal = New System.Windows.Forms.Label()
        Me.lblTotalCredits = New System.Windows.Forms.Label()
        Me.lblOpenPayInv = New System.Windows.Forms.Label()
        Me.lblTotalDebits = New System.Windows.Forms.Label()
        Me.lblOpenRecInv = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblInvBal = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblAPBal = New System.Windows.Forms.Label()
        Me.lblARBal = New System.Windows.Forms.Label()
        Me.lvwInvSum = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdCloseHistory
        '
        Me.cmdCloseHistory.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCloseHistory.Enabled = False
        Me.cmdCloseHistory.Location = New System.Drawing.Point(409, 364)
        Me.cmdCloseHistory.Name = "cmdCloseHistory"
        Me.cmdCloseHistory.Size = New System.Drawing.Size(92, 23)
        Me.cmdCloseHistory.TabIndex = 0
        Me.cmdCloseHistory.Text = "Close History"
        Me.cmdCloseHistory.UseVisualStyleBackColor = True
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(507, 364)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 1
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Red
        Me.Label1.Location = New System.Drawing.Point(9, 36)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(187, 15)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Warning: This action is Irreversible"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(8, 12)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(226, 24)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Close Company History"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 30.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.lblPurchasePrepayments, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblSalesDeposits, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label15, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.lblDepositBalance, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.lblPrePayBalance, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label14, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblActInventoryBal, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalCredits, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOpenPayInv, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalDebits, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOpenRecInv, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInvBal, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAPBal, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblARBal, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(12, 75)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(570, 129)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'lblPurchasePrepayments
        '
        Me.lblPurchasePrepayments.AutoSize = True
        Me.lblPurchasePrepayments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPurchasePrepayments.Location = New System.Drawing.Point(458, 85)
        Me.lblPurchasePrepayments.Name = "lblPurchasePrepayments"
        Me.lblPurchasePrepayments.Size = New System.Drawing.Size(108, 20)
        Me.lblPurchasePrepayments.TabIndex = 39
        Me.lblPurchasePrepayments.Text = "Label11"
        Me.lblPurchasePrepayments.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblSalesDeposits
        '
        Me.lblSalesDeposits.AutoSize = True
        Me.lblSalesDeposits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblSalesDeposits.Location = New System.Drawing.Point(458, 43)
        Me.lblSalesDeposits.Name = "lblSalesDeposits"
        Me.lblSalesDeposits.Size = New System.Drawing.Size(108, 20)
        Me.lblSalesDeposits.TabIndex = 40
        Me.lblSalesDeposits.Text = "Label16"
        Me.lblSalesDeposits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label15.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(4, 85)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(163, 20)
        Me.Label15.TabIndex = 40
        Me.Label15.Text = "   Prepay Account Balance:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDepositBalance
        '
        Me.lblDepositBalance.AutoSize = True
        Me.lblDepositBalance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDepositBalance.Location = New System.Drawing.Point(174, 43)
        Me.lblDepositBalance.Name = "lblDepositBalance"
        Me.lblDepositBalance.Size = New System.Drawing.Size(107, 20)
        Me.lblDepositBalance.TabIndex = 37
        Me.lblDepositBalance.Text = "Label11"
        Me.lblDepositBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblPrePayBalance
        '
        Me.lblPrePayBalance.AutoSize = True
        Me.lblPrePayBalance.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblPrePayBalance.Location = New System.Drawing.Point(174, 85)
        Me.lblPrePayBalance.Name = "lblPrePayBalance"
        Me.lblPrePayBalance.Size = New System.Drawing.Size(107, 20)
        Me.lblPrePayBalance.TabIndex = 38
        Me.lblPrePayBalance.Text = "Label13"
        Me.lblPrePayBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(4, 1)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(163, 20)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "Total Debits:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label10.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(288, 85)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(163, 20)
        Me.Label10.TabIndex = 36
        Me.Label10.Text = "   Purchase Prepayments:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label14.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(4, 43)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(163, 20)
        Me.Label14.TabIndex = 39
        Me.Label14.Text = "   Deposit Account Balance:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 22)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(163, 20)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "AR Balance:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(4, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(163, 20)
        Me.Label3.TabIndex = 16
        Me.Label3.Text = "AP Balance:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(288, 43)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(163, 20)
        Me.Label8.TabIndex = 35
        Me.Label8.Text = "   Sales Deposits:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(163, 22)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Inventory Balance:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(288, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(163, 20)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Total Credits:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblActInventoryBal
        '
        Me.lblActInventoryBal.AutoSize = True
        Me.lblActInventoryBal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblActInventoryBal.Location = New System.Drawing.Point(458, 106)
        Me.lblActInventoryBal.Name = "lblActInventoryBal"
        Me.lblActInventoryBal.Size = New System.Drawing.Size(108, 22)
        Me.lblActInventoryBal.TabIndex = 26
        Me.lblActInventoryBal.Text = "Label13"
        Me.lblActInventoryBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalCredits
        '
        Me.lblTotalCredits.AutoSize = True
        Me.lblTotalCredits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalCredits.Location = New System.Drawing.Point(458, 1)
        Me.lblTotalCredits.Name = "lblTotalCredits"
        Me.lblTotalCredits.Size = New System.Drawing.Size(108, 20)
        Me.lblTotalCredits.TabIndex = 30
        Me.lblTotalCredits.Text = "Label6"
        Me.lblTotalCredits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOpenPayInv
        '
        Me.lblOpenPayInv.AutoSize = True
        Me.lblOpenPayInv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOpenPayInv.Location = New System.Drawing.Point(458, 64)
        Me.lblOpenPayInv.Name = "lblOpenPayInv"
        Me.lblOpenPayInv.Size = New System.Drawing.Size(108, 20)
        Me.lblOpenPayInv.TabIndex = 25
        Me.lblOpenPayInv.Text = "Label10"
        Me.lblOpenPayInv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalDebits
        '
        Me.lblTotalDebits.AutoSize = True
        Me.lblTotalDebits.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalDebits.Location = New System.Drawing.Point(174, 1)
        Me.lblTotalDebits.Name = "lblTotalDebits"
        Me.lblTotalDebits.Size = New System.Drawing.Size(107, 20)
        Me.lblTotalDebits.TabIndex = 28
        Me.lblTotalDebits.Text = "Label8"
        Me.lblTotalDebits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblOpenRecInv
        '
        Me.lblOpenRecInv.AutoSize = True
        Me.lblOpenRecInv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblOpenRecInv.Location = New System.Drawing.Point(458, 22)
        Me.lblOpenRecInv.Name = "lblOpenRecInv"
        Me.lblOpenRecInv.Size = New System.Drawing.Size(108, 20)
        Me.lblOpenRecInv.TabIndex = 24
        Me.lblOpenRecInv.Text = "Label6"
        Me.lblOpenRecInv.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(288, 22)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(163, 20)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "Unpaid Invoices:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblInvBal
        '
        Me.lblInvBal.AutoSize = True
        Me.lblInvBal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblInvBal.Location = New System.Drawing.Point(174, 106)
        Me.lblInvBal.Name = "lblInvBal"
        Me.lblInvBal.Size = New System.Drawing.Size(107, 22)
        Me.lblInvBal.TabIndex = 20
        Me.lblInvBal.Text = "Label11"
        Me.lblInvBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(288, 64)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(163, 20)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Unpaid Invoices:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label12.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(288, 106)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(163, 22)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Inventory On Hand:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblAPBal
        '
        Me.lblAPBal.AutoSize = True
        Me.lblAPBal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAPBal.Location = New System.Drawing.Point(174, 64)
        Me.lblAPBal.Name = "lblAPBal"
        Me.lblAPBal.Size = New System.Drawing.Size(107, 20)
        Me.lblAPBal.TabIndex = 19
        Me.lblAPBal.Text = "Label9"
        Me.lblAPBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblARBal
        '
        Me.lblARBal.AutoSize = True
        Me.lblARBal.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblARBal.Location = New System.Drawing.Point(174, 22)
        Me.lblARBal.Name = "lblARBal"
        Me.lblARBal.Size = New System.Drawing.Size(107, 20)
        Me.lblARBal.TabIndex = 18
        Me.lblARBal.Text = "Label8"
        Me.lblARBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvwInvSum
        '
        Me.lvwInvSum.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lvwInvSum.GridLines = True
        Me.lvwInvSum.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwInvSum.Location = New System.Drawing.Point(12, 210)
        Me.lvwInvSum.MultiSelect = False
        Me.lvwInvSum.Name = "lvwInvSum"
        Me.lvwInvSum.Size = New System.Drawing.Size(570, 141)
        Me.lvwInvSum.TabIndex = 5
        Me.lvwInvSum.UseCompatibleStateImageBehavior = False
        Me.lvwInvSum.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Account"
        Me.ColumnHeader1.Width = 70
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Account Balance"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Inventory Balance"
        Me.ColumnHeader4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader4.Width = 103
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Variance"
        Me.ColumnHeader5.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader5.Width = 110
        '
        'frmHistoryClose
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(594, 399)
        Me.Controls.Add(Me.lvwInvSum)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdCloseHistory)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmHistoryClose"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Finish Entering History"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdCloseHistory As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents lblPurchasePrepayments As System.Windows.Forms.Label
    Friend WithEvents lblSalesDeposits As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblDepositBalance As System.Windows.Forms.Label
    Friend WithEvents lblPrePayBalance As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblActInventoryBal As System.Windows.Forms.Label
    Friend WithEvents lblTotalCredits As System.Windows.Forms.Label
    Friend WithEvents lblOpenPayInv As System.Windows.Forms.Label
    Friend WithEvents lblTotalDebits As System.Windows.Forms.Label
    Friend WithEvents lblOpenRecInv As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblInvBal As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblAPBal As System.Windows.Forms.Label
    Friend WithEvents lblARBal As System.Windows.Forms.Label
    Friend WithEvents lvwInvSum As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
End Class
