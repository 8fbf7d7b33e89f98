''' <summary>
''' On button click, asks a new SMS gateway object for its credit balance and shows the result in
''' the label, reporting any error in a dialog.
''' </summary>
Public Class frmSMSCreditsCheck

    Private Sub cmdCheckNow_Click(sender As System.Object, e As System.EventArgs) Handles cmdCheckNow.Click
        Try
            Cursor.Current = Cursors.WaitCursor

            Dim _SMSGateway As New clSMSGateway
            lblCredits.Text = _SMSGateway.uCheckCredits()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
