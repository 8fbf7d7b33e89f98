Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Tax

''' <summary>
''' The receipt and payment journal's clearing, line entry and recording. Both grids share one
''' layout: 1 account, 2 description, 3 line comment, 4 amount before tax, 5 tax code, 6 tax,
''' 7 total, 8 the line's clTaxLine, 9-12 tax name, rate, refundable and status of the code (the
''' layout LoadDocument, Save and Recall use). Receipts go into the bank and payments out of it.
''' </summary>
Partial Public Class frmCashBookBatch
    Inherits System.Windows.Forms.Form

#Region "Form state"

    ''' <summary>
    ''' Empties the form for a new batch with the next document number. Unless ForceClear, a batch
    ''' with unrecorded lines asks first; False means the user kept it.
    ''' </summary>
    Friend Function ClearForm(ByVal ForceClear As Boolean) As Boolean
        ' Only a batch that is still recordable and has a non-zero total asks before being
        ' discarded. A recorded batch, or a blank one, is cleared without a prompt.
        If Not ForceClear AndAlso btnRecord.Enabled AndAlso (nudDebits.Value <> 0 Or nudCredits.Value <> 0) Then
            ' Cancel is the default button, so pressing Enter keeps the batch. Returning False
            ' here leaves every field and the document number as they were.
            If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then Return False
        End If
        lngJournalID = 0
        blnAdjustingEntry = False
        strREName = ""
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' ISNULL makes an empty tblLastIDs give 1. If the query fails, the error is shown and
            ' lngNextJENumber keeps whatever value it held before.
            lngNextJENumber = CLng(New SqlCommand("SELECT ISNULL(MAX(lngJENumber), 0) + 1 FROM tblLastIDs", cn).ExecuteScalar)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' The number is padded to nine digits, so 42 becomes "RP-000000042".
        txtDocNumber.Text = "RP-" & Format(lngNextJENumber, "000000000")
        dtpDate.Enabled = True
        ' The limits are first opened wide so that neither the new Value nor the narrower limits
        ' set below can conflict with limits left over from an earlier batch. A DateTimePicker
        ' throws when Value falls outside MinDate and MaxDate, or when MinDate is set above
        ' MaxDate.
        dtpDate.MaxDate = #1/1/2079#
        dtpDate.MinDate = #1/1/1980#
        ' The session date is used only when it lies within the allowed range. Otherwise the
        ' picker keeps its current value until the limits below are applied.
        If mSysVariables.dteSessionDate >= mSysVariables.dteEarliestAllowed And mSysVariables.dteSessionDate <= mSysVariables.dteMaximumAllowed Then dtpDate.Value = mSysVariables.dteSessionDate
        dtpDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDate.MaxDate = mSysVariables.dteMaximumAllowed
        txtComment.ReadOnly = False
        txtComment.Clear()
        ' A combo with nothing selected falls back to the first entry. Record treats any index
        ' other than 1 as detail mode.
        If cboUpdateBank.SelectedIndex < 0 Then cboUpdateBank.SelectedIndex = 0
        ' In cash book mode the bank is always the session bank. Otherwise a bank already chosen
        ' stays for the next batch, and LoadBankAccount runs only when the field is empty.
        If blnUsingCashBook Then
            txtAcct1.Text = CStr(intCBAccount)
            txtDesc1.Text = strCBAcctDesc
        ElseIf Len(txtAcct1.Text) = 0 Then
            LoadBankAccount()
        End If
        ' Lines can only be entered once the batch has a bank account.
        flxReceipts.Rows.Count = 1
        flxPayments.Rows.Count = 1
        flxReceipts.AllowEditing = Len(txtAcct1.Text) > 0
        flxPayments.AllowEditing = flxReceipts.AllowEditing
        flxReceipts.AllowDelete = True
        flxPayments.AllowDelete = True
        ' These ComboList settings put an edit button on the account, tax code and tax columns.
        ' Clicks on that button arrive in CellButtonClick.
        flxReceipts.Cols(1).ComboList = "|..."
        flxPayments.Cols(1).ComboList = "|..."
        flxReceipts.Cols(5).ComboList = "|..."
        flxPayments.Cols(5).ComboList = "|..."
        flxReceipts.Cols(6).ComboList = "|..."
        flxPayments.Cols(6).ComboList = "|..."
        ' These are the same row checks that run after every edit and deletion, so a cleared grid
        ' starts in the same state as an edited one.
        ValidateGridAddNewIfNeededReceipts()
        ValidateGridAddNewIfNeededPayments()
        CalcTotal()
        ' Record is enabled and everything that needs a recorded journal is disabled.
        ' LockDownAfterRecord is what changes these after a successful post.
        btnRecord.Enabled = True
        btnCenters.Enabled = False
        btnSave.Enabled = False
        btnAdjust.Enabled = False
        Return True
    End Function

    ''' <summary>
    ''' A grid cell as an amount: empty cells count as zero.
    ''' </summary>
    Private Function DecOf(ByVal objCell As Object) As Decimal
        ' Nothing and "" both count as 0; for example "" gives 0 and "12.50" gives 12.50. OrElse
        ' stops CStr from running on Nothing, and text that is not a number makes CDec throw.
        If objCell Is Nothing OrElse Len(CStr(objCell)) = 0 Then Return 0
        Return CDec(objCell)
    End Function

#End Region

#Region "Grids"

    Private Sub flxReceipts_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxReceipts.BeforeEdit
        ' Both grids share one edit rule. Each passes its own tax code list.
        GridBeforeEdit(flxReceipts, oTaxCodesReceipts, e)
    End Sub

    Private Sub flxPayments_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPayments.BeforeEdit
        GridBeforeEdit(flxPayments, oTaxCodesPayments, e)
    End Sub

    ''' <summary>
    ''' Description, tax and total are worked out; the tax code and its button need tax set up.
    ''' Amounts and tax wait for an account on the line.
    ''' </summary>
    Private Sub GridBeforeEdit(ByVal flxGrid As C1FlexGrid, ByVal oCodes As clTaxCodes, ByVal e As RowColEventArgs)
        ' Column 2 is filled from the account. Columns 7 and above (the total, the clTaxLine and
        ' the tax code details) are only ever written by code.
        If e.Col = 2 Or e.Col >= 7 Then e.Cancel = True
        ' When tax is not set up, the tax code and tax columns stay empty, and GridAfterEdit makes
        ' the total equal to the amount.
        If (e.Col = 5 Or e.Col = 6) And oCodes.TaxNotSetup Then e.Cancel = True
        ' Every column after the description, including the line comment, stays locked until
        ' column 1 holds an account.
        If e.Col > 2 And Len(CStr(flxGrid(e.Row, 1))) = 0 Then e.Cancel = True
    End Sub

    Private Sub flxReceipts_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxReceipts.AfterEdit
        ' GridAfterEdit closes the connection in its Finally, so it is opened again here before
        ' the tax code is saved. That save runs even if GridAfterEdit reported an error.
        GridAfterEdit(flxReceipts, oTaxCodesReceipts, oCustomerExemptions, strDefCBReceipts, e)
        If e.Col = 5 Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Only an edit to column 5 stores a default tax code. The CellButtonClick path
                ' reaches this line too, because it replays the edit as column 5.
                SaveDefaultReceipts(CStr(flxReceipts(e.Row, 5)))
            Finally
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End Try
        End If
        ' This row check runs after every edit, whatever the outcome.
        ValidateGridAddNewIfNeededReceipts()
    End Sub

    Private Sub flxPayments_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPayments.AfterEdit
        GridAfterEdit(flxPayments, oTaxCodesPayments, oVendorExemptions, strDefCBPayments, e)
        If e.Col = 5 Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                SaveDefaultPayments(CStr(flxPayments(e.Row, 5)))
            Finally
                If cn.State <> ConnectionState.Closed Then cn.Close()
            End Try
        End If
        ValidateGridAddNewIfNeededPayments()
    End Sub

    ''' <summary>
    ''' An account fills its description and the default tax code; an amount or tax code works the
    ''' tax out through the line's clTaxLine (a tax-included code splits the amount). Without tax
    ''' set up the total is the amount.
    ''' </summary>
    Private Sub GridAfterEdit(ByVal flxGrid As C1FlexGrid, ByVal oCodes As clTaxCodes, ByVal oExempt As clTaxExemptions, ByVal strDefCode As String, ByVal e As RowColEventArgs)
        Try
            If e.Col = 1 Then
                If Len(CStr(flxGrid(e.Row, 1))) = 0 Then Exit Sub
                ' Hyphens are removed before lookup, so "1000-00" is passed on as "100000".
                Dim intAcct As Integer = mSysFunctions.GetAccountNumber(Replace(CStr(flxGrid(e.Row, 1)), "-", ""))
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdAcct As New SqlCommand("SELECT strDesc FROM " & If(dtpDate.Value < mSysVariables.dteCurrentYearBegan, "tblAccountsLY", "tblAccounts") & " WHERE intGLNumber = @SQAcct AND bitInactive = 0 AND intGroupCode < 3 AND bitBank = 0" & If(blnAllowLinkedJE, "", " AND bitIsLinkedAccount = 0 AND bitInventory = 0"), cn)
                cmdAcct.Parameters.AddWithValue("@SQAcct", intAcct)
                Dim objDesc As Object = cmdAcct.ExecuteScalar
                ' ExecuteScalar gives Nothing when no account matches. The Catch then clears the
                ' whole row, because the failed edit was to column 1.
                If objDesc Is Nothing Then Throw New AccountNotFoundException("Account " & mSysFunctions.GetAccountNumberForDisplay(intAcct) & " cannot be used in this journal.")
                ' The typed text is replaced by the plain account number. PostGrid and
                ' SaveGridLines later read it back with CInt.
                flxGrid(e.Row, 1) = intAcct
                flxGrid(e.Row, 2) = CStr(objDesc)
                If Not oCodes.TaxNotSetup Then
                    ' Each row keeps one clTaxLine for its whole life. Later amount and code edits
                    ' reuse it instead of building a new one.
                    If flxGrid(e.Row, 8) Is Nothing Then flxGrid(e.Row, 8) = New clTaxLine(oCodes, oExempt, Nothing)
                    ' The default code fills only an empty cell, and If turns a Nothing default
                    ' into "".
                    If Len(CStr(flxGrid(e.Row, 5))) = 0 Then flxGrid(e.Row, 5) = If(strDefCode, "")
                End If
            End If
            ' A negative amount is discarded, so DecOf then reads it as 0.
            If e.Col = 4 AndAlso DecOf(flxGrid(e.Row, 4)) < 0 Then flxGrid(e.Row, 4) = Nothing
            If oCodes.TaxNotSetup Then
                flxGrid(e.Row, 6) = Nothing
                ' Without tax the total mirrors the amount, for example 100 gives 100, and a zero
                ' amount leaves the total blank.
                flxGrid(e.Row, 7) = If(DecOf(flxGrid(e.Row, 4)) = 0, Nothing, CObj(DecOf(flxGrid(e.Row, 4))))
            ElseIf Len(CStr(flxGrid(e.Row, 5))) > 0 AndAlso Len(CStr(flxGrid(e.Row, 1))) > 0 Then
                If cn.State <> ConnectionState.Open Then cn.Open()
                If flxGrid(e.Row, 8) Is Nothing Then flxGrid(e.Row, 8) = New clTaxLine(oCodes, oExempt, Nothing)
                Dim oLine As clTaxLine = CType(flxGrid(e.Row, 8), clTaxLine)
                oLine.InputLineAmount = DecOf(flxGrid(e.Row, 4))
                oLine.InputTaxCode = CStr(flxGrid(e.Row, 5))
                ' A tax-included line keeps its total once split, so only a typed amount re-splits it.
                If e.Col <> 4 AndAlso oLine.ReturnTaxIncluded AndAlso DecOf(flxGrid(e.Row, 7)) <> 0 Then
                    oLine.InputLineAmount = DecOf(flxGrid(e.Row, 7))
                    oLine.InputTaxCode = CStr(flxGrid(e.Row, 5))
                End If
                ' A failure here does not clear the row because the column is not 1. The error is
                ' shown and the cells keep their earlier figures.
                If oLine.LineNotValid Then Throw New InvalidUserOperationException("Tax code " & CStr(flxGrid(e.Row, 5)) & " is not valid here.")
                ' Amount, tax and total are all rewritten from clTaxLine, so a tax-included split
                ' replaces the amount the user typed.
                flxGrid(e.Row, 4) = oLine.ReturnSubTotal()
                flxGrid(e.Row, 6) = oLine.ReturnTotalTax()
                flxGrid(e.Row, 7) = oLine.ReturnTotal()
                ' The tax code's name, rate, refundable flag and status are copied into columns 9
                ' to 12. If tblTaxCodeExt has no row for the code, those columns keep their
                ' earlier values.
                Dim cmdExt As New SqlCommand("SELECT strTaxName, decRate, bitRefundable, intStatus FROM tblTaxCodeExt WHERE strTaxCode = @SQstrTaxCode", cn)
                cmdExt.Parameters.AddWithValue("@SQstrTaxCode", CStr(flxGrid(e.Row, 5)))
                Using rdr As SqlDataReader = cmdExt.ExecuteReader
                    If rdr.Read Then
                        flxGrid(e.Row, 9) = CStr(rdr(0))
                        flxGrid(e.Row, 10) = CDec(rdr(1))
                        flxGrid(e.Row, 11) = CBool(rdr(2))
                        flxGrid(e.Row, 12) = CInt(rdr(3))
                    End If
                    rdr.Close()
                End Using
            End If
        Catch ex As Exception
            ' Only a failed account edit wipes the row. Failed amount or tax code edits leave the
            ' row as it was.
            If e.Col = 1 Then flxGrid.Rows(e.Row).Clear(ClearFlags.Content)
            ErrorDialog.Show(ex, Me)
        Finally
            blnAcctDialogUsed = False
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Totals are recalculated even after an error, so they always match what the grids show.
        CalcTotal()
    End Sub

    ''' <summary>
    ''' Picks a payment's account (col 1), tax code (col 5) or tax amounts (col 6), as the receipts
    ''' grid does.
    ''' </summary>
    Private Sub flxPayments_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPayments.CellButtonClick
        Try
            Select Case e.Col
                Case 1
                    Dim dlgPick As New frmAccountPicker(If(blnAllowLinkedJE, frmAccountPicker.AcctToFind.AllAcctsNoBank, frmAccountPicker.AcctToFind.AllGLEntryNoBank), dtpDate.Value < mSysVariables.dteCurrentYearBegan, strAutoSearch)
                    If dlgPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                    strAutoSearch = ""
                    ' Clearing the row first stops the amounts, tax code and clTaxLine of the
                    ' previous account from carrying over to the new one.
                    flxPayments.Rows(e.Row).Clear(ClearFlags.Content)
                    flxPayments(e.Row, 1) = dlgPick.intPickedAccount
                    blnAcctDialogUsed = True
                    ' The pick is replayed as a typed column 1 edit. That validates the account,
                    ' fills the description and default code, and runs the row check.
                    flxPayments_AfterEdit(Nothing, New RowColEventArgs(e.Row, 1))
                Case 5
                    Dim dlgPick As New frmTaxCodePicker()
                    For i As Integer = 0 To oTaxCodesPayments.Count - 1
                        ' Each code is listed with its description as a sub-item, in the order of
                        ' oTaxCodesPayments.
                        dlgPick.lvwTaxCode.Items.Add(oTaxCodesPayments.Code(i).Code).SubItems.Add(oTaxCodesPayments.Code(i).Description)
                    Next
                    If dlgPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                    flxPayments(e.Row, 5) = dlgPick.lvwTaxCode.SelectedItems(0).Text
                    ' Replaying the edit as column 5 recalculates the tax and also saves the code
                    ' as the payments default.
                    flxPayments_AfterEdit(Nothing, New RowColEventArgs(e.Row, 5))
                Case 6
                    Dim oLine As clTaxLine = CType(flxPayments(e.Row, 8), clTaxLine)
                    If oLine Is Nothing Then Exit Sub
                    ' Rows are added after the dialog's header row. Row i + 1 therefore holds
                    ' detail line i, and column 6 carries the tax amount both ways.
                    Dim dlg As New frmTaxLine(1)
                    For i As Integer = 0 To oLine.Count - 1
                        Dim rNew As Row = dlg.flxTaxLine.Rows.Add()
                        rNew(0) = oLine.DetailLine(i).DefinitionName
                        rNew(2) = oLine.DetailLine(i).Rate
                        rNew(3) = oLine.DetailLine(i).Included
                        rNew(4) = oLine.DetailLine(i).ItemIsExempt
                        rNew(5) = oLine.DetailLine(i).SourceIsExempt
                        rNew(6) = oLine.DetailLine(i).ReturnTaxAmount()
                    Next
                    If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                    For i As Integer = 0 To oLine.Count - 1
                        ' Whatever the user typed in column 6 becomes the detail line's entered
                        ' tax amount.
                        oLine.DetailLine(i).EnterTaxAmount = CDec(dlg.flxTaxLine(i + 1, 6))
                    Next
                    If Not oLine.LineNotValid Then
                        flxPayments(e.Row, 6) = oLine.ReturnTotalTax()
                        ' The total is the amount plus the new tax, for example 100 + 12 = 112. An
                        ' invalid line leaves all three cells untouched.
                        flxPayments(e.Row, 7) = DecOf(flxPayments(e.Row, 4)) + DecOf(flxPayments(e.Row, 6))
                    End If
            End Select
        Catch ex As Exception
            ' Any failure from a picker or the tax dialog wipes the row and puts the cursor back
            ' on its account, and no error dialog is shown.
            flxPayments.Rows(e.Row).Clear(ClearFlags.Content)
            flxPayments.Select(e.Row, 1, True)
        Finally
            CalcTotal()
            ValidateGridAddNewIfNeededPayments()
        End Try
    End Sub

    Private Sub flxPayments_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxPayments.KeyDown
        ' Enter on the account column of a line opens the picker, as on the receipts grid.
        If e.KeyCode = Keys.Enter AndAlso flxPayments.Col = 1 AndAlso flxPayments.Row > 0 Then
            e.SuppressKeyPress = True
            ' Any edit in progress is ended before the picker opens and clears the row.
            flxPayments.FinishEditing(True)
            flxPayments_CellButtonClick(Nothing, New RowColEventArgs(flxPayments.Row, 1))
        End If
    End Sub

    Private Sub flxPayments_AfterDeleteRow(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPayments.AfterDeleteRow
        ' After a deletion the rows and totals are rechecked, as after an edit.
        ValidateGridAddNewIfNeededPayments()
        CalcTotal()
    End Sub

#End Region

#Region "Record"

    ''' <summary>
    ''' Posts the batch as one receipt and payment journal and stores it in tblJournalEntryDocCB
    ''' (and DT), in one transaction. "Update Bank in Detail" gives the bank one line per receipt
    ''' and payment, so each reconciles on its own; "in Summary" one line per side. An adjustment
    ''' first reverses the batch's earlier journal.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        ' The menu item shares this handler, so the guard stops a recorded batch from being posted
        ' again through the menu.
        If Not btnRecord.Enabled Then Exit Sub
        ' Pending cell edits are committed and totals recalculated so that the checks and postings
        ' use what is on screen.
        flxReceipts.FinishEditing()
        flxPayments.FinishEditing()
        CalcTotal()
        Dim trans As SqlTransaction = Nothing
        Try
            If Len(txtAcct1.Text) = 0 Then Throw New InvalidUserOperationException("Please select a bank account.")
            If nudDebits.Value = 0 And nudCredits.Value = 0 Then Throw New InvalidUserOperationException("There are no receipts or payments to record.")
            Dim intBank As Integer = CInt(txtAcct1.Text)
            ' Index 1 is summary mode. Every other index, including -1, posts in detail.
            Dim blnDetail As Boolean = cboUpdateBank.SelectedIndex <> 1
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction

            ' The reversal runs inside the same transaction, so a later failure also undoes it. If
            ' no earlier journal is stored for the document, nothing is reversed.
            If blnAdjustingEntry Then
                Dim cmdOld As New SqlCommand("SELECT lngJourID FROM tblJournalEntryDocCB WHERE strJEDocID = @SQDocID", cn, trans)
                cmdOld.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                Dim objOld As Object = cmdOld.ExecuteScalar
                If objOld IsNot Nothing Then ReverseJournal(CLng(objOld), trans)
            End If

            Dim objGL As New clGLEntry(trans, dtpDate.Value, False)
            objGL.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
            objGL.EntryType = clGLEntry.JournalEntryType.aecjet_ReceiptPaymentJournal
            objGL.BankReconType = clGLEntry.BankReconTransModuleTypes.General
            objGL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
            objGL.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            objGL.CustVendGenInvID = txtDocNumber.Text
            objGL.Source = txtDocNumber.Text
            objGL.Comment = txtComment.Text
            ' Receipts credit their accounts and taxes and debit the bank; payments the reverse.
            PostGrid(objGL, flxReceipts, oTaxCodesReceipts, True, intBank, blnDetail)
            PostGrid(objGL, flxPayments, oTaxCodesPayments, False, intBank, blnDetail)
            ' In summary mode the bank is debited with nudDebits and credited with nudCredits; for
            ' example, receipts of 300 and payments of 120 give those two bank lines. The journal
            ' balances only if these totals match the receipt and payment line totals.
            If Not blnDetail Then
                objGL.AddEntry(intBank, nudDebits.Value, False, txtComment.Text)
                objGL.AddEntry(intBank, nudCredits.Value, True, txtComment.Text)
            End If
            objGL.uCommit()
            ' The journal number is read only after uCommit, and the document header below stores
            ' it.
            lngJournalID = objGL.RETURNTransJournalNumber

            ' Deleting any stored rows for this document number first lets an adjustment replace
            ' its header and lines instead of duplicating them.
            For Each strTable As String In New String() {"tblJournalEntryDocCB", "tblJournalEntryDocCBDT"}
                Dim cmdDel As New SqlCommand("DELETE FROM " & strTable & " WHERE strJEDocID = @SQDocID", cn, trans)
                cmdDel.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                cmdDel.ExecuteNonQuery()
            Next
            Dim cmdDoc As New SqlCommand("INSERT INTO tblJournalEntryDocCB (strJEDocID, intGLNumber, lngJourID, dteSystemDate, dteJournalDate, strDesc, strUserName, strComment, decDebits, decCredits, intUpdateBank) VALUES (@SQDocID, @SQBank, @SQJourID, @SQSystem, @SQDate, @SQDesc, @SQUser, @SQComment, @SQDebits, @SQCredits, @SQUpdateBank)", cn, trans)
            cmdDoc.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            cmdDoc.Parameters.AddWithValue("@SQBank", intBank)
            cmdDoc.Parameters.AddWithValue("@SQJourID", lngJournalID)
            cmdDoc.Parameters.AddWithValue("@SQSystem", Date.Today)
            cmdDoc.Parameters.AddWithValue("@SQDate", dtpDate.Value)
            cmdDoc.Parameters.AddWithValue("@SQDesc", txtDesc1.Text)
            ' dteSystemDate records the day of recording, while dteJournalDate is the posting date
            ' chosen in the picker.
            cmdDoc.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdDoc.Parameters.AddWithValue("@SQComment", txtComment.Text)
            cmdDoc.Parameters.AddWithValue("@SQDebits", nudDebits.Value)
            cmdDoc.Parameters.AddWithValue("@SQCredits", nudCredits.Value)
            cmdDoc.Parameters.AddWithValue("@SQUpdateBank", cboUpdateBank.SelectedIndex)
            cmdDoc.ExecuteNonQuery()
            ' The two calls store different intType values, which is how the stored lines are
            ' split back into receipts and payments.
            SaveGridLines(flxReceipts, oTaxCodesReceipts, ReceiptPaymentType.Receipt, trans)
            SaveGridLines(flxPayments, oTaxCodesPayments, ReceiptPaymentType.Payment, trans)
            ' Only a new batch advances the counter. An adjustment keeps the number it was first
            ' recorded under, and ClearForm later reads MAX + 1.
            If Not blnAdjustingEntry Then
                Dim cmdLast As New SqlCommand("UPDATE tblLastIDs SET lngJENumber = @SQNumber", cn, trans)
                cmdLast.Parameters.AddWithValue("@SQNumber", lngNextJENumber)
                cmdLast.ExecuteNonQuery()
            End If
            trans.Commit()
        Catch ex As Exception
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            If trans IsNot Nothing Then lngJournalID = 0
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' These steps run only after a successful commit, because the Catch block exits early.
        blnAdjustingEntry = False
        LockDownAfterRecord()
        MainForm.RefreshAllForms()
        If blnAutoCenters Then
            ' The flag lets the centers step know it was started automatically after recording
            ' rather than by the user.
            blnCenterCalledByAuto = True
            btnCenters.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Adds one grid's lines: the account gets the total less its taxes, each tax its linked
    ''' account, and (in detail mode) the bank the line total, so every line balances by itself.
    ''' </summary>
    Private Sub PostGrid(ByVal objGL As clGLEntry, ByVal flxGrid As C1FlexGrid, ByVal oCodes As clTaxCodes, ByVal blnReceipt As Boolean, ByVal intBank As Integer, ByVal blnDetail As Boolean)
        ' Row 0 is the header row. Rows without an account, such as the blank entry row, are
        ' skipped.
        For i As Integer = 1 To flxGrid.Rows.Count - 1
            If Len(CStr(flxGrid(i, 1))) = 0 Then Continue For
            Dim decTotal As Decimal = DecOf(flxGrid(i, 7))
            ' A line without a total aborts the whole record and rolls back the journal. The
            ' number reported is the grid row.
            If decTotal = 0 Then Throw New InvalidUserOperationException("Line " & i & " of " & If(blnReceipt, "receipts", "payments") & " has no amount.")
            Dim strComment As String = CStr(flxGrid(i, 3))
            Dim decNet As Decimal = decTotal
            ' For example, a receipt totalling 112 with 12 of tax credits the tax's linked account
            ' with 12 and the line's account with 100. In detail mode it debits the bank with 112.
            If Not oCodes.TaxNotSetup AndAlso flxGrid(i, 8) IsNot Nothing Then
                Dim oLine As clTaxLine = CType(flxGrid(i, 8), clTaxLine)
                For t As Integer = 0 To oLine.Count - 1
                    Dim decTax As Decimal = oLine.DetailLine(t).ReturnTaxAmount()
                    If decTax <> 0 Then
                        ' blnReceipt True credits the account and tax, matching the credit-From
                        ' call in frmBankTransfer. Payments post the opposite way.
                        objGL.AddEntry(oLine.DetailLine(t).LinkedAccount, decTax, blnReceipt, strComment)
                        decNet -= decTax
                    End If
                Next
            End If
            objGL.AddEntry(CInt(flxGrid(i, 1)), decNet, blnReceipt, strComment)
            ' The bank line uses the line comment, or falls back to the account description when
            ' the comment is empty.
            If blnDetail Then objGL.AddEntry(intBank, decTotal, Not blnReceipt, If(Len(strComment) > 0, strComment, CStr(flxGrid(i, 2))))
        Next
    End Sub

    ''' <summary>
    ''' Stores one grid's lines in tblJournalEntryDocCBDT in the order LoadDocument reads them.
    ''' </summary>
    Private Sub SaveGridLines(ByVal flxGrid As C1FlexGrid, ByVal oCodes As clTaxCodes, ByVal enuType As ReceiptPaymentType, ByVal trans As SqlTransaction)
        For i As Integer = 1 To flxGrid.Rows.Count - 1
            ' Only rows with an account are stored, the same rows PostGrid posted.
            If Len(CStr(flxGrid(i, 1))) = 0 Then Continue For
            Dim cmd As New SqlCommand("INSERT INTO tblJournalEntryDocCBDT (strJEDocID, intGLNumber, strDesc, strLineComment, decLineTotExc, decLineTaxAmt, decLineTotInc, strTaxCode, imgTaxObj, intType) VALUES (@SQDocID, @SQAcct, @SQDesc, @SQComment, @SQExc, @SQTax, @SQInc, @SQCode, @SQObj, @SQType)", cn, trans)
            cmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            cmd.Parameters.AddWithValue("@SQAcct", CInt(flxGrid(i, 1)))
            cmd.Parameters.AddWithValue("@SQDesc", CStr(flxGrid(i, 2)))
            cmd.Parameters.AddWithValue("@SQComment", If(CStr(flxGrid(i, 3)), ""))
            cmd.Parameters.AddWithValue("@SQExc", DecOf(flxGrid(i, 4)))
            cmd.Parameters.AddWithValue("@SQTax", DecOf(flxGrid(i, 6)))
            cmd.Parameters.AddWithValue("@SQInc", DecOf(flxGrid(i, 7)))
            cmd.Parameters.AddWithValue("@SQCode", If(CStr(flxGrid(i, 5)), ""))
            ' The clTaxLine is serialized as binary only when tax is set up. Otherwise a database
            ' null is stored in the Image column.
            If flxGrid(i, 8) IsNot Nothing And Not oCodes.TaxNotSetup Then
                cmd.Parameters.AddWithValue("@SQObj", modTxFunctions.TaxObjectSerialize(CType(flxGrid(i, 8), clTaxLine))).SqlDbType = SqlDbType.Image
            Else
                cmd.Parameters.AddWithValue("@SQObj", DBNull.Value).SqlDbType = SqlDbType.Image
            End If
            cmd.Parameters.AddWithValue("@SQType", CInt(enuType))
            cmd.ExecuteNonQuery()
        Next
    End Sub

    ''' <summary>
    ''' Posts the mirror image of an earlier journal (this year's or last year's), dated as it was.
    ''' </summary>
    Private Sub ReverseJournal(ByVal lngOldJournal As Long, ByVal trans As SqlTransaction)
        ' UNION ALL reads the journal from both the current and last year's tables, so it is found
        ' whichever year now holds it.
        Dim cmdOld As New SqlCommand("SELECT j.dteJournalDate, e.intGLNumber, e.decDebits, e.decCredits, e.strComment FROM tblJournal j INNER JOIN tblJournalEnt e ON e.lngJourID = j.lngJourID WHERE j.lngJourID = @SQJourID " & _
            "UNION ALL SELECT j.dteJournalDate, e.intGLNumber, e.decDebits, e.decCredits, e.strComment FROM tblJournalLY j INNER JOIN tblJournalEntLY e ON e.lngJourID = j.lngJourID WHERE j.lngJourID = @SQJourID", cn, trans)
        cmdOld.Parameters.AddWithValue("@SQJourID", lngOldJournal)
        ' The rows are buffered and the reader is closed before any posting. Without MARS a
        ' connection allows only one open data reader, and clGLEntry posts on the same connection.
        Dim colRows As New List(Of Object())
        Using rdr As SqlDataReader = cmdOld.ExecuteReader
            While rdr.Read
                Dim aRow(4) As Object
                rdr.GetValues(aRow)
                colRows.Add(aRow)
            End While
            rdr.Close()
        End Using
        Dim objRev As clGLEntry = Nothing
        For Each aRow As Object() In colRows
            If objRev Is Nothing Then
                ' One reversal journal is created, dated on the old journal's date, so the
                ' reversal falls in the same period.
                objRev = New clGLEntry(trans, CDate(aRow(0)), False)
                objRev.EntryType = clGLEntry.JournalEntryType.aecjet_ReceiptPaymentJournal
                objRev.Source = txtDocNumber.Text
                objRev.CustVendGenInvID = txtDocNumber.Text
                objRev.Comment = "Adjustment reversal: " & txtDocNumber.Text
            End If
            ' Each old debit is posted as a credit and each old credit as a debit. Both calls run
            ' for every line, even when one of the amounts is zero.
            objRev.AddEntry(CInt(aRow(1)), CDec(aRow(2)), True, CStr(aRow(4)))
            objRev.AddEntry(CInt(aRow(1)), CDec(aRow(3)), False, CStr(aRow(4)))
        Next
        ' Nothing is posted when the old journal has no lines in either year.
        If objRev IsNot Nothing Then objRev.uCommit()
    End Sub

#End Region

End Class
