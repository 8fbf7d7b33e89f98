''' <summary>
''' A dialog for setting up a report that lets the user pick any mix of invoices, payments, receipts
''' and purchases and a start and finish date. The choice is returned only through DialogResult, OK
''' or Cancel, and the selections stay on the form's controls. Each check box change runs GoodToGo,
''' so OK stays disabled while all four boxes are clear. OK also refuses a start date later than the
''' finish date.
''' </summary>
Public Class frmRptDocTransSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Defaults are applied only when all four boxes are clear; if any box is already checked
        ' on load, the existing selections and dates are left unchanged.
        If chkInvoices.Checked = False And chkPayments.Checked = False And chkReceipts.Checked = False And chkPurchases.Checked = False Then
            chkInvoices.Checked = True
            chkPayments.Checked = True
            chkReceipts.Checked = True
            chkPurchases.Checked = True
            dtpStart.Value = Date.Today
            dtpFinish.Value = Date.Today
            optEntDate.Checked = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' A start of today with a finish of yesterday shows the warning and returns without
        ' setting DialogResult, so the dialog stays open; equal values pass.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInvoices_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInvoices.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkReceipts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkReceipts.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkPurchases_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPurchases.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkPayments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPayments.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' Setting the boxes checked in Load also fires this, which enables OK.
        If chkInvoices.Checked = False And chkPayments.Checked = False And chkPurchases.Checked = False And chkReceipts.Checked = False Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

End Class
