Imports System.Data.SqlClient

Partial Public Class frmInvAdjustments

#Region " Record "
    ''' <summary>
    ''' Posts the adjustment in one transaction: every line through clInvEntry at the amount the grid
    ''' gives it, the stock, COGS and variance amounts through clGLEntry with the balance on the
    ''' write-off account, then the tracking rows and the tblInvAdjDoc document. Nothing is kept
    ''' unless all of it succeeds; on success the form is locked as recorded.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Ends any cell edit still open, so the pending value is in the grid before the rows are
        ' checked and posted.
        Me.flxAdjustment.FinishEditing(True)
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            ' These checks run before the connection opens and no transaction exists yet, so a
            ' failure here only shows the message; the rollback below is skipped because sqlTrans
            ' is still Nothing.
            If Me.cboLocation.SelectedIndex < 0 Then Throw New InvalidUserOperationException("Please select a location to continue.")
            Dim intAccount As Integer = mSysFunctions.GetAccountNumber(Me.txtAcctNumber.Text)
            If intAccount = 0 Then Throw New InvalidUserOperationException("Please select an adjustment account to continue.")
            Dim blnLines As Boolean = False
            For i As Integer = 1 To Me.flxAdjustment.Rows.Count - 1
                ' A row counts only with a part in column 0 and a non-zero quantity in column 1.
                ' The same test picks the inventory lines and the detail lines below, so the three
                ' loops must stay in step.
                If Len(CStr(Me.flxAdjustment(i, 0))) > 0 AndAlso CDec(Me.flxAdjustment(i, 1)) <> 0 Then blnLines = True
            Next
            If Not blnLines Then Throw New InvalidUserOperationException("Please enter at least one item to adjust.")
            Me.CalcTotals()

            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction
            ' The number is taken inside the transaction under UPDLOCK and HOLDLOCK, so two users
            ' never record the same one.
            Me.lngNextDocNumber = CLng(New SqlCommand("SELECT ISNULL(MAX(intAdjDocID), 0) + 1 FROM tblInvAdjDoc WITH (UPDLOCK, HOLDLOCK)", cn, sqlTrans).ExecuteScalar)
            Dim strDocID As String = Me.GetNextDocNumber()

            Dim clsInv As New clInvEntry(sqlTrans, clInvEntry.InvEntryType.Adjustments, Me.dtpBuildDate.Value)
            Dim intLine As Integer = 0
            For i As Integer = 1 To Me.flxAdjustment.Rows.Count - 1
                If Len(CStr(Me.flxAdjustment(i, 0))) > 0 AndAlso CDec(Me.flxAdjustment(i, 1)) <> 0 Then
                    intLine += 1
                    clsInv.Add(CStr(Me.flxAdjustment(i, 0)), Me.cboLocation.Text, CDec(Me.flxAdjustment(i, 1)), intLine, True, CDec(Me.flxAdjustment(i, 4)))
                End If
            Next
            clsInv.uCommitJournal()

            Dim clsGL As New clGLEntry(sqlTrans, Me.dtpBuildDate.Value, False)
            clsGL.CallingModule = clGLEntry.JournalModule.aecjm_Inventory
            clsGL.EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
            clsGL.Comment = Me.txtComment.Text
            clsGL.Source = strDocID
            clInvEntry.AddBalancingEntry(clsGL, intAccount, clsInv.AddToJournal(clsGL, Me.txtComment.Text), Me.txtComment.Text)
            clsGL.uCommit()
            ' The journal number exists only after uCommit. It then goes to the tracking rows and
            ' the document row, so both point to the same journal.
            Me.lngJournalID = clsGL.RETURNTransJournalNumber

            clsInv.uCommitInvTrans(Me.lngJournalID, mEnums.PL_InvTrackingModuleTypes.StockSetup, strDocID, Me.txtComment.Text)

            Dim cmdDoc As New SqlCommand("INSERT INTO tblInvAdjDoc (intAdjDocID, strAdjDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strLocName, strComment, intAccount, decTotal) " & _
                                         "VALUES (@SQID, @SQDocID, @SQJourID, @SQSysDate, @SQJourDate, @SQUser, @SQLoc, @SQComment, @SQAccount, @SQTotal)", cn, sqlTrans)
            ' The Long number is narrowed to Integer. A value past the Integer range throws, which
            ' lands in the Catch and rolls back everything already written.
            cmdDoc.Parameters.AddWithValue("@SQID", CInt(Me.lngNextDocNumber))
            cmdDoc.Parameters.AddWithValue("@SQDocID", strDocID)
            cmdDoc.Parameters.AddWithValue("@SQJourID", Me.lngJournalID)
            cmdDoc.Parameters.AddWithValue("@SQSysDate", Date.Today)
            ' The system date is the day of recording; the journal date is the picker's date with
            ' the time dropped.
            cmdDoc.Parameters.AddWithValue("@SQJourDate", Me.dtpBuildDate.Value.Date)
            cmdDoc.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdDoc.Parameters.AddWithValue("@SQLoc", Me.cboLocation.Text)
            cmdDoc.Parameters.AddWithValue("@SQComment", Me.txtComment.Text)
            cmdDoc.Parameters.AddWithValue("@SQAccount", intAccount)
            cmdDoc.Parameters.AddWithValue("@SQTotal", Me.nudTotal.Value)
            cmdDoc.ExecuteNonQuery()

            ' The count restarts so that each detail line gets the same number as its inventory
            ' line above.
            intLine = 0
            For i As Integer = 1 To Me.flxAdjustment.Rows.Count - 1
                If Len(CStr(Me.flxAdjustment(i, 0))) > 0 AndAlso CDec(Me.flxAdjustment(i, 1)) <> 0 Then
                    intLine += 1
                    Dim cmdLine As New SqlCommand("INSERT INTO tblInvAdjDocDT (strAdjDocID, intLineNo, strPartNumber, decQty, decUnitCost, decAmount) " & _
                                                  "VALUES (@SQDocID, @SQLine, @SQPart, @SQQty, @SQCost, @SQAmount)", cn, sqlTrans)
                    cmdLine.Parameters.AddWithValue("@SQDocID", strDocID)
                    cmdLine.Parameters.AddWithValue("@SQLine", intLine)
                    cmdLine.Parameters.AddWithValue("@SQPart", CStr(Me.flxAdjustment(i, 0)))
                    cmdLine.Parameters.AddWithValue("@SQQty", CDec(Me.flxAdjustment(i, 1)))
                    cmdLine.Parameters.AddWithValue("@SQCost", CDec(Me.flxAdjustment(i, 3)))
                    cmdLine.Parameters.AddWithValue("@SQAmount", CDec(Me.flxAdjustment(i, 4)))
                    cmdLine.ExecuteNonQuery()
                End If
            Next

            ' Nothing is kept before this commit; any exception up to here reaches the Catch and
            ' is rolled back.
            sqlTrans.Commit()
            Me.lblDocNumber.Text = strDocID
            ' The next new document shows the number after this one.
            Me.lngNextDocNumber += 1
            Me.LockDownAfterRecord()
        Catch ex As Exception
            Try
                ' The rollback has its own Try, so a failing rollback cannot hide the original
                ' error shown next.
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Leaving here skips the form refresh and the centres dialog after a failed record;
            ' the Finally still closes the connection.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' This is reached only after a successful commit, so other open forms are refreshed with
        ' the recorded data.
        mSystemVariables.MainForm.RefreshAllForms()
        ' With centre allocation switched on for adjustments, the centres dialog follows at once.
        If Me.blnAutoCenters Then
            ' The flag is set before the simulated click, so it is already set while the centres
            ' handler runs.
            Me.blnCenterCalledByAuto = True
            Me.mnuAdjCenters.PerformClick()
        End If
    End Sub
#End Region

End Class
