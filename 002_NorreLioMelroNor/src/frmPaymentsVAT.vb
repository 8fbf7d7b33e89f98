''' <summary>
''' Pays tax to the tax authority: the bank transfer form with a tax account as the To side, so
''' the payment credits the bank and debits (clears) the tax account, classed as a direct payment.
''' </summary>
Public Class frmPaymentsVAT

    Public Sub New()
        InitializeComponent()
        enuToFind = frmAccountPicker.AcctToFind.VAT
        enuEntryType = clGLEntry.JournalEntryType.aecjet_DirectPayments
        enuBankType = clGLEntry.BankReconTransTransactionTypes.Payments
    End Sub

    ''' <summary>
    ''' Proposes the tax account's balance at the payment date, which is what is owed.
    ''' </summary>
    Protected Overrides Sub ToAccountPicked()
        Dim decOwed As Decimal = (New clAcctBal).FindBalance(CInt(txtAcctTo.Text), dtpDate.Value)
        If decOwed > 0 And decOwed <= nudAmount.Maximum Then nudAmount.Value = decOwed
    End Sub

End Class
