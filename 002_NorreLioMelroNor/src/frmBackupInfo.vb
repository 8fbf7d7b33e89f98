''' <summary>
''' Shows what a backup file holds (filled by the caller from clDBOpts.RestoreHeaderListOnly)
''' before it is restored; Restore returns OK.
''' </summary>
Public Class frmBackupInfo

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
