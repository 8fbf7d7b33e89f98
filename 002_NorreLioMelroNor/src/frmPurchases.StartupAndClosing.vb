Imports NorreLio.Obberen.Common.Settings

Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

    ' ***************************************************************
    ' Private Variables used in this form
    Private strExpenseItem As String = ""
    Private strREName As String = ""
    Private intComboTransIndex As Integer = 999

    Private blnDontCalcTotals As Boolean = False
    ''' <summary>
    ''' When a Requisition is being converted, this flag is also True.
    ''' </summary>
    Private blnConvertingPO As Boolean = False    'Flag to indicate that we are in the process of converting a Purchase Order to A/P Invoice
    Private strConvertingDocNumber As String = ""    ' String to hold Transaction Id when converting
    Private blnConvertingRQ As Boolean = False    'Flag to indicate that we are in the process of Requisition to Purchase Order
    '   (NOTE: If this is True, so is Converting PO)

    Private blnAdjustingPO As Boolean = False   ' Flag set to indicate that we are adjusting an existing record
    Private blnAdjustingRQ As Boolean = False   ' Flag set to indicate that we are adjusting an existing record

    Private blnPosted As Boolean = False    ' Flag set when the record has been posted
    Private blnTaxCodeChanged As Boolean = False    ' Flag set when Tax Codes are changed by the user
    Private blnAdjustingInv As Boolean = False  ' Flag set indicating a reversing JE is being created

    Private strAutoPI As String = ""        ' Used to hold the AutoNumber for the Invoice
    Private strAutoPO As String = ""        ' Used to hold the AutoNumber of Purchase Order
    Private strAutoRQ As String = ""         ' Used to hold the AutoNumber of Requisition
    Private intReqDays As Integer = 0       ' Used to hold the number of days to require before In Service Date

    Private blnPaymentsEnabled As Boolean = False   ' Flag set to enable Payment Processing and release Timer object
    Private blnAutoCenters As Boolean = False       ' Flag set to enable automatic center processing (no dialog)
    Private blnCenterCalledByAuto As Boolean = False  ' Flag set anytime from an Automatic Center procedure
    Friend blnSupressPrintEmailMessages As Boolean = False

    ' Private Flags for security classes
    Private blnGridEntered As Boolean = False   ' Indicates whether User is in the Grid 
    Private blnGridInvExists As Boolean = False     ' Indicates that a grid entry has an Inventory_ID present

    Private oEnc As New clEncryption

    Friend Sub New(ByVal PurchaseForm As PurchaseType)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.TransactionType = PurchaseForm


    End Sub

    Private Sub frmPurchases_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim intRtnValue As Integer

        'If user clicks on the X in the upper corner, ask if they really want to close
        'the form.   The user may be only sorting, but may not realize they haven't said Cancel.

        If blnPosted = False Then       'Only do this if record hasn't been saved
            ' Row 0 is skipped, and column 1 is the only one checked. Any non-empty cell there
            ' counts as an unsaved entry. If the grid has only row 0, the loop never runs and the
            ' form closes without asking.
            For intIndex As Integer = 1 To (flxPurchases.Rows.Count - 1)
                If Len(CStr(flxPurchases.Item(intIndex, 1))) > 0 Then
                    ' Button2 makes Cancel the default, so pressing Enter keeps the form open
                    ' rather than discarding the entry.
                    intRtnValue = Windows.Forms.MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                    If intRtnValue = DialogResult.Cancel Then
                        ' Cancelling the close also skips saving the payment method below, so the
                        ' stored choice stays as it was.
                        e.Cancel = True
                        Exit Sub
                    Else
                        ' The user is asked at most once, however many rows hold entries.
                        Exit For
                    End If
                End If
            Next
        End If

        'Save the Pay via information
        mSysVariables.PL_UserSettings.PurchPayVia = Me.cboPayment.Text

    End Sub

    Private Sub frmPurchases_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' All setup happens on Load, after the constructor has stored the transaction type.
        Call LoadTheForm()

    End Sub
End Class
