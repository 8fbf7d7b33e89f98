' Setup dialog for an aged report: the user picks either the current date or an as-at date, and
' three period values that must strictly increase. OK validates the periods and closes with
' DialogResult.OK; Cancel closes with DialogResult.Cancel.
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptInvAgedSetup

	Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
		' Defaults apply only when neither option is already checked, so choices set before the
		' form is shown are kept.
		If Not optCurrent.Checked And Not optAsAt.Checked Then
			dtpAsAt.Value = mSysVariables.dteSessionDate
			optCurrent.Checked = True
		End If
	End Sub

	Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
		Try
			' Example: 30, 60, 90 passes, while 60, 60, 90 fails here.
			If nudP1.Value >= nudP2.Value Then
				Throw New Settings.InvalidUserOperationException("Period 1 cannot be greater than or equal to Period 2.")
			End If
			If nudP2.Value >= nudP3.Value Then
				Throw New Settings.InvalidUserOperationException("Period 2 cannot be greater than or equal to Period 3.")
			End If
		Catch ex As Exception
			' Exit Sub keeps the dialog open without setting DialogResult, so the user can correct
			' the periods.
			ErrorDialog.Show(ex, Me)
			Exit Sub
		End Try
		Me.DialogResult = System.Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
		Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
		Me.Close()
	End Sub

	Private Sub optAsAt_CheckedChanged(sender As Object, e As System.EventArgs) Handles optAsAt.CheckedChanged
		dtpAsAt.Enabled = optAsAt.Checked
	End Sub

	Private Sub optCurrent_CheckedChanged(sender As Object, e As System.EventArgs) Handles optCurrent.CheckedChanged
		' Both handlers read optAsAt, so the date picker is enabled only while the as-at option is
		' chosen.
		dtpAsAt.Enabled = optAsAt.Checked
	End Sub

	Private Sub nudP1_Enter(sender As Object, e As System.EventArgs) Handles nudP1.Enter
		' The oversized length selects all the text, so typing replaces the value.
		nudP1.Select(0, 1000)
	End Sub

	Private Sub nudP2_Enter(sender As Object, e As System.EventArgs) Handles nudP2.Enter
		nudP2.Select(0, 1000)
	End Sub

	Private Sub nudP3_Enter(sender As Object, e As System.EventArgs) Handles nudP3.Enter
		nudP3.Select(0, 1000)
	End Sub

End Class
