<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSMSMessage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.txtCellPhone = New System.Windows.Forms.MaskedTextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.cmdOk = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtMessage = New System.Windows.Forms.TextBox()
        Me.cmdOutlook = New System.Windows.Forms.Button()
        Me.cmdSendAgainReply = New System.Windows.Forms.Button()
        Me.cmdFind = New System.Windows.Forms.Button()
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtCellPhone
        '
        Me.txtCellPhone.Location = New System.Drawing.Point(84, 17)
        Me.txtCellPhone.Mask = "(999) 000-0000"
        Me.txtCellPhone.Name = "txtCellPhone"
        Me.txtCellPhone.ResetOnPrompt = False
        Me.txtCellPhone.ResetOnSpace = False
        Me.txtCellPhone.Size = New System.Drawing.Size(102, 22)
        Me.txtCellPhone.TabIndex = 0
        Me.txtCellPhone.TextMaskFormat = System.Windows.Forms.MaskFormat.ExcludePromptAndLiterals
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(17, 20)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(65, 13)
        Me.Label20.TabIndex = 7
        Me.Label20.Text = "Cell Phone:"
        '
        'cmdCancel
        '
        Me.cmdCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdCancel.Location = New System.Drawing.Point(360, 139)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(75, 23)
        Me.cmdCancel.TabIndex = 6
        Me.cmdCancel.Text = "Cancel"
        Me.cmdCancel.UseVisualStyleBackColor = True
        '
        'cmdOk
        '
        Me.cmdOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdOk.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.cmdOk.Enabled = False
        Me.cmdOk.Location = New System.Drawing.Point(279, 139)
        Me.cmdOk.Name = "cmdOk"
        Me.cmdOk.Size = New System.Drawing.Size(75, 23)
        Me.cmdOk.TabIndex = 5
        Me.cmdOk.Text = "Ok"
        Me.cmdOk.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(17, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(55, 13)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Message:"
        '
        'txtMessage
        '
        Me.txtMessage.Location = New System.Drawing.Point(84, 57)
        Me.txtMessage.MaxLength = 160
        Me.txtMessage.Multiline = True
        Me.txtMessage.Name = "txtMessage"
        Me.txtMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtMessage.Size = New System.Drawing.Size(349, 68)
        Me.txtMessage.TabIndex = 3
        '
        'cmdOutlook
        '
        Me.cmdOutlook.Image = My.Resources.Resources.Email
        Me.cmdOutlook.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdOutlook.Location = New System.Drawing.Point(257, 16)
        Me.cmdOutlook.Name = "cmdOutlook"
        Me.cmdOutlook.Size = New System.Drawing.Size(72, 23)
        Me.cmdOutlook.TabIndex = 2
        Me.cmdOutlook.Text = "Outlook"
        Me.cmdOutlook.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdOutlook.UseVisualStyleBackColor = True
        '
        'cmdSendAgainReply
        '
        Me.cmdSendAgainReply.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.cmdSendAgainReply.Image = My.Resources.Resources.Restart
        Me.cmdSendAgainReply.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSendAgainReply.Location = New System.Drawing.Point(84, 139)
        Me.cmdSendAgainReply.Name = "cmdSendAgainReply"
        Me.cmdSendAgainReply.Size = New System.Drawing.Size(96, 23)
        Me.cmdSendAgainReply.TabIndex = 4
        Me.cmdSendAgainReply.Text = "###"
        Me.cmdSendAgainReply.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSendAgainReply.UseVisualStyleBackColor = True
        '
        'cmdFind
        '
        Me.cmdFind.Image = My.Resources.Resources.Symbol_Find
        Me.cmdFind.ImageAlign = System.Drawing.ContentAlignment.BottomLeft
        Me.cmdFind.Location = New System.Drawing.Point(192, 16)
        Me.cmdFind.Name = "cmdFind"
        Me.cmdFind.Size = New System.Drawing.Size(59, 23)
        Me.cmdFind.TabIndex = 1
        Me.cmdFind.Text = "Find"
        Me.cmdFind.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdFind.UseVisualStyleBackColor = True
        '
        'frmSMSMessage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(447, 174)
        Me.Controls.Add(Me.cmdOutlook)
        Me.Controls.Add(Me.cmdSendAgainReply)
        Me.Controls.Add(Me.cmdFind)
        Me.Controls.Add(Me.txtMessage)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmdCancel)
        Me.Controls.Add(Me.cmdOk)
        Me.Controls.Add(Me.txtCellPhone)
        Me.Controls.Add(Me.Label20)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSMSMessage"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "SMS Message"
        CType(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents txtCellPhone As System.Windows.Forms.MaskedTextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents cmdOk As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtMessage As System.Windows.Forms.TextBox
    Friend WithEvents cmdFind As System.Windows.Forms.Button
    Friend WithEvents cmdSendAgainReply As System.Windows.Forms.Button
    Friend WithEvents cmdOutlook As System.Windows.Forms.Button
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
End Class
