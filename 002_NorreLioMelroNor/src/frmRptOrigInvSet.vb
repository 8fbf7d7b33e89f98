Imports NorreLio.Obberen.Common.Settings

Public Class frmRptOrigInvSet

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults apply only when neither date option is checked, so choices already set before
        ' Load are kept; otherwise entry date is picked and the range runs from the current year's
        ' start to the session date.
        If Me.optDocDate.Checked = False And Me.optEntDate.Checked = False Then
            Me.optEntDate.Checked = True
            Me.dtpStart.Value = mSysVariables.dteCurrentYearBegan
            Me.dtpFinish.Value = mSysVariables.dteSessionDate
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal dates pass, so a one-day range is allowed; only a later start is rejected, and the
        ' dialog stays open.
        If Me.dtpStart.Value > Me.dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' The OK result tells the caller that the dates and option are valid to read.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


End Class
