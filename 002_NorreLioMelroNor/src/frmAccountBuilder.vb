''' <summary>
''' Builds a new account number for frmAccount: the category fixes the leading digit (1 asset to
''' 5 expense, as the account type checks read it) and the user types the rest into mskAccount;
''' cboAcctType's index is the account type frmAccount selects.
''' </summary>
Public Class frmAccountBuilder

    Private Sub frmAccountBuilder_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboAcctType.SelectedIndex = 0
        cboCategory.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' A new category replaces only the leading digit, so digits already typed are kept.
    ''' </summary>
    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        Dim strDigits As String = mskAccount.Text.Replace("-", "").Replace(" ", "")
        strDigits = CStr(cboCategory.SelectedIndex + 1) & If(strDigits.Length > 1, strDigits.Substring(1), "")
        mskAccount.Text = strDigits
        GoodToGo()
    End Sub

    Private Sub mskAccount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskAccount.TextChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK only for a complete eight-digit number whose leading digit matches the category.
    ''' </summary>
    Private Sub GoodToGo()
        OK_Button.Enabled = mskAccount.MaskCompleted AndAlso mskAccount.Text.StartsWith(CStr(cboCategory.SelectedIndex + 1))
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
