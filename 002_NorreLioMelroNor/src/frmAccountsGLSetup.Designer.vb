<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAccountsGLSetup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAccountsGLSetup))
        Me.OK_Button = New System.Windows.Forms.Button
        Me.optManual = New System.Windows.Forms.RadioButton
        Me.optGeneric = New System.Windows.Forms.RadioButton
        Me.optIndustry = New System.Windows.Forms.RadioButton
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lstIndustry = New System.Windows.Forms.ListBox
        Me.lblIndustry = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.optGenericExt = New System.Windows.Forms.RadioButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(498, 473)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 1
        Me.OK_Button.Text = "OK"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'optManual
        '
        Me.optManual.AutoSize = True
        Me.optManual.Location = New System.Drawing.Point(15, 15)
        Me.optManual.Name = "optManual"
        Me.optManual.Size = New System.Drawing.Size(97, 17)
        Me.optManual.TabIndex = 0
        Me.optManual.Text = "Manual Setup"
        Me.optManual.UseVisualStyleBackColor = True
        '
        'optGeneric
        '
        Me.optGeneric.AutoSize = True
        Me.optGeneric.Checked = True
        Me.optGeneric.Location = New System.Drawing.Point(15, 73)
        Me.optGeneric.Name = "optGeneric"
        Me.optGeneric.Size = New System.Drawing.Size(97, 17)
        Me.optGeneric.TabIndex = 1
        Me.optGeneric.TabStop = True
        Me.optGeneric.Text = "Generic Setup"
        Me.optGeneric.UseVisualStyleBackColor = True
        '
        'optIndustry
        '
        Me.optIndustry.AutoSize = True
        Me.optIndustry.Location = New System.Drawing.Point(15, 196)
        Me.optIndustry.Name = "optIndustry"
        Me.optIndustry.Size = New System.Drawing.Size(142, 17)
        Me.optIndustry.TabIndex = 3
        Me.optIndustry.Text = "Industry Specific Setup"
        Me.optIndustry.UseVisualStyleBackColor = True
        '
        'Label60
        '
        Me.Label60.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label60.Location = New System.Drawing.Point(32, 35)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(497, 35)
        Me.Label60.TabIndex = 5
        Me.Label60.Text = "Use this option if you plan to setup ledger accounts yourself or will import the" & _
            "m from another source."
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label1.Location = New System.Drawing.Point(32, 93)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(497, 35)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Use this option to setup your ledger with the basic accounts. You may customize t" & _
            "he accounts later to your specific industry or requirements."
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label2.Location = New System.Drawing.Point(32, 216)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(497, 35)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "Use this option to setup your ledger with suggested accounts for your industry. Y" & _
            "ou may delete or add accounts as necessary to meet your specific requirements."
        '
        'lstIndustry
        '
        Me.lstIndustry.FormattingEnabled = True
        Me.lstIndustry.Items.AddRange(New Object() {"Accounting Firm", "Advertising Agency", "Architect Firm", "Art School", "Association", "Automobile Service Station", "Bakery Shop", "Beauty Salon", "Bed & Breakfast", "Bike Shop", "Boat Charters", "Bookkeeping Services", "Caterer", "Cellular Phone Company", "Chiropractor Office", "Church/Religious Organization", "Coffee House", "Computer Dealer", "Computer Training Facility", "Construction", "Consulting", "Contractor - Alteration", "Contractor - Building", "Contractor - Electrical", "Contractor - General", "Contractor - Plumbing", "Contractor - Roofing", "Counselor", "Courier Services", "Daycare", "Dental Office", "Driving School", "Dry Cleaner", "Employment Agency", "Engineering Services", "Environmental & Ecological Services", "Exterminator/Pest Control", "Fabric Shop", "Farming", "Fitness Center", "Florist", "Furniture Dealer", "Garage", "Golf Course", "Graphic Arts", "Hair Salon", "Hardware Dealer", "House Cleaning Services", "Insurance Agency", "Interior Designer", "Internet Service Provider", "Janitorial Services", "Jewelry Store", "Landscaper", "Laundry(self-service)", "Law Office", "Lawn Maintenance Company", "Limousine Service", "Locksmith", "Machine Shop", "Management Consultant", "Management Services", "Manufacturing", "Marketing Research & Analysis", "Medical Office", "Modelling Agency", "Motel", "Moving Company", "Music Store", "Newspaper(Weekly)", "Non-Profit Organization", "Office Services/Word Processing", "Optician & Optometrist", "Photographer - Commercial", "Photographer - Portrait", "Printer", "Property Management", "Real Estate", "Recycling Plant", "Restaurant", "Restaurant/Cafeteria/Diner", "Retail Company", "Service Company", "Shoe Repair/Key Cutting", "Software Developer", "Sporting Goods Store", "Sports Cards & Memorabilia", "Swimming Pool Service", "Tailor/Seamstress", "Tavern", "Taxicab Company", "Tire Dealer", "Towing - Automobile", "Travel Agency", "Video Rental Store", "Video Services", "Waste Management Services", "Web Site Hosting and Design", "Wedding Consultant", "Window Cleaner", "Wine/Beer Making Services"})
        Me.lstIndustry.Location = New System.Drawing.Point(35, 267)
        Me.lstIndustry.Name = "lstIndustry"
        Me.lstIndustry.Size = New System.Drawing.Size(346, 134)
        Me.lstIndustry.TabIndex = 4
        '
        'lblIndustry
        '
        Me.lblIndustry.AutoSize = True
        Me.lblIndustry.Location = New System.Drawing.Point(32, 251)
        Me.lblIndustry.Name = "lblIndustry"
        Me.lblIndustry.Size = New System.Drawing.Size(94, 13)
        Me.lblIndustry.TabIndex = 9
        Me.lblIndustry.Text = "Choose Industry:"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label3.Location = New System.Drawing.Point(32, 151)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(497, 42)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = resources.GetString("Label3.Text")
        '
        'optGenericExt
        '
        Me.optGenericExt.AutoSize = True
        Me.optGenericExt.Location = New System.Drawing.Point(15, 131)
        Me.optGenericExt.Name = "optGenericExt"
        Me.optGenericExt.Size = New System.Drawing.Size(154, 17)
        Me.optGenericExt.TabIndex = 2
        Me.optGenericExt.Text = "Generic Setup (Extended)"
        Me.optGenericExt.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(18, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(553, 447)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.optManual)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.optGeneric)
        Me.TabPage1.Controls.Add(Me.optGenericExt)
        Me.TabPage1.Controls.Add(Me.optIndustry)
        Me.TabPage1.Controls.Add(Me.Label60)
        Me.TabPage1.Controls.Add(Me.lblIndustry)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.lstIndustry)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(545, 421)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Ledger Accounts"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'frmAccountsGLSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(577, 508)
        Me.ControlBox = False
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.OK_Button)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAccountsGLSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "General Ledger Accounts Setup"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents optManual As System.Windows.Forms.RadioButton
    Friend WithEvents optGeneric As System.Windows.Forms.RadioButton
    Friend WithEvents optIndustry As System.Windows.Forms.RadioButton
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstIndustry As System.Windows.Forms.ListBox
    Friend WithEvents lblIndustry As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents optGenericExt As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage

End Class
