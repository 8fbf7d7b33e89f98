' Handles the later stages of a cash book batch: reopening a recorded journal for adjustment,
' printing, previewing and viewing its journal report, saving the grids as a named reusable entry,
' and recalling one back into the form. A reusable entry is stored as one header row in
' tblJournalEntryDocCBRE and one row per grid line in tblJournalEntryDocCBREDT, tagged as receipt
' or payment. The handlers share form state: btnRecord.Enabled means unrecorded edits exist, and a
' non-zero lngJournalID means a recorded journal is loaded. Save and recall both use the shared
' connection cn and close it when they finish.
Imports NorreLio.Obberen.Common.Tax
Imports NorreLio.Obberen.Common.Settings

Partial Public Class frmCashBookBatch
    Inherits System.Windows.Forms.Form

    'Attributes-------------------------------------------------------------------------------

#Region "Procedures which handle the changing of buttons or menu items"

    'Adjusts a transaction which was recorded
    Private Sub btnAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditAdjust.Click, btnAdjust.Click
        ' Runs only on a recorded journal, which is read-only with Record disabled and has a
        ' journal ID; otherwise the click does nothing.
        If Not btnRecord.Enabled AndAlso lngJournalID <> 0 Then
            Try
                ' Throwing here sends a closed-period date through the same catch as any other
                ' failure, so the form is locked again and the message is shown.
                If dtpDate.Value < mSysVariables.dteEarliestAllowed Then
                    Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")
                Else
                    dtpDate.Enabled = True
                    ' The date already passed the earliest-allowed check, so the new MinDate does
                    ' not move it; both limits keep the re-entered date inside the open range.
                    dtpDate.MinDate = mSysVariables.dteEarliestAllowed
                    dtpDate.MaxDate = mSysVariables.dteMaximumAllowed
                    txtComment.ReadOnly = False
                    flxReceipts.AllowEditing = True
                    flxReceipts.AllowDelete = True
                    flxPayments.AllowEditing = True
                    flxPayments.AllowDelete = True

                    'added to ensure adding new rows has been set properly
                    '***********************************************
                    Call ValidateGridAddNewIfNeededReceipts()
                    ' Both grids must end up with a blank row for new entries now that editing is
                    ' switched back on.
                    Call ValidateGridAddNewIfNeededPayments()
                    '**********************************************

                    Call CalcTotal()
                    btnRecord.Enabled = True
                    btnCenters.Enabled = False
                    btnSave.Enabled = False
                    btnAdjust.Enabled = False
                    ' Clearing the journal ID ends the recorded state: a repeat Adjust click fails
                    ' the guard above, and Save exits at once until the entry is recorded again.
                    lngJournalID = 0
                    blnAdjustingEntry = True
                End If
            Catch exp As Exception
                ' Restores the read-only, recorded layout, so a failed adjustment leaves nothing
                ' half-unlocked.
                Call LockDownAfterRecord()

                mSystemVariables.ErrorDialog.Show(exp, Me)
            End Try
        End If
    End Sub

    'Prints working copy
    Private Sub mnuPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPrintMain.ButtonClick, bmnuPrint.Click
        ' An unrecorded document has no journal to print, so the user must agree to record it
        ' first; answering No cancels the print.
        If btnRecord.Enabled Then
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then btnRecord.PerformClick() Else Exit Sub
        End If
        Try
            ' Creating the report object is enough to produce the output; the local is not used
            ' afterwards. Printing passes True, True, while preview passes True, False.
            Dim rptJournal As clFormJEReport = New clFormJEReport(lngJournalID, dtpDate.Value, Me, txtDocNumber.Text, True, True)
        Catch exp As Exception
            mSystemVariables.ErrorDialog.Show(exp, Me)
        End Try
    End Sub

    'Previews working copy
    Private Sub mnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bmnuPreview.Click
        ' Same record-first rule as printing, so the preview reflects a recorded journal.
        If btnRecord.Enabled Then
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then btnRecord.PerformClick() Else Exit Sub
        End If
        Try
            Dim rptJournal As clFormJEReport = New clFormJEReport(lngJournalID, dtpDate.Value, Me, txtDocNumber.Text, True, False)
        Catch exp As Exception
            mSystemVariables.ErrorDialog.Show(exp, Me)
        End Try
    End Sub

    'Views transaction information
    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
        ' The journal view is refused while unrecorded changes exist; the exception is thrown and
        ' caught right away only to reuse the standard error dialog.
        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch exp As Exception
                mSystemVariables.ErrorDialog.Show(exp, Me)
            End Try
        Else
            Try
                ' Both flags are False here, unlike the print and preview calls.
                Dim rptJournal As clFormJEReport = New clFormJEReport(lngJournalID, dtpDate.Value, Me, txtDocNumber.Text, False, False)
            Catch exp As Exception
                mSystemVariables.ErrorDialog.Show(exp, Me)
            End Try
        End If
    End Sub

    'Changes the tooltip text based on the button in the toolstrip menu
    Private Sub btnSave_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.EnabledChanged
        ' Keeps the File menu's Save item in step with the toolbar button, so disabling one
        ' disables both.
        mnuFileSave.Enabled = btnSave.Enabled
    End Sub

#End Region

#Region "Procedures which handle the saving, recalling, recording, and form clearing"

    'Handles the saving of the transaction from btnSave
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileSave.Click, btnSave.Click
        'Conditions for saving the form
        If lngJournalID = 0 Then Exit Sub

        ' A reusable entry can be saved only from a recorded journal; the picker opens in save
        ' mode and its name box gives the entry's key.
        Dim frmREPicker As frmJournalEntryREPicker = New frmJournalEntryREPicker(True)
        frmREPicker.blnReceiptPaymentJournal = True     'This is a receipt and payment journal. Works in conjunction with optX permission in form
        If frmREPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' A non-zero name length counts as True, so an empty name skips the save even after
            ' OK.
            If Len(frmREPicker.txtName.Text) Then        'Conditions for OK to save on JE picker form basically

                Dim cmd As SqlClient.SqlCommand
                Dim trnSave As SqlClient.SqlTransaction = Nothing
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' The delete and every insert share one transaction, so replacing an existing
                    ' entry of the same name either completes fully or leaves the old one in
                    ' place.
                    trnSave = cn.BeginTransaction

                    'If there is a document ID with the same name, then drop old document to update it
                    cmd = New SqlClient.SqlCommand("DELETE FROM tblJournalEntryDocCBRE WHERE strREName = @SQstrREName", cn, trnSave)
                    cmd.Parameters.AddWithValue("@SQstrREName", frmREPicker.txtName.Text)
                    cmd.ExecuteNonQuery()

                    'Insert header information into the table
                    cmd = New SqlClient.SqlCommand("INSERT INTO tblJournalEntryDocCBRE VALUES (@SQstrREName,@SQintGLNumber,NULL,@SQstrDesc,@SQstrComment,@SQdecDebits,@SQdecCredits,@SQintUpdateBank)", cn, trnSave)
                    cmd.Parameters.AddWithValue("@SQstrREName", frmREPicker.txtName.Text)
                    cmd.Parameters.AddWithValue("@SQintGLNumber", txtAcct1.Text)
                    cmd.Parameters.AddWithValue("@SQstrDesc", txtDesc1.Text)
                    cmd.Parameters.AddWithValue("@SQstrComment", txtComment.Text)
                    cmd.Parameters.AddWithValue("@SQdecDebits", nudDebits.Value)
                    cmd.Parameters.AddWithValue("@SQdecCredits", nudCredits.Value)
                    ' The combo's index is stored, not its text, and recall restores it by index,
                    ' so reordering the combo's items would change what old entries mean.
                    cmd.Parameters.AddWithValue("@SQintUpdateBank", cboUpdateBank.SelectedIndex)
                    cmd.ExecuteNonQuery()

                    'Insert line information into the table
                    For lngRow As Integer = 1 To flxReceipts.Rows.Count - 1
                        ' The column order follows the table, not the grid: tax amount (grid
                        ' column 6) and total including tax (column 7) come before the tax code
                        ' (column 5).
                        cmd = New SqlClient.SqlCommand("INSERT INTO tblJournalEntryDocCBREDT VALUES (@SQstrREName,@SQintGLNumber,@SQstrDesc,@SQstrLineComment,@SQdecLineTotExc,@SQdecLineTaxAmt,@SQdecLineTotInc,@SQstrTaxCode,@SQimgTaxObj,@SQintType)", cn, trnSave)
                        cmd.Parameters.AddWithValue("@SQstrREName", frmREPicker.txtName.Text)
                        cmd.Parameters.AddWithValue("@SQintGLNumber", CInt(flxReceipts(lngRow, 1)))
                        cmd.Parameters.AddWithValue("@SQstrDesc", CStr(flxReceipts(lngRow, 2)))
                        Dim strLineComment As String = ""       'Fix for nulls
                        If Not flxReceipts(lngRow, 3) Is Nothing Then strLineComment = CStr(flxReceipts(lngRow, 3))
                        cmd.Parameters.AddWithValue("@SQstrLineComment", strLineComment)
                        ' CDec of an empty cell gives 0, so blank amounts are stored as zero.
                        ' Recall then leaves zero amounts blank again.
                        cmd.Parameters.AddWithValue("@SQdecLineTotExc", CDec(flxReceipts(lngRow, 4)))
                        cmd.Parameters.AddWithValue("@SQdecLineTaxAmt", CDec(flxReceipts(lngRow, 6)))
                        cmd.Parameters.AddWithValue("@SQdecLineTotInc", CDec(flxReceipts(lngRow, 7)))
                        cmd.Parameters.AddWithValue("@SQstrTaxCode", CStr(flxReceipts(lngRow, 5)))
                        ' The tax object is serialized only when the cell holds one and tax is set
                        ' up for receipts. Otherwise a typed Image null is sent so it matches the
                        ' binary column.
                        If Not flxReceipts(lngRow, 8) Is Nothing And Not oTaxCodesReceipts.TaxNotSetup Then
                            Dim oTxLine As clTaxLine = CType(flxReceipts(lngRow, 8), clTaxLine)
                            cmd.Parameters.AddWithValue("@SQimgTaxObj", TaxObjectSerialize(oTxLine))
                        Else
                            cmd.Parameters.AddWithValue("@SQimgTaxObj", DBNull.Value).SqlDbType = SqlDbType.Image
                        End If
                        cmd.Parameters.AddWithValue("@SQintType", ReceiptPaymentType.Receipt)
                        cmd.ExecuteNonQuery()
                    Next
                    ' Same mapping as the receipts loop, but it uses the payment tax setup and
                    ' tags rows as payments so recall can send them to the right grid.
                    For lngRow As Integer = 1 To flxPayments.Rows.Count - 1
                        cmd = New SqlClient.SqlCommand("INSERT INTO tblJournalEntryDocCBREDT VALUES (@SQstrREName,@SQintGLNumber,@SQstrDesc,@SQstrLineComment,@SQdecLineTotExc,@SQdecLineTaxAmt,@SQdecLineTotInc,@SQstrTaxCode,@SQimgTaxObj,@SQintType)", cn, trnSave)
                        cmd.Parameters.AddWithValue("@SQstrREName", frmREPicker.txtName.Text)
                        cmd.Parameters.AddWithValue("@SQintGLNumber", CInt(flxPayments(lngRow, 1)))
                        cmd.Parameters.AddWithValue("@SQstrDesc", CStr(flxPayments(lngRow, 2)))
                        Dim strLineComment As String = ""       'Fix for nulls
                        If Not flxPayments(lngRow, 3) Is Nothing Then strLineComment = CStr(flxPayments(lngRow, 3))
                        cmd.Parameters.AddWithValue("@SQstrLineComment", strLineComment)
                        cmd.Parameters.AddWithValue("@SQdecLineTotExc", CDec(flxPayments(lngRow, 4)))
                        cmd.Parameters.AddWithValue("@SQdecLineTaxAmt", CDec(flxPayments(lngRow, 6)))
                        cmd.Parameters.AddWithValue("@SQdecLineTotInc", CDec(flxPayments(lngRow, 7)))
                        cmd.Parameters.AddWithValue("@SQstrTaxCode", CStr(flxPayments(lngRow, 5)))
                        If Not flxPayments(lngRow, 8) Is Nothing And Not oTaxCodesPayments.TaxNotSetup Then
                            Dim oTxLine As clTaxLine = CType(flxPayments(lngRow, 8), clTaxLine)
                            cmd.Parameters.AddWithValue("@SQimgTaxObj", TaxObjectSerialize(oTxLine))
                        Else
                            cmd.Parameters.AddWithValue("@SQimgTaxObj", DBNull.Value).SqlDbType = SqlDbType.Image
                        End If
                        cmd.Parameters.AddWithValue("@SQintType", ReceiptPaymentType.Payment)
                        cmd.ExecuteNonQuery()
                    Next

                    ' Commit happens only after every line is written; any failure before this
                    ' goes to the rollback below.
                    trnSave.Commit()
                Catch exp As Exception
                    Try
                        ' An error during rollback is ignored so the dialog still shows the
                        ' original error.
                        If Not trnSave Is Nothing Then trnSave.Rollback()
                    Catch
                    End Try
                    mSystemVariables.ErrorDialog.Show(exp, Me)
                Finally
                    Try
                        ' ConnectionState.Closed is 0, so any non-zero state is treated as open
                        ' and closed here.
                        If cn.State Then cn.Close()
                    Catch exp As Exception
                    End Try
                End Try
            End If
        End If
    End Sub

    'Handles the recalling of a transaction from btnRecall
    Private Sub btnRecall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRecall.Click, btnRecall.Click
        ' The form is cleared before the picker opens; if ClearForm returns False, the recall
        ' stops and nothing is loaded.
        If ClearForm(False) = False Then Exit Sub

        Dim frmREPicker As frmJournalEntryREPicker = New frmJournalEntryREPicker(False)     'Recall form
        frmREPicker.blnReceiptPaymentJournal = True
        If frmREPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                'Set the name of the transaction
                strREName = frmREPicker.strPickedREName

                'Gather the information in the header table
                Dim cmd As SqlClient.SqlCommand = New SqlClient.SqlCommand("SELECT * FROM tblJournalEntryDocCBRE WHERE strREName = @SQDocID", cn)
                cmd.Parameters.AddWithValue("@SQDocID", frmREPicker.strPickedREName)
                Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    ' The header row is read once. The column positions match the save insert,
                    ' with position 2 (the NULL) skipped.
                    dr.Read()
                    txtAcct1.Text = CInt(dr(1))
                    txtDesc1.Text = CStr(dr(3))
                    txtComment.Text = CStr(dr(4))
                    nudDebits.Value = CDec(dr(5))
                    nudCredits.Value = CDec(dr(6))
                    cboUpdateBank.SelectedIndex = CInt(dr(7))
                    dr.Close()
                End Using

                'Indicator of tax refactor initially set to false
                Dim blnTaxCodeRefactorReceipts As Boolean = False
                Dim blnTaxCodeRefactorPayments As Boolean = False

                'Begin refactor of tax code - (i) Tax link is broken and (ii) Missing tax object
                cmd = New SqlClient.SqlCommand("SELECT tblJournalEntryDocCBREDT.*, tblTaxCodeExt.strTaxName, tblTaxCodeExt.decRate, tblTaxCodeExt.bitRefundable, tblTaxCodeExt.intStatus FROM tblJournalEntryDocCBREDT LEFT JOIN tblTaxCodeExt ON tblJournalEntryDocCBREDT.strTaxCode = tblTaxCodeExt.strTaxCode WHERE strREName = @SQDocID", cn)
                cmd.Parameters.AddWithValue("@SQDocID", frmREPicker.strPickedREName)
                ' Cutting each grid back to its header row removes all old lines before the stored
                ' ones are appended.
                flxReceipts.Rows.Count = 1
                flxPayments.Rows.Count = 1
                Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    While dr.Read
                        ' Column 9 is the receipt or payment type written at save time; it chooses
                        ' the grid that receives the line.
                        Select Case Int(dr(9))
                            Case ReceiptPaymentType.Receipt
                                With flxReceipts.Rows.Add
                                    .Item(1) = CInt(dr(1))
                                    .Item(2) = CStr(dr(2))
                                    .Item(3) = CStr(dr(3))
                                    ' Amounts fill the cell only when non-zero, so a zero stored
                                    ' amount comes back as an empty cell.
                                    If CDec(dr(4)) Then .Item(4) = CDec(dr(4))
                                    If Not dr.IsDBNull(7) Then .Item(5) = CStr(dr(7)) Else .Item(5) = ""
                                    If CDec(dr(5)) Then .Item(6) = CDec(dr(5))
                                    If CDec(dr(6)) Then .Item(7) = CDec(dr(6))

                                    ' A line saved without a tax object, while tax is now set up,
                                    ' gets a new tax line built from its code. It uses the amount
                                    ' including tax (column 7) if the code includes tax, otherwise
                                    ' the amount excluding tax (column 4).
                                    If Not oTaxCodesReceipts.TaxNotSetup And IsDBNull(dr(8)) Then
                                        ' Setting this flag makes every receipt line have its tax
                                        ' code edit replayed after loading.
                                        If Not blnTaxCodeRefactorReceipts Then blnTaxCodeRefactorReceipts = True
                                        Dim otxlneTaxObject As clTaxLine = New clTaxLine(oTaxCodesReceipts, oCustomerExemptions, Nothing)
                                        otxlneTaxObject.InputTaxCode = .Item(5)
                                        If otxlneTaxObject.ReturnTaxIncluded Then
                                            otxlneTaxObject.InputLineAmount = .Item(7)
                                        Else
                                            otxlneTaxObject.InputLineAmount = .Item(4)
                                        End If

                                        .Item(8) = otxlneTaxObject
                                    End If

                                    Try
                                        ' Applies only when a stored object exists, which is never
                                        ' the case for a line rebuilt above. A
                                        ' SerializationException is ignored, leaving cell 8 empty,
                                        ' while any other error goes to the outer catch and the
                                        ' form is cleared.
                                        If Not dr.IsDBNull(8) Then .Item(8) = TaxObjectDeserialize(CType(dr(8), Byte()))
                                    Catch Ex As Runtime.Serialization.SerializationException
                                    Catch Exc As Exception
                                        Throw Exc
                                    End Try
                                    ' Columns 9 to 12 of the grid take the joined tax code
                                    ' details. When the code was not found, they default to empty,
                                    ' 0 and False, and the status cell stays empty.
                                    If Not dr.IsDBNull(10) Then .Item(9) = CStr(dr(10)) Else .Item(9) = ""
                                    If Not dr.IsDBNull(11) Then .Item(10) = CDec(dr(11)) Else .Item(10) = 0D
                                    If Not dr.IsDBNull(12) Then .Item(11) = CBool(dr(12)) Else .Item(11) = False
                                    If Not dr.IsDBNull(13) Then .Item(12) = CInt(dr(13))
                                End With
                            Case ReceiptPaymentType.Payment
                                With flxPayments.Rows.Add
                                    .Item(1) = CInt(dr(1))
                                    .Item(2) = CStr(dr(2))
                                    .Item(3) = CStr(dr(3))
                                    If CDec(dr(4)) Then .Item(4) = CDec(dr(4))
                                    If Not dr.IsDBNull(7) Then .Item(5) = CStr(dr(7)) Else .Item(5) = ""
                                    If CDec(dr(5)) Then .Item(6) = CDec(dr(5))
                                    If CDec(dr(6)) Then .Item(7) = CDec(dr(6))

                                    ' Same rebuild as for receipts, but with the payment tax setup
                                    ' and the vendor exemptions.
                                    If Not oTaxCodesPayments.TaxNotSetup And IsDBNull(dr(8)) Then
                                        If Not blnTaxCodeRefactorPayments Then blnTaxCodeRefactorPayments = True
                                        Dim otxlneTaxObject As clTaxLine = New clTaxLine(oTaxCodesPayments, oVendorExemptions, Nothing)
                                        otxlneTaxObject.InputTaxCode = .Item(5)
                                        If otxlneTaxObject.ReturnTaxIncluded Then
                                            otxlneTaxObject.InputLineAmount = .Item(7)
                                        Else
                                            otxlneTaxObject.InputLineAmount = .Item(4)
                                        End If

                                        .Item(8) = otxlneTaxObject
                                    End If

                                    Try
                                        ' Same handling as the receipts grid: an unreadable stored
                                        ' object leaves the cell empty and other errors stop the
                                        ' recall.
                                        If Not dr.IsDBNull(8) Then .Item(8) = TaxObjectDeserialize(CType(dr(8), Byte()))
                                    Catch Ex As Runtime.Serialization.SerializationException
                                    Catch Exc As Exception
                                        Throw Exc
                                    End Try
                                    If Not dr.IsDBNull(10) Then .Item(9) = CStr(dr(10)) Else .Item(9) = ""
                                    If Not dr.IsDBNull(11) Then .Item(10) = CDec(dr(11)) Else .Item(10) = 0D
                                    If Not dr.IsDBNull(12) Then .Item(11) = CBool(dr(12)) Else .Item(11) = False
                                    If Not dr.IsDBNull(13) Then .Item(12) = CInt(dr(13))
                                End With
                        End Select
                    End While
                    dr.Close()
                End Using
                ' If any receipt needed a rebuilt tax object, the tax code edit is replayed on
                ' every receipt row, not just the rebuilt ones. This sends each line through the
                ' normal after-edit logic.
                If blnTaxCodeRefactorReceipts Then
                    For lngRow As Integer = 1 To flxReceipts.Rows.Count - 1
                        Dim eArgs As C1.Win.C1FlexGrid.RowColEventArgs = New C1.Win.C1FlexGrid.RowColEventArgs(lngRow, 5)
                        ' Passing Nothing as the sender is accepted because only the row and
                        ' column in the event arguments are used to pick the cell.
                        Call flxReceipts_AfterEdit(Nothing, eArgs)
                    Next
                End If
                ' Payments get the same replay only when one of their own lines was rebuilt.
                If blnTaxCodeRefactorPayments Then
                    For lngRow As Integer = 1 To flxPayments.Rows.Count - 1
                        Dim eArgs As C1.Win.C1FlexGrid.RowColEventArgs = New C1.Win.C1FlexGrid.RowColEventArgs(lngRow, 5)
                        Call flxPayments_AfterEdit(Nothing, eArgs)
                    Next
                End If
                '*******************************************

                Call ValidateGridAddNewIfNeededReceipts()
                ' The blank entry rows and totals are rebuilt only after all lines and any tax
                ' changes are in place, so the totals count the final amounts.
                Call ValidateGridAddNewIfNeededPayments()
                Call CalcTotal()
            Catch exp As Exception
                ' On failure the picked name is forgotten and the form is fully cleared, so a
                ' half-loaded entry is never left on screen.
                strREName = ""
                mSystemVariables.ErrorDialog.Show(exp, Me)
                ClearForm(True)
            Finally
                Try
                    ' Closes the connection on every path, using the same non-zero state test as
                    ' Save.
                    If cn.State Then cn.Close()
                Catch exp As Exception
                End Try
            End Try
        End If

    End Sub

    'Changes the tooltip text based on the button in the toolstrip menu
    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.EnabledChanged
        ' Mirrors Record's enabled state onto its File menu item, as is done for Save above.
        mnuFileRecord.Enabled = btnRecord.Enabled
    End Sub

    '************************************************************************************
    '   HOME BUTTON
    '************************************************************************************
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuNavHome.Click, btnHome.Click
        ' The main form is restored if minimized before being raised, since bringing a minimized
        ' window to the front would leave it hidden.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

#End Region


End Class
