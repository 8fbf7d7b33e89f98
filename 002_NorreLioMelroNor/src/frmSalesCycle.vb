' Collects a sales cycle definition made of a name, an invoice reference, a list of customer names
' and a grid of billing items. Customers come from a multi-select customer picker and can be
' pruned by hand or by looking up their inactive flag in the database. Each grid edit goes through
' FlxAfterEdit, which resolves part numbers against inventory on the connection cn, falls back to
' an inventory picker when nothing matches, and normalises description, quantity and amount.
' ValidateGridAddNewIfNeeded then appends a blank row when every data row is complete, and OK
' closes the dialog only when every required piece is present.
Imports NorreLio.Obberen.Common.Settings

Public Class frmSalesCycle

    ''' <summary>
    ''' Holds unmatched text typed into the part column so the inventory picker opens already
    ''' searching for it; it is cleared at the start of FlxAfterEdit and after a successful pick.
    ''' </summary>
    Dim strAutoSearch As String

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Each failed check focuses or switches to the offending control and throws, and the catch
        ' shows the message, so the dialog stays open until everything is filled in.
        Try
            If Len(txtCycName.Text) = 0 Then
                txtCycName.Focus()
                Throw New InvalidUserOperationException("Please enter a name.")
            End If
            If Len(txtReference.Text) = 0 Then
                txtReference.Focus()
                Throw New InvalidUserOperationException("Please enter a invoice reference.")
            End If
            If lvwCustomers.Items.Count = 0 Then
                TabControl1.SelectedTab = tpgCustomers
                Throw New InvalidUserOperationException("Please select at least one customer.")
            End If
            Dim blnAllowClose As Boolean = False
            ' Row 0 is the header, so the scan starts at 1; a row counts as a billing item once
            ' its part column (1) has text.
            For i As Integer = 1 To flxSales.Rows.Count - 1
                If Len(CStr(flxSales.Item(i, 1))) > 0 Then
                    blnAllowClose = True
                    Exit For
                End If
            Next
            If blnAllowClose = False Then
                TabControl1.SelectedTab = tpgItems
                Throw New InvalidUserOperationException("Please select at least one billing item.")
            End If
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(sender As Object, e As EventArgs) Handles btnAdd.Click
        Dim frmTemp As New frmCustomerPicker
        frmTemp.lvwCustomers.MultiSelect = True
        frmTemp.lblMultiSelect.Visible = True
        If frmTemp.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                For Each itemTemp As ListViewItem In frmTemp.lvwCustomers.SelectedItems
                    Dim blnExists As Boolean = False
                    Dim strName As String = ""
                    ' The picker's search type decides where the customer name sits: with index 0
                    ' it is the item text, otherwise it is in the second subitem.
                    If frmTemp.cboSearchType.SelectedIndex = 0 Then
                        strName = itemTemp.Text
                    Else
                        strName = itemTemp.SubItems(1).Text
                    End If
                    For i As Integer = 0 To lvwCustomers.Items.Count - 1
                        ' The duplicate check ignores case through CompareMethod.Text, so "Acme"
                        ' is skipped if "ACME" is already listed.
                        If StrComp(lvwCustomers.Items(i).Text, strName, CompareMethod.Text) = 0 Then
                            blnExists = True
                            Exit For
                        End If
                    Next
101:
                    If Not blnExists Then
                        lvwCustomers.Items.Add(strName)
                    End If
                Next
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            End Try
        End If
        ' The picker is disposed whether it returned OK or not.
        frmTemp.Dispose()
    End Sub

    Private Sub btnRemove_Click(sender As Object, e As EventArgs) Handles btnRemove.Click
        ' Remembers the index of the first selected item so a neighbouring item can be reselected
        ' after removal.
        Dim SelectedIndex As Integer = -1
        If lvwCustomers.SelectedItems.Count > 0 Then
            SelectedIndex = lvwCustomers.SelectedItems(0).Index
        End If
        Try
            For Each itemTemp As ListViewItem In lvwCustomers.SelectedItems
                lvwCustomers.Items.Remove(itemTemp)
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
        Try
            If SelectedIndex = -1 Then Exit Try
            If lvwCustomers.Items.Count = 0 Then Exit Try
            ' Clamps to the new last item, e.g. with three items and the last (index 2) removed,
            ' two remain and index 1 is selected.
            If SelectedIndex > lvwCustomers.Items.Count - 1 Then
                SelectedIndex = lvwCustomers.Items.Count - 1
            End If
            lvwCustomers.Items(SelectedIndex).Selected = True
            ' Scrolls to the end of the list first, then back to the reselected item.
            lvwCustomers.EnsureVisible(lvwCustomers.Items.Count - 1)
            lvwCustomers.EnsureVisible(SelectedIndex)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnRemoveInact_Click(sender As Object, e As EventArgs) Handles btnRemoveInact.Click
        ' Counts removed customers for the summary message shown at the end.
        Dim iCounter As Integer = 0
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            For Each itemTemp As ListViewItem In lvwCustomers.Items
                ' One scalar query per listed customer name; the returned bitInactive value,
                ' converted with CBool, decides whether the item is removed.
                Dim cmd As New SqlClient.SqlCommand("SELECT bitInactive FROM tblCustomers WHERE strCustName = @SQCustName", cn)
                cmd.Parameters.AddWithValue("@SQCustName", itemTemp.Text)
                If CBool(cmd.ExecuteScalar()) Then
                    lvwCustomers.Items.Remove(itemTemp)
                    iCounter += +1
                End If
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' The connection is closed whether or not the loop failed, and any error from
                ' closing it is swallowed.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' The summary is shown even after an error and then reports only the customers removed
        ' before the failure.
        MessageBox.Show("Removed " & iCounter & " inactive Customers.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Exits as soon as any data row lacks a part (column 1) or quantity (column 3), so a row is
    ''' appended only when all are complete; e.g. with rows 1 and 2 filled and a count of 3, the
    ''' count becomes 4 and new row 3 is scrolled into view.
    ''' </summary>
    Friend Sub ValidateGridAddNewIfNeeded()
        For i As Integer = 1 To flxSales.Rows.Count - 1
            If Len(CStr(flxSales.Item(i, 1))) = 0 Or Len(CStr(flxSales.Item(i, 3))) = 0 Then Exit Sub
        Next
        flxSales.Rows.Count += 1
        flxSales.ShowCell(flxSales.Rows.Count - 1, 0)
    End Sub

    Private Sub flxSales_AfterDeleteRow(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterDeleteRow
        ValidateGridAddNewIfNeeded()
    End Sub

    Private Sub flxSales_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterEdit
        FlxAfterEdit(e.Col, e.Row)
    End Sub

    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer) As Boolean
        ' Cleared on every edit so a stale search term never reaches a later picker.
        strAutoSearch = ""
        Try
            If Col = 1 Then 'Part Edit
                Dim strPart As String = CStr(flxSales.Item(Row, 1))
                ' The typed text is kept in strPart and the whole row is cleared, so the
                ' description, quantity and price of a previous part do not survive a part change.
                flxSales.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                If Len(strPart) = 0 Then
                    ValidateGridAddNewIfNeeded()
                    Exit Function
                End If
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    'Check if Part Number Exists in the Inventory
                    Dim cmd As New SqlClient.SqlCommand
                    With cmd
                        .Connection = cn
                        ' Matches on part number or barcode, excludes intType 5, and takes the
                        ' price from the REGULAR price list; SingleRow means only the first match
                        ' is read.
                        .CommandText = "SELECT tblInv.strDesc, tblInv.strStockUnit, tblInv.intType, tblInv.bitAllowPriceChg, tblInvPrice.decSelling, tblInv.strPartNumber FROM tblInv INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber WHERE (tblInv.strPartNumber = @SQPart OR tblInv.strBarCode = @SQBarCode) AND (tblInv.intType <> 5) AND (tblInvPrice.strPricelist = @SQPricelist)"
                        .Parameters.AddWithValue("@SQPart", strPart).SqlDbType = SqlDbType.NVarChar
                        .Parameters.AddWithValue("@SQBarCode", strPart).SqlDbType = SqlDbType.NVarChar
                        .Parameters.AddWithValue("@SQPricelist", "REGULAR").SqlDbType = SqlDbType.NVarChar
                    End With
                    Using dtr As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                        If dtr.HasRows Then
                            dtr.Read()
                            ' The part number from the database replaces the typed text, so a
                            ' scanned barcode is stored as its part number.
                            flxSales.Item(Row, 1) = CStr(dtr(5))
                            strPart = CStr(dtr(5))
                            flxSales.Item(Row, 2) = CStr(dtr(0))
                            ' A matched part starts with quantity 1 and the regular selling price
                            ' as its amount.
                            flxSales.Item(Row, 3) = 1D
                            flxSales.Item(Row, 4) = CDec(dtr(4))
                            dtr.Close()
                        Else
                            dtr.Close()
                            ' With no match the row is left empty with the part cell selected, and
                            ' the inventory picker opens seeded with the typed text; the early
                            ' exit skips the trailing resize and row check, which the picker
                            ' handler's Finally then runs.
                            Beep()
                            flxSales.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                            flxSales.Select(Row, 1, True)
                            Dim e As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
                            strAutoSearch = strPart
                            flxSales_CellButtonClick(Nothing, e)
                            Exit Function
                        End If
                    End Using
                Catch ex As Exception
                    ' Any database error leaves the row empty with the part cell selected.
                    flxSales.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                    flxSales.Select(Row, 1, True)
                    ErrorDialog.Show(ex, Me)
                    Exit Function
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If
            If Col = 2 Then 'Description Edit
                ' Descriptions longer than 500 characters are cut to their first 500.
                If Len(CStr(flxSales.Item(Row, 2))) > 500 Then flxSales.Item(Row, 2) = Mid(CStr(flxSales.Item(Row, 2)), 1, 500)
            End If
            If Col = 3 Then 'Quantity Edit
                ' A zero quantity is reset to 1 with a warning, and any quantity is then rounded
                ' to two decimals, e.g. 1.236 becomes 1.24.
                If CDec(flxSales.Item(Row, 3)) = 0 Then
                    flxSales.Item(Row, 3) = 1D
                    MessageBox.Show("Quantity cannot be zero", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                flxSales.Item(Row, 3) = Math.Round(CDec(flxSales.Item(Row, 3)), 2)
            End If
            If Col = 4 Then 'Amount
                If CDec(flxSales.Item(Row, 4)) < 0 Then
                    ' A negative amount is stored as positive, e.g. -12.50 becomes 12.50.
                    flxSales.Item(Row, 4) = (CDec(flxSales.Item(Row, 4)) * (-1D))
                End If
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Conversion failures, such as non-numeric text in the quantity column, clear the
            ' whole row.
            flxSales.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxSales.Select(Row, 1, True)
        End Try
        flxSales.AutoSizeRows()
        'finally, add a new row if needed
        ValidateGridAddNewIfNeeded()
    End Function

    Private Sub flxSales_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.BeforeEdit
        ' Cells other than the part column stay locked until the row has a part; the header row is
        ' not checked.
        If e.Row <> 0 AndAlso e.Col <> 1 AndAlso Len(CStr(flxSales.Item(e.Row, 1))) = 0 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub flxSales_KeyDown(sender As Object, e As KeyEventArgs) Handles flxSales.KeyDown
        Try
            ' Enter in a part cell outside the header row commits the edit and opens the picker as
            ' if the cell button had been clicked.
            If flxSales.Selection.c1 = 1 And Not flxSales.Selection.ContainsRow(0) Then
                If e.KeyCode = Keys.Enter Then
                    e.SuppressKeyPress = True
                    flxSales.FinishEditing(True)
                    Dim args As New C1.Win.C1FlexGrid.RowColEventArgs(flxSales.Selection.r1, flxSales.Selection.c1)
                    flxSales_CellButtonClick(Nothing, args)
                End If
            End If
        Catch
        End Try
    End Sub

    Private Sub flxSales_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.CellButtonClick
        Try
            If e.Col = 1 Then
                ' The picker receives any pending auto-search text from a failed lookup.
                Using frmTemp As New frmInvPicker(frmInvPicker.InvTypeFind.ItemService, "", strAutoSearch)
                If frmTemp.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                strAutoSearch = ""
                flxSales.FinishEditing(True)
                ' The picked part and description are written into a cleared row, and FlxAfterEdit
                ' then repeats the inventory lookup for column 1, which refills the row from the
                ' database.
                flxSales.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                flxSales.Item(e.Row, e.Col) = frmTemp.strPickedPart
                flxSales.Item(e.Row, 2) = frmTemp.strPickedPartDesc
                FlxAfterEdit(e.Col, e.Row)
                End Using
            ElseIf e.Col = 4 Then
                ' The price picker opens only for rows that already have a part.
                If Len(CStr(flxSales.Item(e.Row, 1))) = 0 Then Exit Sub
                Using frmTemp As New frmSalesPrice
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    ' Lists the part's price in every price list, highest selling price first,
                    ' formatted to four decimals.
                    Dim cmd As New SqlClient.SqlCommand("SELECT strPricelist, decSelling FROM tblInvPrice WHERE (strPartNumber = @SQPart) ORDER BY decSelling DESC", cn)
                    cmd.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(e.Row, 1)))
                    Using dtr As SqlClient.SqlDataReader = cmd.ExecuteReader
                        Do While dtr.Read()
                            frmTemp.lvwPrices.Items.Add(CStr(dtr(0))).SubItems.Add(Format(CDec(dtr(1)), "#,##0.0000"))
                        Loop
                        dtr.Close()
                    End Using
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me)
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
                If frmTemp.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                ' The chosen price is parsed back from its formatted text and passed through
                ' FlxAfterEdit, so a negative value becomes positive and the rows are resized.
                flxSales.Item(e.Row, 4) = CDec(frmTemp.lvwPrices.SelectedItems(0).SubItems(1).Text)
                FlxAfterEdit(4, e.Row)
                End Using
            End If
        Catch ex As Exception
            ' Errors here are not shown; the row is cleared and its part cell selected.
            flxSales.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxSales.Select(e.Row, 1, True)
        Finally
            ' Runs on every exit path, including the early Exit Sub returns, so the trailing blank
            ' row is kept in step.
            ValidateGridAddNewIfNeeded()
        End Try
    End Sub

End Class
