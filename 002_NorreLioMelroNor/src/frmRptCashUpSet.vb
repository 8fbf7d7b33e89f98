''' <summary>
''' A dialog that collects cash-up report options: four payment-type checkboxes, a start/finish date
''' range and a date option. On load, if no payment type is ticked, it ticks all four, sets both
''' dates to today and selects the entry-date option; otherwise the existing settings are kept.
''' Every checkbox change calls GoodToGo, which enables OK only while at least one type is ticked.
''' OK closes with DialogResult.OK only when the start date is not after the finish date.
''' </summary>
Public Class frmRptCashUpSet

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Me.chkCash.Checked = False And Me.chkCreditCard.Checked = False And Me.chkCheque.Checked = False And Me.chkEFT.Checked = False Then
            ' Ticking these raises CheckedChanged, so GoodToGo runs and OK ends up enabled.
            Me.chkCash.Checked = True
            Me.chkCreditCard.Checked = True
            Me.chkCheque.Checked = True
            Me.chkEFT.Checked = True
            Me.dtpStart.Value = Date.Today
            Me.dtpFinish.Value = Date.Today
            Me.optEntDate.Checked = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal values pass; a later start shows the warning and leaves the dialog open with no
        ' result set.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The handler names don't match the boxes they handle; each simply re-evaluates OK.
    ''' </summary>
    Private Sub chkInvoices_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCash.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkReceipts_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCheque.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkPurchases_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkEFT.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkPayments_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkCreditCard.CheckedChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The nested checks amount to "OK enabled if any box is ticked", e.g. only Cheque ticked still
    ''' enables it.
    ''' </summary>
    Private Sub GoodToGo()
        If Me.chkCash.Checked = False Then
            If Me.chkCreditCard.Checked = False Then
                If Me.chkEFT.Checked = False Then
                    If Me.chkCheque.Checked = False Then
                        Me.OK_Button.Enabled = False
                    Else
                        Me.OK_Button.Enabled = True
                    End If
                Else
                    Me.OK_Button.Enabled = True
                End If
            Else
                Me.OK_Button.Enabled = True
            End If
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub
End Class
