<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvAdvSearch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvAdvSearch))
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.lvwMaster = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF1 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF2 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF3 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF4 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF5 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.clhF6 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.txtSearch = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.optFilt6 = New System.Windows.Forms.RadioButton
        Me.Label1 = New System.Windows.Forms.Label
        Me.optFilt5 = New System.Windows.Forms.RadioButton
        Me.optForBarcode = New System.Windows.Forms.RadioButton
        Me.optFilt4 = New System.Windows.Forms.RadioButton
        Me.optForDescription = New System.Windows.Forms.RadioButton
        Me.optFilt3 = New System.Windows.Forms.RadioButton
        Me.optForNumber = New System.Windows.Forms.RadioButton
        Me.optFilt2 = New System.Windows.Forms.RadioButton
        Me.optFilt1 = New System.Windows.Forms.RadioButton
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.chkFiltCat = New System.Windows.Forms.CheckBox
        Me.optFiltNone = New System.Windows.Forms.RadioButton
        Me.cboCategory = New System.Windows.Forms.ComboBox
        Me.optFiltServices = New System.Windows.Forms.RadioButton
        Me.optFiltAllItems = New System.Windows.Forms.RadioButton
        Me.optFiltNoStock = New System.Windows.Forms.RadioButton
        Me.optFiltInStock = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.cmdClear = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.TableLayoutPanel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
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
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(480, 9)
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
        Me.lvwMaster.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader7, Me.clhF1, Me.clhF2, Me.clhF3, Me.clhF4, Me.clhF5, Me.clhF6})
        Me.lvwMaster.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwMaster.FullRowSelect = True
        Me.lvwMaster.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.Nonclickable
        Me.lvwMaster.HideSelection = False
        Me.lvwMaster.Location = New System.Drawing.Point(0, 225)
        Me.lvwMaster.MultiSelect = False
        Me.lvwMaster.Name = "lvwMaster"
        Me.lvwMaster.Size = New System.Drawing.Size(638, 219)
        Me.lvwMaster.TabIndex = 1
        Me.lvwMaster.UseCompatibleStateImageBehavior = False
        Me.lvwMaster.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Number"
        Me.ColumnHeader1.Width = 120
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Description"
        Me.ColumnHeader2.Width = 245
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Barcode"
        Me.ColumnHeader7.Width = 90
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
        'cmdSearch
        '
        Me.cmdSearch.Image = My.Resources.Resources.Navigation_2_Go
        Me.cmdSearch.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdSearch.Location = New System.Drawing.Point(317, 193)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(68, 23)
        Me.cmdSearch.TabIndex = 1
        Me.cmdSearch.Text = "Search"
        Me.cmdSearch.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdSearch.UseVisualStyleBackColor = True
        '
        'txtSearch
        '
        Me.txtSearch.Location = New System.Drawing.Point(59, 193)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(252, 22)
        Me.txtSearch.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optFilt6)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.optFilt5)
        Me.GroupBox1.Controls.Add(Me.optForBarcode)
        Me.GroupBox1.Controls.Add(Me.optFilt4)
        Me.GroupBox1.Controls.Add(Me.optForDescription)
        Me.GroupBox1.Controls.Add(Me.optFilt3)
        Me.GroupBox1.Controls.Add(Me.optForNumber)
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
        Me.optFilt6.Location = New System.Drawing.Point(510, 58)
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
        Me.Label1.Location = New System.Drawing.Point(17, 42)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "User Defined Fields:"
        '
        'optFilt5
        '
        Me.optFilt5.AutoSize = True
        Me.optFilt5.Location = New System.Drawing.Point(412, 58)
        Me.optFilt5.Name = "optFilt5"
        Me.optFilt5.Size = New System.Drawing.Size(59, 17)
        Me.optFilt5.TabIndex = 7
        Me.optFilt5.TabStop = True
        Me.optFilt5.Text = "Field 5"
        Me.optFilt5.UseVisualStyleBackColor = True
        '
        'optForBarcode
        '
        Me.optForBarcode.AutoSize = True
        Me.optForBarcode.Location = New System.Drawing.Point(182, 19)
        Me.optForBarcode.Name = "optForBarcode"
        Me.optForBarcode.Size = New System.Drawing.Size(67, 17)
        Me.optForBarcode.TabIndex = 2
        Me.optForBarcode.Text = "Barcode"
        Me.optForBarcode.UseVisualStyleBackColor = True
        '
        'optFilt4
        '
        Me.optFilt4.AutoSize = True
        Me.optFilt4.Location = New System.Drawing.Point(314, 58)
        Me.optFilt4.Name = "optFilt4"
        Me.optFilt4.Size = New System.Drawing.Size(59, 17)
        Me.optFilt4.TabIndex = 6
        Me.optFilt4.TabStop = True
        Me.optFilt4.Text = "Field 4"
        Me.optFilt4.UseVisualStyleBackColor = True
        '
        'optForDescription
        '
        Me.optForDescription.AutoSize = True
        Me.optForDescription.Location = New System.Drawing.Point(92, 19)
        Me.optForDescription.Name = "optForDescription"
        Me.optForDescription.Size = New System.Drawing.Size(84, 17)
        Me.optForDescription.TabIndex = 1
        Me.optForDescription.Text = "Description"
        Me.optForDescription.UseVisualStyleBackColor = True
        '
        'optFilt3
        '
        Me.optFilt3.AutoSize = True
        Me.optFilt3.Location = New System.Drawing.Point(216, 58)
        Me.optFilt3.Name = "optFilt3"
        Me.optFilt3.Size = New System.Drawing.Size(59, 17)
        Me.optFilt3.TabIndex = 5
        Me.optFilt3.TabStop = True
        Me.optFilt3.Text = "Field 3"
        Me.optFilt3.UseVisualStyleBackColor = True
        '
        'optForNumber
        '
        Me.optForNumber.AutoSize = True
        Me.optForNumber.Checked = True
        Me.optForNumber.Location = New System.Drawing.Point(20, 19)
        Me.optForNumber.Name = "optForNumber"
        Me.optForNumber.Size = New System.Drawing.Size(66, 17)
        Me.optForNumber.TabIndex = 0
        Me.optForNumber.TabStop = True
        Me.optForNumber.Text = "Number"
        Me.optForNumber.UseVisualStyleBackColor = True
        '
        'optFilt2
        '
        Me.optFilt2.AutoSize = True
        Me.optFilt2.Location = New System.Drawing.Point(118, 58)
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
        Me.optFilt1.Location = New System.Drawing.Point(20, 58)
        Me.optFilt1.Name = "optFilt1"
        Me.optFilt1.Size = New System.Drawing.Size(59, 17)
        Me.optFilt1.TabIndex = 3
        Me.optFilt1.TabStop = True
        Me.optFilt1.Text = "Field 1"
        Me.optFilt1.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.chkFiltCat)
        Me.GroupBox2.Controls.Add(Me.optFiltNone)
        Me.GroupBox2.Controls.Add(Me.cboCategory)
        Me.GroupBox2.Controls.Add(Me.optFiltServices)
        Me.GroupBox2.Controls.Add(Me.optFiltAllItems)
        Me.GroupBox2.Controls.Add(Me.optFiltNoStock)
        Me.GroupBox2.Controls.Add(Me.optFiltInStock)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 100)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(613, 83)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Filter"
        '
        'chkFiltCat
        '
        Me.chkFiltCat.AutoSize = True
        Me.chkFiltCat.Location = New System.Drawing.Point(17, 53)
        Me.chkFiltCat.Name = "chkFiltCat"
        Me.chkFiltCat.Size = New System.Drawing.Size(119, 17)
        Me.chkFiltCat.TabIndex = 5
        Me.chkFiltCat.Text = "Filter by Category:"
        Me.chkFiltCat.UseVisualStyleBackColor = True
        '
        'optFiltNone
        '
        Me.optFiltNone.AutoSize = True
        Me.optFiltNone.Checked = True
        Me.optFiltNone.Location = New System.Drawing.Point(389, 19)
        Me.optFiltNone.Name = "optFiltNone"
        Me.optFiltNone.Size = New System.Drawing.Size(38, 17)
        Me.optFiltNone.TabIndex = 4
        Me.optFiltNone.TabStop = True
        Me.optFiltNone.Text = "All"
        Me.optFiltNone.UseVisualStyleBackColor = True
        '
        'cboCategory
        '
        Me.cboCategory.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCategory.Enabled = False
        Me.cboCategory.FormattingEnabled = True
        Me.cboCategory.Location = New System.Drawing.Point(137, 51)
        Me.cboCategory.Name = "cboCategory"
        Me.cboCategory.Size = New System.Drawing.Size(191, 21)
        Me.cboCategory.TabIndex = 6
        '
        'optFiltServices
        '
        Me.optFiltServices.AutoSize = True
        Me.optFiltServices.Location = New System.Drawing.Point(318, 19)
        Me.optFiltServices.Name = "optFiltServices"
        Me.optFiltServices.Size = New System.Drawing.Size(65, 17)
        Me.optFiltServices.TabIndex = 3
        Me.optFiltServices.Text = "Services"
        Me.optFiltServices.UseVisualStyleBackColor = True
        '
        'optFiltAllItems
        '
        Me.optFiltAllItems.AutoSize = True
        Me.optFiltAllItems.Location = New System.Drawing.Point(238, 19)
        Me.optFiltAllItems.Name = "optFiltAllItems"
        Me.optFiltAllItems.Size = New System.Drawing.Size(74, 17)
        Me.optFiltAllItems.TabIndex = 2
        Me.optFiltAllItems.Text = "Items (All)"
        Me.optFiltAllItems.UseVisualStyleBackColor = True
        '
        'optFiltNoStock
        '
        Me.optFiltNoStock.AutoSize = True
        Me.optFiltNoStock.Location = New System.Drawing.Point(125, 19)
        Me.optFiltNoStock.Name = "optFiltNoStock"
        Me.optFiltNoStock.Size = New System.Drawing.Size(107, 17)
        Me.optFiltNoStock.TabIndex = 1
        Me.optFiltNoStock.Text = "Items (No Stock)"
        Me.optFiltNoStock.UseVisualStyleBackColor = True
        '
        'optFiltInStock
        '
        Me.optFiltInStock.AutoSize = True
        Me.optFiltInStock.Location = New System.Drawing.Point(17, 19)
        Me.optFiltInStock.Name = "optFiltInStock"
        Me.optFiltInStock.Size = New System.Drawing.Size(102, 17)
        Me.optFiltInStock.TabIndex = 0
        Me.optFiltInStock.Text = "Items (In Stock)"
        Me.optFiltInStock.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 196)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Search:"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cmdClear)
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.cmdSearch)
        Me.Panel1.Controls.Add(Me.GroupBox2)
        Me.Panel1.Controls.Add(Me.txtSearch)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(638, 225)
        Me.Panel1.TabIndex = 0
        '
        'cmdClear
        '
        Me.cmdClear.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdClear.Location = New System.Drawing.Point(390, 193)
        Me.cmdClear.Name = "cmdClear"
        Me.cmdClear.Size = New System.Drawing.Size(68, 23)
        Me.cmdClear.TabIndex = 2
        Me.cmdClear.Text = "Clear"
        Me.cmdClear.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 444)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(638, 47)
        Me.Panel2.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(9, 17)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(179, 13)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Items Marked Inactive Not Shown"
        '
        'frmInvAdvSearch
        '
        Me.AcceptButton = Me.cmdSearch
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(638, 491)
        Me.Controls.Add(Me.lvwMaster)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimizeBox = False
        Me.Name = "frmInvAdvSearch"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Advanced Inventory Search"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents lvwMaster As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents optForBarcode As System.Windows.Forms.RadioButton
    Friend WithEvents optForDescription As System.Windows.Forms.RadioButton
    Friend WithEvents optForNumber As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optFiltNone As System.Windows.Forms.RadioButton
    Friend WithEvents optFiltServices As System.Windows.Forms.RadioButton
    Friend WithEvents optFiltAllItems As System.Windows.Forms.RadioButton
    Friend WithEvents optFiltNoStock As System.Windows.Forms.RadioButton
    Friend WithEvents optFiltInStock As System.Windows.Forms.RadioButton
    Friend WithEvents cboCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkFiltCat As System.Windows.Forms.CheckBox
    Friend WithEvents optFilt1 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt2 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt3 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt4 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt5 As System.Windows.Forms.RadioButton
    Friend WithEvents optFilt6 As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents clhF6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents cmdClear As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label

End Class
