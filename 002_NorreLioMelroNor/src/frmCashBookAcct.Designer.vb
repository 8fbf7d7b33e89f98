<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCashBookAcct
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCashBookAcct))
        Me.flxCashBook = New C1.Win.C1FlexGrid.C1FlexGrid()
        CType(Me.flxCashBook, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'flxCashBook
        '
        Me.flxCashBook.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxCashBook.AllowEditing = False
        Me.flxCashBook.AllowSorting = C1.Win.C1FlexGrid.AllowSortingEnum.None
        Me.flxCashBook.BorderStyle = CType(4, C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum)
        Me.flxCashBook.ColumnInfo = resources.GetString("flxCashBook.ColumnInfo")
        Me.flxCashBook.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCashBook.ExtendLastCol = True
        Me.flxCashBook.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Never
        Me.flxCashBook.Location = New System.Drawing.Point(0, 0)
        Me.flxCashBook.Name = "flxCashBook"
        Me.flxCashBook.Rows.Count = 1
        Me.flxCashBook.Rows.DefaultSize = 21
        Me.flxCashBook.Size = New System.Drawing.Size(720, 331)
        Me.flxCashBook.StyleInfo = resources.GetString("flxCashBook.StyleInfo")
        Me.flxCashBook.TabIndex = 0
        Me.flxCashBook.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'frmCashBookAcct
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(720, 331)
        Me.ControlBox = False
        Me.Controls.Add(Me.flxCashBook)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.SizableToolWindow
        Me.Name = "frmCashBookAcct"
        Me.Text = "###"
        CType(Me.flxCashBook, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents flxCashBook As C1.Win.C1FlexGrid.C1FlexGrid
End Class
