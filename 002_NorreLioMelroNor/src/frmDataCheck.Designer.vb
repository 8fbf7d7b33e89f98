<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDataCheck
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDataCheck))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.lblActInventoryBal = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.lblInvBal = New System.Windows.Forms.Label()
        Me.lblOpenPayInv = New System.Windows.Forms.Label()
        Me.lblAPBal = New System.Windows.Forms.Label()
        Me.lblARBal = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblOpenRecInv = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblTotalDebits = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblTotalCredits = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblStatusMessage = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblPurchasePrepayments = New System.Windows.Forms.Label()
        Me.lblSalesDeposits = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.lblDepositBalance = New System.Windows.Forms.Label()
        Me.lblPrePayBalance = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lvwInvSum = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.cmdInvFix = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.lblCheck6 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblCheck3 = New System.Windows.Forms.Label()
        Me.lblCheck5 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.lblCheck1 = New System.Windows.Forms.Label()
        Me.lblCheck4 = New System.Windows.Forms.Label()
        Me.lblCheck2 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.lvwAcct3 = New System.Windows.Forms.ListView()
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lvwAcct2 = New System.Windows.Forms.ListView()
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label16 = New System.Windows.Forms.Label()
        Me.lvwAcct1 = New System.Windows.Forms.ListView()
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.pbxStop = New System.Windows.Forms.PictureBox()
        Me.pbxOk = New System.Windows.Forms.PictureBox()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        CType(Me.pbxStop, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxOk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(632, 426)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Close"
        Me.OK_Button.UseVisualStyleBackColor = False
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
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(288, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(163, 20)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "Unpaid Invoices:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(288, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(163, 20)
        Me.Label6.TabIndex = 29
        Me.Label6.Text = "Total Credits:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'lblStatusMessage
        '
        Me.lblStatusMessage.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblStatusMessage.AutoSize = True
        Me.lblStatusMessage.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStatusMessage.Location = New System.Drawing.Point(47, 429)
        Me.lblStatusMessage.Name = "lblStatusMessage"
        Me.lblStatusMessage.Size = New System.Drawing.Size(115, 17)
        Me.lblStatusMessage.TabIndex = 5
        Me.lblStatusMessage.Text = "lblStatusMessage"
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
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblActInventoryBal, 3, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalCredits, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOpenPayInv, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblTotalDebits, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.lblOpenRecInv, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.lblInvBal, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label5, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label12, 2, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.lblAPBal, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.lblARBal, 1, 1)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(18, 28)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 16.66667!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(570, 129)
        Me.TableLayoutPanel1.TabIndex = 2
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
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Company Summary:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(15, 12)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(112, 13)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Inventory Summary:"
        '
        'lvwInvSum
        '
        Me.lvwInvSum.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lvwInvSum.GridLines = True
        Me.lvwInvSum.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwInvSum.Location = New System.Drawing.Point(18, 28)
        Me.lvwInvSum.MultiSelect = False
        Me.lvwInvSum.Name = "lvwInvSum"
        Me.lvwInvSum.Size = New System.Drawing.Size(570, 188)
        Me.lvwInvSum.TabIndex = 4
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
        'cmdInvFix
        '
        Me.cmdInvFix.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdInvFix.Location = New System.Drawing.Point(524, 426)
        Me.cmdInvFix.Name = "cmdInvFix"
        Me.cmdInvFix.Size = New System.Drawing.Size(89, 23)
        Me.cmdInvFix.TabIndex = 1
        Me.cmdInvFix.Text = "Fix Inventory"
        Me.cmdInvFix.UseVisualStyleBackColor = True
        Me.cmdInvFix.Visible = False
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(15, 219)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(107, 13)
        Me.Label13.TabIndex = 36
        Me.Label13.Text = "Inventory Integrity:"
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.TableLayoutPanel2.ColumnCount = 2
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 60.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 40.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.lblCheck6, 1, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label17, 0, 5)
        Me.TableLayoutPanel2.Controls.Add(Me.Label18, 0, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCheck3, 1, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCheck5, 1, 4)
        Me.TableLayoutPanel2.Controls.Add(Me.Label21, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Label23, 0, 2)
        Me.TableLayoutPanel2.Controls.Add(Me.Label24, 0, 1)
        Me.TableLayoutPanel2.Controls.Add(Me.Label25, 0, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCheck1, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCheck4, 1, 3)
        Me.TableLayoutPanel2.Controls.Add(Me.lblCheck2, 1, 1)
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(18, 235)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 6
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(286, 129)
        Me.TableLayoutPanel2.TabIndex = 37
        '
        'lblCheck6
        '
        Me.lblCheck6.AutoSize = True
        Me.lblCheck6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCheck6.Location = New System.Drawing.Point(174, 106)
        Me.lblCheck6.Name = "lblCheck6"
        Me.lblCheck6.Size = New System.Drawing.Size(108, 22)
        Me.lblCheck6.TabIndex = 41
        Me.lblCheck6.Text = "Label"
        Me.lblCheck6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label17.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(4, 106)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(163, 22)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "Inventory Tracking Data:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label18.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(4, 85)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(163, 20)
        Me.Label18.TabIndex = 40
        Me.Label18.Text = "Orphaned Values:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCheck3
        '
        Me.lblCheck3.AutoSize = True
        Me.lblCheck3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck3.Location = New System.Drawing.Point(174, 43)
        Me.lblCheck3.Name = "lblCheck3"
        Me.lblCheck3.Size = New System.Drawing.Size(108, 20)
        Me.lblCheck3.TabIndex = 37
        Me.lblCheck3.Text = "Label11"
        Me.lblCheck3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCheck5
        '
        Me.lblCheck5.AutoSize = True
        Me.lblCheck5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck5.Location = New System.Drawing.Point(174, 85)
        Me.lblCheck5.Name = "lblCheck5"
        Me.lblCheck5.Size = New System.Drawing.Size(108, 20)
        Me.lblCheck5.TabIndex = 38
        Me.lblCheck5.Text = "Label13"
        Me.lblCheck5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label21.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(4, 1)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(163, 20)
        Me.Label21.TabIndex = 27
        Me.Label21.Text = "Unbalanced Inventory:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label23.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(4, 43)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(163, 20)
        Me.Label23.TabIndex = 39
        Me.Label23.Text = "Service Values:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label24.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(4, 22)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(163, 20)
        Me.Label24.TabIndex = 15
        Me.Label24.Text = "Negative Values:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label25.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(4, 64)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(163, 20)
        Me.Label25.TabIndex = 16
        Me.Label25.Text = "Negative Allocations:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCheck1
        '
        Me.lblCheck1.AutoSize = True
        Me.lblCheck1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck1.Location = New System.Drawing.Point(174, 1)
        Me.lblCheck1.Name = "lblCheck1"
        Me.lblCheck1.Size = New System.Drawing.Size(108, 20)
        Me.lblCheck1.TabIndex = 28
        Me.lblCheck1.Text = "Label8"
        Me.lblCheck1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCheck4
        '
        Me.lblCheck4.AutoSize = True
        Me.lblCheck4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck4.Location = New System.Drawing.Point(174, 64)
        Me.lblCheck4.Name = "lblCheck4"
        Me.lblCheck4.Size = New System.Drawing.Size(108, 20)
        Me.lblCheck4.TabIndex = 19
        Me.lblCheck4.Text = "Label9"
        Me.lblCheck4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblCheck2
        '
        Me.lblCheck2.AutoSize = True
        Me.lblCheck2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblCheck2.Location = New System.Drawing.Point(174, 22)
        Me.lblCheck2.Name = "lblCheck2"
        Me.lblCheck2.Size = New System.Drawing.Size(108, 20)
        Me.lblCheck2.TabIndex = 18
        Me.lblCheck2.Text = "Label8"
        Me.lblCheck2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(69, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(687, 402)
        Me.TabControl1.TabIndex = 2
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.TableLayoutPanel1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(679, 376)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Company Summary"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.Label20)
        Me.TabPage2.Controls.Add(Me.lvwAcct3)
        Me.TabPage2.Controls.Add(Me.Label19)
        Me.TabPage2.Controls.Add(Me.lvwAcct2)
        Me.TabPage2.Controls.Add(Me.Label16)
        Me.TabPage2.Controls.Add(Me.lvwAcct1)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(679, 376)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Ledger Accounts"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(15, 250)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(386, 13)
        Me.Label20.TabIndex = 15
        Me.Label20.Text = "Account Balances Not Matched to Journal Entries and Opening Balances:"
        '
        'lvwAcct3
        '
        Me.lvwAcct3.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader21, Me.ColumnHeader20})
        Me.lvwAcct3.GridLines = True
        Me.lvwAcct3.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwAcct3.Location = New System.Drawing.Point(18, 266)
        Me.lvwAcct3.MultiSelect = False
        Me.lvwAcct3.Name = "lvwAcct3"
        Me.lvwAcct3.Size = New System.Drawing.Size(650, 100)
        Me.lvwAcct3.TabIndex = 16
        Me.lvwAcct3.UseCompatibleStateImageBehavior = False
        Me.lvwAcct3.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Account"
        Me.ColumnHeader16.Width = 70
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Description"
        Me.ColumnHeader17.Width = 150
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Open Balance"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader18.Width = 100
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Balance"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader19.Width = 100
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Journal Entries"
        Me.ColumnHeader21.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader21.Width = 100
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Variance"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader20.Width = 100
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(15, 131)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(332, 13)
        Me.Label19.TabIndex = 13
        Me.Label19.Text = "Current Year Open Balance Not Matched to Previous Year End:"
        '
        'lvwAcct2
        '
        Me.lvwAcct2.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15})
        Me.lvwAcct2.GridLines = True
        Me.lvwAcct2.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwAcct2.Location = New System.Drawing.Point(18, 147)
        Me.lvwAcct2.MultiSelect = False
        Me.lvwAcct2.Name = "lvwAcct2"
        Me.lvwAcct2.Size = New System.Drawing.Size(570, 100)
        Me.lvwAcct2.TabIndex = 14
        Me.lvwAcct2.UseCompatibleStateImageBehavior = False
        Me.lvwAcct2.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Account"
        Me.ColumnHeader11.Width = 70
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Description"
        Me.ColumnHeader12.Width = 150
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Open Balance"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader13.Width = 100
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "PY End Balance"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader14.Width = 100
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Variance"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader15.Width = 100
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(15, 12)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(322, 13)
        Me.Label16.TabIndex = 11
        Me.Label16.Text = "Previous Year Balance Not Matched to Current Year Records:"
        '
        'lvwAcct1
        '
        Me.lvwAcct1.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10})
        Me.lvwAcct1.GridLines = True
        Me.lvwAcct1.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwAcct1.Location = New System.Drawing.Point(18, 28)
        Me.lvwAcct1.MultiSelect = False
        Me.lvwAcct1.Name = "lvwAcct1"
        Me.lvwAcct1.Size = New System.Drawing.Size(570, 100)
        Me.lvwAcct1.TabIndex = 12
        Me.lvwAcct1.UseCompatibleStateImageBehavior = False
        Me.lvwAcct1.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Account"
        Me.ColumnHeader6.Width = 70
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Description"
        Me.ColumnHeader7.Width = 150
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Ending Balance"
        Me.ColumnHeader8.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader8.Width = 100
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "PY Balance"
        Me.ColumnHeader9.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader9.Width = 100
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Variance"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader10.Width = 100
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Label11)
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel2)
        Me.TabPage3.Controls.Add(Me.lvwInvSum)
        Me.TabPage3.Controls.Add(Me.Label13)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(679, 376)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Inventory Ledger"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'pbxStop
        '
        Me.pbxStop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbxStop.Image = CType(resources.GetObject("pbxStop.Image"), System.Drawing.Image)
        Me.pbxStop.Location = New System.Drawing.Point(9, 420)
        Me.pbxStop.Name = "pbxStop"
        Me.pbxStop.Size = New System.Drawing.Size(32, 32)
        Me.pbxStop.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbxStop.TabIndex = 37
        Me.pbxStop.TabStop = False
        '
        'pbxOk
        '
        Me.pbxOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.pbxOk.Image = CType(resources.GetObject("pbxOk.Image"), System.Drawing.Image)
        Me.pbxOk.Location = New System.Drawing.Point(9, 420)
        Me.pbxOk.Name = "pbxOk"
        Me.pbxOk.Size = New System.Drawing.Size(32, 32)
        Me.pbxOk.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.pbxOk.TabIndex = 36
        Me.pbxOk.TabStop = False
        '
        'frmDataCheck
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(711, 461)
        Me.Controls.Add(Me.pbxStop)
        Me.Controls.Add(Me.pbxOk)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.cmdInvFix)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.lblStatusMessage)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDataCheck"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Check Data Integrity"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        CType(Me.pbxStop, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxOk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents lblActInventoryBal As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblInvBal As System.Windows.Forms.Label
    Friend WithEvents lblOpenPayInv As System.Windows.Forms.Label
    Friend WithEvents lblAPBal As System.Windows.Forms.Label
    Friend WithEvents lblARBal As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblOpenRecInv As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblTotalDebits As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblTotalCredits As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblStatusMessage As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblDepositBalance As System.Windows.Forms.Label
    Friend WithEvents lblPrePayBalance As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents lblPurchasePrepayments As System.Windows.Forms.Label
    Friend WithEvents lblSalesDeposits As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lvwInvSum As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdInvFix As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents lblCheck3 As System.Windows.Forms.Label
    Friend WithEvents lblCheck5 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents lblCheck1 As System.Windows.Forms.Label
    Friend WithEvents lblCheck4 As System.Windows.Forms.Label
    Friend WithEvents lblCheck2 As System.Windows.Forms.Label
    Friend WithEvents lblCheck6 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents lvwAcct3 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents lvwAcct2 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents lvwAcct1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents pbxStop As System.Windows.Forms.PictureBox
    Friend WithEvents pbxOk As System.Windows.Forms.PictureBox

End Class
