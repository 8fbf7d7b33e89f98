''' <summary>
''' Dialog for entering item text, a description and an inactive flag; every edit re-runs GoodToGo
''' so OK is enabled only while the item text is non-empty, and each button sets DialogResult before
''' closing.
''' </summary>
Public Class frmInvCat


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A caller using ShowDialog reads this result to tell OK from Cancel.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtItem_TextChanged(sender As Object, e As EventArgs) Handles txtItem.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtDesc_TextChanged(sender As Object, e As EventArgs) Handles txtDesc.TextChanged
        GoodToGo()
    End Sub

    Private Sub chkInactive_CheckedChanged(sender As Object, e As EventArgs) Handles chkInactive.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' Len returns 0 for Nothing as well as for an empty string.
        If Len(txtItem.Text) > 0 Then
            OK_Button.Enabled = True
        Else : OK_Button.Enabled = False
        End If
    End Sub

    Private Sub txtItem_KeyDown(sender As Object, e As KeyEventArgs) Handles txtItem.KeyDown
        If e.KeyCode = Keys.Space Then
            ' Setting both flags stops the typed space from reaching txtItem, so spaces cannot be
            ' keyed into the item text.
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
            Exit Sub
        End If
    End Sub
End Class
