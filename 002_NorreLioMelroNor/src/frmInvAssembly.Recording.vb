Imports System.Data.SqlClient

Partial Public Class frmInvAssembly

#Region " Record "
    ''' <summary>
    ''' Builds the assembled items from the components in one transaction: each component leaves
    ''' stock and each assembled item enters it through clInvEntry, at the amounts in the grids; the
    ''' journal goes through clGLEntry with the added costs on the costs account; then the tracking
    ''' rows and the tblInvAsmDoc document. The assembled total must equal the components plus the
    ''' added costs, so that value moves between items and nothing is lost.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        flxComponent.FinishEditing(True)
        flxAssembly.FinishEditing(True)
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            Call CalcTotals()
            If CountLines(flxComponent) = 0 Then Throw New InvalidUserOperationException("Please enter the components to continue.")
            If CountLines(flxAssembly) = 0 Then Throw New InvalidUserOperationException("Please enter the assembled items to continue.")
            If nudAssemblyCost.Value <> nudComponentCosts.Value Then Throw New InvalidUserOperationException("The cost of the assembled items must equal the cost of the components plus the added costs.")
            Dim intAccount As Integer = mSysFunctions.GetAccountNumber(txtAcctNumber.Text)

            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction
            ' The number is taken inside the transaction under UPDLOCK and HOLDLOCK, so two users
            ' never record the same one.
            lngNextDocNumber = CLng(New SqlCommand("SELECT ISNULL(MAX(intAsmDocID), 0) + 1 FROM tblInvAsmDoc WITH (UPDLOCK, HOLDLOCK)", cn, sqlTrans).ExecuteScalar)
            Dim strDocID As String = GetNextDocNumber()

            ' Components go out as negative lines, assembled items in as positive ones, numbered
            ' on from the components.
            Dim clsInv As New clInvEntry(sqlTrans, clInvEntry.InvEntryType.Adjustments, dtpBuildDate.Value)
            Dim intLine As Integer = 0
            For Each flxGrid As C1.Win.C1FlexGrid.C1FlexGrid In New C1.Win.C1FlexGrid.C1FlexGrid() {flxComponent, flxAssembly}
                Dim decSign As Decimal = If(flxGrid Is flxComponent, -1D, 1D)
                For Cntr As Int32 = 1 To flxGrid.Rows.Count - 1
                    If Len(CStr(flxGrid(Cntr, 0))) > 0 AndAlso CDec(flxGrid(Cntr, 2)) <> 0 Then
                        intLine += 1
                        clsInv.Add(CStr(flxGrid(Cntr, 0)), CStr(flxGrid(Cntr, 1)), CDec(flxGrid(Cntr, 2)) * decSign, intLine, True, CDec(flxGrid(Cntr, 5)) * decSign)
                    End If
                Next
            Next
            clsInv.uCommitJournal()

            Dim clsGL As New clGLEntry(sqlTrans, dtpBuildDate.Value, False)
            clsGL.CallingModule = clGLEntry.JournalModule.aecjm_Inventory
            clsGL.EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
            clsGL.Comment = txtComment.Text
            clsGL.Source = strDocID
            clInvEntry.AddBalancingEntry(clsGL, intAccount, clsInv.AddToJournal(clsGL, txtComment.Text), txtComment.Text)
            clsGL.uCommit()
            lngJournalID = clsGL.RETURNTransJournalNumber

            clsInv.uCommitInvTrans(lngJournalID, mEnums.PL_InvTrackingModuleTypes.StockSetup, strDocID, txtComment.Text)

            Dim cmdDoc As New SqlCommand("INSERT INTO tblInvAsmDoc (intAsmDocID, strAsmDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strComment, intAccount, decAddCost, decTotalCostCom, decTotalCostFin) " & _
                                         "VALUES (@SQID, @SQDocID, @SQJourID, @SQSysDate, @SQJourDate, @SQUser, @SQComment, @SQAccount, @SQAddCost, @SQCostCom, @SQCostFin)", cn, sqlTrans)
            cmdDoc.Parameters.AddWithValue("@SQID", CInt(lngNextDocNumber))
            cmdDoc.Parameters.AddWithValue("@SQDocID", strDocID)
            cmdDoc.Parameters.AddWithValue("@SQJourID", lngJournalID)
            cmdDoc.Parameters.AddWithValue("@SQSysDate", Date.Today)
            cmdDoc.Parameters.AddWithValue("@SQJourDate", dtpBuildDate.Value.Date)
            cmdDoc.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdDoc.Parameters.AddWithValue("@SQComment", txtComment.Text)
            cmdDoc.Parameters.AddWithValue("@SQAccount", intAccount)
            cmdDoc.Parameters.AddWithValue("@SQAddCost", nudAddCosts.Value)
            cmdDoc.Parameters.AddWithValue("@SQCostCom", nudComponentCosts.Value)
            cmdDoc.Parameters.AddWithValue("@SQCostFin", nudAssemblyCost.Value)
            cmdDoc.ExecuteNonQuery()

            intLine = 0
            For Each flxGrid As C1.Win.C1FlexGrid.C1FlexGrid In New C1.Win.C1FlexGrid.C1FlexGrid() {flxComponent, flxAssembly}
                For Cntr As Int32 = 1 To flxGrid.Rows.Count - 1
                    If Len(CStr(flxGrid(Cntr, 0))) > 0 AndAlso CDec(flxGrid(Cntr, 2)) <> 0 Then
                        intLine += 1
                        Dim cmdLine As New SqlCommand("INSERT INTO tblInvAsmDocDT (strAsmDocID, intLineNo, bitComponents, strPartNumber, strLocName, decQty, decUnitCost, decAmount) " & _
                                                      "VALUES (@SQDocID, @SQLine, @SQComp, @SQPart, @SQLoc, @SQQty, @SQCost, @SQAmount)", cn, sqlTrans)
                        cmdLine.Parameters.AddWithValue("@SQDocID", strDocID)
                        cmdLine.Parameters.AddWithValue("@SQLine", intLine)
                        cmdLine.Parameters.AddWithValue("@SQComp", flxGrid Is flxComponent)
                        cmdLine.Parameters.AddWithValue("@SQPart", CStr(flxGrid(Cntr, 0)))
                        cmdLine.Parameters.AddWithValue("@SQLoc", CStr(flxGrid(Cntr, 1)))
                        cmdLine.Parameters.AddWithValue("@SQQty", CDec(flxGrid(Cntr, 2)))
                        cmdLine.Parameters.AddWithValue("@SQCost", CDec(flxGrid(Cntr, 4)))
                        cmdLine.Parameters.AddWithValue("@SQAmount", CDec(flxGrid(Cntr, 5)))
                        cmdLine.ExecuteNonQuery()
                    End If
                Next
            Next

            sqlTrans.Commit()
            lblDocNumber.Text = strDocID
            ' The next new document shows the number after this one.
            lngNextDocNumber += 1
            Call LockDownAfterRecord()
        Catch ex As Exception
            Try
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        MainForm.RefreshAllForms()
    End Sub

    ''' <summary>Rows that carry a part and a quantity; the blank entry row does not count.</summary>
    Private Function CountLines(ByVal flxGrid As C1.Win.C1FlexGrid.C1FlexGrid) As Integer
        For Cntr As Int32 = 1 To flxGrid.Rows.Count - 1
            If Len(CStr(flxGrid(Cntr, 0))) > 0 AndAlso CDec(flxGrid(Cntr, 2)) <> 0 Then CountLines += 1
        Next
    End Function
#End Region

End Class
