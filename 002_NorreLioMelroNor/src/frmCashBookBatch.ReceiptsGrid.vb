' Handles the cash book batch form's bank account pick, its insert and delete row menu commands,
' and the receipts grid's account, tax code and tax breakdown buttons. Picking a bank account
' turns editing on or off for both the payments and receipts grids. The menu commands act on the
' payments grid when tab 0 is selected and on the receipts grid otherwise. The receipts cell
' button handler branches on the column, and every path through it ends by recalculating totals
' and calling ValidateGridAddNewIfNeededReceipts. Pressing Enter in the account column takes the
' same path as the account button.
Imports NorreLio.MelroNor.modDeclares
Imports NorreLio.MelroNor.GeneralOverAll
Imports NorreLio.MelroNor.modGlobals
Imports NorreLio.MelroNor.clsDailyReceipt
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports NorreLio.MelroNor.modFunctions
Imports NorreLio.MelroNor.modSecurity
Imports NorreLio.MelroNor.GeneralDataEntry
Imports NorreLio.Obberen.Common.Tax
Imports NorreLio.Obberen.Common.Settings


Partial Public Class frmCashBookBatch
    Inherits System.Windows.Forms.Form

#Region "Menu Code"

    Private Sub cmdFind1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
        ' While blnUsingCashBook is set, the bank account cannot be changed, so the picker is
        ' never shown.
        If blnUsingCashBook = True Then Exit Sub 'no leaving change if using cash book
        'Code to pick an account
        Dim dlgpick As New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, "")
        If dlgpick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'Set the controls
            txtAcct1.Text = CStr(dlgpick.intPickedAccount)
            txtDesc1.Text = dlgpick.strPickedAccountDesc
            ' Both grids become editable only while an account number is present; if the text is
            ' empty, both grids are locked.
            If Len(txtAcct1.Text) > 0 Then
                flxReceipts.AllowEditing = True
                flxPayments.AllowEditing = True
            Else
                flxReceipts.AllowEditing = False
                flxPayments.AllowEditing = False
            End If
        End If
    End Sub
    Private Sub InsertRowAboveToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles InsertRowAboveToolStripMenuItem.Click
        ' Only index 0 is treated as payments, so any other tab index acts on receipts.
        If TabControl1.SelectedIndex = 0 Then 'payments selected
            If flxPayments.AllowEditing = True Then
                ' The new row is inserted at the current row index, and the selection then moves
                ' to column 1 of the row just above the current one.
                flxPayments.Rows.Insert(flxPayments.Row)
                flxPayments.Select(flxPayments.Row - 1, 1, True)
            End If
        Else 'Receipts Selected
            If flxReceipts.AllowEditing = True Then
                flxReceipts.Rows.Insert(flxReceipts.Row)
                flxReceipts.Select(flxReceipts.Row - 1, 1, True)
            End If
        End If

    End Sub
    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        If TabControl1.SelectedIndex = 0 Then 'payments selected
            If flxPayments.AllowEditing = True Then
                ' Row 0 is the header row, so a selection above row 1 deletes nothing.
                If flxPayments.Row < 1 Then Exit Sub
                flxPayments.Rows.Remove(flxPayments.Row)
                ' When only the header row is left (Count = 1), the grid is passed to the add-new
                ' check before row 1 is selected.
                If flxPayments.Rows.Count = 1 Then ValidateGridAddNewIfNeededPayments()
                flxPayments.Select(1, 1, True)
            Else
                ' A locked grid exits here, so the totals are recalculated only after a row has
                ' actually been removed.
                Exit Sub
            End If
        Else 'Receipts Selected
            If flxReceipts.AllowEditing = True Then
                If flxReceipts.Row < 1 Then Exit Sub
                flxReceipts.Rows.Remove(flxReceipts.Row)
                If flxReceipts.Rows.Count = 1 Then ValidateGridAddNewIfNeededReceipts()
                flxReceipts.Select(1, 1, True)
            Else
                Exit Sub
            End If
        End If
        CalcTotal()
    End Sub
#End Region

#Region "Grid Receipts Totals and Formatting"
    Private Sub flxReceipts_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxReceipts.CellButtonClick
        'This sub now also uses the mouse click for the receipts grid.
        'Use the cell button click to capture events because the keydown was creating
        'problems
        Try

            If e.Col = 1 Then
                ' Account button pressed
                Dim dlgpick As frmAccountPicker
                ' For dates before the current year began, True is passed as the picker's second
                ' argument. blnAllowLinkedJE chooses between the GL entry list and the all
                ' accounts list, and neither list includes bank accounts.
                If dtpDate.Value < mSysVariables.dteCurrentYearBegan Then
                    If blnAllowLinkedJE = False Then
                        dlgpick = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntryNoBank, True, strAutoSearch)
                    Else
                        dlgpick = New frmAccountPicker(frmAccountPicker.AcctToFind.AllAcctsNoBank, True, strAutoSearch)
                    End If
                Else
                    If blnAllowLinkedJE = False Then
                        dlgpick = New frmAccountPicker(frmAccountPicker.AcctToFind.AllGLEntryNoBank, False, strAutoSearch)
                    Else
                        dlgpick = New frmAccountPicker(frmAccountPicker.AcctToFind.AllAcctsNoBank, False, strAutoSearch)
                    End If
                End If


                Using dlgpick
                ' Cancelling leaves the row untouched, but the outer Finally still recalculates
                ' totals.
                If dlgpick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                strAutoSearch = ""
                'Clear the Row
                flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                'Set the Account Code.. This will trigger the row change.
                flxReceipts(e.Row, 1) = dlgpick.intPickedAccount
                'Allow the AfterEdit to handle pulling of correct fields
                Dim intCol As Integer = 1
                Dim evtNew As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, intCol)
                ' The flag marks the value as coming from the dialog. AfterEdit is then called
                ' directly with a made-up column 1 event and no sender.
                blnAcctDialogUsed = True
                flxReceipts_AfterEdit(Nothing, evtNew)
                End Using
            ElseIf e.Col = 5 Then
                'Pick a Tax Code
                Using dlgpick As New frmTaxCodePicker()
                Dim tcCount As Integer
                ' Each tax code from oTaxCodesReceipts is listed with its description as a
                ' subitem.
                For tcCount = 0 To oTaxCodesReceipts.Count - 1
                    dlgpick.lvwTaxCode.Items.Add(oTaxCodesReceipts.Code(tcCount).Code).SubItems.Add(oTaxCodesReceipts.Code(tcCount).Description)
                Next
                If dlgpick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                ' SelectedItems(0) relies on an OK result coming with exactly one item selected.
                flxReceipts(e.Row, 5) = dlgpick.lvwTaxCode.SelectedItems(0).Text
                'For now if the system is already set to receipts don't check
                'the tax rate because we'll get the incorrect rate....
                If oTaxCodesReceipts.TaxNotSetup = False Then
                    Try
                        ' The connection is opened only if needed, but the Finally block closes it
                        ' either way.
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        SaveDefaultReceipts(dlgpick.lvwTaxCode.SelectedItems(0).Text)
                        Dim cmNew As clTaxLine
                        ' Column 8 holds the row's clTaxLine. It receives the column 4 amount and
                        ' the new code, then writes its total tax to column 6 only when the line
                        ' is valid.
                        cmNew = flxReceipts(e.Row, 8)
                        cmNew.InputLineAmount = CDec(flxReceipts(e.Row, 4))
                        cmNew.InputTaxCode = dlgpick.lvwTaxCode.SelectedItems(0).Text
                        If cmNew.LineNotValid = False Then flxReceipts(e.Row, 6) = cmNew.ReturnTotalTax()
                        ' If the tax line works out a subtotal different from the entered amount,
                        ' column 4 is replaced with that subtotal. Column 7 always gets the tax
                        ' line's total.
                        If CDec(flxReceipts(e.Row, 4)) <> cmNew.ReturnSubTotal() Then flxReceipts(e.Row, 4) = cmNew.ReturnSubTotal()
                        flxReceipts(e.Row, 7) = cmNew.ReturnTotal()

                        ' The tax name, rate, refundable flag and status go into columns 9 to 12.
                        ' If several rows match, the last one wins, and if none match, the old
                        ' values stay.
                        Dim cmdNew As New SqlClient.SqlCommand("SELECT strTaxName, decRate, bitRefundable, intStatus FROM tblTaxCodeExt WHERE strTaxCode = @SQstrTaxCode", cn)
                        cmdNew.Parameters.AddWithValue("@SQstrTaxCode", dlgpick.lvwTaxCode.SelectedItems(0).Text)
                        Using drNew As SqlClient.SqlDataReader = cmdNew.ExecuteReader
                            While drNew.Read
                                flxReceipts(e.Row, 9) = CStr(drNew(0))
                                flxReceipts(e.Row, 10) = CDec(drNew(1))
                                flxReceipts(e.Row, 11) = CInt(drNew(2))
                                flxReceipts(e.Row, 12) = CInt(drNew(3))
                            End While
                            drNew.Close()
                        End Using
                    Catch ex As Exception
                        ' The error is passed to the outer Catch, which shows it and moves the
                        ' cursor back.
                        Throw ex
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try
                End If
                End Using
            ElseIf e.Col = 6 Then
                Using dlg As New frmTaxLine(1)
                Dim cmNew As clTaxLine
                cmNew = flxReceipts(e.Row, 8)

                Dim intCounter As Integer
                ' One dialog row is added per tax detail line. Because the dialog has a header at
                ' row 0, detail line i is read back from row i + 1.
                For intCounter = 0 To cmNew.Count - 1
                    Dim rNew As C1.Win.C1FlexGrid.Row
                    rNew = dlg.flxTaxLine.Rows.Add()
                    rNew(0) = cmNew.DetailLine(intCounter).DefinitionName
                    Select Case cmNew.DetailLine(intCounter).Status
                        Case PL_TaxStatus.Exempt : rNew(1) = "Exempt"
                        Case PL_TaxStatus.NonTaxable : rNew(1) = "Non Taxable"
                        ' Any other status leaves the dialog's status cell empty.
                        Case PL_TaxStatus.Taxable : rNew(1) = "Taxable"
                    End Select
                    rNew(2) = cmNew.DetailLine(intCounter).Rate
                    rNew(3) = cmNew.DetailLine(intCounter).Included
                    rNew(4) = cmNew.DetailLine(intCounter).ItemIsExempt
                    rNew(5) = cmNew.DetailLine(intCounter).SourceIsExempt
                    rNew(6) = cmNew.DetailLine(intCounter).ReturnTaxAmount()
                Next

                If dlg.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                For intCounter = 0 To cmNew.Count - 1
                    ' Each tax amount in dialog column 6 is written back as the entered tax for
                    ' the matching detail line.
                    cmNew.DetailLine(intCounter).EnterTaxAmount = CDec(dlg.flxTaxLine(intCounter + 1, 6))
                Next
                If cmNew.LineNotValid = False Then
                    flxReceipts(e.Row, 6) = cmNew.ReturnTotalTax()
                    ' Here the total is computed as column 4 plus column 6, not taken from
                    ' ReturnTotal as in the tax code path. For example, 100.00 plus 13.00 tax
                    ' gives 113.00.
                    flxReceipts(e.Row, 7) = CDec(flxReceipts(e.Row, 4)) + CDec(flxReceipts(e.Row, 6))
                End If
                End Using

            End If
        Catch ex As Exception
            ' The failure is shown and the cursor returns to the account column. As with a typed
            ' entry, only a failed account pick wipes the row, so a line keeps what was entered.
            If e.Col = 1 Then flxReceipts.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            ErrorDialog.Show(ex, Me)
            flxReceipts.Select(e.Row, 1, True)
        Finally
            'Update the totals
            CalcTotal()
            ' Runs after every branch, including a cancelled dialog or an error.
            ValidateGridAddNewIfNeededReceipts()
        End Try

    End Sub
    Private Sub flxReceipts_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxReceipts.KeyDown
        'Wrap in try block to capture error where selection may not be in column 1 (account code).
        Try
            ' This acts only when the selection starts in the account column and does not include
            ' header row 0. Enter is suppressed, the pending edit is committed, and the account
            ' button path runs for the selected row. Any exception is swallowed.
            If flxReceipts.Selection.c1 = 1 And flxReceipts.Selection.ContainsRow(0) = False Then
                If e.KeyCode = Keys.Enter Then
                    e.SuppressKeyPress = True
                    flxReceipts.FinishEditing(True)
                    Dim evtNew As New C1.Win.C1FlexGrid.RowColEventArgs(flxReceipts.Selection.r1, flxReceipts.Selection.c1)
                    flxReceipts_CellButtonClick(Nothing, evtNew)
                End If
            End If

        Catch
        End Try
    End Sub

    Private Sub flxReceipts_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxReceipts.AfterDeleteRow
        ' A deletion made directly in the grid goes through the same add-new check and total
        ' recalculation as the menu path.
        ValidateGridAddNewIfNeededReceipts()
        CalcTotal()
    End Sub

#End Region

End Class
