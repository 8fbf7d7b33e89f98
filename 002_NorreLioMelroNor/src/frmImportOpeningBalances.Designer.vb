<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportOpeningBalances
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportOpeningBalances))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.optInvHist = New System.Windows.Forms.RadioButton
        Me.UiGroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdCoLookup = New System.Windows.Forms.Button
        Me.txtCoLoc = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ofdSimplyExcel = New System.Windows.Forms.OpenFileDialog
        Me.optCustAged = New System.Windows.Forms.RadioButton
        Me.optVendorAged = New System.Windows.Forms.RadioButton
        Me.Label6 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.UiGroupBox1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(396, 132)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 4
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Enabled = False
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
        'optInvHist
        '
        Me.optInvHist.AutoSize = True
        Me.optInvHist.Location = New System.Drawing.Point(12, 86)
        Me.optInvHist.Name = "optInvHist"
        Me.optInvHist.Size = New System.Drawing.Size(161, 17)
        Me.optInvHist.TabIndex = 1
        Me.optInvHist.Text = "Opening Inventory History"
        Me.optInvHist.UseVisualStyleBackColor = True
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.Controls.Add(Me.cmdCoLookup)
        Me.UiGroupBox1.Controls.Add(Me.txtCoLoc)
        Me.UiGroupBox1.Controls.Add(Me.Label1)
        Me.UiGroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.Size = New System.Drawing.Size(530, 68)
        Me.UiGroupBox1.TabIndex = 0
        Me.UiGroupBox1.TabStop = False
        Me.UiGroupBox1.Text = "Excel File"
        '
        'cmdCoLookup
        '
        Me.cmdCoLookup.Image = My.Resources.Resources.Symbol_Find
        Me.cmdCoLookup.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdCoLookup.Location = New System.Drawing.Point(454, 26)
        Me.cmdCoLookup.Name = "cmdCoLookup"
        Me.cmdCoLookup.Size = New System.Drawing.Size(35, 21)
        Me.cmdCoLookup.TabIndex = 0
        Me.cmdCoLookup.UseVisualStyleBackColor = True
        '
        'txtCoLoc
        '
        Me.txtCoLoc.Location = New System.Drawing.Point(80, 27)
        Me.txtCoLoc.Name = "txtCoLoc"
        Me.txtCoLoc.ReadOnly = True
        Me.txtCoLoc.Size = New System.Drawing.Size(368, 22)
        Me.txtCoLoc.TabIndex = 2
        Me.txtCoLoc.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(23, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Location:"
        '
        'ofdSimplyExcel
        '
        Me.ofdSimplyExcel.DefaultExt = "sdb"
        Me.ofdSimplyExcel.Filter = "Excel Files|*.xls;*.xlsx"
        Me.ofdSimplyExcel.Title = "Select Excel File to Import..."
        '
        'optCustAged
        '
        Me.optCustAged.AutoSize = True
        Me.optCustAged.Location = New System.Drawing.Point(12, 109)
        Me.optCustAged.Name = "optCustAged"
        Me.optCustAged.Size = New System.Drawing.Size(171, 17)
        Me.optCustAged.TabIndex = 2
        Me.optCustAged.TabStop = True
        Me.optCustAged.Text = "Opening Customer Balances"
        Me.optCustAged.UseVisualStyleBackColor = True
        '
        'optVendorAged
        '
        Me.optVendorAged.AutoSize = True
        Me.optVendorAged.Location = New System.Drawing.Point(12, 132)
        Me.optVendorAged.Name = "optVendorAged"
        Me.optVendorAged.Size = New System.Drawing.Size(160, 17)
        Me.optVendorAged.TabIndex = 3
        Me.optVendorAged.TabStop = True
        Me.optVendorAged.Text = "Opening Vendor Balances"
        Me.optVendorAged.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label6.Location = New System.Drawing.Point(194, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(242, 43)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Please make sure your excel file is formatted as in the example in the import fol" & _
            "der."
        '
        'frmImportOpeningBalances
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(554, 173)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.optVendorAged)
        Me.Controls.Add(Me.optCustAged)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Controls.Add(Me.optInvHist)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmImportOpeningBalances"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Import Opening Balances"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.UiGroupBox1.ResumeLayout(False)
        Me.UiGroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents optInvHist As System.Windows.Forms.RadioButton
    Friend WithEvents UiGroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdCoLookup As System.Windows.Forms.Button
    Friend WithEvents txtCoLoc As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ofdSimplyExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents optCustAged As System.Windows.Forms.RadioButton
    Friend WithEvents optVendorAged As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label

End Class
