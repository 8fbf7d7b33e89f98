''' <summary>
''' Dialog that returns OK or Cancel through DialogResult and lets one check box copy its state into
''' column 5 of the grid's rows.
''' </summary>
Public Class frmBankReconAddPriorAcct

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAll.CheckedChanged
        Dim i As Integer

        ' Row 0 is skipped, so with four rows only rows 1 to 3 change, and with one row nothing
        ' does.
        For i = 1 To flxAddPrior.Rows.Count - 1
            flxAddPrior(i, 5) = chkAll.Checked
        Next
    End Sub

End Class
