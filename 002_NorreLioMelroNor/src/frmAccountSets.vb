' Lists account sets from tblAccountSets in lvwSets and lets the user add, edit, delete and search
' them, using a connection cn that each step opens if needed and closes again in its Finally
' block. Add and edit both show a modal frmAccountSet dialog and write the record inside a
' transaction. They then rebuild the bitInventory flags on tblAccounts: every flag is cleared,
' then the asset account of each set is flagged. When an inventory set's asset account changes,
' the edit path also posts a balancing journal entry through clGLEntry in the same transaction.
' After a successful add or edit, RefreshAllForms on the main form is called and DoSearch
' reselects the saved set by its code.
Imports System.Data.SqlClient

Public Class frmAccountSets

    Private Sub frmAccountSets_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Shows the current company name in tslCoName and fills the list once when the form loads.
    ''' </summary>
    Private Sub frmInvLocations_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        tslCoName.Text = Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName
        RefreshForm()
    End Sub


    ''' <summary>
    ''' Reloads every row from the database and then reselects the row at the same index that was
    ''' selected before the reload.
    ''' </summary>
    Public Sub RefreshForm()

        ' Holds the index of the selected row before the list is cleared, or -1 when nothing was
        ' selected, so the same position can be selected again after the reload.
        Dim intRowCnt As Integer = -1
        If lvwSets.SelectedItems.Count > 0 Then
            intRowCnt = lvwSets.SelectedItems(0).Index
        End If

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate suspends redrawing while the list is cleared and refilled; the matching
            ' EndUpdate is in Finally, so it also runs when the query fails.
            lvwSets.BeginUpdate()
            lvwSets.Items.Clear()

            Dim SQLcmd As New SqlCommand
            SQLcmd.Connection = cn

            ' With btnInactive unchecked, only rows with blnInactive = 0 are read; with it
            ' checked, all sets are read. Both queries order the rows by the set code.
            If Not btnInactive.Checked Then
                SQLcmd.CommandText = "SELECT strAcctSet, strDesc, blnService, blnInactive FROM tblAccountSets WHERE blnInactive = 0 ORDER BY strAcctSet"
            Else
                SQLcmd.CommandText = "SELECT strAcctSet, strDesc, blnService, blnInactive FROM tblAccountSets ORDER BY strAcctSet"
            End If

            Using SQLReader As SqlDataReader = SQLcmd.ExecuteReader
                Do While SQLReader.Read


                    ' Each set becomes an item with the code as its text, the description as
                    ' SubItems(1), which DoSearch reads, and "Service" or "Inventory" as the type.
                    ' Image 1 marks service and image 0 marks inventory, but an inactive set is
                    ' switched to image 2 whatever its type.
                    With lvwSets.Items.Add(CStr(SQLReader.Item(0)))
                        .SubItems.Add(CStr(SQLReader.Item(1)))
                        If CBool(SQLReader.Item(2)) Then
                            .SubItems.Add("Service")
                            .ImageIndex = 1
                        Else
                            .SubItems.Add("Inventory")
                            .ImageIndex = 0

                        End If
                        If CBool(SQLReader.Item(3)) Then
                            .ImageIndex = 2
                        End If
                    End With


                Loop
                SQLReader.Close()
            End Using

        Catch ex As Exception
            ' Clears a partly filled list after any failure, so that rows from an interrupted read
            ' are not left on screen.
            lvwSets.Items.Clear()
            ErrorDialog.Show(ex, Me)
        Finally
            lvwSets.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then    'close connection to database
                    cn.Close()
                End If
            Catch
            End Try
        End Try

Select_Row:
        Try
            If intRowCnt = -1 Then Exit Sub
            If lvwSets.Items.Count = 0 Then Exit Sub
            ' If row 5 was selected and only 4 rows remain (indices 0 to 3), intRowCnt becomes 3,
            ' the new last row. Any error while reselecting is ignored.
            If intRowCnt > lvwSets.Items.Count - 1 Then intRowCnt = lvwSets.Items.Count - 1        'If deleted last row, reset to new last row
            lvwSets.Items(intRowCnt).Selected = True        'Keep same row selected to avoid confusing "selected" user
            lvwSets.EnsureVisible(lvwSets.Items.Count - 1)         'Ensure last item is visible. Is needed to force a refresh of the list to fix problem with vertical scroll bar displayed and data not visible
            lvwSets.EnsureVisible(intRowCnt)                       'Ensure the current selected item is visible on the screen
        Catch
        End Try


    End Sub

    ''' <summary>
    ''' Saves a new account set from a blank frmAccountSet. Cancelling the dialog writes nothing.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frmC As New frmAccountSet

' A failed save jumps back here and shows the same frmC instance again, so everything the user
' typed is kept for another try.
ShowFormAgain:

        Dim SQLTrans As SqlTransaction = Nothing

        If frmC.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        SQLTrans = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            SQLTrans = cn.BeginTransaction()

            ' The INSERT has no column list, so the values must follow the column order of
            ' tblAccountSets: code, description, service flag, inactive flag, asset, revenue,
            ' expense and variance.
            Dim SQLcmd As New SqlCommand("INSERT INTO tblAccountSets VALUES (@SQCode,@SQDesc,@SQService,@SQInactive,@SQAsset,@SQRevenue,@SQExpense,@SQVariance)", cn, SQLTrans)

            SQLcmd.Parameters.AddWithValue("@SQCode", frmC.txtName.Text)
            SQLcmd.Parameters.AddWithValue("@SQDesc", frmC.txtDesc.Text)
            SQLcmd.Parameters.AddWithValue("@SQService", frmC.optService.Checked)
            SQLcmd.Parameters.AddWithValue("@SQInactive", frmC.chkInactive.Checked)
            ' Asset and variance accounts are read only for inventory sets; service sets store 0
            ' for both. CInt throws on empty or non-numeric text, which leads to the rollback and
            ' the dialog being shown again.
            If frmC.optInventory.Checked Then
                SQLcmd.Parameters.AddWithValue("@SQAsset", CInt(frmC.txtAcctASST.Text))
                SQLcmd.Parameters.AddWithValue("@SQVariance", CInt(frmC.txtAcctVAR.Text))
            Else
                SQLcmd.Parameters.AddWithValue("@SQAsset", 0)
                SQLcmd.Parameters.AddWithValue("@SQVariance", 0)
            End If
            ' Revenue and expense accounts are optional, and empty text is stored as 0. btnEdit
            ' later treats 0 as "no account" and shows empty boxes.
            If Len(frmC.txtAcctREV.Text) > 0 Then
                SQLcmd.Parameters.AddWithValue("@SQRevenue", CInt(frmC.txtAcctREV.Text))
            Else
                SQLcmd.Parameters.AddWithValue("@SQRevenue", 0)
            End If
            If Len(frmC.txtAcctEXP.Text) > 0 Then
                SQLcmd.Parameters.AddWithValue("@SQExpense", CInt(frmC.txtAcctEXP.Text))
            Else
                SQLcmd.Parameters.AddWithValue("@SQExpense", 0)
            End If

            SQLcmd.ExecuteNonQuery()

            'Set all accounts used by Account Sets as bitInventory = 1 - this prevents any journal entries from being posted to these accounts
            '(which would screw up the inventory) - do this every time in case user changes Account Sets and no longer needs one of them to 
            'be set to bitInventory = 1
            Dim SQLcmdBitInv As New SqlCommand("UPDATE tblAccounts SET bitInventory = 1 WHERE intGLNumber IN (SELECT intGLAsset FROM tblAccountSets)", cn, SQLTrans)
            ' All flags are cleared first, and only then are the asset accounts of the remaining
            ' sets flagged. This is how an account that no set uses any longer loses its flag.
            ' Running the two statements in the opposite order would leave every flag at 0.
            Dim SQLcmdBitInv2 As New SqlCommand("UPDATE tblAccounts SET bitInventory = 0", cn, SQLTrans)
            SQLcmdBitInv2.ExecuteNonQuery()
            SQLcmdBitInv.ExecuteNonQuery()

            ' Commits before the refresh, so the refreshed forms read the new row.
            SQLTrans.Commit()

            mSystemVariables.MainForm.RefreshAllForms()
            ' Passes the saved code to DoSearch so that the new set's row is selected and scrolled
            ' into view.
            DoSearch(frmC.txtName.Text)

        Catch ex As Exception
            Try
                ' SQLTrans is still Nothing if opening the connection or starting the transaction
                ' failed. Errors from the rollback itself are ignored so that the original
                ' exception is the one shown.
                If SQLTrans IsNot Nothing Then SQLTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            GoTo ShowFormAgain
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then    'close connection to database
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Edits the selected set, which is identified by its code in the list item text. The set is
    ''' loaded into the dialog, the changes are confirmed, and the update is written together with
    ''' any balancing journal entry.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If lvwSets.SelectedItems.Count = 0 Then Exit Sub

        Dim frmC As New frmAccountSet
        ' Stays 0 for service sets. For inventory sets it keeps the asset account as it was before
        ' editing, and the code compares it after the dialog to detect a change.
        Dim OldAssetAcctID As Integer = 0

        Dim dteTransactionDate As Date

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Returns one row per set. The ISNULL subqueries fetch each linked account's
            ' description, or '' when no account matches. Column pairs are 4/5 asset, 6/7 revenue,
            ' 8/9 expense and 10/11 variance.
            Dim SQLcmd As New SqlCommand("SELECT strAcctSet, strDesc, blnService, blnInactive, intGLAsset, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLAsset),''), intGLRevenue, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLRevenue),''), intGLExpCOGS, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLExpCOGS),''), intGLVariance, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = intGLVariance),'') FROM tblAccountSets WHERE strAcctSet = @SQAcctSet", cn)
            SQLcmd.Parameters.AddWithValue("@SQAcctSet", lvwSets.SelectedItems(0).Text)
            Using SQLReader As SqlDataReader = SQLcmd.ExecuteReader

                ' The result of Read is not checked. If the set has vanished, reading the items
                ' throws, the error is shown and the method exits.
                SQLReader.Read()
                With frmC
                    .txtName.Text = SQLReader.Item(0)
                    .txtDesc.Text = SQLReader.Item(1)
                    ' The option for the other type is disabled, so an existing set cannot switch
                    ' between service and inventory. The UPDATE below does not write blnService
                    ' either.
                    If Not CBool(SQLReader.Item(2)) Then
                        .optInventory.Checked = True
                        .optService.Enabled = False
                        .txtAcctASST.Text = SQLReader.Item(4)
                        OldAssetAcctID = CInt(SQLReader.Item(4))
                        .txtDescASST.Text = SQLReader.Item(5)
                        .txtAcctVAR.Text = SQLReader.Item(10)
                        .txtDescVAR.Text = SQLReader.Item(11)
                    Else
                        .optService.Checked = True
                        .optInventory.Enabled = False
                    End If
                    .chkInactive.Checked = CBool(SQLReader.Item(3))
                    ' A stored account of 0 means none was chosen, so both the number box and the
                    ' description box are left empty.
                    If CInt(SQLReader.Item(6)) > 0 Then
                        .txtAcctREV.Text = SQLReader.Item(6)
                        .txtDescREV.Text = SQLReader.Item(7)
                    Else
                        .txtAcctREV.Clear()
                        .txtDescREV.Clear()
                    End If
                    If CInt(SQLReader.Item(8)) > 0 Then
                        .txtAcctEXP.Text = SQLReader.Item(8)
                        .txtDescEXP.Text = SQLReader.Item(9)
                    Else
                        .txtAcctEXP.Clear()
                        .txtDescEXP.Clear()
                    End If
                End With
                SQLReader.Close()
            End Using

            ' Called on the dialog after all fields are filled and before it is shown.
            frmC.GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then    'close connection to database
                    cn.Close()
                End If
            Catch
            End Try
        End Try

' The code returns here after the journal confirmation is cancelled or the save fails. The same
' dialog keeps the user's edits, and OldAssetAcctID still holds the value from the original load.
Show_Window_Again:

        If frmC.ShowDialog(Me) <> DialogResult.OK Then Exit Sub

        Dim varValue As Decimal = 0


        'if user changes the asset account ID in the Asset Set, a journal entry must be posted to balance the GL
        If frmC.optInventory.Checked AndAlso CInt(frmC.txtAcctASST.Text) <> OldAssetAcctID Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                'get the total amount (value) of inventory in this Asset Set
                Dim SQLcmdVal As New SqlCommand("SELECT ISNULL(SUM(decSumValue),0) FROM tblInv WHERE strAcctSet = @SQAcctSet", cn)
                SQLcmdVal.Parameters.AddWithValue("@SQAcctSet", lvwSets.SelectedItems(0).Text)
                varValue = CDec(SQLcmdVal.ExecuteScalar)


                'get the most recent journal entry date that has entries made to the old inventory asset account
                Dim SQLcmd2 As New SqlCommand("SELECT MAX(tblJournal.dteJournalDate) FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID WHERE tblJournalEnt.intGLNumber IN (SELECT intGLAsset FROM tblAccountSets WHERE strAcctSet = @SQAcctSet)", cn)
                SQLcmd2.Parameters.AddWithValue("@SQAcctSet", lvwSets.SelectedItems(0).Text)


                Try

                    Using SQLReader As SqlDataReader = SQLcmd2.ExecuteReader
                        ' Falls back to dteCurrentYearBegan when the query returns no row, returns
                        ' a NULL date (no entries on the old account) or throws.
                        If SQLReader.HasRows Then
                            SQLReader.Read()
                            If Not SQLReader.IsDBNull(0) Then
                                dteTransactionDate = CDate(SQLReader.Item(0))
                            Else
                                dteTransactionDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
                            End If
                        Else
                            dteTransactionDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
                        End If
                        SQLReader.Close()
                    End Using
                Catch
                    dteTransactionDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
                End Try


            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then    'close connection to database
                        cn.Close()
                    End If
                Catch
                End Try
            End Try

            ' With a zero total, no prompt appears and no journal entry is made; only the account
            ' change is saved. For a value of 1,250.00 moved from 1200 to 1210, the prompt shows
            ' Debit 1210, Credit 1200, the amount and the date. Cancel returns to the dialog.
            If varValue <> 0 Then
                If MessageBox.Show("The asset account for this Account Set has been changed. To balance the general ledger a journal entry will be processed:" & vbNewLine & vbNewLine & "Debit:  " & frmC.txtAcctASST.Text & vbNewLine & "Credit:  " & OldAssetAcctID & vbNewLine & "Amount:  " & Format(varValue, "CURRENCY") & vbNewLine & "Date:  " & Format(dteTransactionDate, "SHORT DATE") & vbNewLine & vbNewLine & "Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                    GoTo Show_Window_Again
                End If

            End If

        End If



        Dim SQLTrans As SqlTransaction = Nothing
        SQLTrans = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            SQLTrans = cn.BeginTransaction()


            ' Allows a rename: the row is found by its old code from the list, and strAcctSet is
            ' set to the code now in the dialog.
            Dim SQLcmd2 As New SqlCommand("UPDATE tblAccountSets SET strAcctSet = @SQAcctSet,strDesc = @SQDesc,blnInactive = @SQInactive,intGLAsset = @SQAsset,intGLRevenue = @SQRevenue,intGLExpCOGS = @SQExpense,intGLVariance = @SQVariance WHERE strAcctSet = @SQOldName", cn, SQLTrans)

            SQLcmd2.Parameters.AddWithValue("@SQAcctSet", frmC.txtName.Text)
            SQLcmd2.Parameters.AddWithValue("@SQDesc", frmC.txtDesc.Text)
            SQLcmd2.Parameters.AddWithValue("@SQInactive", frmC.chkInactive.Checked)
            If frmC.optInventory.Checked Then
                SQLcmd2.Parameters.AddWithValue("@SQAsset", CInt(frmC.txtAcctASST.Text))
                SQLcmd2.Parameters.AddWithValue("@SQVariance", CInt(frmC.txtAcctVAR.Text))
            Else
                SQLcmd2.Parameters.AddWithValue("@SQAsset", 0)
                SQLcmd2.Parameters.AddWithValue("@SQVariance", 0)
            End If
            If Len(frmC.txtAcctREV.Text) > 0 Then
                SQLcmd2.Parameters.AddWithValue("@SQRevenue", CInt(frmC.txtAcctREV.Text))
            Else
                SQLcmd2.Parameters.AddWithValue("@SQRevenue", 0)
            End If
            If Len(frmC.txtAcctEXP.Text) > 0 Then
                SQLcmd2.Parameters.AddWithValue("@SQExpense", CInt(frmC.txtAcctEXP.Text))
            Else
                SQLcmd2.Parameters.AddWithValue("@SQExpense", 0)
            End If
            ' The old code comes from the list row that was selected when editing began. The
            ' dialog is modal, so the selection cannot change while it is open.
            SQLcmd2.Parameters.AddWithValue("@SQOldName", lvwSets.SelectedItems(0).Text)

            ' The bitInventory flags are rebuilt after the UPDATE, so the new asset account gets
            ' its flag and the old one loses it unless another set still uses it.
            SQLcmd2.ExecuteNonQuery()

            'Set all accounts used by Account Sets as bitInventory = 1 - this prevents any journal entries from being posted to these accounts
            '(which would screw up the inventory) - do this every time in case user changes Account Sets and no longer needs one of them to 
            'be set to bitInventory = 1
            Dim SQLcmdBitInv As New SqlCommand("UPDATE tblAccounts SET bitInventory = 1 WHERE intGLNumber IN (SELECT intGLAsset FROM tblAccountSets)", cn, SQLTrans)
            Dim SQLcmdBitInv2 As New SqlCommand("UPDATE tblAccounts SET bitInventory = 0", cn, SQLTrans)
            SQLcmdBitInv2.ExecuteNonQuery()
            SQLcmdBitInv.ExecuteNonQuery()

            ' Repeats the test made before the confirmation; varValue and dteTransactionDate come
            ' from that earlier step.
            If frmC.optInventory.Checked AndAlso CInt(frmC.txtAcctASST.Text) <> OldAssetAcctID Then

                If varValue <> 0 Then
                    ' Builds two entries of the same amount, one on the old asset account and one
                    ' on the new, so they balance. clGLEntry is given SQLTrans, and the final
                    ' Commit or Rollback is meant to cover the entry along with the set update.
                    With New clGLEntry(SQLTrans, dteTransactionDate, False)
                        .CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                        .BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                        .BankReconType = clGLEntry.BankReconTransModuleTypes.General
                        .CustVendGenInvID = "0"
                        .EntryType = clGLEntry.JournalEntryType.aecjet_General
                        .PayType = clGLEntry.JournalEntryPayType.Unclassifed
                        .Comment = "Set Change: " & frmC.txtName.Text
                        .Source = "Account Sets"
                        .AddEntry(OldAssetAcctID, varValue, True, "Set Change: " & frmC.txtName.Text)
                        .AddEntry(CInt(frmC.txtAcctASST.Text), varValue, False, "Set Change: " & frmC.txtName.Text)
                        .uCommit()
                    End With
                End If

            End If

            SQLTrans.Commit()

            mSystemVariables.MainForm.RefreshAllForms()
            DoSearch(frmC.txtName.Text)

        Catch ex As Exception
            Try
                If SQLTrans IsNot Nothing Then SQLTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ' After the rollback the code goes back to the dialog. The change check, the inventory
            ' total and the journal date are all worked out again before the next try.
            GoTo Show_Window_Again
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then    'close connection to database
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Activating a row, for example by double-clicking it, opens the same edit path as btnEdit.
    ''' </summary>
    Private Sub lvwSets_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwSets.ItemActivate
        btnEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes the selected set without asking; the Delete key handler asks for confirmation first.
    ''' The flags are then rebuilt, so the removed set's asset account loses its flag unless another
    ''' set still uses it.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim SQLTrans As SqlTransaction = Nothing
        If lvwSets.SelectedItems.Count = 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            SQLTrans = cn.BeginTransaction
            Dim SQLcmd As New SqlCommand("DELETE FROM tblAccountSets WHERE strAcctSet = @SQLocName", cn, SQLTrans)
            SQLcmd.Parameters.AddWithValue("@SQLocName", lvwSets.SelectedItems(0).Text)
            SQLcmd.ExecuteNonQuery()

            'Set all accounts used by Account Sets as bitInventory = 1 - this prevents any journal entries from being posted to these accounts
            '(which would screw up the inventory) - do this every time in case user changes Account Sets and no longer needs one of them to 
            'be set to bitInventory = 1
            Dim SQLcmdBitInv As New SqlCommand("UPDATE tblAccounts SET bitInventory = 1 WHERE intGLNumber IN (SELECT intGLAsset FROM tblAccountSets)", cn, SQLTrans)
            Dim SQLcmdBitInv2 As New SqlCommand("UPDATE tblAccounts SET bitInventory = 0", cn, SQLTrans)
            SQLcmdBitInv2.ExecuteNonQuery()
            SQLcmdBitInv.ExecuteNonQuery()


            SQLTrans.Commit()
        Catch ex As Exception
            Try
                If SQLTrans IsNot Nothing Then SQLTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then    'close connection to database
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Runs after the Try block whether or not the delete succeeded.
        mSystemVariables.MainForm.RefreshAllForms()

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main form if it is minimized and brings it to the front.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub lvwSets_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwSets.KeyDown
        ' The Delete key acts only while btnDelete is enabled and a row is selected, and only
        ' after the user confirms.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwSets.SelectedItems.Count = 0 Then Exit Sub
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            btnDelete.PerformClick()
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Selects the first row whose code or description starts with the search text, ignoring case.
    ''' An explicit SearchText takes precedence over txtSearch, and the method does nothing when
    ''' both are empty.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")

        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        Dim strSearchText As String = ""

        If Len(SearchText) > 0 Then
            strSearchText = SearchText
        Else
            strSearchText = txtSearch.Text
        End If
        Dim ndx As ListViewItem

        Try

            For intLoop As Integer = 0 To lvwSets.Items.Count - 1
                ndx = lvwSets.Items(intLoop)
                ' Mid takes the first Len(strSearchText) characters, so "ab" matches "ABC-01", but
                ' search text longer than the code never matches it. Each row is checked by code
                ' and then by description, so an earlier row that matches on description wins over
                ' a later row that matches on code.
                If StrComp(strSearchText, Mid(ndx.Text, 1, Len(strSearchText)), CompareMethod.Text) = 0 Then
                    ndx.Selected = True
                    lvwSets.EnsureVisible(lvwSets.Items.Count - 1)            'Ensure last entry is visible to fix refresh bug
                    ndx.EnsureVisible()


                    Exit For
                ElseIf StrComp(strSearchText, Mid(ndx.SubItems(1).Text, 1, Len(strSearchText)), CompareMethod.Text) = 0 Then
                    ndx.Selected = True
                    lvwSets.EnsureVisible(lvwSets.Items.Count - 1)            'Ensure last entry is visible to fix refresh bug
                    ndx.EnsureVisible()


                    Exit For
                End If
            Next intLoop
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Toggling btnInactive reloads the list so that inactive sets are shown or hidden.
    ''' </summary>
    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub
End Class
