' Handles what happens after a cell in the sales grid flxSales is edited, working by column
' number. A part entered in column 1 is looked up in inventory by part number or bar code, and the
' line is filled with its description, unit, price and a clTaxLine tax object. Quantity (4), unit
' price (6), tax code (7) and line total (9) edits recalculate the line and its tax through that
' stored tax object, so column 1 has to succeed on a row before those columns run. The method
' shares form state with the rest of the class: strAutoSearch feeds the lookup popup,
' blnGridEntered switches on cursor navigation, and the connection cn is opened and closed here.
' Errors are shown in a dialog, the row's styles are cleared and the cursor goes back to the part
' cell.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Tax
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Col is the grid column just edited, and only columns 1, 3, 4, 5, 6, 7 and 9 have handling.
    ''' Discount set to True suppresses the column 1 cursor navigation. Callers that skip the
    ''' navigation this way still get the lookup and the tax work.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer, Optional ByVal Discount As Boolean = False) As Boolean

        ' Cleared on every call so earlier text cannot reach a later lookup popup. It is set again
        ' below only when an unknown part opens the search.
        strAutoSearch = "" 'Clear any pending search

        ' This exit also skips the row autosize and the spare-row check at the end of the method.
        If blnDontCalcTotals Then Exit Function 'the final pass when totals are calculated

        Dim strPart As String

        Try
            If Col = 1 Then
                'If the part number is entered clear the rest of the cells in the line
                'This will sufficiently prevent non-desired data being retained
                strPart = flxSales(Row, COL_SZPART)
                ' Wipes everything from an earlier entry on this row (price, quantity, tax object)
                ' and then puts back only the typed part. A row reused for a different part
                ' therefore starts clean.
                flxSales.Rows(Row).Clear(ClearFlags.Content Or ClearFlags.Style)
                flxSales(Row, COL_SZPART) = strPart

                'Get info on part number from tblInv and check if it exists
                If Len(strPart) = 0 Then
                    ' An empty part cell only makes sure a spare row exists. This early exit
                    ' bypasses the autosize at the end.
                    ValidateGridAddNewIfNeeded()
                    Exit Function
                End If
                Try
                    ' The connection is only opened when needed, and the Finally block below
                    ' closes it again.
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    Dim oCmd As New SqlClient.SqlCommand

                    With oCmd
                        .Connection = cn
                        ' The typed text is compared with both the part number and the bar code.
                        ' The left joins let a part with no price row at all still match, with a
                        ' null price. A part priced only under other price lists matches no row
                        ' and is handled as not found.
                        .CommandText = "SELECT tblInv.strDesc, tblInv.strStockUnit, " &
                                   "tblInv.intType, tblInv.bitAllowPriceChg, " &
                                   "tblInvPrice.decSelling, tblInv.strPartNumber, " &
                                   "tblInv.decSumAvail, ISNULL(tblPricelists.bitShowZeroSellingPrice, 0) AS bitShowZeroSellingPrice " &
                                   "FROM tblInv LEFT OUTER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber " &
                                   "LEFT OUTER JOIN tblPricelists ON tblInvPrice.strPricelist = tblPricelists.strPricelist " &
                                   "WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode) " &
                                   "AND (tblInvPrice.strPricelist = @SQPricelist OR tblInvPrice.strPricelist IS NULL) " &
                                   "AND tblInv.bitInactive = 0"
                        .Parameters.AddWithValue("@SQPart", strPart).SqlDbType = SqlDbType.NVarChar
                        .Parameters.AddWithValue("@SQBarCode", strPart).SqlDbType = SqlDbType.NVarChar
                        .Parameters.AddWithValue("@SQPricelist", strCustomerPricelist).SqlDbType = SqlDbType.NVarChar
                    End With
                    ' Only the first matching row is read.
                    Using oDataReader As SqlClient.SqlDataReader = oCmd.ExecuteReader(CommandBehavior.SingleRow)

                        If oDataReader.HasRows Then 'part number was found in tblInv

                            oDataReader.Read()

                            'Add default information to the grid
                            flxSales(Row, COL_SZPART) = CStr(oDataReader(5))
                            ' The stored part number replaces the typed value, so a scanned bar
                            ' code becomes the real part number for the tax exemption query below.
                            strPart = oDataReader(5)
                            flxSales(Row, COL_SZLOC) = strDefaultInvLocation
                            flxSales(Row, COL_SZDESC) = CStr(oDataReader(0))
                            ' The default quantity of 1 makes the first line total equal to the
                            ' unit price.
                            flxSales(Row, COL_DBLQTY) = 1D
                            ' Items of type 5 always get the unit "Each", whatever unit is stored
                            ' for them.
                            If CInt(oDataReader(2)) = 5 Then
                                flxSales(Row, COL_SZUM) = "Each" 'don't put services' stock units
                            Else
                                flxSales(Row, COL_SZUM) = CStr(oDataReader(1))
                            End If
                            ' A missing price gives 0. If the price list is set to show a zero
                            ' selling price and the available stock is 0 or less, the price is
                            ' also 0. For example, a selling price of 12.50 with decSumAvail 0 and
                            ' the flag set enters as 0.
                            If Not oDataReader.IsDBNull(4) Then
                                If CBool(oDataReader(7)) And CDec(oDataReader(6)) <= 0 Then
                                    flxSales(Row, COL_DBLUNITP) = 0D
                                Else
                                    flxSales(Row, COL_DBLUNITP) = CDec(oDataReader(4))
                                End If
                            Else
                                flxSales(Row, COL_DBLUNITP) = 0D
                            End If
                            ' These hidden columns are read later: the item type by the negative
                            ' quantity check, and the price change flag by other grid handling.
                            flxSales(Row, COL_ITEMTYPE) = CInt(oDataReader(2)) 'Integer for Inventory type
                            flxSales(Row, COL_PRICECHGOK) = CBool(oDataReader(3)) 'Boolean value for 'bitAllowPriceChg'
                            flxSales(Row, COL_TOTRICEWOTAX) = CDec(flxSales(Row, COL_DBLUNITP)) 'Total Ex VAT

                            oDataReader.Close()

                            ' Marks a successful lookup so that the Finally block moves the cursor
                            ' on.
                            blnGridEntered = True
                        Else
                            oDataReader.Close()
                            ' For an unknown part, the row is left with its typed text, and the
                            ' lookup popup opens pre-filled through strAutoSearch.
                            Beep()
                            flxSales.Rows(Row).Clear(ClearFlags.Style)
                            flxSales.Select(Row, 1, True)
                            'Try to pop up the find invoice code
                            Dim ef2 As New RowColEventArgs(Row, Col)
                            strAutoSearch = strPart '  as we know strPart exists here
                            flxSales_CellButtonClick(Nothing, ef2)
                            ' Leaving the Try here still runs Finally, which closes the
                            ' connection. No navigation happens because blnGridEntered stays
                            ' False.
                            Exit Function
                        End If

                    End Using

                    ' The part's tax exemptions come from tblInvEx and are combined with the
                    ' customer's exemptions in a new clTaxLine kept in COL_TAXOBJ. Columns 4, 6, 7
                    ' and 9 cast that cell back to clTaxLine.
                    If oTaxCodes.TaxNotSetup = False Then
                        Dim oTaxEnts As New clTaxExemptions()
                        Dim oCmd2 As New SqlClient.SqlCommand("SELECT strTaxName " &
                                    "FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        oCmd2.Parameters.AddWithValue("@SQPart", strPart)

                        Using oDataReader As SqlClient.SqlDataReader = oCmd2.ExecuteReader
                            While oDataReader.Read()
                                oTaxEnts.Add(oDataReader(0))
                            End While
                            oDataReader.Close()
                        End Using
                        'Add default tax code too
                        flxSales(Row, COL_SZTAXCODE) = strTaxCode
                        Dim oLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oTaxEnts)
                        oLine.InputTaxCode = strTaxCode
                        flxSales(Row, COL_TAXOBJ) = oLine
                    Else
                        flxSales(Row, COL_SZTAXCODE) = ""
                    End If

                    ' The tax total is written only when the tax line reports the amount and code
                    ' as valid. Otherwise COL_TOTAL keeps its cleared value.
                    If oTaxCodes.TaxNotSetup = False Then 'tax is setup in mSystemsVariables
                        Try
                            Dim oLine As clTaxLine = flxSales(Row, COL_TAXOBJ)
                            oLine.InputLineAmount = CDec(flxSales(Row, COL_TOTRICEWOTAX))
                            oLine.InputTaxCode = CStr(flxSales(Row, COL_SZTAXCODE))
                            If oLine.LineNotValid = False Then
                                flxSales(Row, COL_TOTAL) = oLine.ReturnTotalTax()
                            End If
                        Catch ex As Exception
                            Throw (ex)
                        End Try
                    End If

                Catch ex As Exception
                    'Just clear the line again and jump to the check box
                    flxSales.Rows(Row).Clear(ClearFlags.Style)
                    flxSales.Select(Row, 1, True)
                    ' Any lookup or tax error is shown, and the method leaves after Finally has
                    ' run.
                    ErrorDialog.Show(ex, Me)
                    Exit Function
                Finally
                    Try
                        ' Errors while closing are ignored so that they cannot replace the
                        ' original exception or stop the navigation below.
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                    ' Navigation runs only after a successful lookup, and not during cycle billing
                    ' or discount calls. The branch taken depends on the configured processing
                    ' mode.
                    If blnGridEntered And blnSalesCycleBilling = False And Not Discount Then
                        Select Case ReferenceProcessDocsSales
                            Case mEnums.PL_Processing.EntryAndValidationByColumn
                                ' The column-based modes jump to the quantity cell (column 4) of
                                ' the same row.
                                If Len(CStr(flxSales(Row, COL_SZPART))) > 0 Then flxSales.Select(flxSales.Row, 4, True)
                            Case mEnums.PL_Processing.EntryAndValidationByLine
                                ' FinishEditing commits the pending edit before the selection
                                ' moves. At the last row, a spare row is added first, so the
                                ' cursor lands on a fresh part cell.
                                flxSales.FinishEditing(True)
                                If flxSales.Row = flxSales.Rows.Count - 1 Then
                                    ' end of the grid. If rows is < = 3 then add a row
                                    ValidateGridAddNewIfNeeded()
                                    flxSales.Select(flxSales.Rows.Count - 1, 1, True)
                                Else
                                    'next row
                                    flxSales.Select(Row + 1, 1, True)
                                End If
                            Case mEnums.PL_Processing.ValidationByColumn
                                If Len(CStr(flxSales(Row, COL_SZPART))) > 0 Then flxSales.Select(flxSales.Row, 4, True)
                            Case mEnums.PL_Processing.ValidationByLine
                                ' In this mode the lookup popup also opens at once on the next
                                ' row's part cell, with an empty search text.
                                Dim intRow As Long = 0
                                blnGridInvExists = True
                                flxSales.FinishEditing(True) 'comments were being duplicated without this
                                If flxSales.Row = flxSales.Rows.Count - 1 Then
                                    ' end of the grid. If rows is < = 3 then add a row
                                    ValidateGridAddNewIfNeeded()
                                    intRow = flxSales.Rows.Count - 1
                                    flxSales.Select(CInt(intRow), 1, True)
                                Else
                                    intRow = flxSales.Row + 1
                                    flxSales.Select(CInt(intRow), 1, True)
                                End If
                                Dim ef2 As New RowColEventArgs(CInt(intRow), Col)
                                strAutoSearch = ""
                                flxSales_CellButtonClick(Nothing, ef2)
                        End Select
                    End If
                    ' Reset whatever branch ran above, so that the flag never carries over to the
                    ' next edit.
                    blnGridEntered = False
                End Try
            End If

            'Basic check for lengths in other fields
            '-older variant was to store zero values instead of blank cause rollover problems-
            If Col = 3 Then
                ' Descriptions are cut to 500 characters.
                If Len(CStr(flxSales(Row, COL_SZDESC))) > 500 Then
                    flxSales(Row, COL_SZDESC) = Mid(flxSales(Row, COL_SZDESC), 1, 500)
                End If
            End If

            If Col = 4 Then
                ' A zero quantity becomes 1 with a warning. The quantity is then rounded to two
                ' decimals with Decimal rounding to even, so 2.345 becomes 2.34.
                If CDec(flxSales(Row, COL_DBLQTY)) = 0 Then
                    flxSales(Row, COL_DBLQTY) = 1D
                    MessageBox.Show("Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                flxSales(Row, COL_DBLQTY) = Math.Round(CDec(flxSales(Row, COL_DBLQTY)), 2)    'no more than two decimals
                ' On documents whose TransactionType is not 0, a negative quantity on an item of
                ' type 1 is made positive.
                If TransactionType <> 0 _
                        And CDec(flxSales(Row, COL_DBLQTY)) < 0 _
                        AndAlso CInt(flxSales(Row, COL_ITEMTYPE)) = 1 Then 'Integer in flex column is the inventory type
                    flxSales(Row, COL_DBLQTY) = CDec(flxSales(Row, COL_DBLQTY)) * -1
                    MessageBox.Show("Quantity cannot be negative for inventory items (service is ok) on non invoice documents.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
                'Recalculate the line amount if in valid format, just any extended cost value
                Dim decTemp As Decimal = CDec(flxSales(Row, COL_DBLUNITP))
                ' The line amount is rounded to two decimals. For example, a unit price of 3.3333
                ' times quantity 3 gives 9.9999, stored as 10.00.
                decTemp = Math.Round(decTemp * CDec(flxSales(Row, COL_DBLQTY)), 2)
                flxSales(Row, COL_TOTRICEWOTAX) = decTemp
                If oTaxCodes.TaxNotSetup = False Then
                    Try
                        Dim oLine As clTaxLine = flxSales(Row, COL_TAXOBJ)
                        oLine.InputLineAmount = CDec(flxSales(Row, COL_TOTRICEWOTAX))
                        oLine.InputTaxCode = CStr(flxSales(Row, COL_SZTAXCODE))
                        If oLine.LineNotValid = False Then
                            flxSales(Row, COL_TOTAL) = oLine.ReturnTotalTax()
                        End If
                    Catch ex As Exception
                        Throw (ex)
                    End Try
                End If

                ' On sales orders, column 13 holds the last accepted quantity and column 14 the
                ' quantity still open to invoice. For example, with 10 and 3, a new quantity of 5
                ' gives a delta of -5; 3 - 5 < 0, so the quantity goes back to 10. A new quantity
                ' of 12 sets column 13 to 12 and column 14 to 5.
                If TransactionType = SalesType.SalesOrder _
                        And CDec(flxSales(Row, 13)) > 0 Then 'there have been sales against the relevant order
                    If CDec(flxSales(Row, COL_DBLQTY)) <> CDec(flxSales(Row, 13)) Then 'then, if the new amount is different
                        Dim decDelta As Decimal = CDec(flxSales(Row, COL_DBLQTY)) - CDec(flxSales(Row, 13)) 'see if the difference can be applied to the cycle to
                        If CDec(flxSales(Row, 14)) + decDelta < 0 Then 'The invoiced order made invalid by a change to quantity decreased beyond the quantity invoiced
                            'give a warning message
                            'but fix the issue - alternative is to put them in a loop until they make it work - unwelcome in Obberen
                            MessageBox.Show("Warning: The Sales Order quantity cannot be lesser than what has been invoiced.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            flxSales(Row, COL_DBLQTY) = CDec(flxSales(Row, 13))
                        Else
                            flxSales(Row, 13) = CDec(flxSales(Row, COL_DBLQTY))
                            flxSales(Row, 14) += decDelta 'Qty Available to invoice
                            'no more, leave it to the sales order MarkasInvoiced_ module
                        End If
                    End If
                End If

                '2014.12.14... automatic invoicing of sales orders
                If blnGridEntered Then
                    ' blnGridEntered is cleared at the end of the column 1 handling, so this block
                    ' runs only when the flag was already set before this call.
                    Select Case ReferenceProcessDocsSales
                        Case mEnums.PL_Processing.EntryAndValidationByColumn
                            If flxSales.Row = flxSales.Rows.Count - 1 Then
                                ' end of the grid. If rows is < = 3 then add a row
                                ValidateGridAddNewIfNeeded()
                                flxSales.Select(flxSales.Rows.Count - 1, 1, True)
                            Else
                                'next row
                                flxSales.Select(flxSales.Row + 1, 1, True)
                            End If
                        Case mEnums.PL_Processing.ValidationByColumn
                            Dim intRow As Long = 0
                            blnGridInvExists = True
                            flxSales.FinishEditing(True)
                            If flxSales.Row = flxSales.Rows.Count - 1 Then
                                ValidateGridAddNewIfNeeded()
                                intRow = flxSales.Rows.Count - 1
                                flxSales.Select(CInt(intRow), 1, True)
                            Else
                                intRow = flxSales.Row + 1
                                flxSales.Select(CInt(intRow), 1, True)
                            End If
                            ' The popup is opened on the part column (1) of the row the cursor
                            ' moved to.
                            Dim ef2 As New RowColEventArgs(CInt(intRow), 1)
                            strAutoSearch = ""
                            flxSales_CellButtonClick(Nothing, ef2)
                    End Select
                    blnGridEntered = False
                End If


            End If

            If Col = 5 Then
                ' Units of measure are cut to 15 characters.
                If Len(CStr(flxSales(Row, COL_SZUM))) > 15 Then
                    flxSales(Row, COL_SZUM) = Mid(flxSales(Row, COL_SZUM), 1, 15)
                End If
            End If

            If Col = 6 Then
                ' Negative prices are made positive, so a credit has to come from a negative
                ' quantity. The line total is then recalculated from the quantity and rounded to
                ' two decimals.
                If CDec(flxSales(Row, COL_DBLUNITP)) < 0 Then
                    flxSales(Row, COL_DBLUNITP) = CDec(flxSales(Row, COL_DBLUNITP)) * -1
                End If
                'Recalculate the line amount
                flxSales(Row, COL_TOTRICEWOTAX) = Math.Round(CDec(flxSales(Row, COL_DBLQTY)) * CDec(flxSales(Row, COL_DBLUNITP)), 2)
                If oTaxCodes.TaxNotSetup = False Then
                    Try
                        Dim oLine As clTaxLine = flxSales(Row, COL_TAXOBJ)
                        oLine.InputLineAmount = CDec(flxSales(Row, COL_TOTRICEWOTAX))
                        oLine.InputTaxCode = CStr(flxSales(Row, COL_SZTAXCODE))
                        If oLine.LineNotValid = False Then
                            flxSales(Row, COL_TOTAL) = oLine.ReturnTotalTax()
                        End If
                    Catch ex As Exception
                        Throw (ex)
                    End Try
                End If
            End If

            'Tax can change
            If Col = 7 Then
                ' A known tax code is applied to the existing tax line using its last stored
                ' amount. An unknown code is replaced by the line's current code, and the tax code
                ' picker opens.
                If oTaxCodes.TaxNotSetup = False Then
                    Dim strCode As String = flxSales(Row, COL_SZTAXCODE)
                    Dim oLine As clTaxLine = flxSales(Row, COL_TAXOBJ)
                    If oTaxCodes.CodeExists(strCode) = True Then
                        oLine.InputTaxCode = strCode
                        If oLine.LineNotValid = False Then
                            flxSales(Row, COL_TOTAL) = oLine.ReturnTotalTax
                        End If
                    Else
                        flxSales(Row, COL_SZTAXCODE) = oLine.ReadTaxCode
                        Dim ef2 As New RowColEventArgs(Row, 7)
                        flxSales_CellButtonClick(Nothing, ef2)
                    End If
                End If
            End If

            ' The sign of the entered total is forced to match the quantity, and the unit price is
            ' worked back to four decimals. For example, quantity 3 with a total of -10 becomes
            ' 10, giving a unit price of 3.3333.
            If Col = 9 Then 'Add 24.11.2008
                If CDec(flxSales(Row, COL_DBLQTY)) > 0 And CDec(flxSales(Row, COL_TOTRICEWOTAX)) < 0 Then
                    flxSales(Row, COL_TOTRICEWOTAX) = CDec(flxSales(Row, COL_TOTRICEWOTAX)) * -1
                ElseIf CDec(flxSales(Row, COL_DBLQTY)) < 0 And CDec(flxSales(Row, COL_TOTRICEWOTAX)) > 0 Then
                    flxSales(Row, COL_TOTRICEWOTAX) = CDec(flxSales(Row, COL_TOTRICEWOTAX)) * -1
                End If
                Dim decTemp As Decimal = CDec(flxSales(Row, COL_TOTRICEWOTAX)) / CDec(flxSales(Row, COL_DBLQTY))
                flxSales(Row, COL_DBLUNITP) = Math.Round(decTemp, 4)
                If oTaxCodes.TaxNotSetup = False Then
                    Try
                        Dim oLine As clTaxLine = flxSales(Row, COL_TAXOBJ)
                        oLine.InputLineAmount = CDec(flxSales(Row, COL_TOTRICEWOTAX))
                        oLine.InputTaxCode = CStr(flxSales(Row, COL_SZTAXCODE))
                        If oLine.LineNotValid = False Then
                            flxSales(Row, COL_TOTAL) = oLine.ReturnTotalTax()
                        End If
                    Catch ex As Exception
                        Throw (ex)
                    End Try
                End If

            End If


        Catch ex As Exception

            ' Errors from any column branch, including those rethrown from the tax blocks, end
            ' here. The row's styles are cleared and the part cell is reselected.
            ErrorDialog.Show(ex, Me)
            flxSales.Rows(Row).Clear(ClearFlags.Style)
            flxSales.Select(Row, 1, True)
        End Try

        ' Every path that reaches this point resizes the rows and makes sure a spare entry row
        ' exists.
        flxSales.AutoSizeRows()
        ValidateGridAddNewIfNeeded()
    End Function
End Class
