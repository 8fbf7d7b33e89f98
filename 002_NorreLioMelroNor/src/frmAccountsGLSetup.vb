''' <summary>
''' Modal option dialog that returns OK unless the industry option is chosen with no list entry
''' selected; switching options enables the industry list only for that option and preselects its
''' first entry.
''' </summary>
Public Class frmAccountsGLSetup

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If optIndustry.Checked = True And lstIndustry.SelectedItems.Count = 0 Then Exit Sub

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub optHANDLER_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optIndustry.CheckedChanged, optGeneric.CheckedChanged, optManual.CheckedChanged
        If optIndustry.Checked = True Then
            lstIndustry.Enabled = True
            lblIndustry.Enabled = True
            ' Preselecting the first entry lets OK pass its check by default; this requires the
            ' list to hold at least one item.
            lstIndustry.SelectedIndex = 0
        Else
            lstIndustry.Enabled = False
            lblIndustry.Enabled = False
        End If
    End Sub
End Class
