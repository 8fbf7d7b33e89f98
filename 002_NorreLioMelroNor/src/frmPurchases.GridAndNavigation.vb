Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Tax

Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region " Grid columns "

    ' The column layout of flxPurchases (its ColumnInfo): 1 to 11 are shown, 12 to 19 are hidden
    ' working columns.
    Private Const C_PUDesc As Integer = 3
    Private Const C_PUBuyQty As Integer = 4
    Private Const C_PUBuyUnit As Integer = 5
    Private Const C_PUStockQty As Integer = 6
    Private Const C_PUStockUnit As Integer = 7
    Private Const C_PUunitprice As Integer = 8
    Private Const C_PUTaxCode As Integer = 9
    Private Const C_PUTotalTax As Integer = 10
    Private Const C_PULineTotal As Integer = 11
    ''' <summary>
    ''' The tax column holds a clTaxLine object, not text. CalcTotals and the tax detail picker test
    ''' its type before using it, and a row without one falls back to the amount in C_PULineTotal.
    ''' </summary>
    Private Const C_PUTaxObject As Integer = 12
    Private Const C_PUBuytoStock As Integer = 13
    ''' <summary>The order's buy quantity as loaded, against which an adjusted order is checked.</summary>
    Private Const C_PUBuyQtyOrig As Integer = 14
    ''' <summary>How much of a loaded order line is not yet invoiced; an adjustment moves it with the quantity.</summary>
    Private Const C_PUBuyQtyInvoiced As Integer = 15
    Private Const C_PULastPPUnit As Integer = 16
    Private Const C_PUCostOnPO As Integer = 17
    Private Const C_PUuseLPPNPO As Integer = 18
    ''' <summary>
    ''' Compared with PL_INVENTORY values. In BeforeEdit, only rows of TYPE_ITEM may edit the
    ''' location in column 2.
    ''' </summary>
    Private Const C_PUType As Integer = 19

    ''' <summary>
    ''' tblInv.intType as the purchase lines treat it: stock items carry a buy-to-stock factor,
    ''' services are priced like items, anything else (cost lines) starts at zero.
    ''' </summary>
    Friend Enum PL_INVENTORY
        TYPE_ITEM = 1
        TYPE_NON_INVENTORY = 4
        TYPE_COST = 5
    End Enum

#End Region

#Region " Totals "

    ''' <summary>
    ''' Sums the lines into the header totals: a line with a tax object adds its subtotal and tax,
    ''' any other line adds its total as subtotal with no tax, so the three boxes always agree.
    ''' </summary>
    Private Sub CalcTotals()
        ' While the flag is set, the three header boxes keep their previous values until a later
        ' call runs with it cleared.
        If blnDontCalcTotals Then Exit Sub
        Dim decSubTotal As Decimal = 0, decTax As Decimal = 0
        Try
            ' Row 0 is the header row, so lines start at row 1.
            For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
                ' Rows with an empty item cell are skipped, so blank rows add nothing to the
                ' totals.
                If Len(CStr(flxPurchases(intRow, 1))) = 0 Then Continue For
                ' When tax is not set up, a row that has a tax object is still summed by its line
                ' total, with no tax.
                If Not oTaxCodes.TaxNotSetup AndAlso TypeOf flxPurchases(intRow, C_PUTaxObject) Is clTaxLine Then
                    Dim oLine As clTaxLine = CType(flxPurchases(intRow, C_PUTaxObject), clTaxLine)
                    decSubTotal += oLine.ReturnSubTotal
                    decTax += oLine.ReturnTotalTax
                Else
                    ' CDec throws on a non-numeric total. The Catch then shows the error, and
                    ' because the boxes are only assigned after the loop, all three keep their old
                    ' values.
                    decSubTotal += CDec(flxPurchases(intRow, C_PULineTotal))
                End If
            Next
            ' Example: a taxed line with subtotal 100 and tax 15, plus an untaxed line totalling
            ' 20, gives SubTotal 120, VAT 15 and Total 135.
            nudSubTotal.Value = decSubTotal
            nudVAT.Value = decTax
            nudTotal.Value = decSubTotal + decTax
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

#End Region

#Region " Grid events "

    Private Sub flxPurchases_StartEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPurchases.StartEdit
        ' The description is the only free-text cell, so only it is spell checked.
        If e.Col <> C_PUDesc OrElse PL_CurrentSpellCheckDictionary = PL_SpellCheckMode.PL_SpellCheckOff Then Exit Sub
        Try
            ' Spell checking is attached only when the active editor is a text box. Other editor
            ' kinds are left as they are.
            Dim txt As TextBoxBase = TryCast(flxPurchases.Editor, TextBoxBase)
            If txt IsNot Nothing Then C1SpellChecker1.SetSpellChecking(txt, True)
        Catch ex As Exception
            ' The edit is ended before the error is shown, so the grid is not left in a half-open
            ' edit.
            flxPurchases.FinishEditing()
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing is edited before a vendor is chosen; the other cells wait for an item, lines taken
    ''' over from an order keep their item and location (column 0 holds the order's line), and the
    ''' tax cells are locked while no tax is set up.
    ''' </summary>
    Private Sub flxPurchases_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPurchases.BeforeEdit
        ' With no vendor, every cell is refused, including cells in the header row.
        If Len(txtVendName.Text) = 0 Then e.Cancel = True : Exit Sub
        ' Header-row edits skip the line checks below.
        If e.Row < 1 Then Exit Sub
        If e.Col = 1 Or e.Col = 2 Then
            ' A value in column 0 locks the item and location cells of that line.
            If Len(CStr(flxPurchases(e.Row, 0))) > 0 Then e.Cancel = True
            If e.Col = 2 AndAlso CInt(flxPurchases(e.Row, C_PUType)) <> PL_INVENTORY.TYPE_ITEM Then e.Cancel = True
        ElseIf Len(CStr(flxPurchases(e.Row, 1))) = 0 Then
            e.Cancel = True
        ElseIf (e.Col = C_PUTaxCode Or e.Col = C_PUTotalTax) AndAlso oTaxCodes.TaxNotSetup Then
            e.Cancel = True
        ElseIf e.Col = C_PUTotalTax AndAlso Len(CStr(flxPurchases(e.Row, C_PUTaxCode))) = 0 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>Enter on an item cell opens the item search, as the cell button does.</summary>
    Private Sub flxPurchases_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles flxPurchases.KeyDown
        Try
            ' This uses the same AllowEditing and row checks as CellButtonClick, so Enter opens
            ' the search exactly where the cell button would.
            If e.KeyCode = Keys.Enter AndAlso flxPurchases.Col = 1 AndAlso flxPurchases.Row >= 1 AndAlso flxPurchases.AllowEditing Then
                ' Suppressing the key stops the grid from also acting on Enter, for example by
                ' moving to the next row.
                e.SuppressKeyPress = True
                flxPurchases.FinishEditing(True)
                blnGridEntered = True
                ' The handler reads only e, so passing Nothing as sender is enough.
                flxPurchases_CellButtonClick(Nothing, New RowColEventArgs(flxPurchases.Row, 1))
                blnGridEntered = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>Tab in the item cell ends the edit like Enter, so the item is looked up.</summary>
    Private Sub flxPurchases_KeyDownEdit(ByVal sender As Object, ByVal e As KeyEditEventArgs) Handles flxPurchases.KeyDownEdit
        Try
            ' Marking Tab as handled keeps the grid from moving on. The edit is ended in place
            ' instead, committing the typed item code.
            If flxPurchases.Col = 1 AndAlso e.KeyCode = Keys.Tab Then
                e.Handled = True
                flxPurchases.FinishEditing()
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' The pickers behind the cells: items (limited by the user's entry mode), the item's
    ''' locations, tax codes and the tax detail of a line.
    ''' </summary>
    Private Sub flxPurchases_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxPurchases.CellButtonClick
        ' These guards match the keyboard path, so clicks are ignored before a vendor is chosen,
        ' while editing is off, or on the header row.
        If Len(txtVendName.Text) = 0 OrElse Not flxPurchases.AllowEditing OrElse e.Row < 1 Then Exit Sub
        Try
            Select Case e.Col
                Case 1
                    If Len(CStr(flxPurchases(e.Row, 0))) > 0 Then Exit Sub
                    Dim oFind As frmInvPicker.InvTypeFind
                    ' The user's purchase entry mode narrows the search. Any other mode offers
                    ' items, services and journal entries together.
                    Select Case PL_UserSettings.PurchEntryMode
                        Case PL_PurchSalesModeType.Inventory : oFind = frmInvPicker.InvTypeFind.Item
                        Case PL_PurchSalesModeType.Services : oFind = frmInvPicker.InvTypeFind.Service
                        Case PL_PurchSalesModeType.Journal : oFind = frmInvPicker.InvTypeFind.Journal
                        Case Else : oFind = frmInvPicker.InvTypeFind.ItemServiceAndJournal
                    End Select
                    ' strAutoSearch is handed to the picker once and then cleared, so a later
                    ' search starts empty.
                    Dim frmPart As New frmInvPicker(oFind, "", strAutoSearch)
                    strAutoSearch = ""
                    If frmPart.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    flxPurchases.FinishEditing(True)
                    ' The whole row's content is cleared before the new code is written, so
                    ' quantities, tax object and prices from the previous item do not carry over.
                    flxPurchases.Rows(e.Row).Clear(ClearFlags.Content)
                    flxPurchases(e.Row, 1) = frmPart.strPickedPart
                    blnGridEntered = True
                    ' FlxAfterEdit is run for column 1 as if the code had been typed.
                    ' blnGridEntered is true only during this call, as in the Enter key path.
                    FlxAfterEdit(1, e.Row, False)
                    blnGridEntered = False
                Case 2
                    If Len(CStr(flxPurchases(e.Row, 1))) = 0 Then Exit Sub
                    Dim frmLoc As New frmInvLocationPicker(CStr(flxPurchases(e.Row, 1)), True)
                    If frmLoc.ShowDialog(Me) <> DialogResult.OK OrElse frmLoc.lvwInventory.SelectedItems.Count = 0 Then Exit Sub
                    flxPurchases(e.Row, 2) = frmLoc.lvwInventory.SelectedItems(0).Text
                    ' The picked location is also stored in strDefaultInvLocation, beyond the
                    ' current row.
                    strDefaultInvLocation = frmLoc.lvwInventory.SelectedItems(0).Text
                Case C_PUTaxCode
                    If oTaxCodes.TaxNotSetup OrElse Len(CStr(flxPurchases(e.Row, 1))) = 0 Then Exit Sub
                    Dim frmCode As New frmTaxCodePicker
                    ' The picker lists every tax code with its description, in the order held by
                    ' oTaxCodes.
                    For intCode As Integer = 0 To oTaxCodes.Count - 1
                        frmCode.lvwTaxCode.Items.Add(oTaxCodes.Code(intCode).Code).SubItems.Add(oTaxCodes.Code(intCode).Description)
                    Next
                    If frmCode.ShowDialog(Me) <> DialogResult.OK OrElse frmCode.lvwTaxCode.SelectedItems.Count = 0 Then Exit Sub
                    flxPurchases(e.Row, C_PUTaxCode) = frmCode.lvwTaxCode.SelectedItems(0).Text
                    FlxAfterEdit(C_PUTaxCode, e.Row, False)
                Case C_PUTotalTax
                    If oTaxCodes.TaxNotSetup OrElse Not TypeOf flxPurchases(e.Row, C_PUTaxObject) Is clTaxLine Then Exit Sub
                    Dim oLine As clTaxLine = CType(flxPurchases(e.Row, C_PUTaxObject), clTaxLine)
                    ' The tax detail dialog receives the line total, and is then filled with one
                    ' row per detail line in columns 0 to 6.
                    Dim frmTax As New frmTaxLine(CDec(flxPurchases(e.Row, C_PULineTotal)))
                    For intLine As Integer = 0 To oLine.Count - 1
                        Dim rowTax As Row = frmTax.flxTaxLine.Rows.Add()
                        rowTax(0) = oLine.DetailLine(intLine).DefinitionName
                        rowTax(1) = oLine.DetailLine(intLine).Status.ToString
                        rowTax(2) = oLine.DetailLine(intLine).Rate
                        rowTax(3) = oLine.DetailLine(intLine).Included
                        rowTax(4) = oLine.DetailLine(intLine).ItemIsExempt
                        rowTax(5) = oLine.DetailLine(intLine).SourceIsExempt
                        rowTax(6) = oLine.DetailLine(intLine).ReturnTaxAmount()
                    Next
                    If frmTax.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                    For intLine As Integer = 0 To oLine.Count - 1
                        ' Dialog row intLine + 1 matches detail line intLine because row 0 of
                        ' flxTaxLine is its header. Column 6 holds the amount as the user left it.
                        oLine.DetailLine(intLine).EnterTaxAmount = CDec(frmTax.flxTaxLine(intLine + 1, 6))
                    Next
                    ' The total tax cell is updated only when the line reports itself valid.
                    ' Otherwise the cell keeps its previous value.
                    If Not oLine.LineNotValid Then flxPurchases(e.Row, C_PUTotalTax) = oLine.ReturnTotalTax
            End Select
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Finally also runs on every early Exit Sub above, so totals are recalculated and the
            ' grid checked after each click, including cancelled ones.
            CalcTotals()
            ValidateGridAddNewIfNeeded()
        End Try
    End Sub

    Private Sub txtNotes_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtNotes.KeyDown
        ' The notes stay one paragraph, as the printed documents show them.
        If e.KeyCode = Keys.Enter Then e.SuppressKeyPress = True
    End Sub

#End Region

#Region " Menus "

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Adds the purchase discount as a negative cost line: frmDiscount offers the discount item
    ''' (a cost item on the purchase discount account) and the amount for a percentage.
    ''' </summary>
    Private Sub mnuPurchaseDiscount_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPurchaseDiscount.Click
        ' No discount can be added to a recorded document or before a vendor is chosen.
        If blnPosted OrElse Len(txtVendName.Text) = 0 Then Exit Sub
        flxPurchases.FinishEditing()
        Dim frmDisc As New frmDiscount(modTxFunctions.PL_TaxType.Purchases)
        frmDisc.decOrderTotal = nudTotal.Value
        ' A cancelled dialog or a discount value of zero adds nothing.
        If frmDisc.ShowDialog(Me) <> DialogResult.OK OrElse frmDisc.decDisValue = 0 Then Exit Sub
        ValidateGridAddNewIfNeeded()
        ' The last row is reused when its item cell is empty. Otherwise a row is appended.
        ' Example: with 5 rows and row 4 filled, Rows.Count becomes 6 and the discount goes into
        ' row 5.
        Dim intRow As Integer = flxPurchases.Rows.Count - 1
        If Len(CStr(flxPurchases(intRow, 1))) > 0 Then
            flxPurchases.Rows.Count += 1
            intRow += 1
        End If
        flxPurchases(intRow, 1) = frmDisc.txtPartNumber.Text
        FlxAfterEdit(1, intRow, True)
        ' The sign is carried by the quantity alone: -1 with the absolute discount as the price. A
        ' value of 25 or -25 both enter as price 25 against quantity -1.
        flxPurchases(intRow, C_PUBuyQty) = -1D
        FlxAfterEdit(C_PUBuyQty, intRow, True)
        flxPurchases(intRow, C_PUunitprice) = Math.Abs(frmDisc.decDisValue)
        FlxAfterEdit(C_PUunitprice, intRow, True)
        CalcTotals()
    End Sub

    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnRecord.EnabledChanged
        mnuFileRecord.Enabled = btnRecord.Enabled
    End Sub

    Private Sub btnAdjust_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdjust.EnabledChanged
        mnuEditAdjust.Enabled = btnAdjust.Enabled
    End Sub

    Private Sub btnConvert_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnConvert.EnabledChanged
        mnuFileConvert.Enabled = btnConvert.Enabled
    End Sub

    Private Sub btnAdditionalCosts_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnAdditionalCosts.EnabledChanged
        mnuAdditionalCosts.Enabled = btnAdditionalCosts.Enabled
    End Sub

    ''' <summary>
    ''' Here the direction is reversed: the menu item drives the toolbar button.
    ''' </summary>
    Private Sub mnuPurchasesCenters_EnabledChanged(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPurchasesCenters.EnabledChanged
        btnCenters.Enabled = mnuPurchasesCenters.Enabled
    End Sub

    ''' <summary>Allocates the posted invoice's journal to profit centres, or shows the allocation.</summary>
    Private Sub mnuPurchasesCenters_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPurchasesCenters.Click, btnCenters.Click
        ' Allocation applies only to recorded purchase invoices.
        If Not blnPosted OrElse TransactionType <> PurchaseType.PurchaseInvoice Then Exit Sub
        Try
            ' The constructor does the work, and the object is not kept. InvoiceJournalNumber
            ' opens and closes cn itself before the constructor runs.
            Dim oCenters As New clCentersAlloc(InvoiceJournalNumber(txtDocNumber.Text), dtpDocDate.Value, Me, blnCenterCalledByAuto)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>The journal a posted invoice wrote; 0 when there is none.</summary>
    Private Function InvoiceJournalNumber(ByVal DocNumber As String) As Long
        ' There is no Catch, so a database error reaches the caller's Catch and is shown there.
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' ISNULL turns a missing journal into 0. When no invoice row matches, ExecuteScalar
            ' returns Nothing and CLng turns that into 0 as well.
            Dim cmdJournal As New SqlCommand("SELECT ISNULL(lngJourID,0) FROM tblInvoiceDocP WHERE strInvPDocID = @SQDocID", cn)
            cmdJournal.Parameters.AddWithValue("@SQDocID", DocNumber)
            Return CLng(cmdJournal.ExecuteScalar)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Function

#End Region

#Region " Open and navigate "

    Private Sub mnuFileOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileOpen.Click, btnOpen.Click
        ' Nothing is opened when ClearForm returns False, and the current document stays on
        ' screen.
        If Not ClearForm(False) Then Exit Sub
        Dim frmPick As frmPurchasesDocPicker
        Select Case TransactionType
            Case PurchaseType.PurchaseInvoice
                frmPick = New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.PurchaseInvoices)
            Case PurchaseType.PurchaseOrder
                frmPick = New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.PurchaseOrders)
            ' Case Else covers requisitions and any other type.
            Case Else
                frmPick = New frmPurchasesDocPicker(frmPurchasesDocPicker.TypePOPIToFind.Requisition)
        End Select
        If frmPick.ShowDialog(Me) <> DialogResult.OK OrElse Len(frmPick.strPickedDocNumber) = 0 Then Exit Sub
        If TransactionType = PurchaseType.PurchaseInvoice Then
            LoadPI(frmPick.strPickedDocNumber)
        Else
            LoadDocument(frmPick.strPickedDocNumber)
        End If
    End Sub

    ''' <summary>
    ''' Steps to the neighbouring document number of the same type (Previous/Next Number), or of the
    ''' same vendor (Previous/Next), from the document shown.
    ''' </summary>
    Private Sub StepDocument(ByVal Forward As Boolean, ByVal SameVendor As Boolean)
        ' Vendor stepping needs a recorded document, whose vendor name is used as the filter.
        If SameVendor AndAlso Not blnPosted Then Exit Sub
        Dim strDoc As String = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strSQL As String
            If TransactionType = PurchaseType.PurchaseInvoice Then
                ' Forward takes the smallest number above the current one, and backward the
                ' largest below it. Numbers are compared as strings, so from PI002 among PI001,
                ' PI002 and PI005 the next is PI005. Invoices with bitHistoryTrans set are
                ' skipped.
                strSQL = "SELECT " & If(Forward, "MIN", "MAX") & "(strInvPDocID) FROM tblInvoiceDocP WHERE bitHistoryTrans = 0 AND strInvPDocID " & If(Forward, ">", "<") & " @SQDocNumber"
            Else
                ' Orders and requisitions share tblOrderDocP and are told apart by intDocType, 1
                ' for orders and 2 otherwise. Documents with bitCleared set are skipped.
                strSQL = "SELECT " & If(Forward, "MIN", "MAX") & "(strOrdPDocID) FROM tblOrderDocP WHERE bitCleared = 0 AND intDocType = @SQType AND strOrdPDocID " & If(Forward, ">", "<") & " @SQDocNumber"
            End If
            If SameVendor Then strSQL &= " AND strVendName = @SQVendor"
            Dim cmdStep As New SqlCommand(strSQL, cn)
            cmdStep.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            cmdStep.Parameters.AddWithValue("@SQType", If(TransactionType = PurchaseType.PurchaseOrder, 1, 2))
            cmdStep.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
            Dim objDoc As Object = cmdStep.ExecuteScalar
            ' When nothing matches, MIN or MAX still returns one row holding NULL. That row leaves
            ' strDoc as Nothing, which leads to the message below.
            If objDoc IsNot Nothing AndAlso Not IsDBNull(objDoc) Then strDoc = CStr(objDoc)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        If strDoc Is Nothing Then
            MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        ' The form is cleared only after a target is found, so a search with no result leaves the
        ' current document shown.
        If Not ClearForm(False) Then Exit Sub
        If TransactionType = PurchaseType.PurchaseInvoice Then LoadPI(strDoc) Else LoadDocument(strDoc)
    End Sub

    Private Sub mnuNavPreviousNumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click
        StepDocument(False, False)
    End Sub

    Private Sub mnuNavNextNumber_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click
        StepDocument(True, False)
    End Sub

    ''' <summary>
    ''' The vendor steps are reached from the menu only, while the number steps also have toolbar
    ''' buttons.
    ''' </summary>
    Private Sub mnuNavPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavPrevious.Click
        StepDocument(False, True)
    End Sub

    Private Sub mnuNavNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNavNext.Click
        StepDocument(True, True)
    End Sub

#End Region

End Class
