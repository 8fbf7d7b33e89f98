<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSplashTel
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSplashTel))
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtHDDSerial = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtCoName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cmdExit = New System.Windows.Forms.Button()
        Me.cmdActivate = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.mskInstallKey = New System.Windows.Forms.MaskedTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMachineName = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.mskActKey = New System.Windows.Forms.MaskedTextBox()
        Me.mskActCode = New System.Windows.Forms.MaskedTextBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(2, 255)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(91, 13)
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Activation Code:"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(2, 72)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(498, 42)
        Me.Label9.TabIndex = 8
        Me.Label9.Text = resources.GetString("Label9.Text")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 125)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Hardware Code:"
        '
        'txtHDDSerial
        '
        Me.txtHDDSerial.Location = New System.Drawing.Point(104, 122)
        Me.txtHDDSerial.MaxLength = 10000
        Me.txtHDDSerial.Name = "txtHDDSerial"
        Me.txtHDDSerial.ReadOnly = True
        Me.txtHDDSerial.Size = New System.Drawing.Size(367, 22)
        Me.txtHDDSerial.TabIndex = 5
        Me.txtHDDSerial.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 203)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(90, 13)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "Company Name:"
        '
        'txtCoName
        '
        Me.txtCoName.Location = New System.Drawing.Point(104, 200)
        Me.txtCoName.MaxLength = 500
        Me.txtCoName.Name = "txtCoName"
        Me.txtCoName.Size = New System.Drawing.Size(367, 22)
        Me.txtCoName.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(2, 229)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Installation Key:"
        '
        'cmdExit
        '
        Me.cmdExit.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdExit.BackColor = System.Drawing.SystemColors.Window
        Me.cmdExit.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdExit.Location = New System.Drawing.Point(468, 285)
        Me.cmdExit.Name = "cmdExit"
        Me.cmdExit.Size = New System.Drawing.Size(67, 23)
        Me.cmdExit.TabIndex = 4
        Me.cmdExit.Text = "Exit"
        Me.cmdExit.UseVisualStyleBackColor = True
        '
        'cmdActivate
        '
        Me.cmdActivate.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdActivate.BackColor = System.Drawing.Color.White
        Me.cmdActivate.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdActivate.Enabled = False
        Me.cmdActivate.Location = New System.Drawing.Point(395, 285)
        Me.cmdActivate.Name = "cmdActivate"
        Me.cmdActivate.Size = New System.Drawing.Size(67, 23)
        Me.cmdActivate.TabIndex = 3
        Me.cmdActivate.Text = "Activate"
        Me.cmdActivate.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(1, 284)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(261, 21)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "0800-SUPPORT (0800-555-0123)"
        '
        'mskInstallKey
        '
        Me.mskInstallKey.AllowPromptAsInput = False
        Me.mskInstallKey.BeepOnError = True
        Me.mskInstallKey.Location = New System.Drawing.Point(104, 226)
        Me.mskInstallKey.Mask = "AAAA-AAAA-AAAA-AAAA"
        Me.mskInstallKey.Name = "mskInstallKey"
        Me.mskInstallKey.ResetOnPrompt = False
        Me.mskInstallKey.ResetOnSpace = False
        Me.mskInstallKey.Size = New System.Drawing.Size(239, 22)
        Me.mskInstallKey.TabIndex = 1
        Me.mskInstallKey.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(2, 151)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(86, 13)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Machine Name:"
        '
        'txtMachineName
        '
        Me.txtMachineName.Location = New System.Drawing.Point(104, 148)
        Me.txtMachineName.MaxLength = 10000
        Me.txtMachineName.Name = "txtMachineName"
        Me.txtMachineName.ReadOnly = True
        Me.txtMachineName.Size = New System.Drawing.Size(367, 22)
        Me.txtMachineName.TabIndex = 6
        Me.txtMachineName.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(2, 177)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(81, 13)
        Me.Label5.TabIndex = 11
        Me.Label5.Text = "Activation Key:"
        '
        'mskActKey
        '
        Me.mskActKey.AllowPromptAsInput = False
        Me.mskActKey.BeepOnError = True
        Me.mskActKey.Location = New System.Drawing.Point(104, 174)
        Me.mskActKey.Mask = "00000-00000-00000-00000-00000-00000"
        Me.mskActKey.Name = "mskActKey"
        Me.mskActKey.ReadOnly = True
        Me.mskActKey.ResetOnPrompt = False
        Me.mskActKey.ResetOnSpace = False
        Me.mskActKey.Size = New System.Drawing.Size(367, 22)
        Me.mskActKey.TabIndex = 7
        Me.mskActKey.TabStop = False
        Me.mskActKey.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'mskActCode
        '
        Me.mskActCode.AllowPromptAsInput = False
        Me.mskActCode.BeepOnError = True
        Me.mskActCode.Location = New System.Drawing.Point(104, 252)
        Me.mskActCode.Mask = "00000-00000-00000-00000-00000-00000"
        Me.mskActCode.Name = "mskActCode"
        Me.mskActCode.ResetOnPrompt = False
        Me.mskActCode.ResetOnSpace = False
        Me.mskActCode.Size = New System.Drawing.Size(239, 22)
        Me.mskActCode.TabIndex = 2
        Me.mskActCode.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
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
        'frmSplashTel
        '
        Me.AcceptButton = Me.cmdActivate
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.cmdExit
        Me.ClientSize = New System.Drawing.Size(547, 320)
        Me.ControlBox = False
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.mskActCode)
        Me.Controls.Add(Me.mskActKey)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.txtMachineName)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.mskInstallKey)
        Me.Controls.Add(Me.cmdExit)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.cmdActivate)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtHDDSerial)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtCoName)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSplashTel"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Software Registration"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCoName As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmdExit As System.Windows.Forms.Button
    Friend WithEvents cmdActivate As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtHDDSerial As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents mskInstallKey As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtMachineName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents mskActKey As System.Windows.Forms.MaskedTextBox
    Friend WithEvents mskActCode As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
End Class
