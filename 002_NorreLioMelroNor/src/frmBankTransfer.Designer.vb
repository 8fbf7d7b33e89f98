<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankTransfer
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
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.lblFrom = New System.Windows.Forms.Label()
        Me.txtAcctFrom = New System.Windows.Forms.TextBox()
        Me.txtDescFrom = New System.Windows.Forms.TextBox()
        Me.cmdFindFrom = New System.Windows.Forms.Button()
        Me.lblTo = New System.Windows.Forms.Label()
        Me.txtAcctTo = New System.Windows.Forms.TextBox()
        Me.txtDescTo = New System.Windows.Forms.TextBox()
        Me.cmdFindTo = New System.Windows.Forms.Button()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lblAmount = New System.Windows.Forms.Label()
        Me.nudAmount = New System.Windows.Forms.NumericUpDown()
        Me.lblSource = New System.Windows.Forms.Label()
        Me.txtSource = New System.Windows.Forms.TextBox()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslStatus = New System.Windows.Forms.ToolStripStatusLabel()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStrip1.SuspendLayout()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnRecord, Me.btnHome})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(484, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Text = "New"
        '
        'btnRecord
        '
        Me.btnRecord.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Text = "Record"
        '
        'btnHome
        '
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'lblFrom
        '
        Me.lblFrom.AutoSize = True
        Me.lblFrom.Location = New System.Drawing.Point(12, 40)
        Me.lblFrom.Name = "lblFrom"
        Me.lblFrom.Text = "From Bank:"
        '
        'txtAcctFrom
        '
        Me.txtAcctFrom.Location = New System.Drawing.Point(100, 37)
        Me.txtAcctFrom.Name = "txtAcctFrom"
        Me.txtAcctFrom.ReadOnly = True
        Me.txtAcctFrom.Size = New System.Drawing.Size(80, 20)
        Me.txtAcctFrom.TabStop = False
        '
        'txtDescFrom
        '
        Me.txtDescFrom.Location = New System.Drawing.Point(186, 37)
        Me.txtDescFrom.Name = "txtDescFrom"
        Me.txtDescFrom.ReadOnly = True
        Me.txtDescFrom.Size = New System.Drawing.Size(250, 20)
        Me.txtDescFrom.TabStop = False
        '
        'cmdFindFrom
        '
        Me.cmdFindFrom.Location = New System.Drawing.Point(442, 35)
        Me.cmdFindFrom.Name = "cmdFindFrom"
        Me.cmdFindFrom.Size = New System.Drawing.Size(28, 23)
        Me.cmdFindFrom.TabIndex = 1
        Me.cmdFindFrom.Text = "..."
        '
        'lblTo
        '
        Me.lblTo.AutoSize = True
        Me.lblTo.Location = New System.Drawing.Point(12, 68)
        Me.lblTo.Name = "lblTo"
        Me.lblTo.Text = "To Bank:"
        '
        'txtAcctTo
        '
        Me.txtAcctTo.Location = New System.Drawing.Point(100, 65)
        Me.txtAcctTo.Name = "txtAcctTo"
        Me.txtAcctTo.ReadOnly = True
        Me.txtAcctTo.Size = New System.Drawing.Size(80, 20)
        Me.txtAcctTo.TabStop = False
        '
        'txtDescTo
        '
        Me.txtDescTo.Location = New System.Drawing.Point(186, 65)
        Me.txtDescTo.Name = "txtDescTo"
        Me.txtDescTo.ReadOnly = True
        Me.txtDescTo.Size = New System.Drawing.Size(250, 20)
        Me.txtDescTo.TabStop = False
        '
        'cmdFindTo
        '
        Me.cmdFindTo.Location = New System.Drawing.Point(442, 63)
        Me.cmdFindTo.Name = "cmdFindTo"
        Me.cmdFindTo.Size = New System.Drawing.Size(28, 23)
        Me.cmdFindTo.TabIndex = 2
        Me.cmdFindTo.Text = "..."
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Location = New System.Drawing.Point(12, 96)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Text = "Date:"
        '
        'dtpDate
        '
        Me.dtpDate.Location = New System.Drawing.Point(100, 93)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(180, 20)
        Me.dtpDate.TabIndex = 3
        '
        'lblAmount
        '
        Me.lblAmount.AutoSize = True
        Me.lblAmount.Location = New System.Drawing.Point(12, 122)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Text = "Amount:"
        '
        'nudAmount
        '
        Me.nudAmount.DecimalPlaces = 2
        Me.nudAmount.Location = New System.Drawing.Point(100, 119)
        Me.nudAmount.Maximum = New Decimal(New Integer() {1000000000, 0, 0, 0})
        Me.nudAmount.Name = "nudAmount"
        Me.nudAmount.Size = New System.Drawing.Size(120, 20)
        Me.nudAmount.TabIndex = 4
        Me.nudAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudAmount.ThousandsSeparator = True
        '
        'lblSource
        '
        Me.lblSource.AutoSize = True
        Me.lblSource.Location = New System.Drawing.Point(12, 148)
        Me.lblSource.Name = "lblSource"
        Me.lblSource.Text = "Reference:"
        '
        'txtSource
        '
        Me.txtSource.Location = New System.Drawing.Point(100, 145)
        Me.txtSource.MaxLength = 50
        Me.txtSource.Name = "txtSource"
        Me.txtSource.Size = New System.Drawing.Size(180, 20)
        Me.txtSource.TabIndex = 5
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Location = New System.Drawing.Point(12, 174)
        Me.lblComment.Name = "lblComment"
        Me.lblComment.Text = "Comment:"
        '
        'txtComment
        '
        Me.txtComment.Location = New System.Drawing.Point(100, 171)
        Me.txtComment.MaxLength = 50
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(336, 20)
        Me.txtComment.TabIndex = 6
        '
        'stsCompany
        '
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslStatus, Me.tslCoName})
        Me.stsCompany.Location = New System.Drawing.Point(0, 209)
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.Size = New System.Drawing.Size(484, 22)
        '
        'tslStatus
        '
        Me.tslStatus.Name = "tslStatus"
        Me.tslStatus.Spring = True
        Me.tslStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tslCoName
        '
        Me.tslCoName.Name = "tslCoName"
        '
        'frmBankTransfer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 231)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.lblFrom)
        Me.Controls.Add(Me.txtAcctFrom)
        Me.Controls.Add(Me.txtDescFrom)
        Me.Controls.Add(Me.cmdFindFrom)
        Me.Controls.Add(Me.lblTo)
        Me.Controls.Add(Me.txtAcctTo)
        Me.Controls.Add(Me.txtDescTo)
        Me.Controls.Add(Me.cmdFindTo)
        Me.Controls.Add(Me.lblDate)
        Me.Controls.Add(Me.dtpDate)
        Me.Controls.Add(Me.lblAmount)
        Me.Controls.Add(Me.nudAmount)
        Me.Controls.Add(Me.lblSource)
        Me.Controls.Add(Me.txtSource)
        Me.Controls.Add(Me.lblComment)
        Me.Controls.Add(Me.txtComment)
        Me.Controls.Add(Me.stsCompany)
        Me.Name = "frmBankTransfer"
        Me.Text = "Bank Transfer"
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        CType(Me.nudAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents lblFrom As System.Windows.Forms.Label
    Friend WithEvents txtAcctFrom As System.Windows.Forms.TextBox
    Friend WithEvents txtDescFrom As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindFrom As System.Windows.Forms.Button
    Friend WithEvents lblTo As System.Windows.Forms.Label
    Friend WithEvents txtAcctTo As System.Windows.Forms.TextBox
    Friend WithEvents txtDescTo As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindTo As System.Windows.Forms.Button
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents nudAmount As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblSource As System.Windows.Forms.Label
    Friend WithEvents txtSource As System.Windows.Forms.TextBox
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel

End Class
