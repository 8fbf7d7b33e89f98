<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Global Variables"

    ''' <summary>
    ''' mySplForm is Private, so only frmMain's own code, in any part of this partial class, can
    ''' reach the splash form reference. It holds Nothing until assigned.
    ''' </summary>
    Private mySplForm As frmSplash
    ''' <summary>
    ''' Friend, so other forms and modules in the assembly can read or set it. Like every Boolean
    ''' field here, it is False until something assigns it.
    ''' </summary>
    Friend blnSQLServerRunningLocally As Boolean
    ''' <summary>
    ''' Unlike the Friend flags around it, blnSQLPermission and blnMainLoading are Private, so other
    ''' forms and modules in the assembly cannot read or change them.
    ''' </summary>
    Private blnSQLPermission As Boolean
    ''' <summary>
    ''' blnDealerToolsMode is Friend, so any code in the assembly that holds a frmMain reference can
    ''' switch this mode on or off.
    ''' </summary>
    Friend blnDealerToolsMode As Boolean
    Private blnMainLoading As Boolean
    ''' <summary>
    ''' blnCompanyIsExclusiveMode is also Friend, so code outside this form can change it while the
    ''' form is open.
    ''' </summary>
    Friend blnCompanyIsExclusiveMode As Boolean

#End Region

#Region "New from this point on...Private Instances "

#End Region

    ''' <summary>
    ''' Stays Nothing until something assigns it, so any code that disposes it must check for
    ''' Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each control below is declared WithEvents. A handler bound to it with a Handles clause is
    ''' attached when the field is assigned and detached when the field is reassigned or set to
    ''' Nothing.
    ''' </summary>
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents C1DockingTabPage7 As C1.Win.C1Command.C1DockingTabPage
    ''' <summary>
    ''' lvwTopINV is followed by five ColumnHeader fields whose numeric suffixes are not consecutive
    ''' (1 to 4, then 24), so a header's name does not show which list it belongs to.
    ''' </summary>
    Friend WithEvents lvwTopINV As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents C1DockingTabPage13 As C1.Win.C1Command.C1DockingTabPage
    ''' <summary>
    ''' lvwTopSO and lvwTopQU follow the same pattern, each declared after its docking tab page and
    ''' before five column header fields.
    ''' </summary>
    Friend WithEvents lvwTopSO As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader42 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader43 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader44 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader45 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader46 As System.Windows.Forms.ColumnHeader
    Friend WithEvents C1DockingTabPage14 As C1.Win.C1Command.C1DockingTabPage
    Friend WithEvents lvwTopQU As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader47 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader48 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader49 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader50 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader51 As System.Windows.Forms.ColumnHeader
    Friend WithEvents C1DockingTabPage9 As C1.Win.C1Command.C1DockingTabPage
    ''' <summary>
    ''' Also six column headers, matching lvwTopPAY rather than the five-column lists.
    ''' </summary>
    Friend WithEvents lvwTopREC As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    ''' <summary>
    ''' btnResetPanels is a ToolStripButton, so it sits on a ToolStrip rather than inside Panel1.
    ''' </summary>
    Friend WithEvents btnResetPanels As System.Windows.Forms.ToolStripButton
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    ''' <summary>
    ''' lnkSupported and lblExpirationDate are ToolStripStatusLabel items, and their Text can be
    ''' changed at run time.
    ''' </summary>
    Friend WithEvents lnkSupported As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblExpirationDate As System.Windows.Forms.ToolStripStatusLabel

End Class
