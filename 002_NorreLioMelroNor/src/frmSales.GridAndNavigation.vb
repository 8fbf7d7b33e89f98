' Runs the sales grid's editing and the navigation between documents on the sales form. BeforeEdit
' decides which cells may be edited. The key handlers turn Enter and Tab into row moves or picker
' launches. CellButtonClick opens a picker dialog for the column, writes the choice back into the
' row and passes the cell to FlxAfterEdit. CalcTotals sums the rows into the header amount
' controls, and the Previous/Next handlers query the next document for the same customer before
' clearing and reloading the form. The key handlers and CellButtonClick share blnGridEntered,
' blnGridInvExists and strAutoSearch, setting and clearing them around each nested call.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Tax
Imports NorreLio.Obberen.Common.Settings

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only column 3 gets spell checking, and only when the spell-check mode is not off. TryCast
    ''' yields Nothing when the active editor is not a text box, so such editors are skipped without
    ''' error.
    ''' </summary>
    Private Sub flxSales_StartEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxSales.StartEdit
        If e.Col = 3 Then
            Try
                If mSysVariables.PL_CurrentSpellCheckDictionary = mEnums.PL_SpellCheckMode.PL_SpellCheckOff Then
                    Exit Sub
                Else
                    'Spell Checker Starts here
                    Dim txt As TextBoxBase = TryCast(flxSales.Editor, TextBoxBase)
                    If txt IsNot Nothing Then
                        C1SpellChecker1.SetSpellChecking(txt, True)
                    End If
                End If
            Catch ex As Exception
                ' Editing is ended before the modal error dialog opens, so the grid is not left in
                ' edit mode behind it.
                flxSales.FinishEditing()
                ErrorDialog.Show(ex, Me)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Checks run in order and the first failing one sets e.Cancel. No cell can be edited until a
    ''' customer name is entered. Row 0 is the header row and returns without cancelling.
    ''' </summary>
    Private Sub flxSales_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxSales.BeforeEdit
        If Len(txtCustName.Text) = 0 Then e.Cancel = True : Exit Sub
        If e.Row = 0 Then Exit Sub
        'Invoice Doc Posted - not allowed to edit entries
        If e.Col = 1 Or e.Col = 2 Then
            ' Columns 1 and 2 lock once column 0 holds a value. Every other column needs a part in
            ' COL_SZPART. For example, a row with part "ABC" and an empty column 0 allows editing
            ' the part and location and the remaining columns.
            If Len(CStr(flxSales.Item(e.Row, 0))) > 0 Then e.Cancel = True : Exit Sub
        Else
            If Len(CStr(flxSales.Item(e.Row, COL_SZPART))) = 0 Then e.Cancel = True : Exit Sub
        End If
        ' Non-admin users can edit columns 6 and 9 only when the row's COL_PRICECHGOK flag
        ' converts to True.
        If mSystemVariables.PL_oCurrentUser.IsAdmin = False Then
            If e.Col = 6 Or e.Col = 9 Then
                If Not CBool(flxSales.Item(e.Row, COL_PRICECHGOK)) Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        ' Column 2 is editable only for rows whose COL_ITEMTYPE is 1.
        If e.Col = 2 Then
            If CInt(flxSales.Item(e.Row, COL_ITEMTYPE)) <> 1 Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        ' Column 7 is blocked until tax codes are set up. Column 8 also needs a tax code already
        ' present in COL_SZTAXCODE.
        If e.Col = 7 Then
            If oTaxCodes.TaxNotSetup Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        If e.Col = 8 Then
            If oTaxCodes.TaxNotSetup Or Len(CStr(flxSales.Item(e.Row, COL_SZTAXCODE))) = 0 Then
                e.Cancel = True
            End If
        End If
    End Sub
    ''' <summary>
    ''' In column 1 outside row 1, Enter commits the edit and opens the part picker directly. The
    ''' Exit Sub then ends handling for any key there, so the quantity logic below never runs for
    ''' column 1.
    ''' </summary>
    Private Sub flxSales_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles flxSales.KeyDown
        Try
            'When Item Exists - Capture the ENTER key to sort the grid
            If flxSales.Selection.c1 = 1 And flxSales.Selection.ContainsRow(1) = False Then
                If e.KeyCode = Keys.Enter Then
                    blnGridEntered = True
                    ' SuppressKeyPress stops the grid's own Enter movement, so the selection stays
                    ' on the row the picker writes into.
                    e.SuppressKeyPress = True
                    flxSales.FinishEditing(True)
                    Dim e1 As New RowColEventArgs(flxSales.Selection.r1, flxSales.Selection.c1)
                    flxSales_CellButtonClick(Nothing, e1)
                    blnGridEntered = False
                End If
                Exit Sub
            End If
            'When on Qty and User Editing Grid Manually
            If flxSales.Selection.c1 = 4 And (ReferenceProcessDocsSales = mEnums.PL_Processing.PL_ManualEntry Or ReferenceProcessDocsSales = mEnums.PL_Processing.PL_ManualCheckOptions) Then
                If e.KeyCode = Keys.Enter Then
                    blnGridEntered = True
                    ' blnGridInvExists makes the CellButtonClick call below skip the picker once
                    ' if column 1 of the next row already holds a part. CellButtonClick then
                    ' clears the flag.
                    blnGridInvExists = True
                    Dim intNextRow As Long = 0
                    flxSales.FinishEditing(True)
                    If flxSales.Row = flxSales.Rows.Count - 1 Then
                        ValidateGridAddNewIfNeeded()
                        intNextRow = CLng(flxSales.Rows.Count - 1)
                        Call flxSales.Select(CInt(intNextRow), 1, True)
                    Else
                        intNextRow = CLng(flxSales.Row + 1)
                        Call flxSales.Select(CInt(intNextRow), 1, True)
                    End If
                    'AutoSearch Enabled - Set up Inv Picker to search for this string as typed
                    If ReferenceProcessDocsSales = mEnums.PL_Processing.PL_ManualCheckOptions Then
                        Dim e2 As New RowColEventArgs(CInt(intNextRow), 1)
                        strAutoSearch = ""
                        flxSales_CellButtonClick(Nothing, e2)
                    End If
                    blnGridEntered = False
                End If
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Runs while a cell editor is active. Enter only sets blnGridEntered here, and the handlers in
    ''' this class reset it to False after their own nested calls. A Tab is swallowed and replaced
    ''' with a sent Enter, so the edit commits and moves down rather than across.
    ''' </summary>
    Private Sub flxSales_KeyDownEdit(ByVal sender As Object, ByVal e As KeyEditEventArgs) Handles flxSales.KeyDownEdit
        Try
            Select Case flxSales.Selection.c1
                Case 1 'Capture Enter to Set grdEntered True due to Grid Behaviour to move to new cell upon pressing Enter instead of shifting to next row
                    ' In scan mode column 1 only flags Enter. In the other modes Tab is converted.
                    If ReferenceProcessDocsSales = mEnums.PL_Processing.PL_ScanEntry Then
                        If e.KeyCode = Keys.Enter Then
                            blnGridEntered = True
                        End If
                    Else
                        If e.KeyCode = Keys.Tab Then 'Capture Tab to - and Send Enter so that Grid Edit moves down in grid
                            e.Handled = True
                            System.Windows.Forms.SendKeys.Send("{ENTER}")
                        End If
                    End If
                Case 4 'Capture Enter to Set grdEntered True due to Grid Behaviour to move to new cell upon pressing Enter instead of shifting to next row
                    ' Column 4 is handled only in ManualCheckOptions mode, and keys in other modes
                    ' pass through unchanged.
                    If ReferenceProcessDocsSales = mEnums.PL_Processing.PL_ManualCheckOptions Then
                        If e.KeyCode = Keys.Enter Then
                            blnGridEntered = True
                        Else
                            If e.KeyCode = Keys.Tab Then 'Capture Tab to - and Send Enter so that Grid Edit moves down in grid
                                e.Handled = True
                                System.Windows.Forms.SendKeys.Send("{ENTER}")
                            End If
                        End If
                    End If
            End Select
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' The work is chosen by column. The customer-name check sits before the Try, so only that exit
    ''' skips the Finally. Every later exit, including a cancelled dialog, still runs
    ''' ValidateGridAddNewIfNeeded.
    ''' </summary>
    Private Sub flxSales_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxSales.CellButtonClick
        If Len(txtCustName.Text) = 0 Then Exit Sub
        Try
            If e.Col = 1 Then
                If ReferenceProcessDocsSales = mEnums.PL_Processing.PL_ScanEntry Or ReferenceProcessDocsSales = mEnums.PL_Processing.PL_ManualCheckOptions Then
                    ' Consumes the one-shot blnGridInvExists flag set by KeyDown, so a row that
                    ' already holds a part is not re-picked.
                    If Len(flxSales.Item(e.Row, e.Col)) > 0 And blnGridInvExists Then blnGridInvExists = False : Exit Sub
                End If
                Dim PartPicker As frmInvPicker
                ' The user's SalesEntryMode setting limits which inventory types the picker lists.
                ' strAutoSearch seeds its search text and is cleared only after a part is chosen.
                Select Case mSysVariables.PL_UserSettings.SalesEntryMode
                    Case mEnums.PL_PurchSalesModeType.PL_ItemOnlyMode
                        PartPicker = New frmInvPicker(frmInvPicker.InvTypeFind.Item, "", strAutoSearch)
                    Case mEnums.PL_PurchSalesModeType.PL_ServicesOnlyMode
                        PartPicker = New frmInvPicker(frmInvPicker.InvTypeFind.Service, "", strAutoSearch)
                    Case mEnums.PL_PurchSalesModeType.PL_JournalOnlyMode
                        PartPicker = New frmInvPicker(frmInvPicker.InvTypeFind.Journal, "", strAutoSearch)
                    Case Else
                        PartPicker = New frmInvPicker(frmInvPicker.InvTypeFind.ItemServiceAndJournal, "", strAutoSearch)
                End Select
                If PartPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then PartPicker.Dispose() : Exit Sub
                strAutoSearch = ""
                flxSales.FinishEditing(True)
                ' The whole row's content is cleared before the new part and description are
                ' written, so values from a previously chosen part do not remain. FlxAfterEdit
                ' then runs with blnGridEntered set.
                flxSales.Rows(e.Row).Clear(ClearFlags.Content)
                flxSales.Item(e.Row, e.Col) = PartPicker.strPickedPart
                flxSales.Item(e.Row, COL_SZDESC) = PartPicker.strPickedPartDesc
                blnGridEntered = True
                FlxAfterEdit(e.Col, e.Row, False)
                PartPicker.Dispose()
                blnGridEntered = False
                blnGridInvExists = False
            ElseIf e.Col = 2 Then 'Location
                ' A location can only be picked once the row has a part. The choice also becomes
                ' strDefaultInvLocation, which keeps the last location picked on this form.
                If Len(CStr(flxSales.Item(e.Row, COL_SZPART))) = 0 Then Exit Sub
                Dim LocationPicker As New frmInvLocationPicker(CStr(flxSales.Item(e.Row, COL_SZPART)), True)
                If LocationPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then LocationPicker.Dispose() : Exit Sub
                flxSales.Item(e.Row, COL_SZLOC) = LocationPicker.lvwInventory.SelectedItems(0).Text
                strDefaultInvLocation = LocationPicker.lvwInventory.SelectedItems(0).Text
                LocationPicker.Dispose()
            ElseIf e.Col = 6 Then
                ' The price picker is skipped for item type 5. The query lists every price list
                ' for the part, highest selling price first.
                If Len(CStr(flxSales.Item(e.Row, COL_SZPART))) = 0 Then Exit Sub
                If CInt(flxSales.Item(e.Row, COL_ITEMTYPE)) = 5 Then Exit Sub
                Dim Picker As New frmSalesPrice
                Try
                    ' The connection is opened only if needed and is closed in the inner Finally.
                    ' On a query error the picker is disposed and the method exits, and the outer
                    ' Finally still runs.
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim sql As SqlCommand = New SqlCommand("SELECT strPricelist, decSelling FROM tblInvPrice WHERE (strPartNumber = @SQPart) ORDER BY decSelling DESC", cn)
                    sql.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(e.Row, COL_SZPART)))
                    Using dta As SqlDataReader = sql.ExecuteReader()
                        While dta.Read()
                            ' Prices are shown with four decimals, for example 1234.5 as
                            ' "1,234.5000". CDec below parses this text back, and both use the
                            ' current culture.
                            Picker.lvwPrices.Items.Add(CStr(dta(0))).SubItems.Add(Format$(CDec(dta(1)), "#,##0.0000"))
                        End While
                        dta.Close()
                    End Using
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me)
                    Picker.Dispose()
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
                If Picker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Picker.Dispose() : Exit Sub
                ' The chosen price is written to the row and then passed to FlxAfterEdit as a
                ' column 6 edit.
                flxSales.Item(e.Row, COL_DBLUNITP) = CDec(Picker.lvwPrices.SelectedItems(0).SubItems(1).Text)
                Picker.Dispose()
                FlxAfterEdit(6, e.Row, False)
            ElseIf e.Col = 7 Then 'Input Tax Type
                Dim TaxCodePicker As New frmTaxCodePicker
                Dim VatCodeLine As clTaxLine
                For i As Integer = 0 To oTaxCodes.Count - 1
                    TaxCodePicker.lvwTaxCode.Items.Add(oTaxCodes.Code(i).Code).SubItems.Add(oTaxCodes.Code(i).Description)
                Next i
                If TaxCodePicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then TaxCodePicker.Dispose() : Exit Sub
                flxSales.Item(e.Row, COL_SZTAXCODE) = TaxCodePicker.lvwTaxCode.SelectedItems(0).Text
                ' If COL_TAXOBJ holds no tax line object, setting InputTaxCode throws, and the
                ' outer Catch clears the row.
                VatCodeLine = flxSales.Item(e.Row, COL_TAXOBJ)
                VatCodeLine.InputTaxCode = TaxCodePicker.lvwTaxCode.SelectedItems(0).Text
                TaxCodePicker.Dispose()
                ' COL_TOTAL is refreshed from the tax line only when the line reports itself
                ' valid. Otherwise the previous total stays.
                If VatCodeLine.LineNotValid = False Then flxSales.Item(e.Row, COL_TOTAL) = VatCodeLine.ReturnTotalTax()
            ElseIf e.Col = 8 Then 'VATCODE
                ' The tax detail dialog gets the row quantity and one grid row per detail line. A
                ' status other than the three listed leaves column 1 blank.
                Dim TaxPicker As New frmTaxLine(CDec(flxSales.Item(e.Row, COL_DBLQTY)))
                Dim VatCodeLine As clTaxLine = flxSales.Item(e.Row, COL_TAXOBJ)
                For i As Integer = 0 To VatCodeLine.Count - 1
                    Dim objNewRow As Row = TaxPicker.flxTaxLine.Rows.Add()
                    objNewRow.Item(0) = VatCodeLine.DetailLine(i).DefinitionName
                    Select Case VatCodeLine.DetailLine(i).Status
                        Case modTxFunctions.PL_TaxStatus.Exempt : objNewRow.Item(1) = "Exempt"
                        Case modTxFunctions.PL_TaxStatus.NonTaxable : objNewRow.Item(1) = "Non Taxable"
                        Case modTxFunctions.PL_TaxStatus.Taxable : objNewRow.Item(1) = "Taxable"
                    End Select
                    objNewRow.Item(2) = VatCodeLine.DetailLine(i).Rate
                    objNewRow.Item(3) = VatCodeLine.DetailLine(i).Included
                    objNewRow.Item(4) = VatCodeLine.DetailLine(i).ItemIsExempt
                    objNewRow.Item(5) = VatCodeLine.DetailLine(i).SourceIsExempt
                    objNewRow.Item(6) = VatCodeLine.DetailLine(i).ReturnTaxAmount()
                Next i
                If TaxPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then TaxPicker.Dispose() : Exit Sub
                ' Detail line i is read back from row i + 1, because the dialog grid's first row
                ' is its header. Column 6 holds the possibly edited tax amount.
                For i As Integer = 0 To VatCodeLine.Count - 1
                    VatCodeLine.DetailLine(i).EnterTaxAmount = CDec(TaxPicker.flxTaxLine.Item(i + 1, 6))
                Next i
                TaxPicker.Dispose()
                If VatCodeLine.LineNotValid = False Then flxSales.Item(e.Row, COL_TOTAL) = VatCodeLine.ReturnTotalTax()
            End If
        Catch ex As Exception
            ' Any failure in the handler clears the row's content and reselects its part cell,
            ' with no message shown.
            flxSales.Rows(e.Row).Clear(ClearFlags.Content)
            flxSales.Select(e.Row, 1, True)
        Finally
            ValidateGridAddNewIfNeeded()
        End Try
    End Sub
    ''' <summary>
    ''' The method does nothing while blnDontCalcTotals is set. Rows from 1 are summed. A row with a
    ''' tax line object, when tax is set up, adds its subtotal and tax. Any other row adds
    ''' COL_TOTRICEWOTAX and no tax. For example, tax lines of 100 + 15 and 50 + 7.5 give 150, 22.5
    ''' and 172.5.
    ''' </summary>
    Friend Sub CalcTotals() 'Updates the Header Total Amounts
        If blnDontCalcTotals Then Exit Sub
        Dim decSubTotal As Decimal = 0, decTotalTax As Decimal = 0
        Try
            For t As Integer = 1 To flxSales.Rows.Count - 1
                If oTaxCodes.TaxNotSetup = False And flxSales.Item(t, COL_TAXOBJ) IsNot Nothing Then
                    Dim TaxLine As clTaxLine = DirectCast(flxSales.Item(t, COL_TAXOBJ), clTaxLine)
                    decSubTotal += TaxLine.ReturnSubTotal
                    decTotalTax += TaxLine.ReturnTotalTax
                Else
                    decSubTotal += CDec(flxSales.Item(t, COL_TOTRICEWOTAX))
                End If
            Next t
            ' A NumericUpDown raises ArgumentOutOfRangeException for a value outside its
            ' Minimum/Maximum. That exception lands in the Catch, which clears the whole form.
            nudSubTotal.Value = decSubTotal
            nudVAT.Value = decTotalTax
            nudTotal.Value = decSubTotal + decTotalTax
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        End Try
    End Sub
    Private Sub txtNotes_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtNotes.KeyDown
        ' Suppressing Enter keeps a line break from being typed into the notes.
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True
    End Sub
    ''' <summary>
    ''' blnFixDocNumber is reset, and the method continues only when ClearForm(False) returns True.
    ''' Sales types other than quote, order and invoice exit without a picker. Invoices load through
    ''' LoadInv and the other types through LoadDocument.
    ''' </summary>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click
        blnFixDocNumber = False
        If ClearForm(False) Then
            Dim docPicker As frmSalesDocPicker
            Select Case TransactionType
                Case frmSales.SalesType.Quote
                    docPicker = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.Quotes)
                Case frmSales.SalesType.SalesOrder
                    docPicker = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.SalesOrders)
                Case frmSales.SalesType.Invoice
                    docPicker = New frmSalesDocPicker(frmSalesDocPicker.TypeToFind.Invoices)
                Case Else
                    Exit Sub
            End Select
            If docPicker.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Select Case TransactionType
                Case frmSales.SalesType.Invoice
                    LoadInv(docPicker.strPickedDocNumber)
                Case Else
                    LoadDocument(docPicker.strPickedDocNumber)
            End Select
        End If
    End Sub
    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOpen.Click
        ' The button shares the menu's logic by triggering the menu click.
        mnuFileOpen.PerformClick()
    End Sub
    ''' <summary>
    ''' Navigation applies only when blnPosted is set. The query takes the largest document ID below
    ''' the current one for the same customer. Invoices exclude history transactions, and orders
    ''' (intDocType 1) and quotes (intDocType 2) exclude cleared documents. IDs compare as strings,
    ''' so "INV10" sorts before "INV9".
    ''' </summary>
    Private Sub mnuNavPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavPrevious.Click
        If blnPosted Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Select Case TransactionType
                    Case SalesType.Invoice
                        Dim SQL As SqlCommand = New SqlCommand("SELECT MAX(strInvDocID) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND strInvDocID < @SQDocNumber AND bitHistoryTrans = 0", cn)
                        SQL.Parameters.AddWithValue("@SQCustomer", txtCustName.Text)
                        SQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        ' When nothing matches, MAX returns NULL, and ExecuteScalar gives DBNull,
                        ' which CStr rejects with InvalidCastException. That happens before
                        ' ClearForm, so the current document stays loaded and the "no further
                        ' documents" message is shown.
                        Dim strLastDoc As String = CStr(SQL.ExecuteScalar())
                        ClearForm(True)
                        LoadInv(strLastDoc)
                    Case SalesType.SalesOrder
                        Dim SQL As SqlCommand = New SqlCommand("SELECT MAX(strOrdDocID) FROM tblOrderDoc WHERE strCustName = @SQCustomer AND strOrdDocID < @SQDocNumber AND intDocType = 1 and bitCleared = 0", cn)
                        SQL.Parameters.AddWithValue("@SQCustomer", txtCustName.Text)
                        SQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        Dim strLastDoc As String = CStr(SQL.ExecuteScalar())
                        ClearForm(True)
                        LoadDocument(strLastDoc)
                    Case SalesType.Quote
                        Dim SQL As SqlCommand = New SqlCommand("SELECT MAX(strOrdDocID) FROM tblOrderDoc WHERE strCustName = @SQCustomer AND strOrdDocID < @SQDocNumber AND intDocType = 2 and bitCleared = 0", cn)
                        SQL.Parameters.AddWithValue("@SQCustomer", txtCustName.Text)
                        SQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        Dim strLastDoc As String = CStr(SQL.ExecuteScalar())
                        ClearForm(True)
                        LoadDocument(strLastDoc)
                End Select
                ' Customer settings are reloaded after every successful load.
                RetrieveCustomerSettings()
            Catch ex As InvalidCastException
                MessageBox.Show("No further documents found for this Customer.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Mirrors the Previous handler, taking the smallest document ID above the current one with the
    ''' same filters. A missing match raises the same InvalidCastException before the form is
    ''' cleared.
    ''' </summary>
    Private Sub mnuNavNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavNext.Click
        If blnPosted Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Select Case TransactionType
                    Case SalesType.Invoice
                        Dim SQL As SqlCommand = New SqlCommand("SELECT MIN(strInvDocID) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND strInvDocID > @SQDocNumber AND bitHistoryTrans = 0", cn)
                        SQL.Parameters.AddWithValue("@SQCustomer", txtCustName.Text)
                        SQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        Dim strLastDoc As String = CStr(SQL.ExecuteScalar())
                        ClearForm(True)
                        LoadInv(strLastDoc)
                    Case SalesType.SalesOrder
                        Dim SQL As SqlCommand = New SqlCommand("SELECT MIN(strOrdDocID) FROM tblOrderDoc WHERE strCustName = @SQCustomer AND strOrdDocID > @SQDocNumber AND intDocType = 1 and bitCleared = 0", cn)
                        SQL.Parameters.AddWithValue("@SQCustomer", txtCustName.Text)
                        SQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        Dim strLastDoc As String = CStr(SQL.ExecuteScalar())
                        ClearForm(True)
                        LoadDocument(strLastDoc)
                    Case SalesType.Quote
                        Dim SQL As SqlCommand = New SqlCommand("SELECT MIN(strOrdDocID) FROM tblOrderDoc WHERE strCustName = @SQCustomer AND strOrdDocID > @SQDocNumber AND intDocType = 2 and bitCleared = 0", cn)
                        SQL.Parameters.AddWithValue("@SQCustomer", txtCustName.Text)
                        SQL.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
                        Dim strLastDoc As String = CStr(SQL.ExecuteScalar())
                        ClearForm(True)
                        LoadDocument(strLastDoc)
                End Select
                RetrieveCustomerSettings()
            Catch ex As InvalidCastException
                MessageBox.Show("No further documents found for this Customer.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    ' The connection is closed whatever happens, and a failure while closing is
                    ' ignored.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub
End Class
