<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain_Summary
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain_Summary))
        Dim ListViewItem84 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Total Assets Compared to Total Liability")
        Dim ListViewItem85 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Cash Assets Compared to Liability (Short Term) – Liquidity ")
        Dim ListViewItem86 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Accounts Receivable vs Accounts Payable")
        Dim ListViewItem87 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Total Revenue Compared to Total Expense")
        Dim ListViewItem88 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Operating Revenue Compared to Operating Expense (GP)")
        Dim ListViewItem89 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Operating Profit Ratio")
        Dim ListViewItem90 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Accounts Payable vs Credit Purchases (Payables Turnover)")
        Dim ListViewItem91 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Accounts Receivable vs Credit Sales (Receivables Turnover)")
        Dim ListViewItem92 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Debt Equity Ratio")
        Dim ListViewItem93 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Sales Trends (Invoices - No Sales Taxes)")
        Dim ListViewItem94 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Profit Trends (GP)")
        Dim ListViewItem95 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Profit Trends (NP)")
        Dim ListViewItem96 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Operating Expense Trends")
        Dim ListViewItem97 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Non-Operating Expense Trends")
        Dim ListViewItem98 As System.Windows.Forms.ListViewItem = New System.Windows.Forms.ListViewItem("Total Expense Trends")
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.C1DockingTab2 = New C1.Win.C1Command.C1DockingTab
        Me.C1DockingTabPage4 = New C1.Win.C1Command.C1DockingTabPage
        Me.C1Chart1 = New C1.Win.C1Chart.C1Chart
        Me.lblNoChart1 = New System.Windows.Forms.Label
        Me.C1DockingTabPage5 = New C1.Win.C1Command.C1DockingTabPage
        Me.C1Chart2 = New C1.Win.C1Chart.C1Chart
        Me.lblNoChart2 = New System.Windows.Forms.Label
        Me.lvwCoSummary = New System.Windows.Forms.ListView
        Me.ColumnHeader34 = CType(New System.Windows.Forms.ColumnHeader, System.Windows.Forms.ColumnHeader)
        Me.Panel1.SuspendLayout()
        CType(Me.C1DockingTab2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTab2.SuspendLayout()
        Me.C1DockingTabPage4.SuspendLayout()
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.C1DockingTabPage5.SuspendLayout()
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.C1DockingTab2)
        Me.Panel1.Controls.Add(Me.lvwCoSummary)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(786, 523)
        Me.Panel1.TabIndex = 0
        '
        'C1DockingTab2
        '
        Me.C1DockingTab2.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.C1DockingTab2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.C1DockingTab2.Controls.Add(Me.C1DockingTabPage4)
        Me.C1DockingTab2.Controls.Add(Me.C1DockingTabPage5)
        Me.C1DockingTab2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1DockingTab2.HotTrack = True
        Me.C1DockingTab2.Location = New System.Drawing.Point(0, 157)
        Me.C1DockingTab2.Name = "C1DockingTab2"
        Me.C1DockingTab2.ShowTabList = True
        Me.C1DockingTab2.Size = New System.Drawing.Size(786, 366)
        Me.C1DockingTab2.TabIndex = 65
        Me.C1DockingTab2.TabsCanFocus = False
        Me.C1DockingTab2.TabsSpacing = 5
        Me.C1DockingTab2.TabStyle = C1.Win.C1Command.TabStyleEnum.Office2003
        Me.C1DockingTab2.VisualStyle = C1.Win.C1Command.VisualStyle.Office2010Silver
        Me.C1DockingTab2.VisualStyleBase = C1.Win.C1Command.VisualStyle.Office2010Silver
        '
        'C1DockingTabPage4
        '
        Me.C1DockingTabPage4.Controls.Add(Me.C1Chart1)
        Me.C1DockingTabPage4.Controls.Add(Me.lblNoChart1)
        Me.C1DockingTabPage4.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage4.Name = "C1DockingTabPage4"
        Me.C1DockingTabPage4.Size = New System.Drawing.Size(786, 340)
        Me.C1DockingTabPage4.TabIndex = 0
        Me.C1DockingTabPage4.Text = "Current Year"
        '
        'C1Chart1
        '
        Me.C1Chart1.BackColor = System.Drawing.Color.Transparent
        Me.C1Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart1.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart1.Location = New System.Drawing.Point(0, 0)
        Me.C1Chart1.Name = "C1Chart1"
        Me.C1Chart1.PropBag = resources.GetString("C1Chart1.PropBag")
        Me.C1Chart1.Size = New System.Drawing.Size(786, 340)
        Me.C1Chart1.TabIndex = 60
        '
        'lblNoChart1
        '
        Me.lblNoChart1.BackColor = System.Drawing.Color.White
        Me.lblNoChart1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNoChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNoChart1.Location = New System.Drawing.Point(0, 0)
        Me.lblNoChart1.Name = "lblNoChart1"
        Me.lblNoChart1.Size = New System.Drawing.Size(786, 340)
        Me.lblNoChart1.TabIndex = 1
        Me.lblNoChart1.Text = "Please Select Chart on Left"
        Me.lblNoChart1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'C1DockingTabPage5
        '
        Me.C1DockingTabPage5.Controls.Add(Me.C1Chart2)
        Me.C1DockingTabPage5.Controls.Add(Me.lblNoChart2)
        Me.C1DockingTabPage5.Location = New System.Drawing.Point(0, 0)
        Me.C1DockingTabPage5.Name = "C1DockingTabPage5"
        Me.C1DockingTabPage5.Size = New System.Drawing.Size(786, 340)
        Me.C1DockingTabPage5.TabIndex = 1
        Me.C1DockingTabPage5.Text = "Previous Year"
        '
        'C1Chart2
        '
        Me.C1Chart2.BackColor = System.Drawing.Color.Transparent
        Me.C1Chart2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Chart2.Font = New System.Drawing.Font("Segoe UI", 8.25!)
        Me.C1Chart2.Location = New System.Drawing.Point(0, 0)
        Me.C1Chart2.Name = "C1Chart2"
        Me.C1Chart2.PropBag = resources.GetString("C1Chart2.PropBag")
        Me.C1Chart2.Size = New System.Drawing.Size(786, 340)
        Me.C1Chart2.TabIndex = 61
        '
        'lblNoChart2
        '
        Me.lblNoChart2.BackColor = System.Drawing.Color.White
        Me.lblNoChart2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNoChart2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblNoChart2.Location = New System.Drawing.Point(0, 0)
        Me.lblNoChart2.Name = "lblNoChart2"
        Me.lblNoChart2.Size = New System.Drawing.Size(786, 340)
        Me.lblNoChart2.TabIndex = 3
        Me.lblNoChart2.Text = "Please Select Chart on Left"
        Me.lblNoChart2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lvwCoSummary
        '
        Me.lvwCoSummary.BackColor = System.Drawing.Color.White
        Me.lvwCoSummary.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lvwCoSummary.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader34})
        Me.lvwCoSummary.Dock = System.Windows.Forms.DockStyle.Top
        Me.lvwCoSummary.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwCoSummary.FullRowSelect = True
        Me.lvwCoSummary.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lvwCoSummary.HideSelection = False
        Me.lvwCoSummary.Items.AddRange(New System.Windows.Forms.ListViewItem() {ListViewItem84, ListViewItem85, ListViewItem86, ListViewItem87, ListViewItem88, ListViewItem89, ListViewItem90, ListViewItem91, ListViewItem92, ListViewItem93, ListViewItem94, ListViewItem95, ListViewItem96, ListViewItem97, ListViewItem98})
        Me.lvwCoSummary.Location = New System.Drawing.Point(0, 0)
        Me.lvwCoSummary.MultiSelect = False
        Me.lvwCoSummary.Name = "lvwCoSummary"
        Me.lvwCoSummary.Size = New System.Drawing.Size(786, 157)
        Me.lvwCoSummary.TabIndex = 64
        Me.lvwCoSummary.UseCompatibleStateImageBehavior = False
        Me.lvwCoSummary.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Width = 335
        '
        'frmMain_Summary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
        Me.ClientSize = New System.Drawing.Size(786, 523)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmMain_Summary"
        Me.Text = "Summary"
        Me.Panel1.ResumeLayout(False)
        CType(Me.C1DockingTab2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTab2.ResumeLayout(False)
        Me.C1DockingTabPage4.ResumeLayout(False)
        CType(Me.C1Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.C1DockingTabPage5.ResumeLayout(False)
        CType(Me.C1Chart2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents C1DockingTab2 As C1.Win.C1Command.C1DockingTab
    Friend WithEvents C1DockingTabPage4 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1Chart1 As C1.Win.C1Chart.C1Chart
    Friend WithEvents lblNoChart1 As System.Windows.Forms.Label
    Friend WithEvents C1DockingTabPage5 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents C1Chart2 As C1.Win.C1Chart.C1Chart
    Friend WithEvents lblNoChart2 As System.Windows.Forms.Label
    Friend WithEvents lvwCoSummary As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
End Class
