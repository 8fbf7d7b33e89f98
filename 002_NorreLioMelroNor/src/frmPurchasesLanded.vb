' Lets the user spread an extra landed-cost amount over the lines of a purchase document shown in
' flxAdjustment, and tie it to a chosen ledger account. On load, earlier additional costs stored
' for each line are read from tblInvoiceDocPDTAddCosts and folded into that line's unit cost and
' value. In both that read and the history lookup, the grid row number is used as the document
' line number. Amounts are entered by hand in column 7 or split from nudAutoAmount by cmdGo; each
' change flows through flxAdjustment_AfterEdit into the new unit cost (column 8) and new value
' (column 9), then into CalcTotals and GoodToGo, which gates the OK button.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Public Class frmPurchasesLanded

    Private Sub frmPurchasesLanded_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' MinDate and MaxDate are set before Value, so the session date is checked against the
        ' allowed range; a date outside it would make the Value assignment throw.
        dtpBuildDate.MinDate = Obberen.Common.Settings.mSysVariables.dteEarliestAllowed
        dtpBuildDate.MaxDate = Obberen.Common.Settings.mSysVariables.dteMaximumAllowed
        dtpBuildDate.Value = Obberen.Common.Settings.mSysVariables.dteSessionDate

        ' Reads the rows already in flxAdjustment, so the grid must hold the document lines before
        ' the form loads.
        FetchAdditionalCosts()

    End Sub

    Private Sub txtComment_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtComment.TextChanged

        ' GoodToGo does not check the comment or the date, so these calls only refresh the OK
        ' state.
        GoodToGo()

    End Sub

    Private Sub dtpBuildDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpBuildDate.ValueChanged

        GoodToGo()

    End Sub

    Private Sub cmdFind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind1.Click

        ' The picker offers landed-cost accounts only; if it is cancelled, nothing on the form
        ' changes.
        Dim AcctPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.LandedCost, False, "")
        If AcctPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcct1.Text = CStr(AcctPicker.intPickedAccount)
            txtDesc1.Text = AcctPicker.strPickedAccountDesc
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdAcctBal As New SqlCommand("SELECT decBalance FROM tblAccounts WHERE intGLNumber = @SQAcct", cn)
                cmdAcctBal.Parameters.AddWithValue("@SQAcct", CInt(txtAcct1.Text))
                Dim decAcctBal As Decimal = CDec(cmdAcctBal.ExecuteScalar)
                lblAccountBalance.Text = Format(decAcctBal, "CURRENCY")
            Catch
                lblAccountBalance.Text = ""
            Finally
                Try
                    ' Errors from closing are swallowed so they cannot mask the outcome of the
                    ' read.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try
            GoodToGo()
        End If
        AcctPicker.Dispose()

    End Sub

    Private Sub flxAdjustment_CellButtonClick(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAdjustment.CellButtonClick

        ' Only the column 6 button opens the history, and only when that line already carries a
        ' non-zero previous added cost.
        If e.Col = 6 AndAlso CDec(flxAdjustment(e.Row, e.Col)) <> 0 Then

            Dim CostsDialog As New frmPurchasesPrevAddCost 'send stuff to this form
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdFetchAddCost As New SqlCommand("SELECT decStockQty, decTotUnitCost, decAddCost, " _
                                                      & "decTotLandedUnitCost, strComment, strUserName, dteSystemDate, dteJournalDate " _
                                                      & "FROM tblInvoiceDocPDTAddCosts " _
                                                      & "WHERE strInvPDocID = @SQDocNumber AND intLineNo = @SQLineNo " _
                                                      & "ORDER BY lngID", cn)
                cmdFetchAddCost.Parameters.AddWithValue("@SQDocNumber", txtSource.Text)
                ' The grid row number is used as the document line number.
                cmdFetchAddCost.Parameters.AddWithValue("@SQLineNo", e.Row)
                Using drCosts As SqlDataReader = cmdFetchAddCost.ExecuteReader
                    Do While drCosts.Read
                        With CostsDialog.flxPrevAddCosts.Rows.Add
                            .Item(0) = CStr(drCosts(5)) 'dealt by
                            .Item(1) = CDate(drCosts(6)) 'system date
                            .Item(2) = CDate(drCosts(7)) 'journal date
                            .Item(3) = CStr(drCosts(4)) 'comment
                            .Item(4) = CDec(drCosts(0)) 'add stock qty
                            ' Stored totals are divided by the stock quantity to show per-unit
                            ' figures rounded to 2 places; a zero quantity raises, which the
                            ' handler below turns into an error dialog.
                            .Item(5) = CDec(Math.Round(drCosts(1) / drCosts(0), 2)) 'total unit cost
                            .Item(6) = CDec(drCosts(2)) 'add total cost
                            .Item(7) = CDec(Math.Round(drCosts(3) / drCosts(0), 2)) 'total landed unit cost
                        End With
                    Loop
                    drCosts.Close()
                End Using
            Catch ex As Exception
                ' On any read failure the history dialog is disposed without ever being shown.
                ErrorDialog.Show(ex, Me)
                CostsDialog.Dispose()
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try

            'set up the form
            CostsDialog.ShowDialog(Me)
            CostsDialog.Dispose()

            flxAdjustment.FinishEditing(True)

        End If

    End Sub

    Private Sub flxAdjustment_GridChanged(ByVal sender As System.Object, ByVal e As C1.Win.C1FlexGrid.GridChangedEventArgs) Handles flxAdjustment.GridChanged

        ' Row 0 is the header, so this and every other row loop starts at 1; values are kept at 2
        ' decimal places after any change to the grid.
        For i As Integer = 1 To flxAdjustment.Rows.Count - 1
            flxAdjustment(i, 7) = Math.Round(CDec(flxAdjustment(i, 7)), 2)
            flxAdjustment(i, 8) = Math.Round(CDec(flxAdjustment(i, 8)), 2)
            flxAdjustment(i, 9) = Math.Round(CDec(flxAdjustment(i, 9)), 2)
        Next

    End Sub

    Private Sub flxAdjustment_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAdjustment.AfterEdit

        If e.Col = 7 Then
            ' A non-positive entry, or no auto amount set, resets the allocation to 0 and leaves
            ' before the totals are refreshed.
            If nudAutoAmount.Value <= 0 Or CDec(flxAdjustment(e.Row, 7)) <= 0 Then
                flxAdjustment(e.Row, 7) = 0D
                Exit Sub
            End If
            flxAdjustment(e.Row, 7) = Math.Round(flxAdjustment(e.Row, 7), 2)
            ' New value = original value + allocation; for example, value 50 with 12.346 entered
            ' becomes 12.35 and gives 62.35.
            Dim dblNewCost As Decimal = CDec(flxAdjustment(e.Row, 5)) + CDec(flxAdjustment(e.Row, 7))
            flxAdjustment(e.Row, 9) = Math.Round(dblNewCost, 2)
            Try
                ' Re-enters as a column 9 edit so the unit cost is derived from the new value;
                ' CalcTotals and GoodToGo then run both inside that call and again below.
                Dim eNew As New RowColEventArgs(e.Row, 9)
                flxAdjustment_AfterEdit(Nothing, eNew)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                Exit Sub
            End Try
        End If

        If e.Col = 8 Then
            ' A negative unit cost is turned positive and floored at the original unit cost
            ' (column 4), so the price can only rise; column 7 is not updated here.
            If CDec(flxAdjustment(e.Row, 8)) < 0 Then
                Dim decTemp As Decimal = CDec(flxAdjustment(e.Row, 8))
                decTemp *= -1
                flxAdjustment(e.Row, 8) = decTemp
            End If
            If CDec(flxAdjustment(e.Row, 8)) < CDec(flxAdjustment(e.Row, 4)) Then flxAdjustment(e.Row, 8) = CDec(flxAdjustment(e.Row, 4))
            'recalculate the new total value
            flxAdjustment(e.Row, 9) = Math.Round(CDec(flxAdjustment(e.Row, 8)) * CDec(flxAdjustment(e.Row, 2)), 2)
        End If

        If e.Col = 9 Then
            If CDec(flxAdjustment(e.Row, 9)) < 0 Then
                Dim decTemp As Decimal = CDec(flxAdjustment(e.Row, 9))
                decTemp *= -1
                flxAdjustment(e.Row, 9) = decTemp
            End If
            ' The value is floored at the original value, then divided by quantity; for example,
            ' 62.35 over 4 units gives 15.59. A zero quantity throws here.
            If CDec(flxAdjustment(e.Row, 9)) < CDec(flxAdjustment(e.Row, 5)) Then flxAdjustment(e.Row, 9) = CDec(flxAdjustment(e.Row, 5))
            Dim decNewTotalUnitCost As Decimal = CDec(flxAdjustment(e.Row, 9)) / CDec(flxAdjustment(e.Row, 2))
            decNewTotalUnitCost = Math.Round(decNewTotalUnitCost, 2)
            flxAdjustment(e.Row, 8) = decNewTotalUnitCost
        End If

        CalcTotals()
        GoodToGo()

    End Sub

    Private Sub CalcTotals()

        Dim dblTotalCost As Decimal
        For i As Integer = 1 To flxAdjustment.Rows.Count - 1
            ' The added value is the sum, over all rows, of new value minus original value.
            dblTotalCost += CDec(flxAdjustment(i, 9)) - CDec(flxAdjustment(i, 5))
        Next

        lblTotalCost.Text = Format(dblTotalCost, "CURRENCY")

    End Sub

    Private Sub GoodToGo()

        If Len(txtAcct1.Text) = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        ' A grid holding only its header row has nothing to adjust.
        If flxAdjustment.Rows.Count = 1 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        Dim dblTotalCost As Decimal
        Dim dblTotalAmount As Decimal
        For i As Integer = 1 To flxAdjustment.Rows.Count - 1
            dblTotalCost += CDec(flxAdjustment(i, 9)) - CDec(flxAdjustment(i, 5))
            dblTotalAmount += CDec(flxAdjustment(i, 7))
        Next

        ' The allocations must equal the auto amount exactly, which is why cmdGo gives the
        ' rounding remainder to the last row.
        If dblTotalCost > 0 And dblTotalAmount = nudAutoAmount.Value Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Commits any pending cell edit first, so a value still being typed is counted in the
        ' total.
        flxAdjustment.FinishEditing()

        Dim dblTotalValue As Decimal
        For i As Integer = 1 To flxAdjustment.Rows.Count - 1
            dblTotalValue += CDec(flxAdjustment(i, 9)) - CDec(flxAdjustment(i, 5))
        Next

        If dblTotalValue > 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub nudAutoAmount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAutoAmount.Enter

        ' Selects the whole entry, so typing replaces the old amount instead of adding to it.
        nudAutoAmount.Select(0, 1000)

    End Sub

    Private Sub cmdGo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdGo.Click

        If nudAutoAmount.Value <= 0 Then Exit Sub

        ' The first pass totals value and quantity across all rows; these are the denominators for
        ' each row's share.
        Dim dblTotalValue As Decimal = 0
        Dim dblTotalValueAsQuantity As Decimal = 0
        Dim dblRemaining As Decimal = nudAutoAmount.Value
        Try
            For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                dblTotalValue += CDec(flxAdjustment(i, 5))
                dblTotalValueAsQuantity += CDec(flxAdjustment(i, 2))
            Next
            For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                Dim decCost As Decimal = CDec(flxAdjustment(i, 5))
                Dim decQty As Decimal = CDec(flxAdjustment(i, 2))
                If optAutoCost.Checked Then 'rely on cost
                    ' The last row takes whatever remains, so the shares add up exactly; for
                    ' example, 100 over three rows of equal cost gives 33.33, 33.33 and 33.34.
                    If i = flxAdjustment.Rows.Count - 1 Then 'last row
                        flxAdjustment(i, 7) = dblRemaining
                        flxAdjustment(i, 9) = dblRemaining + decCost
                    Else
                        ' This row's share of the amount is in proportion to its value; a total
                        ' value of zero throws, which the handler below reports.
                        Dim decAmount As Decimal = decCost / dblTotalValue
                        decAmount = nudAutoAmount.Value * decAmount
                        decAmount = Math.Round(decAmount, 2)
                        dblRemaining -= decAmount
                        flxAdjustment(i, 7) = Math.Round(decAmount, 2)
                        decAmount += decCost
                        decAmount = Math.Round(decAmount, 2)
                        flxAdjustment(i, 9) = decAmount
                    End If
                Else 'rely on quantity
                    If i = flxAdjustment.Rows.Count - 1 Then 'last row
                        flxAdjustment(i, 7) = dblRemaining
                        flxAdjustment(i, 9) = dblRemaining + decCost
                    Else
                        ' This row's share is in proportion to its quantity.
                        Dim decAmount As Decimal = decQty / dblTotalValueAsQuantity
                        decAmount = nudAutoAmount.Value * decAmount
                        decAmount = Math.Round(decAmount, 2)
                        dblRemaining -= decAmount
                        flxAdjustment(i, 7) = Math.Round(decAmount, 2)
                        decAmount += decCost
                        decAmount = Math.Round(decAmount, 2)
                        flxAdjustment(i, 9) = decAmount
                    End If
                End If
                Dim eNew As New RowColEventArgs(i, 9)
                ' Each row passes through the column 9 logic, which sets its unit cost and
                ' refreshes the totals and the OK state.
                flxAdjustment_AfterEdit(Nothing, eNew)
            Next
        Catch ex As Exception
            ' Rows processed before an error keep their new values.
            ErrorDialog.Show(ex, Me)
        End Try

    End Sub

    Private Sub FetchAdditionalCosts()

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            For i As Integer = 1 To flxAdjustment.Rows.Count - 1
                Dim decSpreadUnitCost As Decimal = 0
                Dim decAddCost As Decimal = 0 'for information only
                ' Runs one query per grid line, keyed by source document and row number.
                Dim cmdFetchAddCost As New SqlCommand("SELECT decStockQty, decAddCost FROM tblInvoiceDocPDTAddCosts WHERE strInvPDocID = @SQDocID AND intLineNo = @SQLineNo", cn)
                cmdFetchAddCost.Parameters.AddWithValue("@SQDocID", txtSource.Text)
                cmdFetchAddCost.Parameters.AddWithValue("@SQLineNo", i)
                Using drAdditionalCosts As SqlDataReader = cmdFetchAddCost.ExecuteReader
                    Do While drAdditionalCosts.Read
                        ' Each stored record's per-unit share is rounded on its own and then
                        ' summed.
                        decSpreadUnitCost += Math.Round(CDec(drAdditionalCosts(1)) / CDec(drAdditionalCosts(0)), 2)
                        decAddCost += CDec(drAdditionalCosts(1))
                    Loop
                    drAdditionalCosts.Close()
                End Using
                ' Only lines with a positive total of earlier added costs are changed; their value
                ' is recalculated from the raised unit cost.
                If decAddCost > 0 Then
                    flxAdjustment(i, 4) += decSpreadUnitCost
                    flxAdjustment(i, 5) = Math.Round(flxAdjustment(i, 4) * flxAdjustment(i, 2), 2)
                    flxAdjustment(i, 6) = decAddCost
                    ' The new cost columns start equal to the adjusted originals, so a line shows
                    ' no change until an amount is allocated to it.
                    flxAdjustment(i, 8) = flxAdjustment(i, 4)
                    flxAdjustment(i, 9) = flxAdjustment(i, 5)
                End If
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

    Private Sub flxAdjustment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxAdjustment.KeyDown

        'for this to work, then 'No Start' must be unchecked (in properties)
        Try
            ' In the add-cost column, any key other than Tab opens the history instead of editing
            ' the cell; errors are ignored.
            If flxAdjustment.Selection.c1 = 6 AndAlso e.KeyCode <> Keys.Tab Then 'KeyCode 9 is TAB
                e.SuppressKeyPress = True
                flxAdjustment.FinishEditing(True)
                Dim evt As New C1.Win.C1FlexGrid.RowColEventArgs(flxAdjustment.Selection.r1, flxAdjustment.Selection.c1)
                flxAdjustment_CellButtonClick(Nothing, evt)
            End If
        Catch

        End Try

    End Sub

    Private Sub flxAdjustment_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles flxAdjustment.DoubleClick

        'for this to work, then 'No Double Clicking' must also be unchecked (in properties)
        Try
            ' Double-clicking the add-cost column opens the same history view as its cell button.
            If flxAdjustment.Selection.c1 = 6 Then 'add cost column
                flxAdjustment.FinishEditing(True)
                Dim evt As New C1.Win.C1FlexGrid.RowColEventArgs(flxAdjustment.Selection.r1, flxAdjustment.Selection.c1)
                flxAdjustment_CellButtonClick(Nothing, evt)
            End If
        Catch

        End Try

    End Sub

End Class
