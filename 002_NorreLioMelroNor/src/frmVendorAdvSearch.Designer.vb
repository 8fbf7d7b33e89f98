<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmVendorAdvSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmVendorAdvSearch))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdClear = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optFilt6 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.optFilt5 = New System.Windows.Forms.RadioButton
        Me.optForAllPhone = New System.Windows.Forms.RadioButton
        Me.optFilt4 = New System.Windows.Forms.RadioButton
        Me.optForAllAddress = New System.Windows.Forms.RadioButton
        Me.optFilt3 = New System.Windows.Forms.RadioButton
        Me.optForName = New System.Windows.Forms.RadioButton
        Me.optFilt2 = New System.Windows.Forms.RadioButton
        Me.optFilt1 = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lvwMaster = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdClear)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmdSearch)
        Me.Panel1.Controls.Add(Me.txtSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(637, 137)
        Me.Panel1.TabIndex = 0
        '
        'cmdClear
        '
        Me.cmdClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClear.Location = New System.Drawing.Point(390, 103)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(68, 23)
        Me.cmdClear.TabIndex = 2
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optFilt6)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.optFilt5)
        Me.GroupBox1.Controls.Add(Me.optForAllPhone)
        Me.GroupBox1.Controls.Add(Me.optFilt4)
        Me.GroupBox1.Controls.Add(Me.optForAllAddress)
        Me.GroupBox1.Controls.Add(Me.optFilt3)
        Me.GroupBox1.Controls.Add(Me.optForName)
        Me.GroupBox1.Controls.Add(Me.optFilt2)
        Me.GroupBox1.Controls.Add(Me.optFilt1)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(613, 82)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Search In:"
        '
        'optFilt6
        '
        Me.optFilt6.AutoSize = True
        Me.optFilt6.Location = New System.Drawing.Point(510, 59)
        Me.optFilt6.Name = "optFilt6"
        Me.optFilt6.Size = New System.Drawing.Size(59, 17)
        Me.optFilt6.TabIndex = 8
        Me.optFilt6.TabStop = True
        Me.optFilt6.Text = "Field 6"
        Me.optFilt6.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 43)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "User Defined Fields:"
        '
        'optFilt5
        '
        Me.optFilt5.AutoSize = True
        Me.optFilt5.Location = New System.Drawing.Point(412, 59)
        Me.optFilt5.Name = "optFilt5"
        Me.optFilt5.Size = New System.Drawing.Size(59, 17)
        Me.optFilt5.TabIndex = 7
        Me.optFilt5.TabStop = True
        Me.optFilt5.Text = "Field 5"
        Me.optFilt5.UseVisualStyleBackColor = True
        '
        'optForAllPhone
        '
        Me.optForAllPhone.AutoSize = True
        Me.optForAllPhone.Location = New System.Drawing.Point(251, 19)
        Me.optForAllPhone.Name = "optForAllPhone"
        Me.optForAllPhone.Size = New System.Drawing.Size(107, 17)
        Me.optForAllPhone.TabIndex = 2
        Me.optForAllPhone.Text = "All Phone Fields"
        Me.optForAllPhone.UseVisualStyleBackColor = True
        '
        'optFilt4
        '
        Me.optFilt4.AutoSize = True
        Me.optFilt4.Location = New System.Drawing.Point(314, 59)
        Me.optFilt4.Name = "optFilt4"
        Me.optFilt4.Size = New System.Drawing.Size(59, 17)
        Me.optFilt4.TabIndex = 6
        Me.optFilt4.TabStop = True
        Me.optFilt4.Text = "Field 4"
        Me.optFilt4.UseVisualStyleBackColor = True
        '
        'optForAllAddress
        '
        Me.optForAllAddress.AutoSize = True
        Me.optForAllAddress.Location = New System.Drawing.Point(130, 19)
        Me.optForAllAddress.Name = "optForAllAddress"
        Me.optForAllAddress.Size = New System.Drawing.Size(115, 17)
        Me.optForAllAddress.TabIndex = 1
        Me.optForAllAddress.Text = "All Address Fields"
        Me.optForAllAddress.UseVisualStyleBackColor = True
        '
        'optFilt3
        '
        Me.optFilt3.AutoSize = True
        Me.optFilt3.Location = New System.Drawing.Point(216, 59)
        Me.optFilt3.Name = "optFilt3"
        Me.optFilt3.Size = New System.Drawing.Size(59, 17)
        Me.optFilt3.TabIndex = 5
        Me.optFilt3.TabStop = True
        Me.optFilt3.Text = "Field 3"
        Me.optFilt3.UseVisualStyleBackColor = True
        '
        'optForName
        '
        Me.optForName.AutoSize = True
        Me.optForName.Checked = True
        Me.optForName.Location = New System.Drawing.Point(20, 19)
        Me.optForName.Name = "optForName"
        Me.optForName.Size = New System.Drawing.Size(104, 17)
        Me.optForName.TabIndex = 0
        Me.optForName.TabStop = True
        Me.optForName.Text = "Name / Contact"
        Me.optForName.UseVisualStyleBackColor = True
        '
        'optFilt2
        '
        Me.optFilt2.AutoSize = True
        Me.optFilt2.Location = New System.Drawing.Point(118, 59)
        Me.optFilt2.Name = "optFilt2"
        Me.optFilt2.Size = New System.Drawing.Size(59, 17)
        Me.optFilt2.TabIndex = 4
        Me.optFilt2.TabStop = True
        Me.optFilt2.Text = "Field 2"
        Me.optFilt2.UseVisualStyleBackColor = True
        '
        'optFilt1
        '
        Me.optFilt1.AutoSize = True
        Me.optFilt1.Location = New System.Drawing.Point(20, 59)
        Me.optFilt1.Name = "optFilt1"
        Me.optFilt1.Size = New System.Drawing.Size(59, 17)
        Me.optFilt1.TabIndex = 3
        Me.optFilt1.TabStop = True
        Me.optFilt1.Text = "Field 1"
        Me.optFilt1.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 107)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Search:"
        '
        'cmdSearch
        '
        Me.cmdSearch.Image = Global.NorreLio.MelroNor.My.Resources.Resources.Navigation_2_Go
        Me.cmdSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearch.Location = New System.Drawing.Point(317, 103)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(68, 23)
        Me.cmdSearch.TabIndex = 1
        Me.cmdSearch.Text = "Search"
        Me.cmdSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(59, 104)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(252, 22)
        Me.txtSearch.TabIndex = 0
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 420)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(637, 47)
        Me.Panel2.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(9, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(195, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Vendors Marked Inactive Not Shown"
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.OK_Button, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Cancel_Button, 1, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(479, 9)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(146, 29)
        Me.TableLayoutPanel1.TabIndex = 0
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.Enabled = False
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(3, 3)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 0
        Me.OK_Button.Text = "Select"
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
        'lvwMaster
        '
        Me.lvwMaster.BackColor = System.Drawing.SystemColors.Window
        Me.lvwMaster.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader7, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.clhF1, Me.clhF2, Me.clhF3, Me.clhF4, Me.clhF5, Me.clhF6})
        Me.lvwMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMaster.FullRowSelect = True
        Me.lvwMaster.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwMaster.HideSelection = False
        Me.lvwMaster.Location = New System.Drawing.Point(0, 137)
        Me.lvwMaster.MultiSelect = False
        Me.lvwMaster.Name = "lvwMaster"
        Me.lvwMaster.Size = New System.Drawing.Size(637, 283)
        Me.lvwMaster.TabIndex = 1
        Me.lvwMaster.UseCompatibleStateImageBehavior = False
        Me.lvwMaster.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Name"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Contact"
        Me.ColumnHeader2.Width = 120
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Street 1"
        Me.ColumnHeader7.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Street 2"
        Me.ColumnHeader3.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "City"
        Me.ColumnHeader4.Width = 90
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Province"
        Me.ColumnHeader5.Width = 90
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Postal"
        Me.ColumnHeader6.Width = 90
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Phone"
        Me.ColumnHeader8.Width = 90
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Cell Phone"
        Me.ColumnHeader9.Width = 90
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Fax"
        Me.ColumnHeader10.Width = 90
        '
        'clhF1
        '
        Me.clhF1.Text = "Field1"
        Me.clhF1.Width = 90
        '
        'clhF2
        '
        Me.clhF2.Text = "Field2"
        Me.clhF2.Width = 90
        '
        'clhF3
        '
        Me.clhF3.Text = "Field3"
        Me.clhF3.Width = 90
        '
        'clhF4
        '
        Me.clhF4.Text = "Field4"
        Me.clhF4.Width = 90
        '
        'clhF5
        '
        Me.clhF5.Text = "Field5"
        Me.clhF5.Width = 90
        '
        'clhF6
        '
        Me.clhF6.Text = "Field6"
        Me.clhF6.Width = 90
        '
        'frmVendorAdvSearch
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(637, 467)
        Me.Controls.Add(Me.lvwMaster)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmVendorAdvSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Advanced Vendor Search"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optFilt6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optFilt5 As System.Windows.Forms.RadioButton
    Friend WithEvents optForAllPhone As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt4 As System.Windows.Forms.RadioButton
    Friend WithEvents optForAllAddress As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt3 As System.Windows.Forms.RadioButton
    Friend WithEvents optForName As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt2 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt1 As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lvwMaster As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF6 As System.Windows.Forms.ColumnHeader

End Class
