''' <summary>
''' Closes the dialog with an OK result when the OK button is clicked, so a caller using ShowDialog
''' can tell it was confirmed.
''' </summary>
Public Class frmPurchasesPrevAddCost

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
