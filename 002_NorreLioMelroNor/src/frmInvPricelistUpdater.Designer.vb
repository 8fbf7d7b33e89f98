<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvPricelistUpdater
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvPricelistUpdater))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.flxSelling = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboUpdateList = New System.Windows.Forms.ComboBox()
        Me.cboDirection = New System.Windows.Forms.ComboBox()
        Me.cboIncDecList = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudPercent = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.optWhole = New System.Windows.Forms.RadioButton()
        Me.optFive = New System.Windows.Forms.RadioButton()
        Me.optOne = New System.Windows.Forms.RadioButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cmdCalc = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optZeroOne = New System.Windows.Forms.RadioButton()
        Me.TableLayoutPanel1.SuspendLayout()
        CType(Me.flxSelling, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudPercent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(516, 445)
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
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Save"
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
        'flxSelling
        '
        Me.flxSelling.AllowDragging = C1.Win.C1FlexGrid.AllowDraggingEnum.None
        Me.flxSelling.AutoClipboard = True
        Me.flxSelling.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.XpThemes
        Me.flxSelling.ColumnInfo = resources.GetString("flxSelling.ColumnInfo")
        Me.flxSelling.ExtendLastCol = True
        Me.flxSelling.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.flxSelling.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcrossOut
        Me.flxSelling.Location = New System.Drawing.Point(12, 142)
        Me.flxSelling.Name = "flxSelling"
        Me.flxSelling.Rows.Count = 1
        Me.flxSelling.Rows.DefaultSize = 21
        Me.flxSelling.Size = New System.Drawing.Size(650, 291)
        Me.flxSelling.StyleInfo = resources.GetString("flxSelling.StyleInfo")
        Me.flxSelling.TabIndex = 3
        Me.flxSelling.VisualStyle = C1.Win.C1FlexGrid.VisualStyle.Office2007Silver
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 13)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Pricelist Saving to:"
        '
        'cboUpdateList
        '
        Me.cboUpdateList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUpdateList.FormattingEnabled = True
        Me.cboUpdateList.Location = New System.Drawing.Point(115, 39)
        Me.cboUpdateList.MaxDropDownItems = 12
        Me.cboUpdateList.Name = "cboUpdateList"
        Me.cboUpdateList.Size = New System.Drawing.Size(245, 21)
        Me.cboUpdateList.TabIndex = 1
        '
        'cboDirection
        '
        Me.cboDirection.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDirection.FormattingEnabled = True
        Me.cboDirection.Items.AddRange(New Object() {"Increasing", "Decreasing"})
        Me.cboDirection.Location = New System.Drawing.Point(14, 18)
        Me.cboDirection.MaxDropDownItems = 12
        Me.cboDirection.Name = "cboDirection"
        Me.cboDirection.Size = New System.Drawing.Size(98, 21)
        Me.cboDirection.TabIndex = 0
        '
        'cboIncDecList
        '
        Me.cboIncDecList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboIncDecList.FormattingEnabled = True
        Me.cboIncDecList.Location = New System.Drawing.Point(115, 12)
        Me.cboIncDecList.MaxDropDownItems = 12
        Me.cboIncDecList.Name = "cboIncDecList"
        Me.cboIncDecList.Size = New System.Drawing.Size(245, 21)
        Me.cboIncDecList.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(130, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(37, 13)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "prices"
        '
        'nudPercent
        '
        Me.nudPercent.DecimalPlaces = 2
        Me.nudPercent.Increment = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudPercent.Location = New System.Drawing.Point(171, 19)
        Me.nudPercent.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudPercent.Name = "nudPercent"
        Me.nudPercent.Size = New System.Drawing.Size(83, 22)
        Me.nudPercent.TabIndex = 1
        Me.nudPercent.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudPercent.Value = New Decimal(New Integer() {10, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(260, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(16, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "%"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(11, 53)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 13)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Round prices to:"
        '
        'optWhole
        '
        Me.optWhole.AutoSize = True
        Me.optWhole.Location = New System.Drawing.Point(27, 69)
        Me.optWhole.Name = "optWhole"
        Me.optWhole.Size = New System.Drawing.Size(103, 17)
        Me.optWhole.TabIndex = 2
        Me.optWhole.Text = "Whole Number"
        Me.optWhole.UseVisualStyleBackColor = True
        '
        'optFive
        '
        Me.optFive.AutoSize = True
        Me.optFive.Location = New System.Drawing.Point(136, 69)
        Me.optFive.Name = "optFive"
        Me.optFive.Size = New System.Drawing.Size(40, 17)
        Me.optFive.TabIndex = 3
        Me.optFive.Text = ".05"
        Me.optFive.UseVisualStyleBackColor = True
        '
        'optOne
        '
        Me.optOne.AutoSize = True
        Me.optOne.Checked = True
        Me.optOne.Location = New System.Drawing.Point(182, 69)
        Me.optOne.Name = "optOne"
        Me.optOne.Size = New System.Drawing.Size(40, 17)
        Me.optOne.TabIndex = 4
        Me.optOne.TabStop = True
        Me.optOne.Text = ".01"
        Me.optOne.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(9, 453)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(322, 13)
        Me.Label6.TabIndex = 7
        Me.Label6.Text = "If the calculated price is negative, the price will be set at zero."
        '
        'cmdCalc
        '
        Me.cmdCalc.Location = New System.Drawing.Point(200, 92)
        Me.cmdCalc.Name = "cmdCalc"
        Me.cmdCalc.Size = New System.Drawing.Size(75, 23)
        Me.cmdCalc.TabIndex = 6
        Me.cmdCalc.Text = "Calculate"
        Me.cmdCalc.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 15)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(91, 13)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "Pricelist to View:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optZeroOne)
        Me.GroupBox1.Controls.Add(Me.nudPercent)
        Me.GroupBox1.Controls.Add(Me.cboDirection)
        Me.GroupBox1.Controls.Add(Me.cmdCalc)
        Me.GroupBox1.Controls.Add(Me.optOne)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.optFive)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.optWhole)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Location = New System.Drawing.Point(369, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(293, 124)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Calculate Prices"
        '
        'optZeroOne
        '
        Me.optZeroOne.AutoSize = True
        Me.optZeroOne.Location = New System.Drawing.Point(228, 69)
        Me.optZeroOne.Name = "optZeroOne"
        Me.optZeroOne.Size = New System.Drawing.Size(52, 17)
        Me.optZeroOne.TabIndex = 5
        Me.optZeroOne.Text = ".0001"
        Me.optZeroOne.UseVisualStyleBackColor = True
        '
        'frmInvPricelistUpdater
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(674, 486)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.cboIncDecList)
        Me.Controls.Add(Me.cboUpdateList)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.flxSelling)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmInvPricelistUpdater"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Update Pricelist"
        Me.TableLayoutPanel1.ResumeLayout(False)
        CType(Me.flxSelling, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudPercent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents flxSelling As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboUpdateList As System.Windows.Forms.ComboBox
    Friend WithEvents cboDirection As System.Windows.Forms.ComboBox
    Friend WithEvents cboIncDecList As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudPercent As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents optWhole As System.Windows.Forms.RadioButton
    Friend WithEvents optFive As System.Windows.Forms.RadioButton
    Friend WithEvents optOne As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdCalc As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optZeroOne As System.Windows.Forms.RadioButton
End Class
