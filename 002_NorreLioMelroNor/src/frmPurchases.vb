' Declares the controls and per-window state of a purchases form: menu, toolbar and status strip
' items, a spell-checker, a row insert/delete context menu and vendor statistics boxes, plus
' fields for vendor discount terms, delivery method, tax code, tax exemptions, tax codes and the
' next numbers for each document type and for cheques. Because the class is Partial, these members
' are shared with the other parts of frmPurchases, whose code reads and writes them.
Option Strict On
Option Explicit On
Imports NorreLio.Obberen.Common.Tax
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Email
Imports NorreLio.Obberen.DAL
Imports NorreLio.Obberen.Printing
Imports NorreLio.Obberen.Common.Entities

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend lets other code in the same assembly reach these controls directly. WithEvents means
    ''' any handler with a matching Handles clause is detached from the old control and attached to
    ''' the new one each time a field is assigned.
    ''' </summary>
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewConvDoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem11 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewPrice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPurchaseOrderForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnOrderForm As System.Windows.Forms.ToolStripButton
    Friend WithEvents stsCompany As System.Windows.Forms.StatusStrip
    Friend WithEvents tslStatus As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents tslCoName As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents lblPayWarning As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents btnPrev As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnNext As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbMain As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents tsbInventory As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbServices As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbJournal As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsbAllCombined As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    Friend WithEvents cmsInsertDelete As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents InsertRowAToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnAdditionalCosts As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnLocation As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents txtStatsAccBalance As System.Windows.Forms.TextBox
    Friend WithEvents btnStatsAccBalance As System.Windows.Forms.Button
    Friend WithEvents txtStatsOpenOrders As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtStatsOpenQuotes As System.Windows.Forms.TextBox
    Friend WithEvents btnStatsOpenOrders As System.Windows.Forms.Button
    Friend WithEvents btnStatsOpenQuotes As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents btnStatsCreditAvailable As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtStatsCreditAvailable As System.Windows.Forms.TextBox
    Friend WithEvents lblStatsCreditAvailable As System.Windows.Forms.Label

    ''' <summary>
    ''' The private state below starts at the language defaults (Nothing for strings and objects,
    ''' zero for numbers and enums) until other code in the class assigns it.
    ''' </summary>
    Private strAutoSearch As String
    Private strDefaultInvLocation As String
    Private oTaxCodes As clTaxCodes
    Private decDiscPct As Decimal          ' Vendor payment discount
    Private intDiscDays As Integer         ' Vendor discount days if paid within
    ''' <summary>
    ''' Typed as mEnums.PL_DelMethod, so with Option Strict On a plain Integer can only be stored
    ''' after an explicit conversion.
    ''' </summary>
    Private intDeliveryMethod As mEnums.PL_DelMethod
    Private strTaxCode As String
    Private oVendorExemptions As NorreLio.Obberen.Common.Tax.clTaxExemptions

    ''' <summary>
    ''' Each document type has its own Long counter, so advancing one does not change another, and
    ''' 64 bits leave room for long-running numbering.
    ''' </summary>
    Private lngNextRQNumber As Long    'Next Request number used for auto numbering
    Private lngNextPONumber As Long
    Private lngNextPINumber As Long
    Private lngNextDNNumber As Long
    Private lngNextCheque As Long            ' The next cheque number


    ''' <summary>
    ''' Friend, unlike the private state around it, so code elsewhere in the assembly can read or
    ''' set which PurchaseType this form handles.
    ''' </summary>
    Friend TransactionType As PurchaseType

    ''' <summary>
    ''' Holds a mEnums.PL_Processing value and reads as that enum's zero member until it is
    ''' assigned.
    ''' </summary>
    Private ReferenceProcessDocsPurchases As mEnums.PL_Processing

End Class
