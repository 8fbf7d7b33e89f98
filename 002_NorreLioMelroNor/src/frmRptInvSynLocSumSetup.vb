' Setup dialog for an inventory location summary report that lets the user choose between current
' figures and figures as at a chosen date. The date picker is enabled only while the as-at option
' is selected, and OK or Cancel set the dialog result for the calling code to read.
Imports NorreLio.Obberen.Common

Public Class frmRptInvSynLocSumSetup


    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults apply only when neither option is already checked, so a reused form keeps its
        ' earlier choice; MinDate is set first, so the session date must not fall before the
        ' last-year start date or setting Value throws.
        If optCurrent.Checked = False And optAsAt.Checked = False Then
            optCurrent.Checked = True
            dtpAsAt.MinDate = Settings.mSysVariables.dteLYStarted
            dtpAsAt.Value = Settings.mSysVariables.dteSessionDate
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optAsAt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsAt.CheckedChanged
        ' Both option handlers use the as-at state, so the picker follows whichever option ends up
        ' selected.
        dtpAsAt.Enabled = optAsAt.Checked
    End Sub

    Private Sub optCurrent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrent.CheckedChanged
        dtpAsAt.Enabled = optAsAt.Checked
    End Sub
End Class
