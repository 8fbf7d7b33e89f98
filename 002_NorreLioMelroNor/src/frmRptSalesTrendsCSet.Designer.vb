<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptSalesTrendsCSet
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptSalesTrendsCSet))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.chkInactive = New System.Windows.Forms.CheckBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.optSelected = New System.Windows.Forms.RadioButton
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.lvwNames = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optD180 = New System.Windows.Forms.RadioButton
        Me.optD90 = New System.Windows.Forms.RadioButton
        Me.optDYTD = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.optNoFilter = New System.Windows.Forms.RadioButton
        Me.optI180 = New System.Windows.Forms.RadioButton
        Me.optI90 = New System.Windows.Forms.RadioButton
        Me.optIYTD = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.optFormatG = New System.Windows.Forms.RadioButton
        Me.optFormatR = New System.Windows.Forms.RadioButton
        Me.optFormatC = New System.Windows.Forms.RadioButton
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(548, 303)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 6
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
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
        'chkInactive
        '
        Me.chkInactive.AutoSize = True
        Me.chkInactive.Location = New System.Drawing.Point(341, 310)
        Me.chkInactive.Name = "chkInactive"
        Me.chkInactive.Size = New System.Drawing.Size(97, 17)
        Me.chkInactive.TabIndex = 4
        Me.chkInactive.Text = "Show Inactive"
        Me.chkInactive.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.optSelected)
        Me.GroupBox3.Controls.Add(Me.optAll)
        Me.GroupBox3.Location = New System.Drawing.Point(341, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(348, 50)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Customers Reporting On"
        '
        'optSelected
        '
        Me.optSelected.AutoSize = True
        Me.optSelected.Location = New System.Drawing.Point(117, 19)
        Me.optSelected.Name = "optSelected"
        Me.optSelected.Size = New System.Drawing.Size(125, 17)
        Me.optSelected.TabIndex = 1
        Me.optSelected.TabStop = True
        Me.optSelected.Text = "Selected Customers"
        Me.optSelected.UseVisualStyleBackColor = True
        '
        'optAll
        '
        Me.optAll.AutoSize = True
        Me.optAll.Location = New System.Drawing.Point(16, 19)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(95, 17)
        Me.optAll.TabIndex = 0
        Me.optAll.TabStop = True
        Me.optAll.Text = "All Customers"
        Me.optAll.UseVisualStyleBackColor = True
        '
        'lvwNames
        '
        Me.lvwNames.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4})
        Me.lvwNames.FullRowSelect = True
        Me.lvwNames.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwNames.HideSelection = False
        Me.lvwNames.Location = New System.Drawing.Point(341, 68)
        Me.lvwNames.Name = "lvwNames"
        Me.lvwNames.Size = New System.Drawing.Size(348, 225)
        Me.lvwNames.TabIndex = 3
        Me.lvwNames.UseCompatibleStateImageBehavior = False
        Me.lvwNames.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Name"
        Me.ColumnHeader4.Width = 319
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(467, 306)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(75, 23)
        Me.cmdSelectAll.TabIndex = 5
        Me.cmdSelectAll.Text = "Select All"
        Me.cmdSelectAll.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optD180)
        Me.GroupBox1.Controls.Add(Me.optD90)
        Me.GroupBox1.Controls.Add(Me.optDYTD)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.optNoFilter)
        Me.GroupBox1.Controls.Add(Me.optI180)
        Me.GroupBox1.Controls.Add(Me.optI90)
        Me.GroupBox1.Controls.Add(Me.optIYTD)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(323, 222)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Filter Customers"
        '
        'optD180
        '
        Me.optD180.AutoSize = True
        Me.optD180.Location = New System.Drawing.Point(26, 189)
        Me.optD180.Name = "optD180"
        Me.optD180.Size = New System.Drawing.Size(288, 17)
        Me.optD180.TabIndex = 8
        Me.optD180.TabStop = True
        Me.optD180.Text = "Last 180 Days Compared to Previous 180 Day Period"
        Me.optD180.UseVisualStyleBackColor = True
        '
        'optD90
        '
        Me.optD90.AutoSize = True
        Me.optD90.Location = New System.Drawing.Point(26, 166)
        Me.optD90.Name = "optD90"
        Me.optD90.Size = New System.Drawing.Size(276, 17)
        Me.optD90.TabIndex = 7
        Me.optD90.TabStop = True
        Me.optD90.Text = "Last 90 Days Compared to Previous 90 Day Period"
        Me.optD90.UseVisualStyleBackColor = True
        '
        'optDYTD
        '
        Me.optDYTD.AutoSize = True
        Me.optDYTD.Location = New System.Drawing.Point(26, 143)
        Me.optDYTD.Name = "optDYTD"
        Me.optDYTD.Size = New System.Drawing.Size(259, 17)
        Me.optDYTD.TabIndex = 6
        Me.optDYTD.TabStop = True
        Me.optDYTD.Text = "Current Year (YTD) Compared to Last Year (YTD)"
        Me.optDYTD.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(10, 125)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(89, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Decreased Sales"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(10, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Increased Sales"
        '
        'optNoFilter
        '
        Me.optNoFilter.AutoSize = True
        Me.optNoFilter.Location = New System.Drawing.Point(26, 22)
        Me.optNoFilter.Name = "optNoFilter"
        Me.optNoFilter.Size = New System.Drawing.Size(148, 17)
        Me.optNoFilter.TabIndex = 0
        Me.optNoFilter.TabStop = True
        Me.optNoFilter.Text = "All Customers (No Filter)"
        Me.optNoFilter.UseVisualStyleBackColor = True
        '
        'optI180
        '
        Me.optI180.AutoSize = True
        Me.optI180.Location = New System.Drawing.Point(26, 104)
        Me.optI180.Name = "optI180"
        Me.optI180.Size = New System.Drawing.Size(288, 17)
        Me.optI180.TabIndex = 4
        Me.optI180.TabStop = True
        Me.optI180.Text = "Last 180 Days Compared to Previous 180 Day Period"
        Me.optI180.UseVisualStyleBackColor = True
        '
        'optI90
        '
        Me.optI90.AutoSize = True
        Me.optI90.Location = New System.Drawing.Point(26, 81)
        Me.optI90.Name = "optI90"
        Me.optI90.Size = New System.Drawing.Size(276, 17)
        Me.optI90.TabIndex = 3
        Me.optI90.TabStop = True
        Me.optI90.Text = "Last 90 Days Compared to Previous 90 Day Period"
        Me.optI90.UseVisualStyleBackColor = True
        '
        'optIYTD
        '
        Me.optIYTD.AutoSize = True
        Me.optIYTD.Location = New System.Drawing.Point(26, 58)
        Me.optIYTD.Name = "optIYTD"
        Me.optIYTD.Size = New System.Drawing.Size(259, 17)
        Me.optIYTD.TabIndex = 2
        Me.optIYTD.TabStop = True
        Me.optIYTD.Text = "Current Year (YTD) Compared to Last Year (YTD)"
        Me.optIYTD.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.optFormatG)
        Me.GroupBox2.Controls.Add(Me.optFormatR)
        Me.GroupBox2.Controls.Add(Me.optFormatC)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 240)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(323, 93)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Report Format"
        '
        'optFormatG
        '
        Me.optFormatG.AutoSize = True
        Me.optFormatG.Location = New System.Drawing.Point(26, 42)
        Me.optFormatG.Name = "optFormatG"
        Me.optFormatG.Size = New System.Drawing.Size(206, 17)
        Me.optFormatG.TabIndex = 1
        Me.optFormatG.TabStop = True
        Me.optFormatG.Text = "Sales Month by Month Grid Format"
        Me.optFormatG.UseVisualStyleBackColor = True
        '
        'optFormatR
        '
        Me.optFormatR.AutoSize = True
        Me.optFormatR.Location = New System.Drawing.Point(26, 65)
        Me.optFormatR.Name = "optFormatR"
        Me.optFormatR.Size = New System.Drawing.Size(218, 17)
        Me.optFormatR.TabIndex = 2
        Me.optFormatR.TabStop = True
        Me.optFormatR.Text = "Report Format with Dates of Last Sale"
        Me.optFormatR.UseVisualStyleBackColor = True
        '
        'optFormatC
        '
        Me.optFormatC.AutoSize = True
        Me.optFormatC.Location = New System.Drawing.Point(26, 19)
        Me.optFormatC.Name = "optFormatC"
        Me.optFormatC.Size = New System.Drawing.Size(191, 17)
        Me.optFormatC.TabIndex = 0
        Me.optFormatC.TabStop = True
        Me.optFormatC.Text = "Single Page Graphical Call Sheet"
        Me.optFormatC.UseVisualStyleBackColor = True
        '
        'frmRptSalesTrendsCSet
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(706, 344)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.chkInactive)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.lvwNames)
        Me.Controls.Add(Me.cmdSelectAll)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRptSalesTrendsCSet"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Customer Sales Trends"
        Me.TopMost = True
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwNames As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optNoFilter As System.Windows.Forms.RadioButton
    Friend WithEvents optI180 As System.Windows.Forms.RadioButton
    Friend WithEvents optI90 As System.Windows.Forms.RadioButton
    Friend WithEvents optIYTD As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents optSelected As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optD180 As System.Windows.Forms.RadioButton
    Friend WithEvents optD90 As System.Windows.Forms.RadioButton
    Friend WithEvents optDYTD As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optFormatG As System.Windows.Forms.RadioButton
    Friend WithEvents optFormatR As System.Windows.Forms.RadioButton
    Friend WithEvents optFormatC As System.Windows.Forms.RadioButton

End Class
