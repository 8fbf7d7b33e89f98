''' <summary>
''' Modal picker dialog: the user chooses an entry in lvwTaxCode and confirms with OK or Cancel.
''' Each button sets DialogResult and closes the form. Activating an item goes through OK_Button's
''' click handler, so it returns OK the same way a button press does.
''' </summary>
Public Class frmTaxCodePicker

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwTaxCode_ItemActivate(sender As Object, e As EventArgs) Handles lvwTaxCode.ItemActivate
        OK_Button.PerformClick
    End Sub

    Private Sub lvwTaxCode_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwTaxCode.SelectedIndexChanged
        ' Keeps OK disabled while no item is selected, so OK is only offered with a selection.
        If lvwTaxCode.SelectedItems.Count = 0 Then
            OK_Button.enabled = false
            exit sub
        end if 
        OK_Button.enabled = true
    End Sub
End Class
