''' <summary>
''' Opens a modal part picker limited to BOMItemsOnly; on OK it copies the chosen part number and
''' description and enables OK_Button.
''' </summary>
Public Class frmInvAssemblyBOM

    Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click
        Dim frmP As New frmInvPicker(frmInvPicker.InvTypeFind.BOMItemsOnly, "", "")
        If frmP.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            txtPartNumber.Text = frmP.strPickedPart
            txtDesc.Text = frmP.strPickedPartDesc
            OK_Button.Enabled = True
        End If
        frmP.Dispose()
    End Sub
End Class
