''' <summary>
''' Modal dialog that reports OK or Cancel to its caller through DialogResult, and lets OK be
''' pressed only while the list view has a selected item.
''' </summary>
Public Class frmSMSOutlook

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before Close lets the code that called ShowDialog read OK.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwOutlook_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwOutlook.SelectedIndexChanged
        ' Clearing the selection disables OK again.
        If lvwOutlook.SelectedItems.Count > 0 Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If
    End Sub

End Class
