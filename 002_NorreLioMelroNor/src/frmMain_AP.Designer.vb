<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_AP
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ListViewGroup1 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Processing", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup2 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Maintenance", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup3 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Vendors", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup4 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Purchases", System.Windows.Forms.HorizontalAlignment.Left)
        Dim ListViewGroup5 As System.Windows.Forms.ListViewGroup = New System.Windows.Forms.ListViewGroup("Lists", System.Windows.Forms.HorizontalAlignment.Left)
        Me.lvwMenu = New System.Windows.Forms.ListView
        Me.colMenu = New System.Windows.Forms.ColumnHeader
        Me.lvwAPReports = New System.Windows.Forms.ListView
        Me.colReport = New System.Windows.Forms.ColumnHeader
        Me.colReportDesc = New System.Windows.Forms.ColumnHeader
        Me.SuspendLayout()
        '
        'lvwMenu
        '
        Me.lvwMenu.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colMenu})
        Me.lvwMenu.Dock = System.Windows.Forms.DockStyle.Left
        Me.lvwMenu.FullRowSelect = True
        ListViewGroup1.Name = "grpProcessing"
        ListViewGroup2.Name = "grpMaintenance"
        Me.lvwMenu.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup1, ListViewGroup2})
        Me.lvwMenu.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwMenu.HideSelection = False
        Me.lvwMenu.Location = New System.Drawing.Point(0, 0)
        Me.lvwMenu.MultiSelect = False
        Me.lvwMenu.Name = "lvwMenu"
        Me.lvwMenu.Size = New System.Drawing.Size(260, 500)
        Me.lvwMenu.TabIndex = 0
        Me.lvwMenu.View = System.Windows.Forms.View.Details
        Me.colMenu.Text = "Accounts Payable"
        Me.colMenu.Width = 230
        '
        'lvwAPReports
        '
        Me.lvwAPReports.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colReport, Me.colReportDesc})
        Me.lvwAPReports.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwAPReports.FullRowSelect = True
        ListViewGroup3.Name = "grpVendors"
        ListViewGroup4.Name = "grpPurchases"
        ListViewGroup5.Name = "grpLists"
        Me.lvwAPReports.Groups.AddRange(New System.Windows.Forms.ListViewGroup() {ListViewGroup3, ListViewGroup4, ListViewGroup5})
        Me.lvwAPReports.HideSelection = False
        Me.lvwAPReports.Location = New System.Drawing.Point(260, 0)
        Me.lvwAPReports.MultiSelect = False
        Me.lvwAPReports.Name = "lvwAPReports"
        Me.lvwAPReports.Size = New System.Drawing.Size(540, 500)
        Me.lvwAPReports.TabIndex = 1
        Me.lvwAPReports.View = System.Windows.Forms.View.Details
        Me.colReport.Text = "Report"
        Me.colReport.Width = 220
        Me.colReportDesc.Text = "Description"
        Me.colReportDesc.Width = 300
        '
        'frmMain_AP
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(800, 500)
        Me.Controls.Add(Me.lvwAPReports)
        Me.Controls.Add(Me.lvwMenu)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmMain_AP"
        Me.Text = "Accounts Payable"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lvwMenu As System.Windows.Forms.ListView
    Friend WithEvents colMenu As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwAPReports As System.Windows.Forms.ListView
    Friend WithEvents colReport As System.Windows.Forms.ColumnHeader
    Friend WithEvents colReportDesc As System.Windows.Forms.ColumnHeader

End Class
