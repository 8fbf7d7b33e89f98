Imports NorreLio.Obberen.Common.Settings

''' <summary>
''' Confirms the year end, which the Control Panel performs on OK and which cannot be undone;
''' chkEarlyTrans is read by the caller.
''' </summary>
Public Class frmYearEnd

    Private Sub frmYearEnd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        lblInfo.Text = "The fiscal year " & Format(mSysVariables.dteCurrentYearBegan, "d") & " to " & Format(mSysVariables.dteCurrentYearEnds, "d") & _
            " is closed and becomes last year: balances roll forward and current earnings move into retained earnings. A year end cannot be undone: make a backup first."
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
