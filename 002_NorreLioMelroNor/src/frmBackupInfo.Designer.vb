<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBackupInfo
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDesc = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCoName = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblDatabaseName = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblServer = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblMachine = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblCreated = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblStart = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblEnd = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.lblCompatLvl = New System.Windows.Forms.Label()
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Description:"
        '
        'lblDesc
        '
        Me.lblDesc.AutoEllipsis = True
        Me.lblDesc.Location = New System.Drawing.Point(130, 12)
        Me.lblDesc.Name = "lblDesc"
        Me.lblDesc.Size = New System.Drawing.Size(330, 15)
        Me.lblDesc.TabIndex = 1
        Me.lblDesc.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 34)
        Me.Label2.Name = "Label2"
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Company:"
        '
        'lblCoName
        '
        Me.lblCoName.AutoEllipsis = True
        Me.lblCoName.Location = New System.Drawing.Point(130, 34)
        Me.lblCoName.Name = "lblCoName"
        Me.lblCoName.Size = New System.Drawing.Size(330, 15)
        Me.lblCoName.TabIndex = 3
        Me.lblCoName.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Database:"
        '
        'lblDatabaseName
        '
        Me.lblDatabaseName.AutoEllipsis = True
        Me.lblDatabaseName.Location = New System.Drawing.Point(130, 56)
        Me.lblDatabaseName.Name = "lblDatabaseName"
        Me.lblDatabaseName.Size = New System.Drawing.Size(330, 15)
        Me.lblDatabaseName.TabIndex = 5
        Me.lblDatabaseName.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 78)
        Me.Label4.Name = "Label4"
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Server:"
        '
        'lblServer
        '
        Me.lblServer.AutoEllipsis = True
        Me.lblServer.Location = New System.Drawing.Point(130, 78)
        Me.lblServer.Name = "lblServer"
        Me.lblServer.Size = New System.Drawing.Size(330, 15)
        Me.lblServer.TabIndex = 7
        Me.lblServer.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Machine:"
        '
        'lblMachine
        '
        Me.lblMachine.AutoEllipsis = True
        Me.lblMachine.Location = New System.Drawing.Point(130, 100)
        Me.lblMachine.Name = "lblMachine"
        Me.lblMachine.Size = New System.Drawing.Size(330, 15)
        Me.lblMachine.TabIndex = 9
        Me.lblMachine.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 122)
        Me.Label6.Name = "Label6"
        Me.Label6.TabIndex = 10
        Me.Label6.Text = "Backed Up By:"
        '
        'lblUser
        '
        Me.lblUser.AutoEllipsis = True
        Me.lblUser.Location = New System.Drawing.Point(130, 122)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(330, 15)
        Me.lblUser.TabIndex = 11
        Me.lblUser.Text = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 144)
        Me.Label7.Name = "Label7"
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Database Created:"
        '
        'lblCreated
        '
        Me.lblCreated.AutoEllipsis = True
        Me.lblCreated.Location = New System.Drawing.Point(130, 144)
        Me.lblCreated.Name = "lblCreated"
        Me.lblCreated.Size = New System.Drawing.Size(330, 15)
        Me.lblCreated.TabIndex = 13
        Me.lblCreated.Text = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 166)
        Me.Label8.Name = "Label8"
        Me.Label8.TabIndex = 14
        Me.Label8.Text = "Backup Started:"
        '
        'lblStart
        '
        Me.lblStart.AutoEllipsis = True
        Me.lblStart.Location = New System.Drawing.Point(130, 166)
        Me.lblStart.Name = "lblStart"
        Me.lblStart.Size = New System.Drawing.Size(330, 15)
        Me.lblStart.TabIndex = 15
        Me.lblStart.Text = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 188)
        Me.Label9.Name = "Label9"
        Me.Label9.TabIndex = 16
        Me.Label9.Text = "Backup Finished:"
        '
        'lblEnd
        '
        Me.lblEnd.AutoEllipsis = True
        Me.lblEnd.Location = New System.Drawing.Point(130, 188)
        Me.lblEnd.Name = "lblEnd"
        Me.lblEnd.Size = New System.Drawing.Size(330, 15)
        Me.lblEnd.TabIndex = 17
        Me.lblEnd.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(12, 210)
        Me.Label10.Name = "Label10"
        Me.Label10.TabIndex = 18
        Me.Label10.Text = "Compatibility Level:"
        '
        'lblCompatLvl
        '
        Me.lblCompatLvl.AutoEllipsis = True
        Me.lblCompatLvl.Location = New System.Drawing.Point(130, 210)
        Me.lblCompatLvl.Name = "lblCompatLvl"
        Me.lblCompatLvl.Size = New System.Drawing.Size(330, 15)
        Me.lblCompatLvl.TabIndex = 19
        Me.lblCompatLvl.Text = ""
        '
        'OK_Button
        '
        Me.OK_Button.Location = New System.Drawing.Point(312, 240)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(71, 23)
        Me.OK_Button.TabIndex = 20
        Me.OK_Button.Text = "Restore"
        '
        'Cancel_Button
        '
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Location = New System.Drawing.Point(389, 240)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(71, 23)
        Me.Cancel_Button.TabIndex = 21
        Me.Cancel_Button.Text = "Cancel"
        '
        'frmBackupInfo
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(472, 275)
        Me.Text = "Company Backup Information"
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.lblCompatLvl)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.lblEnd)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.lblStart)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.lblCreated)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.lblUser)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lblMachine)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.lblServer)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.lblDatabaseName)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblCoName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.lblDesc)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmBackupInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblCoName As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblDatabaseName As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblServer As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblMachine As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents lblCreated As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents lblStart As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents lblEnd As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblCompatLvl As System.Windows.Forms.Label
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button

End Class
