' Declares the journal-entry window as a partial, designer-generated form, together with the
' controls and the state shared by its members. The constructor runs InitializeComponent. Dispose
' releases the designer's component container before handing off to the base form. The WithEvents
' fields hold the menus, toolbar buttons, status strip, context menu and file dialog. The private
' fields below them keep per-form flags and values that stay alive between calls for as long as
' the form exists.
Imports System.Math
Imports CrystalDecisions.CrystalReports.Engine
Imports NorreLio.MelroNor.My.Resources

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent is the constructor's only step, so each WithEvents control field holds
    ''' Nothing until that call assigns it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only when disposing is True, which means an explicit
        ' Dispose call rather than finalization. The Nothing check covers a form whose container
        ' was never created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on every path, whichever way the If above went.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring these WithEvents lets Handles clauses elsewhere in the partial class bind to them.
    ''' Assigning a new object to one of these fields moves its handlers to that object.
    ''' </summary>
    Friend WithEvents mnuEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuEditAdjust As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ofdExcel As System.Windows.Forms.OpenFileDialog
    Friend WithEvents mnuFileImportPayroll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavPreviousNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavNextNumber As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents cmsInsertDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowAboveToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bmnuPrintMain As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents bmnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bmnuPreview As System.Windows.Forms.ToolStripMenuItem

#End Region

#Region " Module level variables "
    ''' <summary>
    ''' These three fields have no initializer, so they start at Nothing, False and 0.
    ''' </summary>
    Private strAutoSearch As String
    Private blnAcctDialogUsed As Boolean
    Private lngNextJENumber As Long

    ' Journal Entries Configuration
    Private blnEntriesBalance As Boolean = False

    'Tax Variables
    Private colPurchAccounts, colSalesAccounts As Collection

    'Reports Variables
    Private lngJournalID As Long = 0
    Private strREName As String = ""

    'Centers Auto-Assignment Variables
    Private blnAutoCenters As Boolean = False           'Auto-assign Module enabled in User Config.
    Private blnCenterCalledByAuto As Boolean = False    'So not to try and save an invalid amount when a new row is added from Auto

    'Payroll Import Jel
    Private blnPayrollImportRunning As Boolean = False

    'Adjust
    Private blnAdjustingEntry As Boolean = False
    ''' <summary>
    ''' Both adjusting flags start False for every new form instance.
    ''' </summary>
    Private blnAllowLinkedJE As Boolean = False

#End Region

End Class
