<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFormsSetup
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
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFormsSetup))
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPO = New System.Windows.Forms.TextBox
        Me.cmdFindPO = New System.Windows.Forms.Button
        Me.ofdLocations = New System.Windows.Forms.OpenFileDialog
        Me.txtPI = New System.Windows.Forms.TextBox
        Me.txtQU = New System.Windows.Forms.TextBox
        Me.txtSO = New System.Windows.Forms.TextBox
        Me.txtRC = New System.Windows.Forms.TextBox
        Me.txtDN = New System.Windows.Forms.TextBox
        Me.txtST = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtRM = New System.Windows.Forms.TextBox
        Me.cmdFindRM = New System.Windows.Forms.Button
        Me.cmdFindRC = New System.Windows.Forms.Button
        Me.cmdFindST = New System.Windows.Forms.Button
        Me.cmdFindDN = New System.Windows.Forms.Button
        Me.cmdFindSO = New System.Windows.Forms.Button
        Me.cmdFindQU = New System.Windows.Forms.Button
        Me.cmdFindPI = New System.Windows.Forms.Button
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.txtSTBBF = New System.Windows.Forms.TextBox
        Me.cmdFindSTBBF = New System.Windows.Forms.Button
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtINVOTHER = New System.Windows.Forms.TextBox
        Me.cmdFindOTHER = New System.Windows.Forms.Button
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtINVCARBON = New System.Windows.Forms.TextBox
        Me.cmdFindCARBON = New System.Windows.Forms.Button
        Me.txtINV = New System.Windows.Forms.TextBox
        Me.Label20 = New System.Windows.Forms.Label
        Me.cmdFindCOPY = New System.Windows.Forms.Button
        Me.txtINVCOPY = New System.Windows.Forms.TextBox
        Me.txtINVDUPLICATE = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.cmdFindDUP = New System.Windows.Forms.Button
        Me.cmdFindINV = New System.Windows.Forms.Button
        Me.TabPage4 = New System.Windows.Forms.TabPage
        Me.txtRecMessage = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.tpgPrintersREC = New System.Windows.Forms.TabPage
        Me.chkSTBBF = New System.Windows.Forms.CheckBox
        Me.cboSTBBF = New System.Windows.Forms.ComboBox
        Me.Label37 = New System.Windows.Forms.Label
        Me.chkRC = New System.Windows.Forms.CheckBox
        Me.cboRC = New System.Windows.Forms.ComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.chkINVOTHER = New System.Windows.Forms.CheckBox
        Me.cboINVOTHER = New System.Windows.Forms.ComboBox
        Me.chkINVCARBON = New System.Windows.Forms.CheckBox
        Me.cboINVCARBON = New System.Windows.Forms.ComboBox
        Me.chkINVDUPLICATE = New System.Windows.Forms.CheckBox
        Me.cboINVDUPLICATE = New System.Windows.Forms.ComboBox
        Me.chkINVCOPY = New System.Windows.Forms.CheckBox
        Me.cboINVCOPY = New System.Windows.Forms.ComboBox
        Me.chkINV = New System.Windows.Forms.CheckBox
        Me.cboINV = New System.Windows.Forms.ComboBox
        Me.chkST = New System.Windows.Forms.CheckBox
        Me.cboST = New System.Windows.Forms.ComboBox
        Me.chkDN = New System.Windows.Forms.CheckBox
        Me.cboDN = New System.Windows.Forms.ComboBox
        Me.chkSO = New System.Windows.Forms.CheckBox
        Me.cboSO = New System.Windows.Forms.ComboBox
        Me.chkQU = New System.Windows.Forms.CheckBox
        Me.cboQU = New System.Windows.Forms.ComboBox
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.TabPage5 = New System.Windows.Forms.TabPage
        Me.gbxColPrinters = New System.Windows.Forms.GroupBox
        Me.chkCol2 = New System.Windows.Forms.CheckBox
        Me.cboCol2 = New System.Windows.Forms.ComboBox
        Me.Label60 = New System.Windows.Forms.Label
        Me.chkCol3 = New System.Windows.Forms.CheckBox
        Me.cboCol3 = New System.Windows.Forms.ComboBox
        Me.chkCol1 = New System.Windows.Forms.CheckBox
        Me.cboCol1 = New System.Windows.Forms.ComboBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.Label62 = New System.Windows.Forms.Label
        Me.txtCol2 = New System.Windows.Forms.TextBox
        Me.cmdFindCol2 = New System.Windows.Forms.Button
        Me.Label57 = New System.Windows.Forms.Label
        Me.txtCol1 = New System.Windows.Forms.TextBox
        Me.txtCol3 = New System.Windows.Forms.TextBox
        Me.cmdFindCol1 = New System.Windows.Forms.Button
        Me.cmdFindCol3 = New System.Windows.Forms.Button
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.txtRQ = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmdFindRQ = New System.Windows.Forms.Button
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.txtPayMessage = New System.Windows.Forms.TextBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.tpgPrintersPay = New System.Windows.Forms.TabPage
        Me.chkRM = New System.Windows.Forms.CheckBox
        Me.cboRM = New System.Windows.Forms.ComboBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.chkPI = New System.Windows.Forms.CheckBox
        Me.cboPI = New System.Windows.Forms.ComboBox
        Me.chkPO = New System.Windows.Forms.CheckBox
        Me.cboPO = New System.Windows.Forms.ComboBox
        Me.chkRQ = New System.Windows.Forms.CheckBox
        Me.cboRQ = New System.Windows.Forms.ComboBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.cmdClearLcl = New System.Windows.Forms.Button
        Me.cmdClearAllLcl = New System.Windows.Forms.Button
        Me.cmdClearAll = New System.Windows.Forms.Button
        Me.C1SpellChecker1 = New C1.Win.C1SpellChecker.C1SpellChecker(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.tpgPrintersREC.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.gbxColPrinters.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.tpgPrintersPay.SuspendLayout()
        DirectCast(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        Me.OK_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OK_Button.BackColor = System.Drawing.SystemColors.Control
        Me.OK_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.OK_Button.Location = New System.Drawing.Point(481, 447)
        Me.OK_Button.Name = "OK_Button"
        Me.OK_Button.Size = New System.Drawing.Size(67, 23)
        Me.OK_Button.TabIndex = 6
        Me.OK_Button.Text = "Save"
        Me.OK_Button.UseVisualStyleBackColor = False
        '
        'Cancel_Button
        '
        Me.Cancel_Button.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Cancel_Button.BackColor = System.Drawing.SystemColors.Control
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.Cancel_Button.Location = New System.Drawing.Point(554, 447)
        Me.Cancel_Button.Name = "Cancel_Button"
        Me.Cancel_Button.Size = New System.Drawing.Size(67, 23)
        Me.Cancel_Button.TabIndex = 7
        Me.Cancel_Button.Text = "Cancel"
        Me.Cancel_Button.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 37)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(89, 13)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Purchase Order:"
        '
        'txtPO
        '
        Me.txtPO.Location = New System.Drawing.Point(105, 34)
        Me.txtPO.MaxLength = 500
        Me.txtPO.Name = "txtPO"
        Me.txtPO.Size = New System.Drawing.Size(414, 22)
        Me.txtPO.TabIndex = 2
        '
        'cmdFindPO
        '
        Me.cmdFindPO.Image = CType(resources.GetObject("cmdFindPO.Image"), System.Drawing.Image)
        Me.cmdFindPO.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindPO.Location = New System.Drawing.Point(525, 33)
        Me.cmdFindPO.Name = "cmdFindPO"
        Me.cmdFindPO.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindPO.TabIndex = 3
        Me.cmdFindPO.UseVisualStyleBackColor = True
        '
        'ofdLocations
        '
        Me.ofdLocations.DefaultExt = "rpt"
        Me.ofdLocations.Filter = "Crystal Reports Files|*.rpt"
        Me.ofdLocations.RestoreDirectory = True
        Me.ofdLocations.Title = "Select Company Form Template..."
        '
        'txtPI
        '
        Me.txtPI.Location = New System.Drawing.Point(105, 60)
        Me.txtPI.MaxLength = 500
        Me.txtPI.Name = "txtPI"
        Me.txtPI.Size = New System.Drawing.Size(414, 22)
        Me.txtPI.TabIndex = 4
        '
        'txtQU
        '
        Me.txtQU.Location = New System.Drawing.Point(105, 8)
        Me.txtQU.MaxLength = 500
        Me.txtQU.Name = "txtQU"
        Me.txtQU.Size = New System.Drawing.Size(414, 22)
        Me.txtQU.TabIndex = 0
        '
        'txtSO
        '
        Me.txtSO.Location = New System.Drawing.Point(105, 34)
        Me.txtSO.MaxLength = 500
        Me.txtSO.Name = "txtSO"
        Me.txtSO.Size = New System.Drawing.Size(414, 22)
        Me.txtSO.TabIndex = 2
        '
        'txtRC
        '
        Me.txtRC.Location = New System.Drawing.Point(105, 138)
        Me.txtRC.MaxLength = 500
        Me.txtRC.Name = "txtRC"
        Me.txtRC.Size = New System.Drawing.Size(414, 22)
        Me.txtRC.TabIndex = 10
        '
        'txtDN
        '
        Me.txtDN.Location = New System.Drawing.Point(105, 60)
        Me.txtDN.MaxLength = 500
        Me.txtDN.Name = "txtDN"
        Me.txtDN.Size = New System.Drawing.Size(414, 22)
        Me.txtDN.TabIndex = 4
        '
        'txtST
        '
        Me.txtST.Location = New System.Drawing.Point(105, 86)
        Me.txtST.MaxLength = 500
        Me.txtST.Name = "txtST"
        Me.txtST.Size = New System.Drawing.Size(414, 22)
        Me.txtST.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 63)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(78, 13)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "Delivery Note:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(7, 89)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(67, 13)
        Me.Label4.TabIndex = 11
        Me.Label4.Text = "Remittance:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(8, 141)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 13)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "Receipt:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(8, 37)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 13)
        Me.Label7.TabIndex = 25
        Me.Label7.Text = "Sales Order:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(8, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(72, 13)
        Me.Label8.TabIndex = 24
        Me.Label8.Text = "Sales Quote:"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(7, 63)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 13)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Purchase Invoice:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 89)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(62, 13)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Statement:"
        '
        'txtRM
        '
        Me.txtRM.Location = New System.Drawing.Point(105, 86)
        Me.txtRM.MaxLength = 500
        Me.txtRM.Name = "txtRM"
        Me.txtRM.Size = New System.Drawing.Size(414, 22)
        Me.txtRM.TabIndex = 6
        '
        'cmdFindRM
        '
        Me.cmdFindRM.Image = CType(resources.GetObject("cmdFindRM.Image"), System.Drawing.Image)
        Me.cmdFindRM.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindRM.Location = New System.Drawing.Point(525, 85)
        Me.cmdFindRM.Name = "cmdFindRM"
        Me.cmdFindRM.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindRM.TabIndex = 7
        Me.cmdFindRM.UseVisualStyleBackColor = True
        '
        'cmdFindRC
        '
        Me.cmdFindRC.Image = CType(resources.GetObject("cmdFindRC.Image"), System.Drawing.Image)
        Me.cmdFindRC.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindRC.Location = New System.Drawing.Point(525, 137)
        Me.cmdFindRC.Name = "cmdFindRC"
        Me.cmdFindRC.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindRC.TabIndex = 11
        Me.cmdFindRC.UseVisualStyleBackColor = True
        '
        'cmdFindST
        '
        Me.cmdFindST.Image = CType(resources.GetObject("cmdFindST.Image"), System.Drawing.Image)
        Me.cmdFindST.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindST.Location = New System.Drawing.Point(525, 85)
        Me.cmdFindST.Name = "cmdFindST"
        Me.cmdFindST.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindST.TabIndex = 7
        Me.cmdFindST.UseVisualStyleBackColor = True
        '
        'cmdFindDN
        '
        Me.cmdFindDN.Image = CType(resources.GetObject("cmdFindDN.Image"), System.Drawing.Image)
        Me.cmdFindDN.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindDN.Location = New System.Drawing.Point(525, 59)
        Me.cmdFindDN.Name = "cmdFindDN"
        Me.cmdFindDN.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindDN.TabIndex = 5
        Me.cmdFindDN.UseVisualStyleBackColor = True
        '
        'cmdFindSO
        '
        Me.cmdFindSO.Image = CType(resources.GetObject("cmdFindSO.Image"), System.Drawing.Image)
        Me.cmdFindSO.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindSO.Location = New System.Drawing.Point(525, 33)
        Me.cmdFindSO.Name = "cmdFindSO"
        Me.cmdFindSO.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindSO.TabIndex = 3
        Me.cmdFindSO.UseVisualStyleBackColor = True
        '
        'cmdFindQU
        '
        Me.cmdFindQU.Image = CType(resources.GetObject("cmdFindQU.Image"), System.Drawing.Image)
        Me.cmdFindQU.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindQU.Location = New System.Drawing.Point(525, 7)
        Me.cmdFindQU.Name = "cmdFindQU"
        Me.cmdFindQU.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindQU.TabIndex = 1
        Me.cmdFindQU.UseVisualStyleBackColor = True
        '
        'cmdFindPI
        '
        Me.cmdFindPI.Image = CType(resources.GetObject("cmdFindPI.Image"), System.Drawing.Image)
        Me.cmdFindPI.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindPI.Location = New System.Drawing.Point(525, 59)
        Me.cmdFindPI.Name = "cmdFindPI"
        Me.cmdFindPI.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindPI.TabIndex = 5
        Me.cmdFindPI.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label11.Location = New System.Drawing.Point(9, 411)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(446, 13)
        Me.Label11.TabIndex = 1
        Me.Label11.Text = "Do not store custom forms in the forms templates folders in the installation dire" & _
            "ctory."
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label12.Location = New System.Drawing.Point(9, 424)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(387, 13)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "Use UNC paths for networked installations (\\PC\FORMS\FORMNAME.RPT)"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage4)
        Me.TabControl1.Controls.Add(Me.tpgPrintersREC)
        Me.TabControl1.Controls.Add(Me.TabPage5)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        Me.TabControl1.Controls.Add(Me.tpgPrintersPay)
        Me.TabControl1.Location = New System.Drawing.Point(12, 12)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.Padding = New System.Drawing.Point(33, 3)
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(610, 396)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.txtSTBBF)
        Me.TabPage1.Controls.Add(Me.cmdFindSTBBF)
        Me.TabPage1.Controls.Add(Me.Label34)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.txtQU)
        Me.TabPage1.Controls.Add(Me.txtSO)
        Me.TabPage1.Controls.Add(Me.txtRC)
        Me.TabPage1.Controls.Add(Me.txtDN)
        Me.TabPage1.Controls.Add(Me.cmdFindQU)
        Me.TabPage1.Controls.Add(Me.txtST)
        Me.TabPage1.Controls.Add(Me.txtINVOTHER)
        Me.TabPage1.Controls.Add(Me.cmdFindSO)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.cmdFindOTHER)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.cmdFindDN)
        Me.TabPage1.Controls.Add(Me.Label21)
        Me.TabPage1.Controls.Add(Me.cmdFindST)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.txtINVCARBON)
        Me.TabPage1.Controls.Add(Me.cmdFindRC)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.cmdFindCARBON)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.txtINV)
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.cmdFindCOPY)
        Me.TabPage1.Controls.Add(Me.txtINVCOPY)
        Me.TabPage1.Controls.Add(Me.txtINVDUPLICATE)
        Me.TabPage1.Controls.Add(Me.Label18)
        Me.TabPage1.Controls.Add(Me.Label6)
        Me.TabPage1.Controls.Add(Me.Label19)
        Me.TabPage1.Controls.Add(Me.cmdFindDUP)
        Me.TabPage1.Controls.Add(Me.cmdFindINV)
        Me.TabPage1.Location = New System.Drawing.Point(4, 40)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage1.Size = New System.Drawing.Size(602, 352)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Receivables"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'txtSTBBF
        '
        Me.txtSTBBF.Location = New System.Drawing.Point(105, 112)
        Me.txtSTBBF.MaxLength = 500
        Me.txtSTBBF.Name = "txtSTBBF"
        Me.txtSTBBF.Size = New System.Drawing.Size(414, 22)
        Me.txtSTBBF.TabIndex = 8
        '
        'cmdFindSTBBF
        '
        Me.cmdFindSTBBF.Image = CType(resources.GetObject("cmdFindSTBBF.Image"), System.Drawing.Image)
        Me.cmdFindSTBBF.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindSTBBF.Location = New System.Drawing.Point(525, 111)
        Me.cmdFindSTBBF.Name = "cmdFindSTBBF"
        Me.cmdFindSTBBF.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindSTBBF.TabIndex = 9
        Me.cmdFindSTBBF.UseVisualStyleBackColor = True
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(8, 115)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(91, 13)
        Me.Label34.TabIndex = 28
        Me.Label34.Text = "Statement (BBF):"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Red
        Me.Label2.Location = New System.Drawing.Point(276, 167)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 13)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Invoices"
        '
        'txtINVOTHER
        '
        Me.txtINVOTHER.Location = New System.Drawing.Point(105, 289)
        Me.txtINVOTHER.MaxLength = 500
        Me.txtINVOTHER.Name = "txtINVOTHER"
        Me.txtINVOTHER.Size = New System.Drawing.Size(414, 22)
        Me.txtINVOTHER.TabIndex = 20
        '
        'cmdFindOTHER
        '
        Me.cmdFindOTHER.Image = CType(resources.GetObject("cmdFindOTHER.Image"), System.Drawing.Image)
        Me.cmdFindOTHER.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindOTHER.Location = New System.Drawing.Point(525, 288)
        Me.cmdFindOTHER.Name = "cmdFindOTHER"
        Me.cmdFindOTHER.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindOTHER.TabIndex = 21
        Me.cmdFindOTHER.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(8, 292)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 13)
        Me.Label21.TabIndex = 34
        Me.Label21.Text = "5 - Other:"
        '
        'txtINVCARBON
        '
        Me.txtINVCARBON.Location = New System.Drawing.Point(105, 263)
        Me.txtINVCARBON.MaxLength = 500
        Me.txtINVCARBON.Name = "txtINVCARBON"
        Me.txtINVCARBON.Size = New System.Drawing.Size(414, 22)
        Me.txtINVCARBON.TabIndex = 18
        '
        'cmdFindCARBON
        '
        Me.cmdFindCARBON.Image = CType(resources.GetObject("cmdFindCARBON.Image"), System.Drawing.Image)
        Me.cmdFindCARBON.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindCARBON.Location = New System.Drawing.Point(525, 262)
        Me.cmdFindCARBON.Name = "cmdFindCARBON"
        Me.cmdFindCARBON.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindCARBON.TabIndex = 19
        Me.cmdFindCARBON.UseVisualStyleBackColor = True
        '
        'txtINV
        '
        Me.txtINV.Location = New System.Drawing.Point(105, 185)
        Me.txtINV.MaxLength = 500
        Me.txtINV.Name = "txtINV"
        Me.txtINV.Size = New System.Drawing.Size(414, 22)
        Me.txtINV.TabIndex = 12
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(8, 266)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(93, 13)
        Me.Label20.TabIndex = 33
        Me.Label20.Text = "4 - Carbon Copy:"
        '
        'cmdFindCOPY
        '
        Me.cmdFindCOPY.Image = CType(resources.GetObject("cmdFindCOPY.Image"), System.Drawing.Image)
        Me.cmdFindCOPY.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindCOPY.Location = New System.Drawing.Point(525, 210)
        Me.cmdFindCOPY.Name = "cmdFindCOPY"
        Me.cmdFindCOPY.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindCOPY.TabIndex = 15
        Me.cmdFindCOPY.UseVisualStyleBackColor = True
        '
        'txtINVCOPY
        '
        Me.txtINVCOPY.Location = New System.Drawing.Point(105, 211)
        Me.txtINVCOPY.MaxLength = 500
        Me.txtINVCOPY.Name = "txtINVCOPY"
        Me.txtINVCOPY.Size = New System.Drawing.Size(414, 22)
        Me.txtINVCOPY.TabIndex = 14
        '
        'txtINVDUPLICATE
        '
        Me.txtINVDUPLICATE.Location = New System.Drawing.Point(105, 237)
        Me.txtINVDUPLICATE.MaxLength = 500
        Me.txtINVDUPLICATE.Name = "txtINVDUPLICATE"
        Me.txtINVDUPLICATE.Size = New System.Drawing.Size(414, 22)
        Me.txtINVDUPLICATE.TabIndex = 16
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(8, 214)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(52, 13)
        Me.Label18.TabIndex = 31
        Me.Label18.Text = "2 - Copy:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(8, 188)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 13)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "1 - Original:"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(8, 240)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(75, 13)
        Me.Label19.TabIndex = 32
        Me.Label19.Text = "3 - Duplicate:"
        '
        'cmdFindDUP
        '
        Me.cmdFindDUP.Image = CType(resources.GetObject("cmdFindDUP.Image"), System.Drawing.Image)
        Me.cmdFindDUP.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindDUP.Location = New System.Drawing.Point(525, 236)
        Me.cmdFindDUP.Name = "cmdFindDUP"
        Me.cmdFindDUP.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindDUP.TabIndex = 17
        Me.cmdFindDUP.UseVisualStyleBackColor = True
        '
        'cmdFindINV
        '
        Me.cmdFindINV.Image = CType(resources.GetObject("cmdFindINV.Image"), System.Drawing.Image)
        Me.cmdFindINV.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindINV.Location = New System.Drawing.Point(525, 184)
        Me.cmdFindINV.Name = "cmdFindINV"
        Me.cmdFindINV.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindINV.TabIndex = 13
        Me.cmdFindINV.UseVisualStyleBackColor = True
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.txtRecMessage)
        Me.TabPage4.Controls.Add(Me.Label15)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage4.Size = New System.Drawing.Size(602, 370)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Text = "Receivables - Email"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'txtRecMessage
        '
        Me.txtRecMessage.AcceptsReturn = True
        Me.txtRecMessage.Location = New System.Drawing.Point(9, 32)
        Me.txtRecMessage.MaxLength = 2000
        Me.txtRecMessage.Multiline = True
        Me.txtRecMessage.Name = "txtRecMessage"
        Me.txtRecMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRecMessage.Size = New System.Drawing.Size(580, 307)
        Me.txtRecMessage.TabIndex = 0
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(8, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(193, 13)
        Me.Label15.TabIndex = 1
        Me.Label15.Text = "Message to include with each email:"
        '
        'tpgPrintersREC
        '
        Me.tpgPrintersREC.Controls.Add(Me.chkSTBBF)
        Me.tpgPrintersREC.Controls.Add(Me.cboSTBBF)
        Me.tpgPrintersREC.Controls.Add(Me.Label37)
        Me.tpgPrintersREC.Controls.Add(Me.chkRC)
        Me.tpgPrintersREC.Controls.Add(Me.cboRC)
        Me.tpgPrintersREC.Controls.Add(Me.Label35)
        Me.tpgPrintersREC.Controls.Add(Me.chkINVOTHER)
        Me.tpgPrintersREC.Controls.Add(Me.cboINVOTHER)
        Me.tpgPrintersREC.Controls.Add(Me.chkINVCARBON)
        Me.tpgPrintersREC.Controls.Add(Me.cboINVCARBON)
        Me.tpgPrintersREC.Controls.Add(Me.chkINVDUPLICATE)
        Me.tpgPrintersREC.Controls.Add(Me.cboINVDUPLICATE)
        Me.tpgPrintersREC.Controls.Add(Me.chkINVCOPY)
        Me.tpgPrintersREC.Controls.Add(Me.cboINVCOPY)
        Me.tpgPrintersREC.Controls.Add(Me.chkINV)
        Me.tpgPrintersREC.Controls.Add(Me.cboINV)
        Me.tpgPrintersREC.Controls.Add(Me.chkST)
        Me.tpgPrintersREC.Controls.Add(Me.cboST)
        Me.tpgPrintersREC.Controls.Add(Me.chkDN)
        Me.tpgPrintersREC.Controls.Add(Me.cboDN)
        Me.tpgPrintersREC.Controls.Add(Me.chkSO)
        Me.tpgPrintersREC.Controls.Add(Me.cboSO)
        Me.tpgPrintersREC.Controls.Add(Me.chkQU)
        Me.tpgPrintersREC.Controls.Add(Me.cboQU)
        Me.tpgPrintersREC.Controls.Add(Me.Label26)
        Me.tpgPrintersREC.Controls.Add(Me.Label27)
        Me.tpgPrintersREC.Controls.Add(Me.Label28)
        Me.tpgPrintersREC.Controls.Add(Me.Label29)
        Me.tpgPrintersREC.Controls.Add(Me.Label30)
        Me.tpgPrintersREC.Controls.Add(Me.Label14)
        Me.tpgPrintersREC.Controls.Add(Me.Label17)
        Me.tpgPrintersREC.Controls.Add(Me.Label23)
        Me.tpgPrintersREC.Controls.Add(Me.Label24)
        Me.tpgPrintersREC.Location = New System.Drawing.Point(4, 22)
        Me.tpgPrintersREC.Name = "tpgPrintersREC"
        Me.tpgPrintersREC.Size = New System.Drawing.Size(602, 370)
        Me.tpgPrintersREC.TabIndex = 5
        Me.tpgPrintersREC.Text = "Receivables - Printers"
        Me.tpgPrintersREC.UseVisualStyleBackColor = True
        '
        'chkSTBBF
        '
        Me.chkSTBBF.AutoSize = True
        Me.chkSTBBF.Location = New System.Drawing.Point(430, 123)
        Me.chkSTBBF.Name = "chkSTBBF"
        Me.chkSTBBF.Size = New System.Drawing.Size(86, 17)
        Me.chkSTBBF.TabIndex = 9
        Me.chkSTBBF.Text = "Use Default"
        Me.chkSTBBF.UseVisualStyleBackColor = True
        '
        'cboSTBBF
        '
        Me.cboSTBBF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSTBBF.FormattingEnabled = True
        Me.cboSTBBF.Location = New System.Drawing.Point(109, 121)
        Me.cboSTBBF.MaxDropDownItems = 12
        Me.cboSTBBF.Name = "cboSTBBF"
        Me.cboSTBBF.Size = New System.Drawing.Size(315, 21)
        Me.cboSTBBF.TabIndex = 8
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(13, 124)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(91, 13)
        Me.Label37.TabIndex = 28
        Me.Label37.Text = "Statement (BBF):"
        '
        'chkRC
        '
        Me.chkRC.AutoSize = True
        Me.chkRC.Location = New System.Drawing.Point(430, 150)
        Me.chkRC.Name = "chkRC"
        Me.chkRC.Size = New System.Drawing.Size(86, 17)
        Me.chkRC.TabIndex = 11
        Me.chkRC.Text = "Use Default"
        Me.chkRC.UseVisualStyleBackColor = True
        '
        'cboRC
        '
        Me.cboRC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRC.FormattingEnabled = True
        Me.cboRC.Location = New System.Drawing.Point(109, 148)
        Me.cboRC.MaxDropDownItems = 12
        Me.cboRC.Name = "cboRC"
        Me.cboRC.Size = New System.Drawing.Size(315, 21)
        Me.cboRC.TabIndex = 10
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(13, 151)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(48, 13)
        Me.Label35.TabIndex = 29
        Me.Label35.Text = "Receipt:"
        '
        'chkINVOTHER
        '
        Me.chkINVOTHER.AutoSize = True
        Me.chkINVOTHER.Location = New System.Drawing.Point(430, 291)
        Me.chkINVOTHER.Name = "chkINVOTHER"
        Me.chkINVOTHER.Size = New System.Drawing.Size(86, 17)
        Me.chkINVOTHER.TabIndex = 21
        Me.chkINVOTHER.Text = "Use Default"
        Me.chkINVOTHER.UseVisualStyleBackColor = True
        '
        'cboINVOTHER
        '
        Me.cboINVOTHER.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboINVOTHER.FormattingEnabled = True
        Me.cboINVOTHER.Location = New System.Drawing.Point(109, 289)
        Me.cboINVOTHER.MaxDropDownItems = 12
        Me.cboINVOTHER.Name = "cboINVOTHER"
        Me.cboINVOTHER.Size = New System.Drawing.Size(315, 21)
        Me.cboINVOTHER.TabIndex = 20
        '
        'chkINVCARBON
        '
        Me.chkINVCARBON.AutoSize = True
        Me.chkINVCARBON.Location = New System.Drawing.Point(430, 264)
        Me.chkINVCARBON.Name = "chkINVCARBON"
        Me.chkINVCARBON.Size = New System.Drawing.Size(86, 17)
        Me.chkINVCARBON.TabIndex = 19
        Me.chkINVCARBON.Text = "Use Default"
        Me.chkINVCARBON.UseVisualStyleBackColor = True
        '
        'cboINVCARBON
        '
        Me.cboINVCARBON.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboINVCARBON.FormattingEnabled = True
        Me.cboINVCARBON.Location = New System.Drawing.Point(109, 262)
        Me.cboINVCARBON.MaxDropDownItems = 12
        Me.cboINVCARBON.Name = "cboINVCARBON"
        Me.cboINVCARBON.Size = New System.Drawing.Size(315, 21)
        Me.cboINVCARBON.TabIndex = 18
        '
        'chkINVDUPLICATE
        '
        Me.chkINVDUPLICATE.AutoSize = True
        Me.chkINVDUPLICATE.Location = New System.Drawing.Point(430, 237)
        Me.chkINVDUPLICATE.Name = "chkINVDUPLICATE"
        Me.chkINVDUPLICATE.Size = New System.Drawing.Size(86, 17)
        Me.chkINVDUPLICATE.TabIndex = 17
        Me.chkINVDUPLICATE.Text = "Use Default"
        Me.chkINVDUPLICATE.UseVisualStyleBackColor = True
        '
        'cboINVDUPLICATE
        '
        Me.cboINVDUPLICATE.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboINVDUPLICATE.FormattingEnabled = True
        Me.cboINVDUPLICATE.Location = New System.Drawing.Point(109, 235)
        Me.cboINVDUPLICATE.MaxDropDownItems = 12
        Me.cboINVDUPLICATE.Name = "cboINVDUPLICATE"
        Me.cboINVDUPLICATE.Size = New System.Drawing.Size(315, 21)
        Me.cboINVDUPLICATE.TabIndex = 16
        '
        'chkINVCOPY
        '
        Me.chkINVCOPY.AutoSize = True
        Me.chkINVCOPY.Location = New System.Drawing.Point(430, 210)
        Me.chkINVCOPY.Name = "chkINVCOPY"
        Me.chkINVCOPY.Size = New System.Drawing.Size(86, 17)
        Me.chkINVCOPY.TabIndex = 15
        Me.chkINVCOPY.Text = "Use Default"
        Me.chkINVCOPY.UseVisualStyleBackColor = True
        '
        'cboINVCOPY
        '
        Me.cboINVCOPY.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboINVCOPY.FormattingEnabled = True
        Me.cboINVCOPY.Location = New System.Drawing.Point(109, 208)
        Me.cboINVCOPY.MaxDropDownItems = 12
        Me.cboINVCOPY.Name = "cboINVCOPY"
        Me.cboINVCOPY.Size = New System.Drawing.Size(315, 21)
        Me.cboINVCOPY.TabIndex = 14
        '
        'chkINV
        '
        Me.chkINV.AutoSize = True
        Me.chkINV.Location = New System.Drawing.Point(430, 183)
        Me.chkINV.Name = "chkINV"
        Me.chkINV.Size = New System.Drawing.Size(86, 17)
        Me.chkINV.TabIndex = 13
        Me.chkINV.Text = "Use Default"
        Me.chkINV.UseVisualStyleBackColor = True
        '
        'cboINV
        '
        Me.cboINV.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboINV.FormattingEnabled = True
        Me.cboINV.Location = New System.Drawing.Point(109, 181)
        Me.cboINV.MaxDropDownItems = 12
        Me.cboINV.Name = "cboINV"
        Me.cboINV.Size = New System.Drawing.Size(315, 21)
        Me.cboINV.TabIndex = 12
        '
        'chkST
        '
        Me.chkST.AutoSize = True
        Me.chkST.Location = New System.Drawing.Point(430, 96)
        Me.chkST.Name = "chkST"
        Me.chkST.Size = New System.Drawing.Size(86, 17)
        Me.chkST.TabIndex = 7
        Me.chkST.Text = "Use Default"
        Me.chkST.UseVisualStyleBackColor = True
        '
        'cboST
        '
        Me.cboST.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboST.FormattingEnabled = True
        Me.cboST.Location = New System.Drawing.Point(109, 94)
        Me.cboST.MaxDropDownItems = 12
        Me.cboST.Name = "cboST"
        Me.cboST.Size = New System.Drawing.Size(315, 21)
        Me.cboST.TabIndex = 6
        '
        'chkDN
        '
        Me.chkDN.AutoSize = True
        Me.chkDN.Location = New System.Drawing.Point(430, 69)
        Me.chkDN.Name = "chkDN"
        Me.chkDN.Size = New System.Drawing.Size(86, 17)
        Me.chkDN.TabIndex = 5
        Me.chkDN.Text = "Use Default"
        Me.chkDN.UseVisualStyleBackColor = True
        '
        'cboDN
        '
        Me.cboDN.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDN.FormattingEnabled = True
        Me.cboDN.Location = New System.Drawing.Point(109, 67)
        Me.cboDN.MaxDropDownItems = 12
        Me.cboDN.Name = "cboDN"
        Me.cboDN.Size = New System.Drawing.Size(315, 21)
        Me.cboDN.TabIndex = 4
        '
        'chkSO
        '
        Me.chkSO.AutoSize = True
        Me.chkSO.Location = New System.Drawing.Point(430, 42)
        Me.chkSO.Name = "chkSO"
        Me.chkSO.Size = New System.Drawing.Size(86, 17)
        Me.chkSO.TabIndex = 3
        Me.chkSO.Text = "Use Default"
        Me.chkSO.UseVisualStyleBackColor = True
        '
        'cboSO
        '
        Me.cboSO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSO.FormattingEnabled = True
        Me.cboSO.Location = New System.Drawing.Point(109, 40)
        Me.cboSO.MaxDropDownItems = 12
        Me.cboSO.Name = "cboSO"
        Me.cboSO.Size = New System.Drawing.Size(315, 21)
        Me.cboSO.TabIndex = 2
        '
        'chkQU
        '
        Me.chkQU.AutoSize = True
        Me.chkQU.Location = New System.Drawing.Point(430, 15)
        Me.chkQU.Name = "chkQU"
        Me.chkQU.Size = New System.Drawing.Size(86, 17)
        Me.chkQU.TabIndex = 1
        Me.chkQU.Text = "Use Default"
        Me.chkQU.UseVisualStyleBackColor = True
        '
        'cboQU
        '
        Me.cboQU.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQU.FormattingEnabled = True
        Me.cboQU.Location = New System.Drawing.Point(109, 13)
        Me.cboQU.MaxDropDownItems = 12
        Me.cboQU.Name = "cboQU"
        Me.cboQU.Size = New System.Drawing.Size(315, 21)
        Me.cboQU.TabIndex = 0
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(13, 292)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(56, 13)
        Me.Label26.TabIndex = 34
        Me.Label26.Text = "5 - Other:"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(13, 265)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(93, 13)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "4 - Carbon Copy:"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(13, 211)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(52, 13)
        Me.Label28.TabIndex = 31
        Me.Label28.Text = "2 - Copy:"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(13, 184)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(68, 13)
        Me.Label29.TabIndex = 30
        Me.Label29.Text = "1 - Original:"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(13, 238)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(75, 13)
        Me.Label30.TabIndex = 32
        Me.Label30.Text = "3 - Duplicate:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(13, 70)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(78, 13)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Delivery Note:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(13, 43)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(69, 13)
        Me.Label17.TabIndex = 25
        Me.Label17.Text = "Sales Order:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(13, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(72, 13)
        Me.Label23.TabIndex = 24
        Me.Label23.Text = "Sales Quote:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(13, 97)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(62, 13)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "Statement:"
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.gbxColPrinters)
        Me.TabPage5.Controls.Add(Me.txtCol2)
        Me.TabPage5.Controls.Add(Me.cmdFindCol2)
        Me.TabPage5.Controls.Add(Me.Label57)
        Me.TabPage5.Controls.Add(Me.txtCol1)
        Me.TabPage5.Controls.Add(Me.txtCol3)
        Me.TabPage5.Controls.Add(Me.cmdFindCol1)
        Me.TabPage5.Controls.Add(Me.cmdFindCol3)
        Me.TabPage5.Controls.Add(Me.Label58)
        Me.TabPage5.Controls.Add(Me.Label59)
        Me.TabPage5.Location = New System.Drawing.Point(4, 40)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage5.Size = New System.Drawing.Size(602, 352)
        Me.TabPage5.TabIndex = 7
        Me.TabPage5.Text = "Receivables - Collection"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'gbxColPrinters
        '
        Me.gbxColPrinters.Controls.Add(Me.chkCol2)
        Me.gbxColPrinters.Controls.Add(Me.cboCol2)
        Me.gbxColPrinters.Controls.Add(Me.Label60)
        Me.gbxColPrinters.Controls.Add(Me.chkCol3)
        Me.gbxColPrinters.Controls.Add(Me.cboCol3)
        Me.gbxColPrinters.Controls.Add(Me.chkCol1)
        Me.gbxColPrinters.Controls.Add(Me.cboCol1)
        Me.gbxColPrinters.Controls.Add(Me.Label61)
        Me.gbxColPrinters.Controls.Add(Me.Label62)
        Me.gbxColPrinters.Location = New System.Drawing.Point(11, 95)
        Me.gbxColPrinters.Name = "gbxColPrinters"
        Me.gbxColPrinters.Size = New System.Drawing.Size(574, 109)
        Me.gbxColPrinters.TabIndex = 6
        Me.gbxColPrinters.TabStop = False
        Me.gbxColPrinters.Text = "Collection Letters Printer Definition"
        '
        'chkCol2
        '
        Me.chkCol2.AutoSize = True
        Me.chkCol2.Location = New System.Drawing.Point(442, 48)
        Me.chkCol2.Name = "chkCol2"
        Me.chkCol2.Size = New System.Drawing.Size(86, 17)
        Me.chkCol2.TabIndex = 3
        Me.chkCol2.Text = "Use Default"
        Me.chkCol2.UseVisualStyleBackColor = True
        '
        'cboCol2
        '
        Me.cboCol2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCol2.FormattingEnabled = True
        Me.cboCol2.Location = New System.Drawing.Point(116, 46)
        Me.cboCol2.MaxDropDownItems = 12
        Me.cboCol2.Name = "cboCol2"
        Me.cboCol2.Size = New System.Drawing.Size(315, 21)
        Me.cboCol2.TabIndex = 2
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(19, 49)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(53, 13)
        Me.Label60.TabIndex = 7
        Me.Label60.Text = "Demand:"
        '
        'chkCol3
        '
        Me.chkCol3.AutoSize = True
        Me.chkCol3.Location = New System.Drawing.Point(442, 75)
        Me.chkCol3.Name = "chkCol3"
        Me.chkCol3.Size = New System.Drawing.Size(86, 17)
        Me.chkCol3.TabIndex = 5
        Me.chkCol3.Text = "Use Default"
        Me.chkCol3.UseVisualStyleBackColor = True
        '
        'cboCol3
        '
        Me.cboCol3.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCol3.FormattingEnabled = True
        Me.cboCol3.Location = New System.Drawing.Point(116, 73)
        Me.cboCol3.MaxDropDownItems = 12
        Me.cboCol3.Name = "cboCol3"
        Me.cboCol3.Size = New System.Drawing.Size(315, 21)
        Me.cboCol3.TabIndex = 4
        '
        'chkCol1
        '
        Me.chkCol1.AutoSize = True
        Me.chkCol1.Location = New System.Drawing.Point(442, 21)
        Me.chkCol1.Name = "chkCol1"
        Me.chkCol1.Size = New System.Drawing.Size(86, 17)
        Me.chkCol1.TabIndex = 1
        Me.chkCol1.Text = "Use Default"
        Me.chkCol1.UseVisualStyleBackColor = True
        '
        'cboCol1
        '
        Me.cboCol1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCol1.FormattingEnabled = True
        Me.cboCol1.Location = New System.Drawing.Point(116, 19)
        Me.cboCol1.MaxDropDownItems = 12
        Me.cboCol1.Name = "cboCol1"
        Me.cboCol1.Size = New System.Drawing.Size(315, 21)
        Me.cboCol1.TabIndex = 0
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(19, 76)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(37, 13)
        Me.Label61.TabIndex = 8
        Me.Label61.Text = "Legal:"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(19, 22)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(59, 13)
        Me.Label62.TabIndex = 6
        Me.Label62.Text = "Reminder:"
        '
        'txtCol2
        '
        Me.txtCol2.Location = New System.Drawing.Point(83, 37)
        Me.txtCol2.MaxLength = 500
        Me.txtCol2.Name = "txtCol2"
        Me.txtCol2.Size = New System.Drawing.Size(414, 22)
        Me.txtCol2.TabIndex = 2
        '
        'cmdFindCol2
        '
        Me.cmdFindCol2.Image = CType(resources.GetObject("cmdFindCol2.Image"), System.Drawing.Image)
        Me.cmdFindCol2.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindCol2.Location = New System.Drawing.Point(503, 36)
        Me.cmdFindCol2.Name = "cmdFindCol2"
        Me.cmdFindCol2.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindCol2.TabIndex = 3
        Me.cmdFindCol2.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(8, 40)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(53, 13)
        Me.Label57.TabIndex = 8
        Me.Label57.Text = "Demand:"
        '
        'txtCol1
        '
        Me.txtCol1.Location = New System.Drawing.Point(83, 11)
        Me.txtCol1.MaxLength = 500
        Me.txtCol1.Name = "txtCol1"
        Me.txtCol1.Size = New System.Drawing.Size(414, 22)
        Me.txtCol1.TabIndex = 0
        '
        'txtCol3
        '
        Me.txtCol3.Location = New System.Drawing.Point(83, 63)
        Me.txtCol3.MaxLength = 500
        Me.txtCol3.Name = "txtCol3"
        Me.txtCol3.Size = New System.Drawing.Size(414, 22)
        Me.txtCol3.TabIndex = 4
        '
        'cmdFindCol1
        '
        Me.cmdFindCol1.Image = CType(resources.GetObject("cmdFindCol1.Image"), System.Drawing.Image)
        Me.cmdFindCol1.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindCol1.Location = New System.Drawing.Point(503, 10)
        Me.cmdFindCol1.Name = "cmdFindCol1"
        Me.cmdFindCol1.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindCol1.TabIndex = 1
        Me.cmdFindCol1.UseVisualStyleBackColor = True
        '
        'cmdFindCol3
        '
        Me.cmdFindCol3.Image = CType(resources.GetObject("cmdFindCol3.Image"), System.Drawing.Image)
        Me.cmdFindCol3.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindCol3.Location = New System.Drawing.Point(503, 62)
        Me.cmdFindCol3.Name = "cmdFindCol3"
        Me.cmdFindCol3.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindCol3.TabIndex = 5
        Me.cmdFindCol3.UseVisualStyleBackColor = True
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(8, 66)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(37, 13)
        Me.Label58.TabIndex = 9
        Me.Label58.Text = "Legal:"
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(8, 14)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(59, 13)
        Me.Label59.TabIndex = 7
        Me.Label59.Text = "Reminder:"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.txtRQ)
        Me.TabPage2.Controls.Add(Me.Label13)
        Me.TabPage2.Controls.Add(Me.cmdFindRQ)
        Me.TabPage2.Controls.Add(Me.txtPO)
        Me.TabPage2.Controls.Add(Me.Label1)
        Me.TabPage2.Controls.Add(Me.cmdFindPO)
        Me.TabPage2.Controls.Add(Me.txtPI)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.cmdFindPI)
        Me.TabPage2.Controls.Add(Me.txtRM)
        Me.TabPage2.Controls.Add(Me.Label4)
        Me.TabPage2.Controls.Add(Me.cmdFindRM)
        Me.TabPage2.Location = New System.Drawing.Point(4, 40)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage2.Size = New System.Drawing.Size(602, 352)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Payables"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'txtRQ
        '
        Me.txtRQ.Location = New System.Drawing.Point(105, 8)
        Me.txtRQ.MaxLength = 500
        Me.txtRQ.Name = "txtRQ"
        Me.txtRQ.Size = New System.Drawing.Size(414, 22)
        Me.txtRQ.TabIndex = 0
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(7, 11)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 13)
        Me.Label13.TabIndex = 8
        Me.Label13.Text = "Requisition:"
        '
        'cmdFindRQ
        '
        Me.cmdFindRQ.Image = CType(resources.GetObject("cmdFindRQ.Image"), System.Drawing.Image)
        Me.cmdFindRQ.ImageAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.cmdFindRQ.Location = New System.Drawing.Point(525, 7)
        Me.cmdFindRQ.Name = "cmdFindRQ"
        Me.cmdFindRQ.Size = New System.Drawing.Size(35, 21)
        Me.cmdFindRQ.TabIndex = 1
        Me.cmdFindRQ.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.txtPayMessage)
        Me.TabPage3.Controls.Add(Me.Label16)
        Me.TabPage3.Location = New System.Drawing.Point(4, 40)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(5)
        Me.TabPage3.Size = New System.Drawing.Size(602, 352)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Payables - Email"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'txtPayMessage
        '
        Me.txtPayMessage.AcceptsReturn = True
        Me.txtPayMessage.Location = New System.Drawing.Point(9, 32)
        Me.txtPayMessage.MaxLength = 2000
        Me.txtPayMessage.Multiline = True
        Me.txtPayMessage.Name = "txtPayMessage"
        Me.txtPayMessage.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPayMessage.Size = New System.Drawing.Size(580, 307)
        Me.txtPayMessage.TabIndex = 0
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(8, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(193, 13)
        Me.Label16.TabIndex = 1
        Me.Label16.Text = "Message to include with each email:"
        '
        'tpgPrintersPay
        '
        Me.tpgPrintersPay.Controls.Add(Me.chkRM)
        Me.tpgPrintersPay.Controls.Add(Me.cboRM)
        Me.tpgPrintersPay.Controls.Add(Me.Label36)
        Me.tpgPrintersPay.Controls.Add(Me.chkPI)
        Me.tpgPrintersPay.Controls.Add(Me.cboPI)
        Me.tpgPrintersPay.Controls.Add(Me.chkPO)
        Me.tpgPrintersPay.Controls.Add(Me.cboPO)
        Me.tpgPrintersPay.Controls.Add(Me.chkRQ)
        Me.tpgPrintersPay.Controls.Add(Me.cboRQ)
        Me.tpgPrintersPay.Controls.Add(Me.Label31)
        Me.tpgPrintersPay.Controls.Add(Me.Label32)
        Me.tpgPrintersPay.Controls.Add(Me.Label33)
        Me.tpgPrintersPay.Location = New System.Drawing.Point(4, 40)
        Me.tpgPrintersPay.Name = "tpgPrintersPay"
        Me.tpgPrintersPay.Size = New System.Drawing.Size(602, 352)
        Me.tpgPrintersPay.TabIndex = 6
        Me.tpgPrintersPay.Text = "Payables - Printers"
        Me.tpgPrintersPay.UseVisualStyleBackColor = True
        '
        'chkRM
        '
        Me.chkRM.AutoSize = True
        Me.chkRM.Location = New System.Drawing.Point(438, 96)
        Me.chkRM.Name = "chkRM"
        Me.chkRM.Size = New System.Drawing.Size(86, 17)
        Me.chkRM.TabIndex = 7
        Me.chkRM.Text = "Use Default"
        Me.chkRM.UseVisualStyleBackColor = True
        '
        'cboRM
        '
        Me.cboRM.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRM.FormattingEnabled = True
        Me.cboRM.Location = New System.Drawing.Point(117, 94)
        Me.cboRM.MaxDropDownItems = 12
        Me.cboRM.Name = "cboRM"
        Me.cboRM.Size = New System.Drawing.Size(315, 21)
        Me.cboRM.TabIndex = 6
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(14, 97)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(67, 13)
        Me.Label36.TabIndex = 11
        Me.Label36.Text = "Remittance:"
        '
        'chkPI
        '
        Me.chkPI.AutoSize = True
        Me.chkPI.Location = New System.Drawing.Point(438, 69)
        Me.chkPI.Name = "chkPI"
        Me.chkPI.Size = New System.Drawing.Size(86, 17)
        Me.chkPI.TabIndex = 5
        Me.chkPI.Text = "Use Default"
        Me.chkPI.UseVisualStyleBackColor = True
        '
        'cboPI
        '
        Me.cboPI.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPI.FormattingEnabled = True
        Me.cboPI.Location = New System.Drawing.Point(117, 67)
        Me.cboPI.MaxDropDownItems = 12
        Me.cboPI.Name = "cboPI"
        Me.cboPI.Size = New System.Drawing.Size(315, 21)
        Me.cboPI.TabIndex = 4
        '
        'chkPO
        '
        Me.chkPO.AutoSize = True
        Me.chkPO.Location = New System.Drawing.Point(438, 42)
        Me.chkPO.Name = "chkPO"
        Me.chkPO.Size = New System.Drawing.Size(86, 17)
        Me.chkPO.TabIndex = 3
        Me.chkPO.Text = "Use Default"
        Me.chkPO.UseVisualStyleBackColor = True
        '
        'cboPO
        '
        Me.cboPO.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPO.FormattingEnabled = True
        Me.cboPO.Location = New System.Drawing.Point(117, 40)
        Me.cboPO.MaxDropDownItems = 12
        Me.cboPO.Name = "cboPO"
        Me.cboPO.Size = New System.Drawing.Size(315, 21)
        Me.cboPO.TabIndex = 2
        '
        'chkRQ
        '
        Me.chkRQ.AutoSize = True
        Me.chkRQ.Location = New System.Drawing.Point(438, 15)
        Me.chkRQ.Name = "chkRQ"
        Me.chkRQ.Size = New System.Drawing.Size(86, 17)
        Me.chkRQ.TabIndex = 1
        Me.chkRQ.Text = "Use Default"
        Me.chkRQ.UseVisualStyleBackColor = True
        '
        'cboRQ
        '
        Me.cboRQ.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRQ.FormattingEnabled = True
        Me.cboRQ.Location = New System.Drawing.Point(117, 13)
        Me.cboRQ.MaxDropDownItems = 12
        Me.cboRQ.Name = "cboRQ"
        Me.cboRQ.Size = New System.Drawing.Size(315, 21)
        Me.cboRQ.TabIndex = 0
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Location = New System.Drawing.Point(14, 16)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(69, 13)
        Me.Label31.TabIndex = 8
        Me.Label31.Text = "Requisition:"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(14, 43)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(89, 13)
        Me.Label32.TabIndex = 9
        Me.Label32.Text = "Purchase Order:"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(14, 70)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(95, 13)
        Me.Label33.TabIndex = 10
        Me.Label33.Text = "Purchase Invoice:"
        '
        'cmdClearLcl
        '
        Me.cmdClearLcl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClearLcl.Location = New System.Drawing.Point(248, 447)
        Me.cmdClearLcl.Name = "cmdClearLcl"
        Me.cmdClearLcl.Size = New System.Drawing.Size(112, 23)
        Me.cmdClearLcl.TabIndex = 5
        Me.cmdClearLcl.Text = "Clear Local Set"
        Me.cmdClearLcl.UseVisualStyleBackColor = True
        '
        'cmdClearAllLcl
        '
        Me.cmdClearAllLcl.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClearAllLcl.Location = New System.Drawing.Point(130, 447)
        Me.cmdClearAllLcl.Name = "cmdClearAllLcl"
        Me.cmdClearAllLcl.Size = New System.Drawing.Size(112, 23)
        Me.cmdClearAllLcl.TabIndex = 4
        Me.cmdClearAllLcl.Text = "Clear All Local Sets"
        Me.cmdClearAllLcl.UseVisualStyleBackColor = True
        '
        'cmdClearAll
        '
        Me.cmdClearAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.cmdClearAll.Location = New System.Drawing.Point(12, 447)
        Me.cmdClearAll.Name = "cmdClearAll"
        Me.cmdClearAll.Size = New System.Drawing.Size(112, 23)
        Me.cmdClearAll.TabIndex = 3
        Me.cmdClearAll.Text = "Clear All Sets"
        Me.cmdClearAll.UseVisualStyleBackColor = True
        '
        'frmFormsSetup
        '
        Me.AcceptButton = Me.OK_Button
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.CancelButton = Me.Cancel_Button
        Me.ClientSize = New System.Drawing.Size(633, 482)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.cmdClearAll)
        Me.Controls.Add(Me.cmdClearAllLcl)
        Me.Controls.Add(Me.cmdClearLcl)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmFormsSetup"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Forms Setup"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.tpgPrintersREC.ResumeLayout(False)
        Me.tpgPrintersREC.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.gbxColPrinters.ResumeLayout(False)
        Me.gbxColPrinters.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.tpgPrintersPay.ResumeLayout(False)
        Me.tpgPrintersPay.PerformLayout()
        DirectCast(Me.C1SpellChecker1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPO As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindPO As System.Windows.Forms.Button
    Friend WithEvents ofdLocations As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtPI As System.Windows.Forms.TextBox
    Friend WithEvents txtQU As System.Windows.Forms.TextBox
    Friend WithEvents txtSO As System.Windows.Forms.TextBox
    Friend WithEvents txtRC As System.Windows.Forms.TextBox
    Friend WithEvents txtDN As System.Windows.Forms.TextBox
    Friend WithEvents txtST As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents txtRM As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindRM As System.Windows.Forms.Button
    Friend WithEvents cmdFindRC As System.Windows.Forms.Button
    Friend WithEvents cmdFindST As System.Windows.Forms.Button
    Friend WithEvents cmdFindDN As System.Windows.Forms.Button
    Friend WithEvents cmdFindSO As System.Windows.Forms.Button
    Friend WithEvents cmdFindQU As System.Windows.Forms.Button
    Friend WithEvents cmdFindPI As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtRecMessage As System.Windows.Forms.TextBox
    Friend WithEvents txtPayMessage As System.Windows.Forms.TextBox
    Friend WithEvents txtINVOTHER As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindOTHER As System.Windows.Forms.Button
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtINVCARBON As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindCARBON As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtINVDUPLICATE As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindDUP As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtINVCOPY As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindCOPY As System.Windows.Forms.Button
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtINV As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindINV As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtRQ As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cmdFindRQ As System.Windows.Forms.Button
    Friend WithEvents cmdClearLcl As System.Windows.Forms.Button
    Friend WithEvents cmdClearAllLcl As System.Windows.Forms.Button
    Friend WithEvents cmdClearAll As System.Windows.Forms.Button
    Friend WithEvents tpgPrintersREC As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents tpgPrintersPay As System.Windows.Forms.TabPage
    Friend WithEvents cboQU As System.Windows.Forms.ComboBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents chkINVOTHER As System.Windows.Forms.CheckBox
    Friend WithEvents cboINVOTHER As System.Windows.Forms.ComboBox
    Friend WithEvents chkINVCARBON As System.Windows.Forms.CheckBox
    Friend WithEvents cboINVCARBON As System.Windows.Forms.ComboBox
    Friend WithEvents chkINVDUPLICATE As System.Windows.Forms.CheckBox
    Friend WithEvents cboINVDUPLICATE As System.Windows.Forms.ComboBox
    Friend WithEvents chkINVCOPY As System.Windows.Forms.CheckBox
    Friend WithEvents cboINVCOPY As System.Windows.Forms.ComboBox
    Friend WithEvents chkINV As System.Windows.Forms.CheckBox
    Friend WithEvents cboINV As System.Windows.Forms.ComboBox
    Friend WithEvents chkST As System.Windows.Forms.CheckBox
    Friend WithEvents cboST As System.Windows.Forms.ComboBox
    Friend WithEvents chkDN As System.Windows.Forms.CheckBox
    Friend WithEvents cboDN As System.Windows.Forms.ComboBox
    Friend WithEvents chkSO As System.Windows.Forms.CheckBox
    Friend WithEvents cboSO As System.Windows.Forms.ComboBox
    Friend WithEvents chkQU As System.Windows.Forms.CheckBox
    Friend WithEvents chkPI As System.Windows.Forms.CheckBox
    Friend WithEvents cboPI As System.Windows.Forms.ComboBox
    Friend WithEvents chkPO As System.Windows.Forms.CheckBox
    Friend WithEvents cboPO As System.Windows.Forms.ComboBox
    Friend WithEvents chkRQ As System.Windows.Forms.CheckBox
    Friend WithEvents cboRQ As System.Windows.Forms.ComboBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents chkRC As System.Windows.Forms.CheckBox
    Friend WithEvents cboRC As System.Windows.Forms.ComboBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chkRM As System.Windows.Forms.CheckBox
    Friend WithEvents cboRM As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents txtSTBBF As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindSTBBF As System.Windows.Forms.Button
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents chkSTBBF As System.Windows.Forms.CheckBox
    Friend WithEvents cboSTBBF As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents gbxColPrinters As System.Windows.Forms.GroupBox
    Friend WithEvents chkCol2 As System.Windows.Forms.CheckBox
    Friend WithEvents cboCol2 As System.Windows.Forms.ComboBox
    Friend WithEvents Label60 As System.Windows.Forms.Label
    Friend WithEvents chkCol3 As System.Windows.Forms.CheckBox
    Friend WithEvents cboCol3 As System.Windows.Forms.ComboBox
    Friend WithEvents chkCol1 As System.Windows.Forms.CheckBox
    Friend WithEvents cboCol1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label61 As System.Windows.Forms.Label
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents txtCol2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindCol2 As System.Windows.Forms.Button
    Friend WithEvents Label57 As System.Windows.Forms.Label
    Friend WithEvents txtCol1 As System.Windows.Forms.TextBox
    Friend WithEvents txtCol3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdFindCol1 As System.Windows.Forms.Button
    Friend WithEvents cmdFindCol3 As System.Windows.Forms.Button
    Friend WithEvents Label58 As System.Windows.Forms.Label
    Friend WithEvents Label59 As System.Windows.Forms.Label
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
End Class
