''' <summary>
''' The program's own shared state: what every form reads, such as the one connection, the main
''' window, the logged-in user and the company options loaded at start-up. Values that the
''' libraries need too (connection string, fiscal dates, company name) live in 004's mSysVariables
''' instead, so they are not repeated here.
''' </summary>
Public Module mSystemVariables

#Region "Connection, main window, user"

    ''' <summary>
    ''' One connection for the whole program: each form opens it on demand and closes it in
    ''' Finally. The start-up path creates it from mSysVariables.PL_CurrentConnectionString, and
    ''' a company switch sets it to Nothing before it is made again for the next company.
    ''' </summary>
    Public cn As SqlClient.SqlConnection

    ''' <summary>
    ''' Every Catch hands its exception and its window here, so errors look the same everywhere.
    ''' </summary>
    Public ErrorDialog As New clErrorDialog

    ''' <summary>
    ''' Typed as frmMain, not Form, because the child windows call its members (RefreshAllForms,
    ''' OpenFormsCount, CloseAllForms, blnCompanyIsExclusiveMode...).
    ''' </summary>
    Public MainForm As frmMain

    ''' <summary>
    ''' Set at login; its rights decide which panels and commands the user gets.
    ''' </summary>
    Friend PL_oCurrentUser As cUser

#End Region

#Region "Product"

    ''' <summary>
    ''' True when the user chose the evaluation at the licence gate; some features (cloud
    ''' hosting) are then withheld.
    ''' </summary>
    Public PL_InDemoMode As Boolean = False

    ''' <summary>
    ''' The same version that is handed to the licence service, so the screens show what it sees.
    ''' </summary>
    Public ReadOnly PL_ProductVersion As String = Application.ProductVersion

    ''' <summary>
    ''' Key of the values the program encrypts in the company database (mail and SMS log-ins, SMS
    ''' ids); it must never change, or those values can no longer be read.
    ''' </summary>
    Public Const PL_EncryptKeyOwnership As String = Global.Obberen.DAL.EncryptionHelper.PL_EncryptKeyOwnership

    ''' <summary>
    ''' Typed zero for the Option Strict files that compare and store Decimal values.
    ''' </summary>
    Public Const decZero As Decimal = 0D

#End Region

#Region "Company options"

    ''' <summary>
    ''' From tblHistoryOn: while history is being entered, opening balances stay editable.
    ''' </summary>
    Public PL_HistoryOn As Boolean = False

    ''' <summary>
    ''' Company option: inventory lists sort by description instead of part number.
    ''' </summary>
    Public PL_InvSortDescription As Boolean = False

    ''' <summary>
    ''' Company option: credit notes are applied to open invoices without asking.
    ''' </summary>
    Public PL_AutoApplyCreditNotes As Boolean = False

    ''' <summary>
    ''' Company options: PDFs mailed to customers or vendors are password-protected.
    ''' </summary>
    Public PL_IsCustAttchEmailPassword As Boolean = False
    Public PL_IsVendAttchEmailPassword As Boolean = False

#End Region

End Module
