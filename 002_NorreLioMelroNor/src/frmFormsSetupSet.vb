''' <summary>
''' Asks frmFormsSetup whether to edit the global set of form templates (all workstations) or the
''' local set of this workstation; the caller reads optGlobal.
''' </summary>
Public Class frmFormsSetupSet

    Private Sub frmFormsSetupSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        optLocal.Text = "Local (this workstation only: " & Environment.MachineName & ")"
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
