<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPurchasesDocInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPurchasesDocInfo))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtVendNumber = New System.Windows.Forms.TextBox()
        Me.lblVend = New System.Windows.Forms.Label()
        Me.flxPurchasesDocs = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel1.SuspendLayout()
        CType(Me.flxPurchasesDocs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.txtVendNumber)
        Me.Panel1.Controls.Add(Me.lblVend)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(863, 37)
        Me.Panel1.TabIndex = 0
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label4.Location = New System.Drawing.Point(278, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(205, 15)
        Me.Label4.TabIndex = 20
        Me.Label4.Text = "Double Click Item To View Document"
        '
        'txtVendNumber
        '
        Me.txtVendNumber.Location = New System.Drawing.Point(68, 5)
        Me.txtVendNumber.Name = "txtVendNumber"
        Me.txtVendNumber.ReadOnly = True
        Me.txtVendNumber.Size = New System.Drawing.Size(204, 23)
        Me.txtVendNumber.TabIndex = 17
        Me.txtVendNumber.TabStop = False
        '
        'lblVend
        '
        Me.lblVend.AutoSize = True
        Me.lblVend.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVend.Location = New System.Drawing.Point(3, 9)
        Me.lblVend.Name = "lblVend"
        Me.lblVend.Size = New System.Drawing.Size(51, 13)
        Me.lblVend.TabIndex = 19
        Me.lblVend.Text = "#Vend#:"
        '
        'flxPurchasesDocs
        '
        Me.flxPurchasesDocs.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxPurchasesDocs.AllowEditing = False
        Me.flxPurchasesDocs.AllowResizing = C1.Win.C1FlexGrid.AllowResizingEnum.Both
        Me.flxPurchasesDocs.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxPurchasesDocs.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxPurchasesDocs.ColumnInfo = resources.GetString("flxPurchasesDocs.ColumnInfo")
        Me.flxPurchasesDocs.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxPurchasesDocs.ExtendLastCol = True
        Me.flxPurchasesDocs.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.flxPurchasesDocs.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxPurchasesDocs.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.flxPurchasesDocs.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxPurchasesDocs.Location = New System.Drawing.Point(0, 37)
        Me.flxPurchasesDocs.Name = "flxPurchasesDocs"
        Me.flxPurchasesDocs.Rows.Count = 1
        Me.flxPurchasesDocs.Rows.DefaultSize = 21
        Me.flxPurchasesDocs.Size = New System.Drawing.Size(863, 346)
        Me.flxPurchasesDocs.StyleInfo = resources.GetString("flxPurchasesDocs.StyleInfo")
        Me.flxPurchasesDocs.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.flxPurchasesDocs.TabIndex = 1
        Me.flxPurchasesDocs.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'frmPurchasesDocInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 15.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(863, 383)
        Me.Controls.Add(Me.flxPurchasesDocs)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPurchasesDocInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Overdue Invoices"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.flxPurchasesDocs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtVendNumber As System.Windows.Forms.TextBox
    Friend WithEvents lblVend As System.Windows.Forms.Label
    Friend WithEvents flxPurchasesDocs As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
