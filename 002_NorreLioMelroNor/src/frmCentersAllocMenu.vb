''' <summary>
''' Dialog that asks whether to allocate centers manually or from a template chosen in a combo box.
''' Each option or selection change calls GoodToGo, which enables OK only when the choice is
''' complete. OK and Cancel set the matching DialogResult and close the form.
''' </summary>
Public Class frmCentersAllocMenu

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optTemplate_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optTemplate.CheckedChanged
        GoodToGo()
        ' The combo box can only be used while the template option is checked.
        cboTemplate.Enabled = optTemplate.Checked
    End Sub

    Private Sub optManually_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optManually.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub cboTemplate_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboTemplate.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' If neither option is checked, the OK button keeps its current enabled state.
    ''' </summary>
    Private Sub GoodToGo()
        If optManually.Checked Then
            OK_Button.Enabled = True
            Exit Sub
        End If
        If optTemplate.Checked Then
            ' A SelectedIndex of -1 means no template is picked, so OK stays disabled.
            If cboTemplate.SelectedIndex < 0 Then
                OK_Button.Enabled = False
                Exit Sub
            Else
                OK_Button.Enabled = True
                Exit Sub
            End If
        End If
    End Sub
End Class
