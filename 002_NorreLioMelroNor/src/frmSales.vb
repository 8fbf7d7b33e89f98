' Declares a Windows Forms sales form's controls and its form-level state. The controls are menu
' and toolbar items, a status strip, a spell checker, a row insert/delete context menu, and a
' group of statistics text boxes with buttons and labels. The fields hold customer tax, credit,
' discount, delivery and pricelist settings, next document numbers, and reference-check settings.
' Controls use WithEvents so handlers can attach through Handles clauses.
Imports NorreLio.MelroNor.mFunctions
Imports NorreLio.MelroNor.AutoReport
Imports System.Data.SqlClient
Imports NorreLio.Obberen.DAL
Imports NorreLio.Obberen.Controls
Imports NorreLio


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, any handler bound by a Handles clause stays attached when the field is
    ''' reassigned to a new control instance.
    ''' </summary>
    Friend WithEvents mnuFileRecall As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnCredit As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuEditCredit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnJournal As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuReport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportJournalEntry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuReportUserEntered As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ViewToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuViewConvDoc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem13 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuViewPrice As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnRecallBulk As System.Windows.Forms.ToolStripButton
    Friend WithEvents mnuFileRecallBulk As System.Windows.Forms.ToolStripMenuItem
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
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsbAllCombined As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' The spell checker comes from the C1 library rather than System.Windows.Forms, so its
    ''' properties and events follow that library's API.
    ''' </summary>
    Friend WithEvents C1SpellChecker1 As C1.Win.C1SpellChecker.C1SpellChecker
    ''' <summary>
    ''' This context menu holds the insert-row-above and delete-row items declared just below it.
    ''' </summary>
    Friend WithEvents cmsInsertDelete As ContextMenuStrip
    Friend WithEvents InsertRowAboveToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents DeleteRowToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents btnLocation As Button
    Friend WithEvents ToolStripSeparator7 As ToolStripSeparator
    ''' <summary>
    ''' The statistics area pairs each TextBox with a Button, and some pairs also have a Label.
    ''' </summary>
    Friend WithEvents txtStatsAccBalance As TextBox
    Friend WithEvents btnStatsAccBalance As Button
    Friend WithEvents txtStatsOpenOrders As TextBox
    Friend WithEvents Label18 As Label
    Friend WithEvents txtStatsOpenQuotes As TextBox
    Friend WithEvents btnStatsOpenOrders As Button
    Friend WithEvents btnStatsOpenQuotes As Button
    Friend WithEvents Label17 As Label
    Friend WithEvents btnStatsCreditAvailable As Button
    Friend WithEvents Label16 As Label
    Friend WithEvents txtStatsCreditAvailable As TextBox
    Friend WithEvents lblStatsCreditAvailable As Label

#Region "=== DECLARATIONS ==="


    ''' <summary>
    ''' At class level, Dim means Private, so these fields are visible only inside frmSales. As
    ''' Strings, they start as Nothing rather than an empty string.
    ''' </summary>
    Dim strAutoSearch As String
    Dim strDefaultInvLocation As String

    Friend oTaxCodes As Obberen.Common.Tax.clTaxCodes
    Dim strCustVATID As String

    ''' <summary>
    ''' Only the credit-limit switch is Friend and reachable from the rest of the assembly. The
    ''' amount and the hold flag stay private, and a Boolean field starts as False.
    ''' </summary>
    Friend blnUseCreditLimit As Boolean
    Dim decCreditLimitAmount As Decimal
    Dim blnCreditHold As Boolean

    ''' <summary>
    ''' The Decimal and the Integer both start at 0 until they are assigned.
    ''' </summary>
    Dim decDiscPct As Decimal
    Dim intDiscDays As Integer
    ''' <summary>
    ''' An enum field starts at underlying value 0, whether or not a named member has that value.
    ''' </summary>
    Dim intDeliveryMethod As NorreLio.Obberen.Common.Settings.mEnums.PL_DelMethod
    Dim strCellNumber As String
    Dim strTaxCode As String

    Friend oCustomerExemptions As Obberen.Common.Tax.clTaxExemptions
    Dim strCustomerPricelist As String
    ''' <summary>
    ''' These Long counters start at 0 until they are assigned.
    ''' </summary>
    Dim lngNextSONumber As Long
    Dim lngNextQuoteNumber As Long
    Dim lngNextInvoiceNumber As Long
    Dim lngNextCNNumber As Long
    ''' <summary>
    ''' This flag starts as False until it is set.
    ''' </summary>
    Dim blnDontCalcTotals As Boolean


    ''' <summary>
    ''' Both strings start as Nothing, so checks on them must handle Nothing as well as an empty
    ''' string.
    ''' </summary>
    Dim strExistingQuoteNumber As String
    Dim strExistingSoNumber As String

    ''' <summary>
    ''' These three settings are enum-typed and start at underlying value 0 until they are assigned.
    ''' </summary>
    Dim ReferenceCheckEnforced As NorreLio.Obberen.Common.Settings.mEnums.PL_RefCheck
    Dim ReferenceNumberRequired As NorreLio.Obberen.Common.Settings.mEnums.PL_RefReq
    Dim ReferenceProcessDocsSales As NorreLio.Obberen.Common.Settings.mEnums.PL_Processing

    ''' <summary>
    ''' Friend access lets code anywhere in the assembly read or set this form's SalesType.
    ''' </summary>
    Friend TransactionType As SalesType

#End Region

End Class
