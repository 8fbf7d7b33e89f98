' Saves the purchase on the form as a named recurring entry and loads one back into the form. Save
' first deletes any stored entry with the chosen name, then writes the header to tblPurchRE and
' each grid line to tblPurchREDT, all in one transaction, so saving under an existing name
' replaces that entry. Recall loads the header and lines for the picked name and refreshes each
' line's costing from tblInv. Where no stored tax object is usable, it rebuilds the line's tax
' object, then reruns the grid's after-edit handling and the totals. Both handlers share the
' form's connection cn, open it only when it is not open, and close it in their Finally blocks.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Tax
Imports NorreLio.Obberen.Common.Settings
Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Does nothing unless blnPosted is True; the picker is opened in its save mode by passing
    ''' True.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click, mnuFileSave.Click
        If blnPosted = True Then
            ' Select the name to use for saving purposes

            Dim frmTemp As New frmPurchasesREPicker(True)

            ' A cancelled dialog or an empty name returns before the database is touched.
            If frmTemp.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                'If no name is picked, exit this sub.
                If Len(frmTemp.txtName.Text) = 0 Then
                    Exit Sub
                End If

                ' now that the recurring name is given, go save!

                Dim trnSQLTrn As SqlClient.SqlTransaction = Nothing

                Try
                    ' The empty Then branch means Open is called only when the shared connection
                    ' is not already open.
                    If cn.State = ConnectionState.Open Then
                    Else
                        cn.Open()
                    End If

                    'Start the transaction
                    trnSQLTrn = cn.BeginTransaction

                    'Now, DELETE all the parts that exist in database with this Recurring Name
                    Dim cmdSQLCmd As New SqlClient.SqlCommand("DELETE FROM tblPurchRE WHERE strREName = @SQstrREName", cn, trnSQLTrn)
                    ' The delete runs inside the transaction, so if a later insert fails, the
                    ' rollback restores the old rows under this name.
                    cmdSQLCmd.Parameters.AddWithValue("@SQstrREName", frmTemp.txtName.Text)
                    cmdSQLCmd.ExecuteNonQuery()

                    ' Now save the Main Data Table
                    cmdSQLCmd = New SqlClient.SqlCommand("INSERT INTO tblPurchRE VALUES (@SQstrREName,@SQdteLastProcDate,@SQstrVendName,@SQstrShipTo,@SQdecSubTotal,@SQdecVAT,@SQdecTotal,@SQstrNotes,@SQintPaidBy,@SQintAccount)", cn, trnSQLTrn)

                    ' VALUES has no column list, so parameter order must match the column order of
                    ' tblPurchRE. btnRecall_Click reads the header back by the same ordinals:
                    ' vendor name at 2 and account at 9.
                    cmdSQLCmd.Parameters.AddWithValue("@SQstrREName", frmTemp.txtName.Text)
                    ' A freshly saved entry always stores NULL as its last processed date.
                    cmdSQLCmd.Parameters.AddWithValue("@SQdteLastProcDate", DBNull.Value)
                    cmdSQLCmd.Parameters.AddWithValue("@SQstrVendName", txtVendName.Text)
                    cmdSQLCmd.Parameters.AddWithValue("@SQstrShipTo", txtShipTo.Text)
                    cmdSQLCmd.Parameters.AddWithValue("@SQdecSubTotal", nudSubTotal.Value)
                    cmdSQLCmd.Parameters.AddWithValue("@SQdecVAT", nudVAT.Value)
                    cmdSQLCmd.Parameters.AddWithValue("@SQdecTotal", nudTotal.Value)
                    cmdSQLCmd.Parameters.AddWithValue("@SQstrNotes", txtNotes.Text)
                    ' The payment index is stored as is. Index 0 stores a NULL account; any other
                    ' index stores txtAcctNumber parsed with CInt. Non-numeric text throws, and
                    ' the Catch rolls back.
                    cmdSQLCmd.Parameters.AddWithValue("@SQintPaidBy", cboPayment.SelectedIndex)
                    If cboPayment.SelectedIndex <> 0 Then
                        cmdSQLCmd.Parameters.AddWithValue("@SQintAccount", CInt(txtAcctNumber.Text))
                    Else
                        cmdSQLCmd.Parameters.AddWithValue("@SQintAccount", DBNull.Value)
                    End If

                    cmdSQLCmd.ExecuteNonQuery()

                    'Now, insert the part data into tblPurchREDT table

                    For intRows As Integer = 1 To flxPurchases.Rows.Count - 1

                        cmdSQLCmd = New SqlClient.SqlCommand("INSERT INTO tblPurchREDT VALUES (@SQstrREName,@SQintLineNo,@SQstrPartNumber,@SQstrLocation,@SQstrPartDesc,@SQdecBuyQty,@SQstrBuyUnit,@SQdecStockQty,@SQstrStockUnit,@SQdecEaIncTax,@SQstrTaxCode,@SQdecLineTaxAmt,@SQdecTotIncTax,@SQimgTaxObj,@SQdecBuyToStock,@SQdeclppbuy,@SQdecFixed,@SQbitUseLLp,@SQintType)", cn, trnSQLTrn)
                        cmdSQLCmd.Parameters.AddWithValue("@SQstrREName", frmTemp.txtName.Text)
                        cmdSQLCmd.Parameters.AddWithValue("@SQintLineNo", intRows)
                        cmdSQLCmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(flxPurchases.Item(intRows, 1)))
                        cmdSQLCmd.Parameters.AddWithValue("@SQstrLocation", CStr(flxPurchases.Item(intRows, 2)))
                        cmdSQLCmd.Parameters.AddWithValue("@SQstrPartDesc", CStr(flxPurchases.Item(intRows, C_PUDesc)))
                        cmdSQLCmd.Parameters.AddWithValue("@SQdecBuyQty", CDec(flxPurchases.Item(intRows, C_PUBuyQty)))
                        cmdSQLCmd.Parameters.AddWithValue("@SQstrBuyUnit", CStr(flxPurchases.Item(intRows, C_PUBuyUnit)))
                        cmdSQLCmd.Parameters.AddWithValue("@SQdecStockQty", CDec(flxPurchases.Item(intRows, C_PUStockQty)))
                        cmdSQLCmd.Parameters.AddWithValue("@SQstrStockUnit", CStr(flxPurchases.Item(intRows, C_PUStockUnit)))
                        cmdSQLCmd.Parameters.AddWithValue("@SQdecEaIncTax", CDec(flxPurchases.Item(intRows, C_PUunitprice)))

                        ' There are three cases. A tax object with tax set up stores the code, the
                        ' tax, the total and the serialized object. A missing object with tax set
                        ' up throws. When tax is not set up, the line stores an empty code, zero
                        ' tax and a NULL image. The non-short-circuit And evaluates both tests.
                        If flxPurchases.Item(intRows, C_PUTaxObject) IsNot Nothing And oTaxCodes.TaxNotSetup = False Then
                            Dim oTemp As clTaxLine = CType(flxPurchases.Item(intRows, C_PUTaxObject), clTaxLine)
                            cmdSQLCmd.Parameters.AddWithValue("@SQstrTaxCode", CStr(flxPurchases.Item(intRows, C_PUTaxCode)))
                            cmdSQLCmd.Parameters.AddWithValue("@SQdecLineTaxAmt", CDec(flxPurchases.Item(intRows, C_PUTotalTax)))
                            cmdSQLCmd.Parameters.AddWithValue("@SQdecTotIncTax", CDec(flxPurchases.Item(intRows, C_PULineTotal)))
                            cmdSQLCmd.Parameters.AddWithValue("@SQimgTaxObj", modTxFunctions.TaxObjectSerialize(oTemp))
                        ElseIf flxPurchases.Item(intRows, C_PUTaxObject) Is Nothing And oTaxCodes.TaxNotSetup = False Then
                            ' The exception reaches the Catch below, so the whole save is rolled
                            ' back, including the earlier delete, and the message is shown to the
                            ' user.
                            Throw New InvalidUserOperationException("This record cannot be saved as it was created in an earlier version of Obberen (before version 4.5). Please enter this record again and then save it after recording it.")
                        Else
                            cmdSQLCmd.Parameters.AddWithValue("@SQstrTaxCode", "")
                            cmdSQLCmd.Parameters.AddWithValue("@SQdecLineTaxAmt", 0)
                            cmdSQLCmd.Parameters.AddWithValue("@SQdecTotIncTax", CDec(flxPurchases.Item(intRows, C_PULineTotal)))
                            ' The SQL type is set explicitly because a bare DBNull gives the
                            ' parameter no type to match the image column.
                            cmdSQLCmd.Parameters.AddWithValue("@SQimgTaxObj", DBNull.Value).SqlDbType = SqlDbType.Image
                        End If

                        ' These costing values are saved from the grid, but recall overwrites them
                        ' with the current values from tblInv.
                        cmdSQLCmd.Parameters.AddWithValue("@SQdecBuyToStock", CDec(flxPurchases.Item(intRows, C_PUBuytoStock)))
                        cmdSQLCmd.Parameters.AddWithValue("@SQdeclppbuy", CDec(flxPurchases.Item(intRows, C_PULastPPUnit)))
                        cmdSQLCmd.Parameters.AddWithValue("@SQdecFixed", CDec(flxPurchases.Item(intRows, C_PUCostOnPO)))
                        cmdSQLCmd.Parameters.AddWithValue("@SQbitUseLLp", CBool(flxPurchases.Item(intRows, C_PUuseLPPNPO)))
                        cmdSQLCmd.Parameters.AddWithValue("@SQintType", CInt(flxPurchases.Item(intRows, C_PUType)))

                        cmdSQLCmd.ExecuteNonQuery()

                    Next

                    ' Commit happens only after every line is inserted; any exception before this
                    ' point leaves nothing committed.
                    trnSQLTrn.Commit()

                Catch ex As Exception

                    ' Rollback has its own Try so that a rollback failure cannot replace the
                    ' original exception shown next.
                    Try
                        If trnSQLTrn IsNot Nothing Then
                            trnSQLTrn.Rollback()
                        End If
                    Catch
                    End Try

                    ErrorDialog.Show(ex, Me)

                Finally

                    Try
                        ' Runs on success and on failure, so the shared connection is closed after
                        ' every save attempt.
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                        'Do Nothing.
                    End Try

                End Try

            End If

        End If
    End Sub

    ''' <summary>
    ''' Recall proceeds only if ClearForm(False) returns True; otherwise the current form is left
    ''' untouched. The picker is opened in its pick mode by passing False.
    ''' </summary>
    Private Sub btnRecall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecall.Click, mnuFileRecall.Click
        If ClearForm(False) = True Then
            Dim frmTemp As New frmPurchasesREPicker(False)
            If frmTemp.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                Try
                    If cn.State = ConnectionState.Open Then
                    Else
                        cn.Open()
                    End If

                    ' strREName is set before loading and reset to an empty string in the Catch,
                    ' so it names an entry only after a successful recall.
                    strREName = frmTemp.strPickedREName

                    Dim SQCmdText As New SqlClient.SqlCommand("SELECT * FROM tblPurchRE WHERE strREName = @SQDocID", cn)
                    SQCmdText.Parameters.AddWithValue("@SQDocID", frmTemp.strPickedREName)

                    'Header
                    Using SQReader As SqlClient.SqlDataReader = SQCmdText.ExecuteReader
                        ' The result of Read is not checked. If no header row exists, reading Item
                        ' throws, and the Catch shows the error and clears the form.
                        SQReader.Read()
                        txtVendName.Text = CStr(SQReader.Item(2))
                        txtShipTo.Text = CStr(SQReader.Item(3))
                        nudSubTotal.Value = CDec(SQReader.Item(4))
                        nudVAT.Value = CDec(SQReader.Item(5))
                        nudTotal.Value = CDec(SQReader.Item(6))
                        txtNotes.Text = CStr(SQReader.Item(7))
                        ' The account is read only for a non-zero payment index, matching save,
                        ' which stores NULL for index 0.
                        cboPayment.SelectedIndex = CInt(SQReader.Item(8))
                        If cboPayment.SelectedIndex <> 0 Then
                            txtAcctNumber.Text = CStr(SQReader.Item(9))
                        End If
                        SQReader.Close()
                    End Using

                    ' The account description is not stored with the entry, so it is looked up
                    ' from tblAccounts by the recalled number.
                    If cboPayment.SelectedIndex <> 0 Then
                        Dim SQCmdValue As New SqlClient.SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
                        SQCmdValue.Parameters.AddWithValue("@SQNumber", CInt(txtAcctNumber.Text))
                        txtAcctDesc.Text = CStr(SQCmdValue.ExecuteScalar)
                    End If

                    'Data
                    flxPurchases.Redraw = False

                    ' Setting Rows.Count to 1 keeps only the header row and drops any existing
                    ' lines. Redraw stays off until the Finally block to avoid repainting for
                    ' every added row.
                    flxPurchases.Rows.Count = 1

                    ' ORDER BY intLineNo returns the lines in the order they were saved, which is
                    ' the order of the grid rows.
                    Dim SQCmdPartText As New SqlClient.SqlCommand("SELECT * FROM tblPurchREDT WHERE strREName = @SQDocID ORDER BY intLineNo", cn)
                    SQCmdPartText.Parameters.AddWithValue("@SQDocID", frmTemp.strPickedREName)

                    Using SQPartReader As SqlClient.SqlDataReader = SQCmdPartText.ExecuteReader
                        Do While SQPartReader.Read
                            With flxPurchases.Rows.Add()
                                ' The reader ordinals mirror the insert order in btnSave_Click:
                                ' ordinals 0 and 1 hold the name and line number, so the part
                                ' number is at 2.
                                .Item(1) = CStr(SQPartReader.Item(2))
                                .Item(2) = CStr(SQPartReader.Item(3))
                                .Item(C_PUDesc) = CStr(SQPartReader.Item(4))
                                .Item(C_PUBuyQty) = CDec(SQPartReader.Item(5))
                                .Item(C_PUBuyUnit) = CStr(SQPartReader.Item(6))
                                .Item(C_PUStockQty) = CDec(SQPartReader.Item(7))
                                .Item(C_PUStockUnit) = CStr(SQPartReader.Item(8))
                                .Item(C_PUunitprice) = CDec(SQPartReader.Item(9))
                                .Item(C_PUTaxCode) = CStr(SQPartReader.Item(10))
                                .Item(C_PUTotalTax) = CDec(SQPartReader.Item(11))
                                .Item(C_PULineTotal) = CDec(SQPartReader.Item(12))

                                ' A NULL image leaves the tax cell empty. A SerializationException
                                ' also leaves it Nothing, so the line is rebuilt below. Any other
                                ' exception is rethrown to the outer Catch.
                                If SQPartReader.IsDBNull(13) = False Then
                                    Try
                                        .Item(C_PUTaxObject) = TaxObjectDeserialize(CType(SQPartReader.Item(13), Byte()))
                                    Catch x As Runtime.Serialization.SerializationException
                                        .Item(C_PUTaxObject) = Nothing
                                    Catch ex As Exception
                                        Throw ex
                                    End Try
                                End If
                                .Item(C_PUBuytoStock) = CDec(SQPartReader.Item(14))
                                ' Recurring entries store no original or invoiced quantities, so
                                ' both start at zero.
                                .Item(C_PUBuyQtyOrig) = 0D
                                .Item(C_PUBuyQtyInvoiced) = 0D
                                .Item(C_PULastPPUnit) = CDec(SQPartReader.Item(15))
                                .Item(C_PUCostOnPO) = CDec(SQPartReader.Item(16))
                                .Item(C_PUuseLPPNPO) = CBool(SQPartReader.Item(17))
                                .Item(C_PUType) = CInt(SQPartReader.Item(18))
                            End With
                        Loop
                        SQPartReader.Close()
                    End Using

                    ' Called before the per-line pass, which builds tax lines from
                    ' oVendorExemptions.
                    RetrieveVendorSettings()

                    ' The connection state is checked again after RetrieveVendorSettings so the
                    ' queries below run on an open connection.
                    If cn.State = ConnectionState.Open Then
                    Else
                        cn.Open()
                    End If

                    For SQIntTemp As Integer = 1 To flxPurchases.Rows.Count - 1

                        ' Current buy-to-stock, last purchase price and cost-on-order settings
                        ' from tblInv replace the saved values on each line.
                        Dim SQCmdGetLPP As New SqlClient.SqlCommand("SELECT decBuyToStock, decLastPPUnit, decCostOnPO, bitUseLPPOnPO FROM tblInv WHERE strPartNumber = @SQPart", cn)
                        SQCmdGetLPP.Parameters.AddWithValue("@SQPart", CStr(flxPurchases.Item(SQIntTemp, 1))).SqlDbType = SqlDbType.NVarChar
                        Using SQLPPReader As SqlClient.SqlDataReader = SQCmdGetLPP.ExecuteReader(CommandBehavior.SingleRow)
                            SQLPPReader.Read()
                            ' A part no longer in tblInv throws InventoryNotFoundException, which
                            ' aborts the recall; the Catch then clears the form.
                            If SQLPPReader.HasRows Then
                                flxPurchases.Item(SQIntTemp, C_PUBuytoStock) = CDec(SQLPPReader.Item(0))
                                flxPurchases.Item(SQIntTemp, C_PULastPPUnit) = CDec(SQLPPReader.Item(1))
                                flxPurchases.Item(SQIntTemp, C_PUCostOnPO) = CDec(SQLPPReader.Item(2))
                                flxPurchases.Item(SQIntTemp, C_PUuseLPPNPO) = CBool(SQLPPReader.Item(3))
                            Else
                                Throw New InventoryNotFoundException("Item Not Found: " & CStr(flxPurchases.Item(SQIntTemp, 1)))
                            End If
                            SQLPPReader.Close()
                        End Using

                        'Check if Tax is setup. If it is, then create tax objects; otherwise do nothing.
                        If oTaxCodes.TaxNotSetup = False Then

                            'Check if the tax object in the grid with the part number is null, if so, grab the Tax Exemption data and then populate the
                            If flxPurchases.Item(SQIntTemp, C_PUTaxObject) Is Nothing Then
                                ' Rebuilding happens only when tax is set up and the line has no
                                ' tax object, either because none was stored or because
                                ' deserialization failed. The item's exemptions come from
                                ' tblInvEx.
                                Dim oItemExemptions As New clTaxExemptions
                                Dim SQCmdGetTaxExemp As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                SQCmdGetTaxExemp.Parameters.AddWithValue("@SQPart", CStr(flxPurchases.Item(SQIntTemp, 1)))
                                Using SQTaxExempReader As SqlClient.SqlDataReader = SQCmdGetTaxExemp.ExecuteReader
                                    Do While SQTaxExempReader.Read
                                        oItemExemptions.Add(CStr(SQTaxExempReader.Item(0)))
                                    Loop
                                    SQTaxExempReader.Close()
                                End Using
                                Dim oLineTax As New clTaxLine(oTaxCodes, oVendorExemptions, oItemExemptions)
                                oLineTax.InputTaxCode = CStr(flxPurchases.Item(SQIntTemp, C_PUTaxCode))
                                oLineTax.InputLineAmount = CDec(flxPurchases.Item(SQIntTemp, C_PULineTotal))
                                flxPurchases.Item(SQIntTemp, C_PUTaxObject) = oLineTax
                                ' With exactly one tax detail and a non-zero saved tax, the saved
                                ' amount is entered on that detail so it is kept. For example, a
                                ' saved tax of 7.50 becomes that detail's entered amount. In both
                                ' branches the grid tax is replaced by ReturnTotalTax only when
                                ' LineNotValid is False; otherwise the saved figure stays.
                                If oLineTax.Count = 1 And CDec(flxPurchases.Item(SQIntTemp, C_PUTotalTax)) <> 0 Then
                                    oLineTax.DetailLine(0).EnterTaxAmount = CDec(flxPurchases.Item(SQIntTemp, C_PUTotalTax))
                                    If oLineTax.LineNotValid = False Then
                                        flxPurchases.Item(SQIntTemp, C_PUTotalTax) = oLineTax.ReturnTotalTax
                                    End If
                                Else
                                    If oLineTax.LineNotValid = False Then
                                        flxPurchases.Item(SQIntTemp, C_PUTotalTax) = oLineTax.ReturnTotalTax
                                    End If
                                End If
                            End If
                        End If

                    Next

                    For intRows As Integer = 1 To flxPurchases.Rows.Count - 1
                        ' Runs only after every line has its costing and tax data, so the
                        ' after-edit handling for column 4 sees complete rows.
                        FlxAfterEdit(4, intRows, False)
                    Next

                    'Enable editing of the grid
                    flxPurchases.AllowEditing = True
                    ' Editing is enabled before ValidateGridAddNewIfNeeded runs, and totals are
                    ' calculated after all lines are final.
                    flxPurchases.AllowDelete = True
                    ValidateGridAddNewIfNeeded()

                    'Calculate Totals
                    CalcTotals()

                    ' Selects column 1 of the last grid row.
                    flxPurchases.Select((flxPurchases.Rows.Count - 1), 1, True)

                Catch ex As Exception
                    ' On any failure the name is cleared, the error is shown, and ClearForm(True)
                    ' empties the partly loaded form.
                    strREName = ""
                    ErrorDialog.Show(ex, Me)

                    ClearForm(True)

                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                        'Do Nothing.
                    End Try

                    ' Redraw is restored here so the grid repaints whether the recall succeeded or
                    ' failed.
                    flxPurchases.Redraw = True

                End Try

            End If

        End If
    End Sub

End Class
