' Handles the end of a cell edit in the purchases grid by branching on the edited column. Typing a
' part runs a lookup by part number or barcode, fills units, conversion factor, prices, type and
' description, builds a tax line object and moves the selection according to the processing mode.
' Edits to quantity, price, line total or tax code keep buy and stock quantities, unit price, line
' total and tax in step within the row. Form state links the steps: blnDontCalcTotals blocks the
' handler, blnGridEntered marks a successful lookup until navigation runs, strAutoSearch carries
' typed text into the cell-button search, and cn is opened and closed around each lookup.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Tax
Imports NorreLio.Obberen.Common.Settings.mEnums

Partial Public Class frmPurchases
    Inherits Form

    ''' <summary>
    ''' Col selects which branch runs. Discount set to True suppresses the selection movement after
    ''' a part lookup. Every branch reads and writes cells of the given Row only, except for the
    ''' navigation steps.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal Discount As Boolean = False) As Boolean
        ' Cleared on entry so that a search opened later by flxPurchases_CellButtonClick starts
        ' empty unless the not-found path sets it again.
        strAutoSearch = ""
        ' While totals are suppressed, nothing runs at all, not even the row resizing at the end.
        If blnDontCalcTotals = True Then Exit Function
        Try
            If Col = 1 Then
                Dim strPart As String

                ' The typed text is captured before the clear below, because clearing content
                ' would erase it.
                strPart = CStr(flxPurchases.Item(Row, 1))
                ' The whole line is cleared, so a new part keeps no tax or order quantities of the old one.
                flxPurchases.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content Or C1.Win.C1FlexGrid.ClearFlags.Style)
                flxPurchases.Item(Row, 1) = strPart

                ' An empty part leaves the line blank. It still gets a trailing row check, but it
                ' skips the lookup, the navigation and the resize at the end.
                If Len(strPart) = 0 Then ValidateGridAddNewIfNeeded() : GoTo MiddleExit

                Try
                    ' The connection is opened only if it is not already open, and the Finally
                    ' block closes it after this lookup.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    Dim sqItem As New SqlCommand
                    With sqItem
                        .Connection = cn
                        ' One field matches either the part number or the barcode, and inactive
                        ' items are excluded. The reads below use column ordinals 0 to 8, so
                        ' changing the order of this SELECT would shift every value.
                        .CommandText = "SELECT strBuyUnit, strStockUnit, decBuyToStock, decLastPPUnit, decCostOnPO," & _
                                       " bitUseLPPOnPO, intType, strDesc, strPartNumber FROM tblInv" & _
                                       " WHERE (strPartNumber = @SQPart OR strBarCode = @SQBarCode) AND bitInactive = 0"
                        .Parameters.AddWithValue("@SQPart", strPart).SqlDbType = SqlDbType.NVarChar
                        .Parameters.AddWithValue("@SQBarCode", strPart).SqlDbType = SqlDbType.NVarChar
                    End With

                    ' SingleRow means that only the first match is used if a typed value fits one
                    ' item's part number and another item's barcode.
                    Using bcItem As SqlDataReader = sqItem.ExecuteReader(CommandBehavior.SingleRow)
                        If bcItem.HasRows Then
                            bcItem.Read()
                            ' The canonical part number replaces what was typed, so a scanned
                            ' barcode becomes the part number. strPart follows it so the exemption
                            ' query uses the part number.
                            flxPurchases.Item(Row, 1) = CStr(bcItem.Item(8))
                            strPart = bcItem.Item(8)

                            flxPurchases.Item(Row, 2) = strDefaultInvLocation
                            flxPurchases.Item(Row, C_PuBuyUnit) = CStr(bcItem.Item(0))
                            flxPurchases.Item(Row, C_PuStockUnit) = CStr(bcItem.Item(1))
                            'Factor
                            If CInt(bcItem.Item(6)) <> PL_INVENTORY.TYPE_ITEM Then
                                ' Types other than an item get a factor of 1, which keeps stock
                                ' quantity equal to buy quantity when quantities are edited later.
                                flxPurchases.Item(Row, C_PuBuytoStock) = 1D
                            Else
                                flxPurchases.Item(Row, C_PuBuytoStock) = CDec(bcItem.Item(2))
                            End If
                            'Rates
                            flxPurchases.Item(Row, C_PULastPPUnit) = CDec(bcItem.Item(3))
                            ' The cost and price-choice flags are kept in hidden cells, so later
                            ' edits need no second query.
                            flxPurchases.Item(Row, C_PUcostonPO) = CDec(bcItem.Item(4))
                            flxPurchases.Item(Row, C_PUuseLPPNPO) = CBool(bcItem.Item(5))
                            flxPurchases.Item(Row, C_PUType) = CInt(bcItem.Item(6))

                            flxPurchases.Item(Row, C_PUDesc) = CStr(bcItem.Item(7))  'desc
                            ' The reader is closed here because the same connection runs the
                            ' exemption query below, and a SqlConnection cannot run a second
                            ' command while a reader is open unless multiple active result sets
                            ' are enabled.
                            bcItem.Close()

                            ' For an item, the buy quantity starts at 1 and the stock quantity
                            ' equals the factor. For example, a factor of 12 gives stock quantity
                            ' 12 and a line total of one unit price.
                            If CInt(flxPurchases.Item(Row, C_PUType)) = PL_INVENTORY.TYPE_ITEM Then
                                flxPurchases.Item(Row, C_PUBuyQty) = 1D
                                flxPurchases.Item(Row, C_PUStockQty) = CDec(flxPurchases.Item(Row, C_PuBuytoStock))
                                ' The flag picks between the last purchase price and the cost on
                                ' the purchase order as the starting unit price.
                                If flxPurchases.Item(Row, C_PUuseLPPNPO) Then
                                    flxPurchases.Item(Row, C_PUunitprice) = CDec(flxPurchases.Item(Row, C_PuLastPPUnit))
                                Else
                                    flxPurchases.Item(Row, C_PUunitprice) = CDec(flxPurchases.Item(Row, C_PUCostOnPO))
                                End If
                                flxPurchases.Item(Row, C_PUlinetotal) = CDec(flxPurchases.Item(Row, C_PUunitprice))
                                CalcTotals()
                            ElseIf CInt(flxPurchases.Item(Row, C_PUType)) = PL_INVENTORY.TYPE_NON_INVENTORY Then
                                flxPurchases.Item(Row, C_PUBuyQty) = 1D
                                flxPurchases.Item(Row, C_PUStockQty) = 1D
                                If flxPurchases.Item(Row, C_PUuseLPPNPO) Then
                                    flxPurchases.Item(Row, C_PUunitprice) = CDec(flxPurchases.Item(Row, C_PuLastPPUnit))
                                Else
                                    flxPurchases.Item(Row, C_PUunitprice) = CDec(flxPurchases.Item(Row, C_PUCostOnPO))
                                End If
                                flxPurchases.Item(Row, C_PUlinetotal) = CDec(flxPurchases.Item(Row, C_PUunitprice))
                                CalcTotals()
                            Else
                                ' Any other type is entered as one unit at zero price, and both
                                ' units are forced to "Each".
                                flxPurchases.Item(Row, C_PUBuyQty) = 1D
                                flxPurchases.Item(Row, C_PUStockQty) = 1D
                                flxPurchases.Item(Row, C_PUunitprice) = 0D
                                flxPurchases.Item(Row, C_PUlinetotal) = 0D
                                flxPurchases.Item(Row, C_PUBuyUnit) = "Each"
                                flxPurchases.Item(Row, C_PUStockUnit) = "Each"
                                CalcTotals()
                            End If

                            ' Only a found part sets this flag, and the navigation in the Finally
                            ' block depends on it.
                            blnGridEntered = True
                        Else
                            ' On no match, the line keeps the typed text, and the search opened
                            ' through the cell-button handler is seeded with that text.
                            bcItem.Close()
                            Beep()
                            flxPurchases.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
                            flxPurchases.Select(Row, 1, True)

                            Dim x As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
                            strAutoSearch = strPart
                            flxPurchases_CellButtonClick(Nothing, x)
                            ' Jumping out of the Try still runs Finally, which closes the
                            ' connection; because blnGridEntered is False there, no navigation
                            ' happens. The tax setup and the row resize are skipped.
                            GoTo MiddleExit
                        End If
                    End Using

                    ' When tax is configured, the item's exemptions are collected from tblInvEx
                    ' for this part number.
                    If oTaxCodes.TaxNotSetup = False Then
                        Dim oTaxExemptions As New clTaxExemptions()
                        Dim exC As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        exC.Parameters.AddWithValue("@SQPart", strPart)

                        Using exTax As SqlDataReader = exC.ExecuteReader
                            While exTax.Read
                                oTaxExemptions.Add(CStr(exTax(0)))
                            End While
                            exTax.Close()
                        End Using

                        ' The form's default tax code becomes the line's code.
                        flxPurchases.Item(Row, C_PUTaxCode) = strTaxCode
                        ' The tax line object combines the shared tax codes, the vendor exemptions
                        ' and this item's exemptions. It is stored in a hidden cell, and the
                        ' quantity, price, line total and tax code branches read it back. When tax
                        ' is not set up, no object is stored, and those branches never read it.
                        Dim x As New clTaxLine(oTaxCodes, oVendorExemptions, oTaxExemptions)
                        x.InputTaxCode = strTaxCode
                        flxPurchases.Item(Row, C_PUTaxObject) = x
                    Else
                        flxPurchases.Item(Row, C_PUTaxCode) = ""
                    End If

                    If oTaxCodes.TaxNotSetup = False Then
                        Try
                            Dim t As clTaxLine = flxPurchases.Item(Row, C_PUTaxObject)
                            ' Tax is worked out from the line total just set by the type branch
                            ' above.
                            t.InputLineAmount = flxPurchases.Item(Row, C_PULineTotal)
                            t.InputTaxCode = flxPurchases.Item(Row, C_PUTaxCode)
                            ' Total tax is written only for a valid line; otherwise the cell keeps
                            ' whatever it held, which is empty after the clear at the start.
                            If t.LineNotValid = False Then
                                flxPurchases.Item(Row, C_PUTotalTax) = t.ReturnTotalTax
                            End If
                        Catch ex As Exception
                            ' The rethrow sends any tax error to the surrounding Catch, which
                            ' shows it and returns the focus to the part cell.
                            Throw ex
                        End Try
                    End If

                Catch ex As Exception
                    ' On any lookup or tax error, only the styling is cleared, so the filled
                    ' content stays. The focus returns to the part cell before the error is shown.
                    flxPurchases.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
                    flxPurchases.Select(Row, 1, True)
                    ErrorDialog.Show(ex, Me)
                    GoTo MiddleExit
                Finally
                    ' Errors raised while closing are swallowed so that the navigation below still
                    ' runs.
                    Try : If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch : End Try

                    ' After a found part, the mode decides the next cell. ByUser and ByDocument
                    ' move to the buy quantity on the same row. ByLine commits the edit and moves
                    ' down, adding a row when on the last one. Continuous does the same and also
                    ' opens the part search on the new row.
                    If blnGridEntered = True And Discount = False Then
                        Select Case ReferenceProcessDocsPurchases
                            Case PL_Processing.ByUser
                                If Len(CStr(flxPurchases.Item(Row, 1))) > 0 Then flxPurchases.Select(flxPurchases.Row, C_PUBuyQty, True)
                            Case PL_Processing.ByLine
                                flxPurchases.FinishEditing(True)
                                ' When the cursor is on the last row, a new row is requested first
                                ' and then selected.
                                If flxPurchases.Row = flxPurchases.Rows.Count - 1 Then
                                    ValidateGridAddNewIfNeeded()
                                    flxPurchases.Select(flxPurchases.Rows.Count - 1, 1, True)
                                Else

                                    flxPurchases.Select(Row + 1, 1, True)
                                End If
                            Case PL_Processing.ByDocument
                                If Len(CStr(flxPurchases.Item(Row, 1))) > 0 Then flxPurchases.Select(flxPurchases.Row, C_PUBuyQty, True)
                            Case PL_Processing.Continuous
                                Dim intnextrow As Long = 0
                                ' Continuous mode flags that the grid holds an inventory line
                                ' before it commits the edit and opens the next lookup.
                                blnGridInvExists = True
                                flxPurchases.FinishEditing(True)
                                If flxPurchases.Row = flxPurchases.Rows.Count - 1 Then
                                    ValidateGridAddNewIfNeeded()
                                    intnextrow = flxPurchases.Rows.Count - 1
                                    flxPurchases.Select(CInt(intnextrow), 1, True)
                                Else
                                    intnextrow = flxPurchases.Row + 1
                                    flxPurchases.Select(CInt(intnextrow), 1, True)
                                End If

                                ' The search on the next row starts with empty text, unlike the
                                ' not-found path.
                                Dim x As New C1.Win.C1FlexGrid.RowColEventArgs(CInt(intnextrow), Col)
                                strAutoSearch = ""
                                flxPurchases_CellButtonClick(Nothing, x)
                        End Select
                    End If
                    ' Reset so that a later edit of another column does not repeat this
                    ' navigation.
                    blnGridEntered = False
                End Try
            End If

            If Col = C_PuDesc Then
                ' Descriptions are cut to their first 500 characters.
                If Len(CStr(flxPurchases.Item(Row, C_PUDesc))) > 500 Then
                    flxPurchases.Item(Row, C_PUDesc) = Mid(CStr(flxPurchases.Item(Row, C_PUDesc)), 1, 500)
                End If
            End If

            If Col = C_PUBuyQty Then
                ' A zero buy quantity becomes 1 with a warning, so the line total below never uses
                ' zero.
                If CDec(flxPurchases.Item(Row, C_PUBuyQty)) = 0 Then
                    flxPurchases.Item(Row, C_PUBuyQty) = 1D
                    MessageBox.Show("Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                ' Quantities are rounded to 2 decimals before any derived value is computed.
                flxPurchases.Item(Row, C_PUBuyQty) = Math.Round(CDec(flxPurchases.Item(Row, C_PUBuyQty)), 2)
                ' Outside Receive documents, a negative buy quantity on an item is made positive
                ' with a warning; other types may stay negative.
                If TransactionType <> PurchaseType.Receive And CDec(flxPurchases.Item(Row, C_PUBuyQty)) < 0 AndAlso CInt(flxPurchases.Item(Row, C_PUType)) = PL_INVENTORY.TYPE_ITEM Then
                    flxPurchases.Item(Row, C_PUBuyQty) = CDec(flxPurchases.Item(Row, C_PUBuyQty)) * -1
                    MessageBox.Show("Buy Quantity cannot be negative for inventory items (service is ok) on non invoice documents.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                ' For non-items, stock quantity copies buy quantity. For items, it is buy quantity
                ' times the factor, rounded to 4 decimals; for example, 2.5 times a factor of 12
                ' gives 30.0000.
                If CInt(flxPurchases.Item(Row, C_PUType)) <> PL_INVENTORY.TYPE_ITEM Then
                    flxPurchases.Item(Row, C_PUStockQty) = flxPurchases.Item(Row, C_PUBuyQty)
                Else
                    flxPurchases.Item(Row, C_PUStockQty) = Math.Round(CDec(flxPurchases.Item(Row, C_PUBuyQty)) * CDec(flxPurchases.Item(Row, C_PUBuytoStock)), 4)
                End If
                ' The stock quantity is given the same sign as the buy quantity, so a negative
                ' factor cannot leave the two quantities opposed.
                If CDec(flxPurchases.Item(Row, C_PUBuyQty)) > 0 And CDec(flxPurchases.Item(Row, C_PUStockQty)) < 0 Then
                    flxPurchases.Item(Row, C_PUStockQty) = CDec(flxPurchases.Item(Row, C_PUStockQty)) * -1
                ElseIf CDec(flxPurchases.Item(Row, C_PUBuyQty)) < 0 And CDec(flxPurchases.Item(Row, C_PUStockQty)) > 0 Then
                    flxPurchases.Item(Row, C_PUStockQty) = CDec(flxPurchases.Item(Row, C_PUStockQty)) * -1
                End If
                Dim dcnqtyX As Decimal
                ' Pricing uses the buy quantity for items and the stock quantity for other types.
                If CInt(flxPurchases.Item(Row, C_PUType)) = PL_INVENTORY.TYPE_ITEM Then dcnqtyX = flxPurchases.Item(Row, C_PUBuyQty) Else dcnqtyX = flxPurchases.Item(Row, C_PUStockQty)
                Dim dcnRate As Decimal = flxPurchases.Item(Row, C_PUunitprice)
                ' The line total is unit price times quantity, rounded to 2 decimals; for example,
                ' 3.3333 times 3 gives 9.9999, which rounds to 10.00.
                dcnRate = Math.Round(dcnRate * dcnqtyX, 2)
                flxPurchases.Item(Row, C_PULineTotal) = dcnRate

                ' Tax is recomputed from the new line total using the object stored at part
                ' lookup.
                If oTaxCodes.TaxNotSetup = False Then
                    Try
                        Dim t As clTaxLine = flxPurchases.Item(Row, C_PUTaxObject)
                        t.InputLineAmount = flxPurchases.Item(Row, C_PULineTotal)
                        t.InputTaxCode = flxPurchases.Item(Row, C_PUTaxCode)
                        If t.LineNotValid = False Then
                            flxPurchases.Item(Row, C_PUTotalTax) = t.ReturnTotalTax
                        End If
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If

                ' This check applies only when a purchase order line already had a positive
                ' original quantity and that quantity changed.
                If TransactionType = PurchaseType.PurchaseOrder And CDec(flxPurchases.Item(Row, C_PUBuyQtyOrig)) > 0 AndAlso CDec(flxPurchases.Item(Row, C_PUBuyQty)) <> CDec(flxPurchases.Item(Row, C_PUBuyQtyOrig)) Then
                    ' Example: original 10, invoiced cell 4, new quantity 5 gives diff -5, and 4 -
                    ' 5 = -1, so the edit is refused and the quantity returns to 10. With a new
                    ' quantity of 8, diff is -2; the original becomes 8 and the invoiced cell
                    ' becomes 2.
                    Dim diff As Decimal = CDec(flxPurchases.Item(Row, C_PUBuyQty)) - CDec(flxPurchases.Item(Row, C_PUBuyQtyOrig))
                    If CDec(flxPurchases.Item(Row, C_PUBuyQtyInvoiced)) + diff < 0 Then
                        MessageBox.Show("Warning: The Purchase Order quantity cannot be lesser than what has been invoiced.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        flxPurchases.Item(Row, C_PUBuyQty) = CDec(flxPurchases.Item(Row, C_PUBuyQtyOrig))
                    Else
                        flxPurchases.Item(Row, C_PUBuyQtyOrig) = CDec(flxPurchases.Item(Row, C_PUBuyQty))
                        flxPurchases.Item(Row, C_PUBuyQtyInvoiced) += diff
                    End If
                End If
                ' Navigation after a quantity edit depends on the mode. ByUser moves to the next
                ' row, adding one when on the last row. ByDocument does the same, then opens an
                ' empty part search there. ByLine and Continuous stay put.
                If blnGridEntered = True Then
                    Select Case ReferenceProcessDocsPurchases
                        Case PL_Processing.ByUser
                            If flxPurchases.Row = flxPurchases.Rows.Count - 1 Then
                                ValidateGridAddNewIfNeeded()
                                flxPurchases.Select(flxPurchases.Rows.Count - 1, 1, True)
                            Else
                                flxPurchases.Select(flxPurchases.Row + 1, 1, True)
                            End If

                        Case PL_Processing.ByLine
                        Case PL_Processing.ByDocument
                            Dim intnextrow As Long = 0
                            blnGridInvExists = True
                            flxPurchases.FinishEditing(True)
                            If flxPurchases.Row = flxPurchases.Rows.Count - 1 Then
                                ValidateGridAddNewIfNeeded()
                                intnextrow = flxPurchases.Rows.Count - 1
                                flxPurchases.Select(CInt(intnextrow), 1, True)
                            Else
                                intnextrow = flxPurchases.Row + 1
                                flxPurchases.Select(CInt(intnextrow), 1, True)
                            End If

                            Dim x As New C1.Win.C1FlexGrid.RowColEventArgs(CInt(intnextrow), 1)
                            strAutoSearch = ""
                            flxPurchases_CellButtonClick(Nothing, x)
                        Case PL_Processing.Continuous
                    End Select
                    blnGridEntered = False
                End If
            End If






            If Col = C_PUBuyUnit Then
                ' Buy units are cut to their first 15 characters.
                If Len(CStr(flxPurchases.Item(Row, C_PUBuyUnit))) > 15 Then
                    flxPurchases.Item(Row, C_PUBuyUnit) = Mid(CStr(flxPurchases.Item(Row, C_PUBuyUnit)), 1, 15)
                End If
            End If


            If Col = C_PUStockQty Then
                ' A stock quantity edit follows the buy quantity rules: zero becomes 1, values are
                ' rounded to 2 decimals, and negatives on items are flipped outside Receive.
                If CDec(flxPurchases.Item(Row, C_PUStockQty)) = 0 Then
                    flxPurchases.Item(Row, C_PUStockQty) = 1D
                    MessageBox.Show("Stock Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                flxPurchases.Item(Row, C_PUStockQty) = Math.Round(CDec(flxPurchases.Item(Row, C_PUStockQty)), 2)
                If TransactionType <> PurchaseType.Receive And CDec(flxPurchases.Item(Row, C_PUStockQty)) < 0 AndAlso CInt(flxPurchases.Item(Row, C_PUType)) = PL_INVENTORY.TYPE_ITEM Then
                    flxPurchases.Item(Row, C_PUStockQty) = CDec(flxPurchases.Item(Row, C_PUStockQty)) * -1
                    MessageBox.Show("Stock Quantity cannot be negative for inventory items (service is ok) on non invoice documents.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                ' For non-items, buy quantity copies stock quantity. For items, buy quantity is
                ' left unchanged and is not recomputed from the factor.
                If CInt(flxPurchases.Item(Row, C_PUType)) <> PL_INVENTORY.TYPE_ITEM Then
                    flxPurchases.Item(Row, C_PUBuyQty) = flxPurchases.Item(Row, C_PUStockQty)
                End If
                ' Only on Receive documents is the buy quantity's sign made to match the stock
                ' quantity.
                If TransactionType = PurchaseType.Receive Then
                    If CDec(flxPurchases.Item(Row, C_PUBuyQty)) > 0 And CDec(flxPurchases.Item(Row, C_PUStockQty)) < 0 Then
                        flxPurchases.Item(Row, C_PUBuyQty) = CDec(flxPurchases.Item(Row, C_PUBuyQty)) * -1
                    ElseIf CDec(flxPurchases.Item(Row, C_PUBuyQty)) < 0 And CDec(flxPurchases.Item(Row, C_PUStockQty)) > 0 Then
                        flxPurchases.Item(Row, C_PUBuyQty) = CDec(flxPurchases.Item(Row, C_PUBuyQty)) * -1
                    End If
                End If
                Dim dcnqtyX As Decimal
                ' The line total follows the same quantity choice and 2-decimal rounding as in the
                ' buy quantity branch.
                If CInt(flxPurchases.Item(Row, C_PUType)) = PL_INVENTORY.TYPE_ITEM Then dcnqtyX = flxPurchases.Item(Row, C_PUBuyQty) Else dcnqtyX = flxPurchases.Item(Row, C_PUStockQty)
                Dim dcnRate As Decimal = flxPurchases.Item(Row, C_PUunitprice)
                dcnRate = Math.Round(dcnRate * dcnqtyX, 2)
                flxPurchases.Item(Row, C_PULineTotal) = dcnRate

                If oTaxCodes.TaxNotSetup = False Then
                    Try
                        Dim t As clTaxLine = flxPurchases.Item(Row, C_PUTaxObject)
                        t.InputLineAmount = flxPurchases.Item(Row, C_PULineTotal)
                        t.InputTaxCode = flxPurchases.Item(Row, C_PUTaxCode)
                        If t.LineNotValid = False Then
                            flxPurchases.Item(Row, C_PUTotalTax) = t.ReturnTotalTax
                        End If
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If
            End If


            If Col = C_PUStockUnit Then
                ' Stock units are cut to their first 15 characters.
                If Len(CStr(flxPurchases.Item(Row, C_PUStockUnit))) > 15 Then
                    flxPurchases.Item(Row, C_PUStockUnit) = Mid(CStr(flxPurchases.Item(Row, C_PUStockUnit)), 1, 15)
                End If
            End If


            If Col = C_PUunitprice Then
                ' A negative unit price is made positive, so any negative line total has to come
                ' from the quantity.
                If CDec(flxPurchases.Item(Row, C_PUunitprice)) < 0 Then
                    flxPurchases.Item(Row, C_PUunitprice) = CDec(flxPurchases.Item(Row, C_PUunitprice)) * -1
                End If
                Dim dcnqtyX As Decimal
                ' Item lines are priced on buy quantity and other lines on stock quantity, then
                ' rounded to 2 decimals.
                If CInt(flxPurchases.Item(Row, C_PUType)) = PL_INVENTORY.TYPE_ITEM Then dcnqtyX = flxPurchases.Item(Row, C_PUBuyQty) Else dcnqtyX = flxPurchases.Item(Row, C_PUStockQty)

                Dim dcnRate As Decimal = flxPurchases.Item(Row, C_PUunitprice)
                dcnRate = Math.Round(dcnRate * dcnqtyX, 2)
                flxPurchases.Item(Row, C_PULineTotal) = dcnRate


                ' Tax is recomputed after a price change in the same way as after a quantity
                ' change.
                If oTaxCodes.TaxNotSetup = False Then
                    Try
                        Dim t As clTaxLine = flxPurchases.Item(Row, C_PUTaxObject)
                        t.InputLineAmount = flxPurchases.Item(Row, C_PULineTotal)
                        t.InputTaxCode = flxPurchases.Item(Row, C_PUTaxCode)
                        If t.LineNotValid = False Then
                            flxPurchases.Item(Row, C_PUTotalTax) = t.ReturnTotalTax
                        End If
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If

            End If

            If Col = C_PUTaxCode Then
                If oTaxCodes.TaxNotSetup = False Then
                    Dim strTax As String = flxPurchases.Item(Row, C_PUTaxCode)
                    Dim x As clTaxLine = flxPurchases.Item(Row, C_PUTaxObject)

                    ' A known code is applied to the row's tax line object, and total tax is
                    ' refreshed if the line is valid.
                    If oTaxCodes.CodeExists(strTax) = True Then
                        x.InputTaxCode = strTax
                        If x.LineNotValid = False Then
                            flxPurchases.Item(Row, C_PUTotalTax) = x.ReturnTotalTax
                        End If
                    Else
                        ' An unknown code is replaced by the code the tax line object already
                        ' holds, and the tax code picker opens on this cell.
                        flxPurchases.Item(Row, C_PUTaxCode) = x.ReadTaxCode
                        Dim f As New C1.Win.C1FlexGrid.RowColEventArgs(Row, C_PUTaxCode)
                        flxPurchases_CellButtonClick(Nothing, f)
                    End If
                End If
            End If


            If Col = C_PULineTotal Then
                Dim dcnqtyX As Decimal
                ' When the line total is edited, the unit price is derived backward from it using
                ' the same quantity choice as the forward calculation.
                If CInt(flxPurchases.Item(Row, C_PUType)) = PL_INVENTORY.TYPE_ITEM Then dcnqtyX = flxPurchases.Item(Row, C_PUBuyQty) Else dcnqtyX = flxPurchases.Item(Row, C_PUStockQty)

                ' The line total is given the same sign as the quantity, so the derived unit price
                ' stays non-negative.
                If dcnqtyX > 0 And CDec(flxPurchases.Item(Row, C_PULineTotal)) < 0 Then
                    flxPurchases.Item(Row, C_PULineTotal) = CDec(flxPurchases.Item(Row, C_PULineTotal)) * -1
                ElseIf dcnqtyX < 0 And CDec(flxPurchases.Item(Row, C_PULineTotal)) > 0 Then
                    flxPurchases.Item(Row, C_PULineTotal) = CDec(flxPurchases.Item(Row, C_PULineTotal)) * -1
                End If

                ' The unit price is rounded to 4 decimals; for example, 10.00 divided by 3 gives
                ' 3.3333.
                Dim dcnUnitPrice As Decimal = CDec(flxPurchases.Item(Row, C_PULineTotal)) / dcnqtyX
                flxPurchases.Item(Row, C_PUunitprice) = Math.Round(dcnUnitPrice, 4)

                ' Tax follows the entered line total, not a total rebuilt from the rounded unit
                ' price.
                If oTaxCodes.TaxNotSetup = False Then
                    Try
                        Dim t As clTaxLine = flxPurchases.Item(Row, C_PUTaxObject)
                        t.InputLineAmount = flxPurchases.Item(Row, C_PULineTotal)
                        t.InputTaxCode = flxPurchases.Item(Row, C_PUTaxCode)
                        If t.LineNotValid = False Then
                            flxPurchases.Item(Row, C_PUTotalTax) = t.ReturnTotalTax
                        End If
                    Catch ex As Exception
                        Throw ex
                    End Try
                End If
            End If

        Catch ex As Exception
            ' Errors from any column branch, including the rethrown tax errors, end here. The
            ' line's styling is cleared and the focus returns to the part cell.
            ErrorDialog.Show(ex, Me)
            flxPurchases.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
            flxPurchases.Select(Row, 1, True)
        End Try
        ' Row heights are refitted to content after every completed edit.
        flxPurchases.AutoSizeRows()
        ' Runs after every path that reaches this point; the early exits through MiddleExit skip
        ' it.
        ValidateGridAddNewIfNeeded()
' Early exits land here and skip the resizing and row check above.
MiddleExit:
    End Function

End Class
