<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvCountPDTComp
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvCountPDTComp))
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.tlp2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblZeroQty2 = New System.Windows.Forms.Label()
        Me.lblTotalItems2 = New System.Windows.Forms.Label()
        Me.tlp1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblZeroQty = New System.Windows.Forms.Label()
        Me.lblTotalItems = New System.Windows.Forms.Label()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.flxImport = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.flxImport2 = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Panel2.SuspendLayout()
        Me.tlp2.SuspendLayout()
        Me.tlp1.SuspendLayout()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.flxImport, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.flxImport2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.tlp2)
        Me.Panel2.Controls.Add(Me.tlp1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 384)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(651, 67)
        Me.Panel2.TabIndex = 2
        '
        'tlp2
        '
        Me.tlp2.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlp2.ColumnCount = 2
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp2.Controls.Add(Me.Label5, 0, 0)
        Me.tlp2.Controls.Add(Me.Label9, 0, 1)
        Me.tlp2.Controls.Add(Me.lblZeroQty2, 1, 1)
        Me.tlp2.Controls.Add(Me.lblTotalItems2, 1, 0)
        Me.tlp2.Location = New System.Drawing.Point(333, 12)
        Me.tlp2.Name = "tlp2"
        Me.tlp2.RowCount = 2
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp2.Size = New System.Drawing.Size(306, 42)
        Me.tlp2.TabIndex = 2
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label5.Location = New System.Drawing.Point(4, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(145, 19)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Items In File:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label9.Location = New System.Drawing.Point(4, 21)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(145, 20)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Zero Quantity (Discarded):"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZeroQty2
        '
        Me.lblZeroQty2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblZeroQty2.Location = New System.Drawing.Point(156, 21)
        Me.lblZeroQty2.Name = "lblZeroQty2"
        Me.lblZeroQty2.Size = New System.Drawing.Size(146, 20)
        Me.lblZeroQty2.TabIndex = 6
        Me.lblZeroQty2.Text = "0000"
        Me.lblZeroQty2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalItems2
        '
        Me.lblTotalItems2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalItems2.Location = New System.Drawing.Point(156, 1)
        Me.lblTotalItems2.Name = "lblTotalItems2"
        Me.lblTotalItems2.Size = New System.Drawing.Size(146, 19)
        Me.lblTotalItems2.TabIndex = 5
        Me.lblTotalItems2.Text = "0000"
        Me.lblTotalItems2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tlp1
        '
        Me.tlp1.CellBorderStyle = System.Windows.Forms.TableLayoutPanelCellBorderStyle.[Single]
        Me.tlp1.ColumnCount = 2
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.tlp1.Controls.Add(Me.Label2, 0, 0)
        Me.tlp1.Controls.Add(Me.Label4, 0, 1)
        Me.tlp1.Controls.Add(Me.lblZeroQty, 1, 1)
        Me.tlp1.Controls.Add(Me.lblTotalItems, 1, 0)
        Me.tlp1.Location = New System.Drawing.Point(12, 12)
        Me.tlp1.Name = "tlp1"
        Me.tlp1.RowCount = 2
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 20.0!))
        Me.tlp1.Size = New System.Drawing.Size(306, 42)
        Me.tlp1.TabIndex = 0
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label2.Location = New System.Drawing.Point(4, 1)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 19)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Items In File:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Location = New System.Drawing.Point(4, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(145, 20)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "Zero Quantity (Discarded):"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblZeroQty
        '
        Me.lblZeroQty.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblZeroQty.Location = New System.Drawing.Point(156, 21)
        Me.lblZeroQty.Name = "lblZeroQty"
        Me.lblZeroQty.Size = New System.Drawing.Size(146, 20)
        Me.lblZeroQty.TabIndex = 6
        Me.lblZeroQty.Text = "0000"
        Me.lblZeroQty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTotalItems
        '
        Me.lblTotalItems.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTotalItems.Location = New System.Drawing.Point(156, 1)
        Me.lblTotalItems.Name = "lblTotalItems"
        Me.lblTotalItems.Size = New System.Drawing.Size(146, 19)
        Me.lblTotalItems.TabIndex = 5
        Me.lblTotalItems.Text = "0000"
        Me.lblTotalItems.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.flxImport)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.flxImport2)
        Me.SplitContainer1.Size = New System.Drawing.Size(651, 384)
        Me.SplitContainer1.SplitterDistance = 325
        Me.SplitContainer1.TabIndex = 0
        '
        'flxImport
        '
        Me.flxImport.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImport.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImport.ColumnInfo = resources.GetString("flxImport.ColumnInfo")
        Me.flxImport.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxImport.ExtendLastCol = True
        Me.flxImport.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxImport.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImport.Location = New System.Drawing.Point(0, 0)
        Me.flxImport.Name = "flxImport"
        Me.flxImport.Rows.Count = 1
        Me.flxImport.Rows.DefaultSize = 21
        Me.flxImport.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxImport.Size = New System.Drawing.Size(325, 384)
        Me.flxImport.StyleInfo = resources.GetString("flxImport.StyleInfo")
        Me.flxImport.TabIndex = 0
        Me.flxImport.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'flxImport2
        '
        Me.flxImport2.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxImport2.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxImport2.ColumnInfo = resources.GetString("flxImport2.ColumnInfo")
        Me.flxImport2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxImport2.ExtendLastCol = True
        Me.flxImport2.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxImport2.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxImport2.Location = New System.Drawing.Point(0, 0)
        Me.flxImport2.Name = "flxImport2"
        Me.flxImport2.Rows.Count = 1
        Me.flxImport2.Rows.DefaultSize = 21
        Me.flxImport2.ShowSortPosition = C1.Win.C1FlexGrid.ShowSortPositionEnum.None
        Me.flxImport2.Size = New System.Drawing.Size(322, 384)
        Me.flxImport2.StyleInfo = resources.GetString("flxImport2.StyleInfo")
        Me.flxImport2.TabIndex = 0
        Me.flxImport2.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'frmInvCountPDTComp
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(651, 451)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvCountPDTComp"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Compare Two PDT Files for Accuracy"
        Me.Panel2.ResumeLayout(False)
        Me.tlp2.ResumeLayout(False)
        Me.tlp1.ResumeLayout(False)
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.flxImport, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.flxImport2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents tlp2 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblZeroQty2 As System.Windows.Forms.Label
    Friend WithEvents lblTotalItems2 As System.Windows.Forms.Label
    Friend WithEvents tlp1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblZeroQty As System.Windows.Forms.Label
    Friend WithEvents lblTotalItems As System.Windows.Forms.Label
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents flxImport As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxImport2 As C1.Win.C1FlexGrid.C1FlexGrid
End Class
