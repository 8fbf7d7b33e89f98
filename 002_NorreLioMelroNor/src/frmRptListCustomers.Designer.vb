<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptListCustomers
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptListCustomers))
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.optSalesPerson = New System.Windows.Forms.RadioButton
		Me.cboSalesPerson = New System.Windows.Forms.ComboBox
		Me.optAll = New System.Windows.Forms.RadioButton
		Me.optBalDue = New System.Windows.Forms.RadioButton
		Me.optOpenOrders = New System.Windows.Forms.RadioButton
		Me.optCreditHold = New System.Windows.Forms.RadioButton
		Me.optWithoutSales = New System.Windows.Forms.RadioButton
		Me.optWithSales = New System.Windows.Forms.RadioButton
		Me.cmdCancel = New System.Windows.Forms.Button
		Me.cmdPrint = New System.Windows.Forms.Button
		Me.cmdPreview = New System.Windows.Forms.Button
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.optNoFilterAll = New System.Windows.Forms.RadioButton
		Me.optInactive = New System.Windows.Forms.RadioButton
		Me.optActive = New System.Windows.Forms.RadioButton
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.optSalesPerson)
		Me.GroupBox1.Controls.Add(Me.cboSalesPerson)
		Me.GroupBox1.Controls.Add(Me.optAll)
		Me.GroupBox1.Controls.Add(Me.optBalDue)
		Me.GroupBox1.Controls.Add(Me.optOpenOrders)
		Me.GroupBox1.Controls.Add(Me.optCreditHold)
		Me.GroupBox1.Controls.Add(Me.optWithoutSales)
		Me.GroupBox1.Controls.Add(Me.optWithSales)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(415, 116)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Report Options"
		'
		'optSalesPerson
		'
		Me.optSalesPerson.AutoSize = True
		Me.optSalesPerson.Location = New System.Drawing.Point(12, 83)
		Me.optSalesPerson.Name = "optSalesPerson"
		Me.optSalesPerson.Size = New System.Drawing.Size(143, 17)
		Me.optSalesPerson.TabIndex = 6
		Me.optSalesPerson.TabStop = True
		Me.optSalesPerson.Text = "Linked to Sales Person:"
		Me.optSalesPerson.UseVisualStyleBackColor = True
		'
		'cboSalesPerson
		'
		Me.cboSalesPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cboSalesPerson.Enabled = False
		Me.cboSalesPerson.FormattingEnabled = True
		Me.cboSalesPerson.Location = New System.Drawing.Point(161, 82)
		Me.cboSalesPerson.MaxDropDownItems = 12
		Me.cboSalesPerson.Name = "cboSalesPerson"
		Me.cboSalesPerson.Size = New System.Drawing.Size(182, 21)
		Me.cboSalesPerson.TabIndex = 7
		'
		'optAll
		'
		Me.optAll.AutoSize = True
		Me.optAll.Location = New System.Drawing.Point(288, 51)
		Me.optAll.Name = "optAll"
		Me.optAll.Size = New System.Drawing.Size(38, 17)
		Me.optAll.TabIndex = 5
		Me.optAll.Text = "All"
		Me.optAll.UseVisualStyleBackColor = True
		'
		'optBalDue
		'
		Me.optBalDue.AutoSize = True
		Me.optBalDue.Location = New System.Drawing.Point(288, 28)
		Me.optBalDue.Name = "optBalDue"
		Me.optBalDue.Size = New System.Drawing.Size(122, 17)
		Me.optBalDue.TabIndex = 2
		Me.optBalDue.Text = "With Balances Due"
		Me.optBalDue.UseVisualStyleBackColor = True
		'
		'optOpenOrders
		'
		Me.optOpenOrders.AutoSize = True
		Me.optOpenOrders.Location = New System.Drawing.Point(162, 51)
		Me.optOpenOrders.Name = "optOpenOrders"
		Me.optOpenOrders.Size = New System.Drawing.Size(120, 17)
		Me.optOpenOrders.TabIndex = 4
		Me.optOpenOrders.Text = "With Open Orders"
		Me.optOpenOrders.UseVisualStyleBackColor = True
		'
		'optCreditHold
		'
		Me.optCreditHold.AutoSize = True
		Me.optCreditHold.Location = New System.Drawing.Point(162, 28)
		Me.optCreditHold.Name = "optCreditHold"
		Me.optCreditHold.Size = New System.Drawing.Size(103, 17)
		Me.optCreditHold.TabIndex = 1
		Me.optCreditHold.Text = "On Credit Hold"
		Me.optCreditHold.UseVisualStyleBackColor = True
		'
		'optWithoutSales
		'
		Me.optWithoutSales.AutoSize = True
		Me.optWithoutSales.Location = New System.Drawing.Point(12, 51)
		Me.optWithoutSales.Name = "optWithoutSales"
		Me.optWithoutSales.Size = New System.Drawing.Size(144, 17)
		Me.optWithoutSales.TabIndex = 3
		Me.optWithoutSales.Text = "Without Sales This Year"
		Me.optWithoutSales.UseVisualStyleBackColor = True
		'
		'optWithSales
		'
		Me.optWithSales.AutoSize = True
		Me.optWithSales.Checked = True
		Me.optWithSales.Location = New System.Drawing.Point(12, 28)
		Me.optWithSales.Name = "optWithSales"
		Me.optWithSales.Size = New System.Drawing.Size(126, 17)
		Me.optWithSales.TabIndex = 0
		Me.optWithSales.TabStop = True
		Me.optWithSales.Text = "With Sales This Year"
		Me.optWithSales.UseVisualStyleBackColor = True
		'
		'cmdCancel
		'
		Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.cmdCancel.Location = New System.Drawing.Point(545, 160)
		Me.cmdCancel.Name = "cmdCancel"
		Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
		Me.cmdCancel.TabIndex = 4
		Me.cmdCancel.Text = "Cancel"
		Me.cmdCancel.UseVisualStyleBackColor = True
		'
		'cmdPrint
		'
		Me.cmdPrint.Image = My.Resources.Resources.Printer_Laser
		Me.cmdPrint.Location = New System.Drawing.Point(446, 40)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.Size = New System.Drawing.Size(78, 78)
		Me.cmdPrint.TabIndex = 2
		Me.cmdPrint.Text = "Print"
		Me.cmdPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdPrint.UseVisualStyleBackColor = True
		'
		'cmdPreview
		'
		Me.cmdPreview.Image = My.Resources.Resources.Printer_Laser_Search1
		Me.cmdPreview.Location = New System.Drawing.Point(541, 40)
		Me.cmdPreview.Name = "cmdPreview"
		Me.cmdPreview.Size = New System.Drawing.Size(78, 78)
		Me.cmdPreview.TabIndex = 3
		Me.cmdPreview.Text = "Preview"
		Me.cmdPreview.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.cmdPreview.UseVisualStyleBackColor = True
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.optNoFilterAll)
		Me.GroupBox2.Controls.Add(Me.optInactive)
		Me.GroupBox2.Controls.Add(Me.optActive)
		Me.GroupBox2.Location = New System.Drawing.Point(12, 134)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(415, 48)
		Me.GroupBox2.TabIndex = 1
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Filter"
		'
		'optNoFilterAll
		'
		Me.optNoFilterAll.AutoSize = True
		Me.optNoFilterAll.Location = New System.Drawing.Point(143, 19)
		Me.optNoFilterAll.Name = "optNoFilterAll"
		Me.optNoFilterAll.Size = New System.Drawing.Size(38, 17)
		Me.optNoFilterAll.TabIndex = 2
		Me.optNoFilterAll.Text = "All"
		Me.optNoFilterAll.UseVisualStyleBackColor = True
		'
		'optInactive
		'
		Me.optInactive.AutoSize = True
		Me.optInactive.Location = New System.Drawing.Point(73, 19)
		Me.optInactive.Name = "optInactive"
		Me.optInactive.Size = New System.Drawing.Size(64, 17)
		Me.optInactive.TabIndex = 1
		Me.optInactive.Text = "Inactive"
		Me.optInactive.UseVisualStyleBackColor = True
		'
		'optActive
		'
		Me.optActive.AutoSize = True
		Me.optActive.Checked = True
		Me.optActive.Location = New System.Drawing.Point(12, 19)
		Me.optActive.Name = "optActive"
		Me.optActive.Size = New System.Drawing.Size(55, 17)
		Me.optActive.TabIndex = 0
		Me.optActive.TabStop = True
		Me.optActive.Text = "Active"
		Me.optActive.UseVisualStyleBackColor = True
		'
		'frmRptListCustomers
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
		Me.CancelButton = Me.cmdCancel
		Me.ClientSize = New System.Drawing.Size(632, 195)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.cmdCancel)
		Me.Controls.Add(Me.cmdPrint)
		Me.Controls.Add(Me.cmdPreview)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRptListCustomers"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Customers List"
		Me.TopMost = True
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents cmdCancel As System.Windows.Forms.Button
	Friend WithEvents cmdPrint As System.Windows.Forms.Button
	Friend WithEvents cmdPreview As System.Windows.Forms.Button
	Public WithEvents optWithoutSales As System.Windows.Forms.RadioButton
	Public WithEvents optWithSales As System.Windows.Forms.RadioButton
	Public WithEvents optAll As System.Windows.Forms.RadioButton
	Public WithEvents optBalDue As System.Windows.Forms.RadioButton
	Public WithEvents optOpenOrders As System.Windows.Forms.RadioButton
	Public WithEvents optCreditHold As System.Windows.Forms.RadioButton
    Friend WithEvents cboSalesPerson As System.Windows.Forms.ComboBox
    Friend WithEvents optSalesPerson As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Public WithEvents optNoFilterAll As System.Windows.Forms.RadioButton
    Public WithEvents optInactive As System.Windows.Forms.RadioButton
    Public WithEvents optActive As System.Windows.Forms.RadioButton
End Class
