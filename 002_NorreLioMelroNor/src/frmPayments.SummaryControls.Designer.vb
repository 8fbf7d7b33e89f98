' The attribute makes the compiler give the form the constructor that runs InitializeComponent,
' which no other piece declares.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPayments
    Inherits System.Windows.Forms.Form

    ' The controls InitializeComponent creates that the other designer pieces do not declare.
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents cmdAutoAll As System.Windows.Forms.Button
    Friend WithEvents cmdAuto As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnlSummary As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudPayUnmatched As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblPayUnmatch As System.Windows.Forms.Label
    Friend WithEvents nudDiscAmt As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudPayAmt As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDiscAmt As System.Windows.Forms.Label
    Friend WithEvents nudDiscMatched As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblPayAmt As System.Windows.Forms.Label
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
End Class
