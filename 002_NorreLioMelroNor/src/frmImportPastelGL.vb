' Loads the rows of the first table of a DataSet supplied by the caller into a grid, so the user
' can check each general ledger account's display number, account type and account class before
' importing. The caller must set myGLDataSet before the form loads. RefreshFiles fills and
' classifies every row. Edits to column 6 and picks made with the column 9 button then change
' those rows. GoodToGo runs after each of these steps and enables Import only while every row has
' a type legend and a class. Import is the only path that sets blnImportSelected before closing.
Imports mSettings = NorreLio.Obberen.Common.Settings

Public Class frmImportPastelGL

    ''' <summary>
    ''' Must be assigned before Load. RefreshFiles reads its first table and expects the columns
    ''' AccNumber, AccDesc, FinDesc, NumberSubAccs and Blocked.
    ''' </summary>
    Friend myGLDataSet As DataSet
    ''' <summary>
    ''' Only btnImport sets this to True, so it stays False when the form is closed any other way.
    ''' </summary>
    Friend blnImportSelected As Boolean = False


    Private Sub frmImportPastelGL_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try
            ' If this fails, Exit Sub skips RefreshFiles and the grid stays unfilled.
            tslCoName.Text = mSettings.mSysVariables.PL_CurrentCompanyName

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        RefreshFiles()

    End Sub
    Private Sub RefreshFiles()

        Try
            Dim row As C1.Win.C1FlexGrid.Row
            ' Drawing is paused during the bulk fill and turned back on in Finally, even after an
            ' error. Setting Count to 1 keeps only the header row and drops any earlier rows.
            flxImport.Redraw = False
            flxImport.Rows.Count = 1
            Dim numVariables As Integer = 0
            Dim numOrigSubAccs As Integer = 0
            Dim numSubAcccountsReceived As Integer = 0
            For i As Integer = 0 To myGLDataSet.Tables(0).Rows.Count - 1
                row = flxImport.Rows.Add
                row.Item(1) = CType(myGLDataSet.Tables(0).Rows(i).Item("AccNumber"), String)
                row.Item(2) = CType(myGLDataSet.Tables(0).Rows(i).Item("AccDesc"), String)
                row.Item(3) = CType(myGLDataSet.Tables(0).Rows(i).Item("FinDesc"), String)

                ' A row with NumberSubAccs above zero starts a group, and the rows after it with
                ' zero are flagged in column 4 until the expected number has arrived. For example,
                ' a parent with 2 flags the next two zero rows, the counters then reset, and a
                ' third zero row stays unflagged.
                If CType(myGLDataSet.Tables(0).Rows(i).Item("NumberSubAccs"), Integer) > 0 Then
                    numOrigSubAccs = CType(myGLDataSet.Tables(0).Rows(i).Item("NumberSubAccs"), Integer)
                ElseIf numOrigSubAccs > 0 Then
                    row.Item(4) = True
                    numSubAcccountsReceived += 1
                End If

                If numSubAcccountsReceived > 0 And numOrigSubAccs = numSubAcccountsReceived Then
                    numOrigSubAccs = 0
                    numSubAcccountsReceived = 0
                End If

                ' An empty Blocked value gives False and any other text gives True.
                row.Item(5) = IIf(myGLDataSet.Tables(0).Rows(i).Item("Blocked") = "", False, True)
                ' A "0" is appended before the Integer conversion, so "1000" becomes 10000 before
                ' formatting. Text that is not numeric throws here, and the catch shows the error
                ' and leaves the rows after it unloaded.
                row.Item(6) = mSettings.mSysFunctions.GetAccountNumberForDisplay(CType(CStr(row.Item(1)) & "0", Integer))
                ' The tests run in the order asset, liability, equity, revenue, expense, and the
                ' first match wins. A number that matches none gets an empty legend and type 99.
                ' GoodToGo treats that row as incomplete, and the class button ignores it.
                If mSettings.mSysFunctions.IsAssetAccount(mSettings.mSysFunctions.GetAccountNumber(CStr(row.Item(6)))) = True Then
                    row.Item(7) = mSettings.mSysFunctions.AccountLegend(mSettings.mEnums.PL_AccountType.PL_AT_Asset)
                    row.Item(8) = mSettings.mEnums.PL_AccountType.PL_AT_Asset
                ElseIf mSettings.mSysFunctions.IsLiabilityAccount(mSettings.mSysFunctions.GetAccountNumber(CStr(row.Item(6)))) = True Then
                    row.Item(7) = mSettings.mSysFunctions.AccountLegend(mSettings.mEnums.PL_AccountType.PL_AT_Liability)
                    row.Item(8) = mSettings.mEnums.PL_AccountType.PL_AT_Liability
                ElseIf mSettings.mSysFunctions.IsEquityAccount(mSettings.mSysFunctions.GetAccountNumber(CStr(row.Item(6)))) = True Then
                    row.Item(7) = mSettings.mSysFunctions.AccountLegend(mSettings.mEnums.PL_AccountType.PL_AT_Equity)
                    row.Item(8) = mSettings.mEnums.PL_AccountType.PL_AT_Equity
                ElseIf mSettings.mSysFunctions.IsRevenueAccount(mSettings.mSysFunctions.GetAccountNumber(CStr(row.Item(6)))) = True Then
                    row.Item(7) = mSettings.mSysFunctions.AccountLegend(mSettings.mEnums.PL_AccountType.PL_AT_Revenue)
                    row.Item(8) = mSettings.mEnums.PL_AccountType.PL_AT_Revenue
                ElseIf mSettings.mSysFunctions.IsExpenseAccount(mSettings.mSysFunctions.GetAccountNumber(CStr(row.Item(6)))) = True Then
                    row.Item(7) = mSettings.mSysFunctions.AccountLegend(mSettings.mEnums.PL_AccountType.PL_AT_Expense)
                    row.Item(8) = mSettings.mEnums.PL_AccountType.PL_AT_Expense
                Else
                    row.Item(7) = ""
                    row.Item(8) = 99
                End If


                numVariables += 1


            Next

            ' Sets the Import button to match the filled grid.
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            flxImport.Redraw = True
        End Try


    End Sub

    Private Sub flxImport_AfterEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImport.AfterEdit
        FlxAfterEdit(e.Col, e.Row)

    End Sub
    ''' <summary>
    ''' Acts only on column 6. The typed text goes through GetAccountNumber and back to display
    ''' form, then the row is classified with the same chain RefreshFiles uses. The function always
    ''' returns False, and AutoSizeRows runs even after a caught error.
    ''' </summary>
    Friend Function FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer) As Boolean

        Try

            If Col = 6 Then
                flxImport(Row, 6) = mSettings.mSysFunctions.GetAccountNumberForDisplay(mSettings.mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6))))
                If mSettings.mSysFunctions.IsAssetAccount(mSettings.mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6)))) = True Then
                    flxImport(Row, 7) = mSettings.mSysFunctions.AccountLegend(mSettings.mEnums.PL_AccountType.PL_AT_Asset)
                    flxImport(Row, 8) = mSettings.mEnums.PL_AccountType.PL_AT_Asset
                ElseIf mSettings.mSysFunctions.IsLiabilityAccount(mSettings.mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6)))) = True Then
                    flxImport(Row, 7) = mSettings.mSysFunctions.AccountLegend(mSettings.mEnums.PL_AccountType.PL_AT_Liability)
                    flxImport(Row, 8) = mSettings.mEnums.PL_AccountType.PL_AT_Liability
                ElseIf mSettings.mSysFunctions.IsEquityAccount(mSettings.mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6)))) = True Then
                    flxImport(Row, 7) = mSettings.mSysFunctions.AccountLegend(mSettings.mEnums.PL_AccountType.PL_AT_Equity)
                    flxImport(Row, 8) = mSettings.mEnums.PL_AccountType.PL_AT_Equity
                ElseIf mSettings.mSysFunctions.IsRevenueAccount(mSettings.mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6)))) = True Then
                    flxImport(Row, 7) = mSettings.mSysFunctions.AccountLegend(mSettings.mEnums.PL_AccountType.PL_AT_Revenue)
                    flxImport(Row, 8) = mSettings.mEnums.PL_AccountType.PL_AT_Revenue
                ElseIf mSettings.mSysFunctions.IsExpenseAccount(mSettings.mSysFunctions.GetAccountNumber(CStr(flxImport(Row, 6)))) = True Then
                    flxImport(Row, 7) = mSettings.mSysFunctions.AccountLegend(mSettings.mEnums.PL_AccountType.PL_AT_Expense)
                    flxImport(Row, 8) = mSettings.mEnums.PL_AccountType.PL_AT_Expense
                Else
                    flxImport(Row, 7) = ""
                    flxImport(Row, 8) = 99
                End If
                GoodToGo()

            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
        flxImport.AutoSizeRows()
        Return False

    End Function
    Private Sub flxImport_CellButtonClick(ByVal sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImport.CellButtonClick

        Try

            'If the user clicked the account class buttonn
            If e.Col = 9 Then
                ' Rows with no account type (99) cannot take a class.
                If CInt(flxImport(e.Row, 8)) = 99 Then
                    Exit Sub
                End If
                Using frmClassPicker As New frmAccountClassPicker
                frmClassPicker.intAccType = flxImport(e.Row, 8)

                ' A cancelled dialog leaves the class unchanged and also skips GoodToGo.
                If frmClassPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                End If
                ' Uses the first selected item: its text fills column 9 and its second sub-item
                ' fills column 10.
                flxImport(e.Row, 9) = frmClassPicker.lvwAccountClass.SelectedItems(0).Text
                flxImport(e.Row, 10) = frmClassPicker.lvwAccountClass.SelectedItems(0).SubItems(1).Text

                ' The chosen class is copied to every other row with the same FinDesc (column 3)
                ' and the same type legend (column 7). The clicked row itself is skipped because
                ' it is already set.
                If flxImport(e.Row, 9) <> "" Then
                    For i As Integer = flxImport.Rows.Count - 1 To 1 Step -1
                        If i <> e.Row Then
                            If CStr(flxImport(i, 3)) = flxImport(e.Row, 3) And CStr(flxImport(i, 7)) = flxImport(e.Row, 7) Then
                                flxImport(i, 9) = frmClassPicker.lvwAccountClass.SelectedItems(0).Text
                                flxImport(i, 10) = frmClassPicker.lvwAccountClass.SelectedItems(0).SubItems(1).Text
                            End If
                        End If
                    Next

                End If
                End Using

                GoodToGo()

            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        ' Row 0 is the header, so only data rows can be removed, and only while editing is
        ' allowed.
        If flxImport.AllowEditing = True AndAlso flxImport.Row >= 1 Then
            flxImport.Rows.Remove(flxImport.Row)
            GoodToGo()
        End If
    End Sub

    Private Sub btnImport_Click(sender As System.Object, e As System.EventArgs) Handles btnImport.Click
        blnImportSelected = True
        Me.Close()

    End Sub
    ''' <summary>
    ''' Scans the data rows and disables Import as soon as a row has an empty legend (column 7) or
    ''' class (column 9). In VB an empty cell compares equal to "", so it counts as missing. An
    ''' empty grid leaves Import enabled, and any exception disables it.
    ''' </summary>
    Private Sub GoodToGo()

        Try

            For i As Integer = flxImport.Rows.Count - 1 To 1 Step -1


                If flxImport(i, 7) = "" Or flxImport(i, 9) = "" Then
                    btnImport.Enabled = False
                    Exit Sub
                End If

            Next
            btnImport.Enabled = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            btnImport.Enabled = False
        End Try

    End Sub


End Class
