' Declares a Windows Forms form's controls (two C1FlexGrid grids, toolbar buttons, menu items, a
' numeric spinner, a combo box and a text box) and the fields that hold its state, such as tax
' code sets, exemption lists, journal numbers and mode flags. The constructor builds the controls
' through InitializeComponent, and Dispose frees the component container when the form closes.
Option Strict On
Option Explicit On

Imports NorreLio.Obberen.Common.Tax

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCashBookBatch
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form release its handle and controls even if disposing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from the finalizer, so managed components are
            ' left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Because these fields are declared WithEvents, assigning a new control to one moves any
    ''' Handles-bound event handlers to that control.
    ''' </summary>
    Friend WithEvents txtAcct1 As System.Windows.Forms.TextBox
    Friend WithEvents cboUpdateBank As System.Windows.Forms.ComboBox
    Friend WithEvents tlpPayments As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents nudCredits As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblCredits As System.Windows.Forms.Label
    Friend WithEvents btnCentersSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCenters As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnUserEntered As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCenters As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bmnuPrintMain As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents bmnuPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents bmnuPreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents flxPayments As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents flxReceipts As C1.Win.C1FlexGrid.C1FlexGrid

#Region "Class Variables"
    'Local variables
    Private strAutoSearch As String
    Private blnAcctDialogUsed As Boolean
    ''' <summary>
    ''' Receipts and payments each hold their own tax code set.
    ''' </summary>
    Private oTaxCodesReceipts As clTaxCodes
    Private oTaxCodesPayments As clTaxCodes
#End Region

#Region "Variables"
    Private oCustomerExemptions As clTaxExemptions
    Private oVendorExemptions As clTaxExemptions
    Private lngNextJENumber As Long 'This will store the number that needs to be loaded when add new is clicked
    ''' <summary>
    ''' Starts at 0 until a journal is chosen.
    ''' </summary>
    Private lngJournalID As Long = 0
    Private strREName As String = ""
    Private blnAutoCenters As Boolean = False
    Private blnCenterCalledByAuto As Boolean = False
    Private blnAdjustingEntry As Boolean = False
    Private blnAllowLinkedJE As Boolean = False
    Private blnFormLoading As Boolean = False

    ''' <summary>
    ''' In Visual Basic both names take the trailing As String, so each is a String that starts as
    ''' Nothing.
    ''' </summary>
    Private strDefCBPayments, strDefCBReceipts As String

    '9/23/10 - Run from Cash Book
    Friend blnUsingCashBook As Boolean = False
    ''' <summary>
    ''' Friend lets other code in the same assembly set these before the form is shown.
    ''' </summary>
    Friend intCBAccount As Integer
    Friend strCBAcctDesc As String
    Friend blnOpenViaCashBook As Boolean = False
#End Region

    ''' <summary>
    ''' Controls stay Nothing until InitializeComponent runs, so no code may touch them before this
    ''' call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
