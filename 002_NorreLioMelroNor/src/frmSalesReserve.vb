''' <summary>
''' Reports to its caller whether a reservation was made: on every close, a disabled cmdReserve
''' gives DialogResult OK and an enabled one gives Cancel, so Cancel_Button and the window's close
''' box both follow this rule.
''' </summary>
Public Class frmSalesReserve

    Public lngNextInvoiceNumber As Long
    Public lngNextCNNumber As Long


    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.Close()
    End Sub

    Private Sub frmSalesReserve_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.cmdReserve.Enabled = False Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub
End Class
