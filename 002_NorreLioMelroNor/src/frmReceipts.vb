' Part of the receipts entry form. It keeps a posted flag and, once a receipt is recorded,
' switches the form into a read-only state that leaves only reversal available. It also keeps the
' Record menu item's enabled state tied to the Record button.
Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True by LockDownAfterRecord; nothing shown here clears it.
    ''' </summary>
    Private blnPosted As Boolean
    Friend WithEvents cmdAutoAll As System.Windows.Forms.Button
    Friend WithEvents cmdAuto As System.Windows.Forms.Button
    Friend WithEvents nudDeposit As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudReceiptUnmatched As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblUnmatched As System.Windows.Forms.Label
    Friend WithEvents nudDiscAmt As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudReceiptAmt As System.Windows.Forms.NumericUpDown
    Friend WithEvents lblDiscAmt As System.Windows.Forms.Label
    Friend WithEvents lblRecAmount As System.Windows.Forms.Label
    Friend WithEvents txtComment As System.Windows.Forms.TextBox


    ''' <summary>
    ''' Freezes the form after recording: header inputs and the grid stop accepting edits, and the
    ''' amount and auto controls are hidden. Disabling btnRecord and enabling btnReverse leaves
    ''' reversal as the only action.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        blnPosted = True
        cmdCustLookup.Enabled = False
        cmdFind1.Enabled = False
        dtpDocDate.Enabled = False
        cboPaidBy.Enabled = False
        txtComment.ReadOnly = True
        flxReceipts.AllowEditing = False
        lblUnmatched.Visible = False
        lblRecAmount.Visible = False
        lblDiscAmt.Visible = False
        nudReceiptUnmatched.Visible = False
        nudReceiptAmt.Visible = False
        nudDiscAmt.Visible = False
        cmdAuto.Visible = False
        cmdAutoAll.Visible = False
        btnReverse.Enabled = True
        btnRecord.Enabled = False
        nudDiscAmt.ReadOnly = True
        ' A read-only NumericUpDown still lets its spin buttons change the value, so a zero
        ' increment makes those buttons do nothing.
        nudDiscAmt.Increment = 0
        nudReceiptAmt.ReadOnly = True
        nudReceiptAmt.Increment = 0
        nudDeposit.ReadOnly = True
        nudDeposit.Increment = 0

    End Sub

    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.EnabledChanged
        ' Mirroring here means any change to btnRecord.Enabled also updates the menu item,
        ' including the change LockDownAfterRecord makes.
        mnuFileRecord.Enabled = btnRecord.Enabled
    End Sub
End Class
