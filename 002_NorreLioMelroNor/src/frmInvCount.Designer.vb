<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvCount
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
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnRecord = New System.Windows.Forms.ToolStripButton()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.lblLocation = New System.Windows.Forms.Label()
        Me.cboLocation = New System.Windows.Forms.ComboBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.dtpDate = New System.Windows.Forms.DateTimePicker()
        Me.lblComment = New System.Windows.Forms.Label()
        Me.txtComment = New System.Windows.Forms.TextBox()
        Me.flxCount = New C1.Win.C1FlexGrid.C1FlexGrid()
        Me.stsCompany = New System.Windows.Forms.StatusStrip()
        Me.tslCoName = New System.Windows.Forms.ToolStripStatusLabel()
        CType(Me.flxCount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ToolStrip1.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.stsCompany.SuspendLayout()
        Me.SuspendLayout()
        '
        'ToolStrip1
        '
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnHome, Me.ToolStripSeparator1, Me.btnRecord})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(640, 25)
        Me.ToolStrip1.TabIndex = 0
        '
        'btnNew
        '
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Text = "New"
        Me.btnNew.Image = My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'btnHome
        '
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Text = "Home"
        Me.btnHome.Image = My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        '
        'btnRecord
        '
        Me.btnRecord.Name = "btnRecord"
        Me.btnRecord.Text = "Record"
        Me.btnRecord.Image = My.Resources.Resources.Restart
        Me.btnRecord.ImageTransparentColor = System.Drawing.Color.Magenta
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.lblLocation)
        Me.pnlHeader.Controls.Add(Me.cboLocation)
        Me.pnlHeader.Controls.Add(Me.lblDate)
        Me.pnlHeader.Controls.Add(Me.dtpDate)
        Me.pnlHeader.Controls.Add(Me.lblComment)
        Me.pnlHeader.Controls.Add(Me.txtComment)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 25)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(640, 70)
        Me.pnlHeader.TabIndex = 1
        '
        'lblLocation
        '
        Me.lblLocation.AutoSize = True
        Me.lblLocation.Text = "Location:"
        Me.lblLocation.Location = New System.Drawing.Point(12, 12)
        Me.lblLocation.Name = "lblLocation"
        '
        'cboLocation
        '
        Me.cboLocation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocation.Location = New System.Drawing.Point(90, 9)
        Me.cboLocation.Name = "cboLocation"
        Me.cboLocation.Size = New System.Drawing.Size(130, 21)
        Me.cboLocation.TabIndex = 0
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Text = "Date:"
        Me.lblDate.Location = New System.Drawing.Point(240, 12)
        Me.lblDate.Name = "lblDate"
        '
        'dtpDate
        '
        Me.dtpDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.dtpDate.Location = New System.Drawing.Point(300, 9)
        Me.dtpDate.Name = "dtpDate"
        Me.dtpDate.Size = New System.Drawing.Size(130, 21)
        Me.dtpDate.TabIndex = 1
        '
        'lblComment
        '
        Me.lblComment.AutoSize = True
        Me.lblComment.Text = "Comment:"
        Me.lblComment.Location = New System.Drawing.Point(12, 39)
        Me.lblComment.Name = "lblComment"
        '
        'txtComment
        '
        Me.txtComment.MaxLength = 255
        Me.txtComment.Location = New System.Drawing.Point(90, 36)
        Me.txtComment.Name = "txtComment"
        Me.txtComment.Size = New System.Drawing.Size(340, 21)
        Me.txtComment.TabIndex = 2
        '
        'flxCount
        '
        Me.flxCount.ColumnInfo = "5,0,0,0,0,95,Columns:0{Caption:""Number"";Width:120;AllowEditing:False;}" & vbTab & "1{Caption:""Description"";Width:220;AllowEditing:False;}" & vbTab & "2{Caption:""On Hand"";DataType:System.Decimal;Width:80;AllowEditing:False;}" & vbTab & "3{Caption:""Counted"";DataType:System.Decimal;Width:80;}" & vbTab & "4{Caption:""Difference"";DataType:System.Decimal;Width:80;AllowEditing:False;}" & vbTab
        Me.flxCount.Rows.Count = 1
        Me.flxCount.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flxCount.Name = "flxCount"
        Me.flxCount.TabIndex = 2
        '
        'stsCompany
        '
        Me.stsCompany.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tslCoName})
        Me.stsCompany.Name = "stsCompany"
        Me.stsCompany.TabIndex = 3
        '
        'tslCoName
        '
        Me.tslCoName.Name = "tslCoName"
        Me.tslCoName.Spring = True
        Me.tslCoName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmInvCount
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(640, 480)
        Me.Controls.Add(Me.flxCount)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.stsCompany)
        Me.Name = "frmInvCount"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stock Count"
        CType(Me.flxCount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.stsCompany.ResumeLayout(False)
        Me.stsCompany.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnRecord As System.Windows.Forms.ToolStripButton
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents lblLocation As System.Windows.Forms.Label
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblDate As System.Windows.Forms.Label
    Friend WithEvents dtpDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblComment As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox
    Friend WithEvents flxCount As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel

End Class
