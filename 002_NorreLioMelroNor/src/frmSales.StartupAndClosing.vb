' Builds the sales form for a given transaction type, runs its loading when the form loads, and
' guards closing. The constructor creates the designer controls first, then stores the SalesType
' in TransactionType. On close, an unposted document with any filled part cell asks for
' confirmation, and cancelling keeps the form open. Otherwise the chosen payment method is saved
' to the user settings. The fields below hold state shared with the other parts of this partial
' class.
Imports NorreLio.Obberen.Internal.Data
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen
Imports NorreLio.Obberen.Internal
Imports NorreLio.Obberen.Forms

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "


#End Region

    Friend Sub New(ByVal SalesForm As SalesType)
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()

        TransactionType = SalesForm

    End Sub

#Region " Code Entered by User"

    Private Sub frmSales_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim i As Integer
            If Not blnPosted Then
                ' Row 0 is skipped. The first row with a non-empty part cell triggers the prompt,
                ' so one answer covers the whole grid.
                For i = 1 To flxSales.Rows.Count - 1
                    If Len(CStr(flxSales.Item(i, COL_SZPART))) > 0 Then
                        'prompt are you sure to close this document
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                            ' Cancelling keeps the form open and returns before the payment method
                            ' is saved.
                            e.Cancel = True
                            Exit Sub
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If
            ' Reached when the document is posted, the grid has no parts, or the user confirmed.
            ' Any exception in the block is swallowed, so the form can close without saving this
            ' setting.
            mSysVariables.PL_UserSettings.SalesPayVia = cboPayment.Text
        Catch
            'no records
        End Try
    End Sub

    Private Sub frmSales_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadTheForm()
    End Sub

#End Region

#Region " Variables "

    Friend strREName As String = ""
    Private intComboTransIndex As Integer = 999
    Private blnQuoteToSo As Boolean = False
    Private blnSoToInvoice As Boolean = False
    Private blnQuoteToInvoice As Boolean = False
    Private blnFixDocNumber As Boolean = False
    Private blnAdjusting As Boolean = False
    Private blnAdjustingInv As Boolean = False
    Private blnAdminAdjustmentOnly As Boolean = True
    Private blnAdminCNOnly As Boolean = True
    ''' <summary>
    ''' While false, closing checks the grid for entered parts.
    ''' </summary>
    Private blnPosted As Boolean = False
    Private blnTaxCodeChanged As Boolean = False
    Private strAutoInv As String = ""
    Private strAutoSO As String = ""
    Private strAutoQu As String = ""
    Private intReqDays As Integer = 0
    Private blnAutoSMSQuote As Boolean = False
    Private blnAutoSMSSO As Boolean = False
    Private blnAutoSMSInv As Boolean = False
    Private strAutoSMSQuote As String = ""
    Private strAutoSMSSO As String = ""
    Private strAutoSMSInv As String = ""
    Private blnReceiptsEnabled As Boolean = False
    Private blnLockToSessionDate As Boolean = False
    Private blnAutoCenters As Boolean = False
    Private blnCenterCalledByAuto As Boolean = False
    Friend blnSupressPrintEmailMessages As Boolean = False
    Private blnGridEntered As Boolean = False
    Private blnGridInvExists As Boolean = False
    Private blnCreditBtnSelected As Boolean = False
    Private strOrigDocNumber As String = ""
    Friend blnSalesCycleBilling As Boolean = False

#End Region

End Class
