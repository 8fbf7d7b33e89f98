''' <summary>
''' Enter starts the upgrade; Escape goes back.
''' </summary>
Public Class frmDataUpgrade


    ''' <summary>
    ''' Clicking uses oks
    ''' </summary>
    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        ' The designer sets no DialogResult on OK_Button, so only this line makes ShowDialog
        ' return OK.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Clicking cancel doesnt
    ''' </summary>
    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub


End Class
