''' <summary>
''' Dialog listing tax definitions in lvwTaxDef, where OK is enabled only while an item is selected.
''' Activating an item acts as pressing OK, and OK and Cancel set the matching DialogResult and
''' close the form.
''' </summary>
Public Class frmTaxDefPicker

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As Object, e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwTaxDef_ItemActivate(sender As Object, e As EventArgs) Handles lvwTaxDef.ItemActivate
        ' PerformClick does nothing while OK is disabled, so activation only closes the dialog
        ' when an item is selected.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwTaxDef_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwTaxDef.SelectedIndexChanged
        If lvwTaxDef.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
End Class
