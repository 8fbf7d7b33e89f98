''' <summary>
''' Enables the activate button only when both masked key fields are complete and the company name
''' exceeds three characters. Each of the three text-change handlers reruns that check, so the
''' button tracks every edit; a four-character name passes, three does not.
''' </summary>
Public Class frmSplashTel

    Private Sub mskActCode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskActCode.TextChanged
        GoodToGo()
    End Sub

    Private Sub mskInstallKey_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mskInstallKey.TextChanged
        GoodToGo()
    End Sub
    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCoName.TextChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()

        If mskInstallKey.MaskCompleted AndAlso Len(txtCoName.Text) > 3 AndAlso mskActCode.MaskCompleted Then
            cmdActivate.Enabled = True
        Else
            cmdActivate.Enabled = False
        End If
    End Sub
End Class
