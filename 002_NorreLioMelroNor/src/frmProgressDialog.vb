''' <summary>
''' Titles the dialog with the application's product name when it loads.
''' </summary>
Public Class frmProgressDialog

    Private Sub frmProgressDialog_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = Application.ProductName
    End Sub

End Class
