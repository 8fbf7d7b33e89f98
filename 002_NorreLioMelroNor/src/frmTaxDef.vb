''' <summary>
''' Dialog for defining a tax from a name plus a purchase account and a sales account, each chosen
''' through an account picker opened for VAT accounts. Every pick and every edit of the name re-runs
''' GoodToGo, which enables OK only when all three fields hold text. OK and Cancel set the matching
''' DialogResult and close the form.
''' </summary>
Public Class frmTaxDef


    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdFindPurch_Click(sender As Object, e As EventArgs) Handles cmdFindPurch.Click
        Dim frmDiagAcct As New frmAccountPicker(frmAccountPicker.AcctToFind.VAT, False, "")
        If frmDiagAcct.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' The picked account number is converted to text and fills the purchase-side fields;
            ' nothing is written if the picker is cancelled.
            txtAcctNumber.Text = frmDiagAcct.intPickedAccount
            txtAcctDesc.Text = frmDiagAcct.strPickedAccountDesc
            GoodToGo()
        End If
    End Sub

    Private Sub cmdFindSales_Click(sender As Object, e As EventArgs) Handles cmdFindSales.Click
        Dim frmDiagAcct As New frmAccountPicker(frmAccountPicker.AcctToFind.VAT, False, "")
        If frmDiagAcct.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' Same as the purchase picker, but fills the sales-side fields.
            txtAcctNumberSales.Text = frmDiagAcct.intPickedAccount
            txtAcctDescSales.Text = frmDiagAcct.strPickedAccountDesc
            GoodToGo()
        End If
    End Sub

    Private Sub txtTaxName_TextChanged(sender As Object, e As EventArgs) Handles txtTaxName.TextChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The account number boxes are only filled by the pickers, so checking here after each pick
    ''' and name edit keeps the OK button state current.
    ''' </summary>
    Private Sub GoodToGo()
        If Len(txtAcctNumber.Text) > 0 Then
            If Len(txtAcctNumberSales.Text) > 0 Then
                If Len(txtTaxName.Text) > 0 Then
                    OK_Button.Enabled = True
                    Exit Sub
                End If
            End If
        End If
        ' Reached when any of the three fields is empty, for example after the tax name is
        ' cleared.
        OK_Button.Enabled = False
    End Sub
End Class
