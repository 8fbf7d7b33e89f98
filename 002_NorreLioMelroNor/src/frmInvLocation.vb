''' <summary>
''' Name, description and type of one inventory location. frmInvLocations fills it for an edit and
''' saves what is left in the controls after OK.
''' </summary>
Public Class frmInvLocation

    ''' <summary>A location needs a name; tblInvLoc.strLocName is its key.</summary>
    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItem.TextChanged
        OK_Button.Enabled = Len(Trim(txtItem.Text)) > 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        txtItem.Text = Trim(txtItem.Text)
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
