''' <summary>
''' Keeps the OK button enabled only while the source and comment boxes both hold text and the prior
''' amount is nonzero; each of the three input change handlers re-runs that check.
''' </summary>
Public Class frmBankReconAddPrior

    Private Sub txtSource_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSource.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged
        GoodToGo()
    End Sub

    Private Sub nudPriorAmt_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPriorAmt.Enter
        ' Selecting from the start with a length far past the digits highlights the whole value,
        ' so typing replaces it.
        Me.nudPriorAmt.Select(0, 1000)
    End Sub

    Private Sub nudClose_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPriorAmt.ValueChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        If Len(Me.txtSource.Text) > 0 Then
            If Len(Me.txtComment.Text) > 0 Then
                ' A negative amount also passes; only exactly zero keeps OK disabled.
                If Me.nudPriorAmt.Value <> 0 Then
                    Me.OK_Button.Enabled = True
                Else
                    Me.OK_Button.Enabled = False
                End If

            Else
                Me.OK_Button.Enabled = False
            End If
        Else
            Me.OK_Button.Enabled = False
        End If
    End Sub

End Class
