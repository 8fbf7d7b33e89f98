<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRptInvAgedSetup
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRptInvAgedSetup))
		Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
		Me.OK_Button = New System.Windows.Forms.Button()
		Me.Cancel_Button = New System.Windows.Forms.Button()
		Me.chkInactive = New System.Windows.Forms.CheckBox()
		Me.GroupBox3 = New System.Windows.Forms.GroupBox()
		Me.dtpAsAt = New System.Windows.Forms.DateTimePicker()
		Me.optAsAt = New System.Windows.Forms.RadioButton()
		Me.optCurrent = New System.Windows.Forms.RadioButton()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.nudP3 = New System.Windows.Forms.NumericUpDown()
		Me.nudP2 = New System.Windows.Forms.NumericUpDown()
		Me.nudP1 = New System.Windows.Forms.NumericUpDown()
		Me.TableLayoutPanel1.SuspendLayout()
		Me.GroupBox3.SuspendLayout()
		Me.GroupBox1.SuspendLayout()
		CType(Me.nudP3, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudP2, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudP1, System.ComponentModel.ISupportInitialize).BeginInit()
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
		Me.TableLayoutPanel1.Location = New System.Drawing.Point(162, 210)
		Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
		Me.TableLayoutPanel1.RowCount = 1
		Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
		Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
		Me.TableLayoutPanel1.TabIndex = 3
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
		Me.chkInactive.Location = New System.Drawing.Point(12, 203)
		Me.chkInactive.Name = "chkInactive"
		Me.chkInactive.Size = New System.Drawing.Size(136, 17)
		Me.chkInactive.TabIndex = 2
		Me.chkInactive.Text = "Include Inactive Items"
		Me.chkInactive.UseVisualStyleBackColor = True
		'
		'GroupBox3
		'
		Me.GroupBox3.Controls.Add(Me.dtpAsAt)
		Me.GroupBox3.Controls.Add(Me.optAsAt)
		Me.GroupBox3.Controls.Add(Me.optCurrent)
		Me.GroupBox3.Location = New System.Drawing.Point(12, 12)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(291, 75)
		Me.GroupBox3.TabIndex = 0
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Date Range"
		'
		'dtpAsAt
		'
		Me.dtpAsAt.Location = New System.Drawing.Point(107, 41)
		Me.dtpAsAt.Name = "dtpAsAt"
		Me.dtpAsAt.Size = New System.Drawing.Size(150, 22)
		Me.dtpAsAt.TabIndex = 2
		Me.dtpAsAt.Value = New Date(2009, 3, 15, 0, 0, 0, 0)
		'
		'optAsAt
		'
		Me.optAsAt.AutoSize = True
		Me.optAsAt.Location = New System.Drawing.Point(20, 42)
		Me.optAsAt.Name = "optAsAt"
		Me.optAsAt.Size = New System.Drawing.Size(84, 17)
		Me.optAsAt.TabIndex = 1
		Me.optAsAt.TabStop = True
		Me.optAsAt.Text = "Aged As At:"
		Me.optAsAt.UseVisualStyleBackColor = True
		'
		'optCurrent
		'
		Me.optCurrent.AutoSize = True
		Me.optCurrent.Location = New System.Drawing.Point(20, 19)
		Me.optCurrent.Name = "optCurrent"
		Me.optCurrent.Size = New System.Drawing.Size(64, 17)
		Me.optCurrent.TabIndex = 0
		Me.optCurrent.TabStop = True
		Me.optCurrent.Text = "Current"
		Me.optCurrent.UseVisualStyleBackColor = True
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.Label1)
		Me.GroupBox1.Controls.Add(Me.nudP3)
		Me.GroupBox1.Controls.Add(Me.nudP2)
		Me.GroupBox1.Controls.Add(Me.nudP1)
		Me.GroupBox1.Location = New System.Drawing.Point(12, 93)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(291, 104)
		Me.GroupBox1.TabIndex = 1
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Aging Periods"
		'
		'Label3
		'
		Me.Label3.AutoSize = True
		Me.Label3.Location = New System.Drawing.Point(22, 73)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(52, 13)
		Me.Label3.TabIndex = 5
		Me.Label3.Text = "Period 3:"
		'
		'Label2
		'
		Me.Label2.AutoSize = True
		Me.Label2.Location = New System.Drawing.Point(22, 47)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(52, 13)
		Me.Label2.TabIndex = 4
		Me.Label2.Text = "Period 2:"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(22, 21)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(52, 13)
		Me.Label1.TabIndex = 3
		Me.Label1.Text = "Period 1:"
		'
		'nudP3
		'
		Me.nudP3.Location = New System.Drawing.Point(77, 71)
		Me.nudP3.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
		Me.nudP3.Name = "nudP3"
		Me.nudP3.Size = New System.Drawing.Size(70, 22)
		Me.nudP3.TabIndex = 2
		Me.nudP3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.nudP3.Value = New Decimal(New Integer() {90, 0, 0, 0})
		'
		'nudP2
		'
		Me.nudP2.Location = New System.Drawing.Point(77, 45)
		Me.nudP2.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
		Me.nudP2.Name = "nudP2"
		Me.nudP2.Size = New System.Drawing.Size(70, 22)
		Me.nudP2.TabIndex = 1
		Me.nudP2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.nudP2.Value = New Decimal(New Integer() {60, 0, 0, 0})
		'
		'nudP1
		'
		Me.nudP1.Location = New System.Drawing.Point(77, 19)
		Me.nudP1.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
		Me.nudP1.Name = "nudP1"
		Me.nudP1.Size = New System.Drawing.Size(70, 22)
		Me.nudP1.TabIndex = 0
		Me.nudP1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
		Me.nudP1.Value = New Decimal(New Integer() {30, 0, 0, 0})
		'
		'frmRptInvAgedSetup
		'
		Me.AcceptButton = Me.OK_Button
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
		Me.CancelButton = Me.Cancel_Button
		Me.ClientSize = New System.Drawing.Size(320, 251)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.GroupBox3)
		Me.Controls.Add(Me.chkInactive)
		Me.Controls.Add(Me.TableLayoutPanel1)
		Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmRptInvAgedSetup"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Inventory Aged"
		Me.TopMost = True
		Me.TableLayoutPanel1.ResumeLayout(False)
		Me.GroupBox3.ResumeLayout(False)
		Me.GroupBox3.PerformLayout()
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		CType(Me.nudP3, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nudP2, System.ComponentModel.ISupportInitialize).EndInit()
		CType(Me.nudP1, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
	Friend WithEvents OK_Button As System.Windows.Forms.Button
	Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents chkInactive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents dtpAsAt As System.Windows.Forms.DateTimePicker
    Friend WithEvents optAsAt As System.Windows.Forms.RadioButton
    Friend WithEvents optCurrent As System.Windows.Forms.RadioButton
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents nudP3 As System.Windows.Forms.NumericUpDown
	Friend WithEvents nudP2 As System.Windows.Forms.NumericUpDown
	Friend WithEvents nudP1 As System.Windows.Forms.NumericUpDown
End Class
