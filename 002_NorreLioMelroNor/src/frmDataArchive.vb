''' <summary>
''' A modal dialog that hands OK or Cancel back to its caller. Each change to the customers, vendors
''' or inventory checkbox reruns GoodToGo, so after any change OK is enabled exactly when at least
''' one of the three is checked.
''' </summary>
Public Class frmDataArchive

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A caller using ShowDialog reads this value to see which button closed the form.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkCustomers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomers.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkVendors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVendors.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkInventory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInventory.CheckedChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The ElseIf chain only needs one checked box to enable OK; the order of tests does not change
    ''' the outcome.
    ''' </summary>
    Private Sub GoodToGo()

        If chkCustomers.Checked Then
            OK_Button.Enabled = True
        ElseIf chkInventory.Checked Then
            OK_Button.Enabled = True
        ElseIf chkVendors.Checked Then
            OK_Button.Enabled = True
        Else
            ' Reached only when all three boxes are unchecked, for example after clearing the last
            ' checked one.
            OK_Button.Enabled = False
        End If

    End Sub


End Class
