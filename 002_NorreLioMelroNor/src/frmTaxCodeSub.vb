''' <summary>
''' Dialog for editing a tax code's settings: the tax, a status, a rate and the included and
''' refundable flags. OK and Cancel each set DialogResult and close the form. Every input change
''' ends in GoodToGo, which decides whether OK is enabled.
''' </summary>
Public Class frmTaxCodeSub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cboStatus_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboStatus.SelectedIndexChanged
        Dim iVar As Integer

        iVar = cboStatus.SelectedIndex

        ' Only status index 0 keeps the rate and flags editable. Any other index, including -1
        ' with no status chosen, zeroes the rate and unchecks both flags before disabling them, so
        ' no stale values remain.
        Select Case iVar
            Case 0 'taxable
                nudRate.Enabled = True
                chkIncluded.Enabled = True
                chkRefundable.Enabled = True
            Case Else
                nudRate.Value = 0
                nudRate.Enabled = False
                chkIncluded.Checked = False
                chkIncluded.Enabled = False
                chkRefundable.Checked = False
                chkRefundable.Enabled = False
        End Select
        ' Called explicitly because in the taxable case no control value changes, so no other
        ' handler re-runs the check.
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' Only the tax selection matters here: status, rate and flags never block OK.
        If cboTax.SelectedIndex < 0 then
            OK_Button.Enabled = False
            exit sub
        End If
        OK_Button.enabled = True
    End Sub
    
    Private Sub cboTax_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboTax.SelectedIndexChanged
        GoodToGo
    End Sub

    Private Sub nudRate_ValueChanged(sender As Object, e As EventArgs) Handles nudRate.ValueChanged
        GoodToGo
    End Sub

    Private Sub chkIncluded_CheckedChanged(sender As Object, e As EventArgs) Handles chkIncluded.CheckedChanged
        GoodToGo
    End Sub

    Private Sub chkRefundable_CheckedChanged(sender As Object, e As EventArgs) Handles chkRefundable.CheckedChanged
        GoodToGo
    End Sub
End Class
