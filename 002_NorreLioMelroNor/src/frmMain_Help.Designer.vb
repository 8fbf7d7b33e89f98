<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_Help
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_Help))
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Help & Support Options", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Software & Licensing", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Obberen Product Demonstration Downloads", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Accredited Partner Links", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewItem1 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Obberen Website", 28)
        Dim ListViewItem2 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Obberen Helpdesk", 29)
        Dim ListViewItem3 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Online Documentation", 27)
        Dim ListViewItem4 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem(New String() {"Online Users Forum", "This is a test report."}, 18)
        Dim ListViewItem5 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Import Examples", 21)
        Dim ListViewItem6 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Form Templates", 24)
        Dim ListViewItem7 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("PDT Cipher Labs Files", 19)
        Dim ListViewItem8 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Find MelroNor Partner", 7)
        Dim ListViewItem9 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("License Agreement", 22)
        Dim ListViewItem10 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Deactivate Software", 10)
        Dim ListViewItem11 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Activation Password", 11)
        Dim ListViewItem12 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Obberen Updates", 23)
        Dim ListViewItem13 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("About", 9)
        Dim ListViewItem14 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("ICB", 15)
        Dim ListViewItem15 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("SAIBA", 16)
        Dim ListViewItem16 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Obberen Enterprise", 30)
        Dim ListViewItem17 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Compare Products", 26)
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.txtFocus = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lvwMenu = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Symbol Information 2.png")
        Me.ImageList1.Images.SetKeyName(1, "Symbol Help 2.png")
        Me.ImageList1.Images.SetKeyName(2, "Web Page.png")
        Me.ImageList1.Images.SetKeyName(3, "Support Tube.png")
        Me.ImageList1.Images.SetKeyName(4, "Network Folder Information.png")
        Me.ImageList1.Images.SetKeyName(5, "Menu.png")
        Me.ImageList1.Images.SetKeyName(6, "Barcode Scanner Information.png")
        Me.ImageList1.Images.SetKeyName(7, "User Group Business.png")
        Me.ImageList1.Images.SetKeyName(8, "Accountant.png")
        Me.ImageList1.Images.SetKeyName(9, "Software CD Case Blue.png")
        Me.ImageList1.Images.SetKeyName(10, "Component Stop.png")
        Me.ImageList1.Images.SetKeyName(11, "Component Security.png")
        Me.ImageList1.Images.SetKeyName(12, "Window Download.png")
        Me.ImageList1.Images.SetKeyName(13, "Software Downloads Blue.png")
        Me.ImageList1.Images.SetKeyName(14, "Software Box 2 Blue Help.png")
        Me.ImageList1.Images.SetKeyName(15, "ICB Logo.png")
        Me.ImageList1.Images.SetKeyName(16, "SAIBA Logo.jpg")
        Me.ImageList1.Images.SetKeyName(17, "Help.png")
        Me.ImageList1.Images.SetKeyName(18, "People_Around_Me.png")
        Me.ImageList1.Images.SetKeyName(19, "Barcode Scanner.png")
        Me.ImageList1.Images.SetKeyName(20, "Clipboard.png")
        Me.ImageList1.Images.SetKeyName(21, "Import.png")
        Me.ImageList1.Images.SetKeyName(22, "Script.png")
        Me.ImageList1.Images.SetKeyName(23, "Web_Server.png")
        Me.ImageList1.Images.SetKeyName(24, "Medical_Report.png")
        Me.ImageList1.Images.SetKeyName(25, "Enterprise 2015.png")
        Me.ImageList1.Images.SetKeyName(26, "Objects.png")
        Me.ImageList1.Images.SetKeyName(27, "Help.png")
        Me.ImageList1.Images.SetKeyName(28, "Internet (2).png")
        Me.ImageList1.Images.SetKeyName(29, "User Tech Support (2).png")
        Me.ImageList1.Images.SetKeyName(30, "Obberen Enterprise Right.png")
        '
        'txtFocus
        '
        Me.txtFocus.Location = New System.Drawing.Point(38, 37)
        Me.txtFocus.Name = "txtFocus"
        Me.txtFocus.Size = New System.Drawing.Size(71, 22)
        Me.txtFocus.TabIndex = 2
        Me.txtFocus.Text = "Powered by Example Vendor (Pty) Ltd® - ©2014 (www.vendor.example)"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lvwMenu)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(751, 515)
        Me.Panel1.TabIndex = 3
        '
        'lvwMenu
        '
        Me.lvwMenu.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lvwMenu.BackColor = System.Drawing.Color.White
        Me.lvwMenu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2})
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Fill
        ListViewGroup1.Header = "Help & Support Options"
        ListViewGroup1.Name = "lvwHelp"
        ListViewGroup2.Header = "Software & Licensing"
        ListViewGroup2.Name = "lvwSoftAndLicense"
        ListViewGroup3.Header = "Obberen Product Demonstration Downloads"
        ListViewGroup3.Name = "lvwDemoDownloads"
        ListViewGroup4.Header = "Accredited Partner Links"
        ListViewGroup4.Name = "lvwPartners"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2, ListViewGroup3, ListViewGroup4})
        ListViewItem1.Group = ListViewGroup1
        ListViewItem1.Tag = "MelleMexsite"
        ListViewItem2.Group = ListViewGroup1
        ListViewItem2.Tag = "ObberenHelpdesk"
        ListViewItem3.Group = ListViewGroup1
        ListViewItem3.Tag = "OnlineDocumentation"
        ListViewItem4.Group = ListViewGroup1
        ListViewItem4.Tag = "OnlineForum"
        ListViewItem5.Group = ListViewGroup1
        ListViewItem5.Tag = "ImportExamples"
        ListViewItem6.Group = ListViewGroup1
        ListViewItem6.Tag = "FormTemplates"
        ListViewItem7.Group = ListViewGroup1
        ListViewItem7.Tag = "CipherLabs"
        ListViewItem8.Group = ListViewGroup1
        ListViewItem8.Tag = "FindDealer"
        ListViewItem9.Group = ListViewGroup2
        ListViewItem9.Tag = "LicenseAgreement"
        ListViewItem10.Group = ListViewGroup2
        ListViewItem10.Tag = "DeactivateSoftware"
        ListViewItem11.Group = ListViewGroup2
        ListViewItem11.Tag = "ChangePassword"
        ListViewItem12.Group = ListViewGroup2
        ListViewItem12.Tag = "Check4Updates"
        ListViewItem13.Group = ListViewGroup2
        ListViewItem13.Tag = "About"
        ListViewItem14.Group = ListViewGroup4
        ListViewItem14.Tag = "ICB"
        ListViewItem14.ToolTipText = "The Institute of Certified Bookkeepers"
        ListViewItem15.Group = ListViewGroup4
        ListViewItem15.Tag = "SAIBA"
        ListViewItem15.ToolTipText = "The Southern African Institute for Business Accountants"
        ListViewItem16.Group = ListViewGroup3
        ListViewItem16.Tag = "ObberenEnterprise"
        ListViewItem16.ToolTipText = "Download a demonstration version of Obberen Enterprise to evaluate the feature" & _
            "s before you buy!"
        ListViewItem17.Group = ListViewGroup3
        ListViewItem17.Tag = "ProductComparative"
        ListViewItem17.ToolTipText = "Product comparative feature table"
        Me.lvwMenu.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem1, ListViewItem2, ListViewItem3, ListViewItem4, ListViewItem5, ListViewItem6, ListViewItem7, ListViewItem8, ListViewItem9, ListViewItem10, ListViewItem11, ListViewItem12, ListViewItem13, ListViewItem14, ListViewItem15, ListViewItem16, ListViewItem17})
        Me.lvwMenu.LargeImageList = Me.ImageList1
        Me.lvwMenu.Location = New System.Drawing.Point(0, 0)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.ShowItemToolTips = True
        Me.lvwMenu.Size = New System.Drawing.Size(751, 515)
        Me.lvwMenu.TabIndex = 2
        Me.lvwMenu.UseCompatibleStateImageBehavior = False
        '
        'frmMain_Help
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(751, 515)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.txtFocus)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_Help"
        Me.Text = "Help"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtFocus As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
End Class
