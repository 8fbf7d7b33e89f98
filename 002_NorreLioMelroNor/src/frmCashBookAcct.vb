' Forces the form back to maximized on every resize, but only when blnOpenViaCashBook has been set
' to True.
Imports NorreLio.MelroNor.GlobalFunctions
Imports NorreLio.MelroNor.GlobalVariables
Imports NorreLio.MelroNor.UIUtils
Public Class frmCashBookAcct
    ''' <summary>
    ''' Defaults to False, so the form resizes freely unless other code in the assembly sets it
    ''' first.
    ''' </summary>
    Friend blnOpenViaCashBook As Boolean = False
    Private Sub frmCashBookAcct_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Because this runs on each Resize, attempts to restore or minimize the window are
        ' immediately undone.
        If blnOpenViaCashBook = True Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

End Class
