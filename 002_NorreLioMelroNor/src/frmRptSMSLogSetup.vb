''' <summary>
''' Options of the SMS log: the message date range that frmRptSMSLog reads from dtpStart and
''' dtpFinish, and optHide to leave replies out. The caller keeps the accepted dialog for Redo.
''' </summary>
Public Class frmRptSMSLogSetup

    ''' <summary>Set once the first showing has put in the default range.</summary>
    Private blnDefaulted As Boolean

    Private Sub frmRptSMSLogSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Only a first showing starts on this month; a reused dialog keeps its dates.
        If Not blnDefaulted Then
            blnDefaulted = True
            dtpStart.Value = New Date(Date.Today.Year, Date.Today.Month, 1)
            dtpFinish.Value = Date.Today
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The report compares whole dates, so a single-day range is allowed.
        If dtpStart.Value.Date > dtpFinish.Value.Date Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

End Class
