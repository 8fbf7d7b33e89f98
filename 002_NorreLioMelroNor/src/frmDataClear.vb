''' <summary>
''' Gathers which kinds of records the user wants cleared and reports OK or Cancel through
''' DialogResult. The choices are made with fourteen check boxes and a checked list of history rows.
''' The CheckedChanged handler of each box and the list's ItemChecked handler all call GoodToGo,
''' which recomputes whether OK may be pressed after every change. The form itself clears nothing;
''' it only holds the choices in its controls until it closes.
''' </summary>
Public Class frmDataClear

    ''' <summary>
    ''' Sets the OK result before closing, so the opener can tell an accepted selection from a
    ''' dismissed one.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel leaves the boxes as they are but reports Cancel, so any checked boxes at that moment
    ''' do not mean the selection was accepted.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' This handler and each check box handler like it keep no state; they only re-evaluate whether
    ''' OK can be pressed.
    ''' </summary>
    Private Sub chkCustWithoutSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustWithoutSales.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkPaidInvandReceipts_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaidInvandReceipts.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkClearedQUSORO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClearedQUSORO.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkPaidInvandPayments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPaidInvandPayments.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkClearedPO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkClearedPO.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkBankRecon_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBankRecon.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkInventoryTracking_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInventoryTracking.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkVATDetail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVATDetail.CheckedChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Enables OK when at least one box or one history row is checked, and disables it otherwise,
    ''' so the dialog can't be accepted with nothing chosen. The tests stop at the first hit, so
    ''' their order only changes how soon the method exits, not its result.
    ''' </summary>
    Private Sub GoodToGo()
        If chkCustWithoutSales.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkPaidInvandReceipts.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkClearedQUSORO.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkPaidInvandPayments.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkClearedPO.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkBankRecon.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkInventoryTracking.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkVATDetail.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkItemsWithoutSales.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkDepositSlips.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkJEDocuments.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkInvAdj.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkInvAsm.Checked = True Then OK_Button.Enabled = True : Exit Sub
        If chkInvTrf.Checked = True Then OK_Button.Enabled = True : Exit Sub
        ' Any count above zero counts as a selection; for example, two checked history rows with
        ' all fourteen boxes cleared still enable OK.
        If lvwHistory.CheckedItems.Count > 0 Then OK_Button.Enabled = True : Exit Sub
        ' Reached only when all fourteen boxes and every history row are unchecked.
        OK_Button.Enabled = False
    End Sub

    ''' <summary>
    ''' Checks all fourteen boxes but leaves the history list untouched. Each box that actually
    ''' changes raises its CheckedChanged handler, so GoodToGo runs and OK becomes enabled without a
    ''' call here; boxes that were already checked raise no event.
    ''' </summary>
    Private Sub cmdCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheckAll.Click
        chkCustWithoutSales.Checked = True
        chkPaidInvandReceipts.Checked = True
        chkClearedQUSORO.Checked = True
        chkPaidInvandPayments.Checked = True
        chkClearedPO.Checked = True
        chkBankRecon.Checked = True
        chkInventoryTracking.Checked = True
        chkVATDetail.Checked = True
        chkItemsWithoutSales.Checked = True
        chkDepositSlips.Checked = True
        chkJEDocuments.Checked = True
        chkInvAdj.Checked = True
        chkInvAsm.Checked = True
        chkInvTrf.Checked = True
    End Sub

    ''' <summary>
    ''' ItemChecked is raised after the row's state has changed, so CheckedItems already includes or
    ''' drops that row when GoodToGo counts it.
    ''' </summary>
    Private Sub lvwHistory_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwHistory.ItemChecked
        GoodToGo()
    End Sub

    Private Sub chkItemsWithoutSales_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkItemsWithoutSales.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkDepositSlips_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDepositSlips.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkJEDocuments_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkJEDocuments.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkInvAdj_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInvAdj.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkInvAsm_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInvAsm.CheckedChanged
        GoodToGo()
    End Sub

    Private Sub chkInvTrf_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInvTrf.CheckedChanged
        GoodToGo()
    End Sub
End Class
