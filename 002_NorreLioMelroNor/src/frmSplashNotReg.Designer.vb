<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashNotReg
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplashNotReg))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdContinue = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lnkWebsite = New System.Windows.Forms.LinkLabel()
        Me.chkCrystalReports = New System.Windows.Forms.CheckBox()
        Me.chkNetFramework = New System.Windows.Forms.CheckBox()
        Me.chkSQLServer = New System.Windows.Forms.CheckBox()
        Me.lblInstalledAppsOK = New System.Windows.Forms.Label()
        Me.lblInstalledAppsWarning = New System.Windows.Forms.Label()
        Me.gbActivate = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.optDemo = New System.Windows.Forms.RadioButton()
        Me.optPhone = New System.Windows.Forms.RadioButton()
        Me.optAlreadyReg = New System.Windows.Forms.RadioButton()
        Me.optRegAndAct = New System.Windows.Forms.RadioButton()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.GroupBox1.SuspendLayout()
        Me.gbActivate.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(5, 117)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(536, 57)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = resources.GetString("Label2.Text")
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 98)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(536, 19)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "In order to obtain full use of the software you must first register and activate i" & _
            "t."
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(6, 75)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(124, 13)
        Me.Label8.TabIndex = 4
        Me.Label8.Text = "Welcome to Obberen"
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdExit.Location = New System.Drawing.Point(456, 555)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(75, 23)
        Me.cmdExit.TabIndex = 1
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdContinue
        '
        Me.cmdContinue.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdContinue.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdContinue.Location = New System.Drawing.Point(375, 555)
        Me.cmdContinue.Name = "cmdContinue"
        Me.cmdContinue.Size = New System.Drawing.Size(75, 23)
        Me.cmdContinue.TabIndex = 0
        Me.cmdContinue.Text = "Continue"
        Me.cmdContinue.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lnkWebsite)
        Me.GroupBox1.Controls.Add(Me.chkCrystalReports)
        Me.GroupBox1.Controls.Add(Me.chkNetFramework)
        Me.GroupBox1.Controls.Add(Me.chkSQLServer)
        Me.GroupBox1.Controls.Add(Me.lblInstalledAppsOK)
        Me.GroupBox1.Controls.Add(Me.lblInstalledAppsWarning)
        Me.GroupBox1.Location = New System.Drawing.Point(5, 183)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(526, 107)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Installed Applications"
        '
        'lnkWebsite
        '
        Me.lnkWebsite.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkWebsite.ForeColor = System.Drawing.SystemColors.ControlText
        Me.lnkWebsite.Image = My.Resources.Resources.Internet
        Me.lnkWebsite.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lnkWebsite.LinkBehavior = System.Windows.Forms.LinkBehavior.HoverUnderline
        Me.lnkWebsite.LinkColor = System.Drawing.Color.FromArgb(CType(CType(21, Byte), Integer), CType(CType(66, Byte), Integer), CType(CType(139, Byte), Integer))
        Me.lnkWebsite.Location = New System.Drawing.Point(7, 81)
        Me.lnkWebsite.Name = "lnkWebsite"
        Me.lnkWebsite.Size = New System.Drawing.Size(124, 17)
        Me.lnkWebsite.TabIndex = 3
        Me.lnkWebsite.TabStop = True
        Me.lnkWebsite.Text = "Obberen Website"
        Me.lnkWebsite.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lnkWebsite.Visible = False
        '
        'chkCrystalReports
        '
        Me.chkCrystalReports.AutoSize = True
        Me.chkCrystalReports.Enabled = False
        Me.chkCrystalReports.Location = New System.Drawing.Point(10, 20)
        Me.chkCrystalReports.Name = "chkCrystalReports"
        Me.chkCrystalReports.Size = New System.Drawing.Size(103, 17)
        Me.chkCrystalReports.TabIndex = 0
        Me.chkCrystalReports.Text = "Crystal Reports"
        Me.chkCrystalReports.UseVisualStyleBackColor = True
        '
        'chkNetFramework
        '
        Me.chkNetFramework.AutoSize = True
        Me.chkNetFramework.Enabled = False
        Me.chkNetFramework.Location = New System.Drawing.Point(156, 20)
        Me.chkNetFramework.Name = "chkNetFramework"
        Me.chkNetFramework.Size = New System.Drawing.Size(161, 17)
        Me.chkNetFramework.TabIndex = 1
        Me.chkNetFramework.Text = "Microsoft .NET Framework"
        Me.chkNetFramework.UseVisualStyleBackColor = True
        '
        'chkSQLServer
        '
        Me.chkSQLServer.AutoSize = True
        Me.chkSQLServer.Enabled = False
        Me.chkSQLServer.Location = New System.Drawing.Point(360, 20)
        Me.chkSQLServer.Name = "chkSQLServer"
        Me.chkSQLServer.Size = New System.Drawing.Size(131, 17)
        Me.chkSQLServer.TabIndex = 2
        Me.chkSQLServer.Text = "Microsoft SQL Server"
        Me.chkSQLServer.UseVisualStyleBackColor = True
        '
        'lblInstalledAppsOK
        '
        Me.lblInstalledAppsOK.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.lblInstalledAppsOK.Location = New System.Drawing.Point(7, 48)
        Me.lblInstalledAppsOK.Name = "lblInstalledAppsOK"
        Me.lblInstalledAppsOK.Size = New System.Drawing.Size(513, 28)
        Me.lblInstalledAppsOK.TabIndex = 4
        Me.lblInstalledAppsOK.Text = "Thank you for installing the required system components."
        Me.lblInstalledAppsOK.Visible = False
        '
        'lblInstalledAppsWarning
        '
        Me.lblInstalledAppsWarning.ForeColor = System.Drawing.Color.Red
        Me.lblInstalledAppsWarning.Location = New System.Drawing.Point(7, 48)
        Me.lblInstalledAppsWarning.Name = "lblInstalledAppsWarning"
        Me.lblInstalledAppsWarning.Size = New System.Drawing.Size(513, 28)
        Me.lblInstalledAppsWarning.TabIndex = 5
        Me.lblInstalledAppsWarning.Text = "Warning"
        Me.lblInstalledAppsWarning.Visible = False
        '
        'gbActivate
        '
        Me.gbActivate.Controls.Add(Me.Label6)
        Me.gbActivate.Controls.Add(Me.Label5)
        Me.gbActivate.Controls.Add(Me.Label3)
        Me.gbActivate.Controls.Add(Me.Label60)
        Me.gbActivate.Controls.Add(Me.optDemo)
        Me.gbActivate.Controls.Add(Me.optPhone)
        Me.gbActivate.Controls.Add(Me.optAlreadyReg)
        Me.gbActivate.Controls.Add(Me.optRegAndAct)
        Me.gbActivate.Location = New System.Drawing.Point(5, 296)
        Me.gbActivate.Name = "gbActivate"
        Me.gbActivate.Size = New System.Drawing.Size(526, 245)
        Me.gbActivate.TabIndex = 3
        Me.gbActivate.TabStop = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label6.Location = New System.Drawing.Point(30, 35)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(227, 94)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = resources.GetString("Label6.Text")
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label5.Location = New System.Drawing.Point(288, 35)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(227, 80)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = resources.GetString("Label5.Text")
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(288, 158)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(227, 84)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'Label60
        '
        Me.Label60.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label60.Location = New System.Drawing.Point(30, 158)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(227, 84)
        Me.Label60.TabIndex = 6
        Me.Label60.Text = resources.GetString("Label60.Text")
        '
        'optDemo
        '
        Me.optDemo.AutoSize = True
        Me.optDemo.Checked = True
        Me.optDemo.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optDemo.Location = New System.Drawing.Point(9, 15)
        Me.optDemo.Name = "optDemo"
        Me.optDemo.Size = New System.Drawing.Size(135, 17)
        Me.optDemo.TabIndex = 0
        Me.optDemo.TabStop = True
        Me.optDemo.Text = "Demonstration Mode"
        Me.optDemo.UseVisualStyleBackColor = True
        '
        'optPhone
        '
        Me.optPhone.AutoSize = True
        Me.optPhone.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optPhone.Location = New System.Drawing.Point(267, 15)
        Me.optPhone.Name = "optPhone"
        Me.optPhone.Size = New System.Drawing.Size(112, 17)
        Me.optPhone.TabIndex = 1
        Me.optPhone.Text = "Phone Activation"
        Me.optPhone.UseVisualStyleBackColor = True
        '
        'optAlreadyReg
        '
        Me.optAlreadyReg.AutoSize = True
        Me.optAlreadyReg.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optAlreadyReg.Location = New System.Drawing.Point(267, 138)
        Me.optAlreadyReg.Name = "optAlreadyReg"
        Me.optAlreadyReg.Size = New System.Drawing.Size(152, 17)
        Me.optAlreadyReg.TabIndex = 3
        Me.optAlreadyReg.Text = "Software Activation Only"
        Me.optAlreadyReg.UseVisualStyleBackColor = True
        '
        'optRegAndAct
        '
        Me.optRegAndAct.AutoSize = True
        Me.optRegAndAct.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.optRegAndAct.Location = New System.Drawing.Point(9, 138)
        Me.optRegAndAct.Name = "optRegAndAct"
        Me.optRegAndAct.Size = New System.Drawing.Size(226, 17)
        Me.optRegAndAct.TabIndex = 2
        Me.optRegAndAct.Text = "First-Time Registration (Recommended)"
        Me.optRegAndAct.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.Resources.MelroNor_Header_Banner_535_x_64
        Me.PictureBox1.Location = New System.Drawing.Point(5, 5)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(536, 65)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 35
        Me.PictureBox1.TabStop = False
        '
        'frmSplashNotReg
        '
        Me.AcceptButton = Me.cmdContinue
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(543, 590)
        Me.ControlBox = False
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.cmdContinue)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.gbActivate)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplashNotReg"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Software Registration"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.gbActivate.ResumeLayout(False)
        Me.gbActivate.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdContinue As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lnkWebsite As System.Windows.Forms.LinkLabel
    Friend WithEvents chkCrystalReports As System.Windows.Forms.CheckBox
    Friend WithEvents chkNetFramework As System.Windows.Forms.CheckBox
    Friend WithEvents chkSQLServer As System.Windows.Forms.CheckBox
    Friend WithEvents lblInstalledAppsOK As System.Windows.Forms.Label
    Friend WithEvents lblInstalledAppsWarning As System.Windows.Forms.Label
    Friend WithEvents gbActivate As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents optDemo As System.Windows.Forms.RadioButton
    Friend WithEvents optPhone As System.Windows.Forms.RadioButton
    Friend WithEvents optAlreadyReg As System.Windows.Forms.RadioButton
    Friend WithEvents optRegAndAct As System.Windows.Forms.RadioButton
End Class
