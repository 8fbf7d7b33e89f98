''' <summary>
''' When the form loads, it turns on optReconciled if it is not already checked, so that option
''' starts out selected.
''' </summary>
Public Class frmRptBankRecon

    Private Sub frmRptBankRecon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If Me.optReconciled.Checked = False Then
            Me.optReconciled.Checked = True
        End If
    End Sub
End Class
