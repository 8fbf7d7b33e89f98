<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPriceCheck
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPartNumber = New System.Windows.Forms.TextBox
        Me.cmdFind = New System.Windows.Forms.Button
        Me.lblDesc = New System.Windows.Forms.Label
        Me.lblStock = New System.Windows.Forms.Label
        Me.lvwPrices = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.Close_Button = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Text = "Item:"
        '
        'txtPartNumber
        '
        Me.txtPartNumber.Location = New System.Drawing.Point(60, 12)
        Me.txtPartNumber.Name = "txtPartNumber"
        Me.txtPartNumber.Size = New System.Drawing.Size(180, 20)
        Me.txtPartNumber.TabIndex = 0
        '
        'cmdFind
        '
        Me.cmdFind.Location = New System.Drawing.Point(246, 10)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(30, 23)
        Me.cmdFind.TabIndex = 1
        Me.cmdFind.Text = "..."
        '
        'lblDesc
        '
        Me.lblDesc.Location = New System.Drawing.Point(12, 40)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(330, 18)
        '
        'lblStock
        '
        Me.lblStock.Location = New System.Drawing.Point(12, 60)
        Me.lblStock.Name = "lblStock"
        Me.lblStock.Size = New System.Drawing.Size(330, 18)
        '
        'lvwPrices
        '
        Me.lvwPrices.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwPrices.FullRowSelect = True
        Me.lvwPrices.Location = New System.Drawing.Point(12, 84)
        Me.lvwPrices.Name = "lvwPrices"
        Me.lvwPrices.Size = New System.Drawing.Size(330, 150)
        Me.lvwPrices.TabIndex = 2
        Me.lvwPrices.View = System.Windows.Forms.View.Details
        Me.ColumnHeader1.Text = "Price List"
        Me.ColumnHeader1.Width = 180
        Me.ColumnHeader2.Text = "Selling Price"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 120
        '
        'Close_Button
        '
        Me.Close_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close_Button.Location = New System.Drawing.Point(272, 244)
        Me.Close_Button.Name = "Close_Button"
        Me.Close_Button.Size = New System.Drawing.Size(70, 23)
        Me.Close_Button.TabIndex = 3
        Me.Close_Button.Text = "Close"
        '
        'frmPriceCheck
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Close_Button
        Me.ClientSize = New System.Drawing.Size(354, 279)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtPartNumber)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.lblStock)
        Me.Controls.Add(Me.lvwPrices)
        Me.Controls.Add(Me.Close_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPriceCheck"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Price Check"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPartNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents lblStock As System.Windows.Forms.Label
    Friend WithEvents lvwPrices As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Close_Button As System.Windows.Forms.Button

End Class
