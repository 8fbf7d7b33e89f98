''' <summary>
''' Dialog that closes with OK or Cancel as its result, and highlights the opening balance text when
''' that field gains focus.
''' </summary>
Public Class frmAccountLYOB

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub nudOpenBalance_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudOpenBalance.Enter
        ' Selecting from position 0 with a long length highlights the whole value, so typing
        ' replaces it.
        nudOpenBalance.Select(0, 1000)
    End Sub
End Class
