''' <summary>
''' Lets the user choose one entry from lvwPrices in a modal dialog whose outcome the caller reads
''' from DialogResult. OK is enabled only while at least one item is selected. Activating an item
''' presses OK through PerformClick, so activation and the button share one exit path.
''' </summary>
Public Class frmSalesPrice

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwPrices_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPrices.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwPrices_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPrices.SelectedIndexChanged
        If lvwPrices.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

End Class
