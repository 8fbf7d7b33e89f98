Imports System.Data.SqlClient

''' <summary>
''' One-time conversions the Control Panel runs after their dialogs: opening vendor balances from
''' an Excel sheet, and the ACCPAC Simply company conversion.
''' </summary>
Friend Module mImportExportOnetime

#Region "Opening balances"

    ''' <summary>
    ''' Imports aged vendor invoices while history is open, in one transaction. The sheet has the
    ''' layout of the customer sheet: one invoice a row, no header, columns A to E (grid columns 1 to
    ''' 5 below the fixed row) holding vendor name, invoice number, date, vendor reference and amount.
    ''' Each row becomes a history purchase invoice (kept out
    ''' of the year's purchases), a vendor transaction with its charge line, and the vendor's balance
    ''' is summed again from its lines. The vendor must exist; any bad row rolls the sheet back.
    ''' </summary>
    Friend Sub ImportOpeningVendor(ByVal ExcelForm As frmImportOpeningBalances)
        Dim SQtran As SqlTransaction = Nothing
        Dim fProgress As New frmProgressDialog
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            SQtran = cn.BeginTransaction()

            Dim xlFG As New C1.Win.C1FlexGrid.C1FlexGrid
            xlFG.LoadExcel(ExcelForm.txtCoLoc.Text, C1.Win.C1FlexGrid.FileFlags.AsDisplayed)
            fProgress.proStatusBar.Maximum = xlFG.Rows.Count
            fProgress.Show()

            For intRow As Integer = 1 To xlFG.Rows.Count - 1
                If xlFG(intRow, 1) Is Nothing Then Continue For
                fProgress.proStatusBar.Value += 1
                fProgress.lblStatus.Text = "Importing Item (" & fProgress.proStatusBar.Value & ") of (" & fProgress.proStatusBar.Maximum & ")"
                Application.DoEvents()
                Dim strVendName As String = CStr(xlFG(intRow, 1))
                Dim strInvNum As String = CStr(xlFG(intRow, 2))
                Dim dteJournal As Date = CDate(xlFG(intRow, 3))
                Dim strVendInv As String = CStr(xlFG(intRow, 4))
                Dim decAmount As Decimal = CDec(xlFG(intRow, 5))

                If Len(strVendName) = 0 Then
                    If decAmount <> 0 Then Throw New ImportArgumentException("Vendor name missing but amount specified, please check import sheet.")
                    Continue For
                End If
                If Len(strVendInv) = 0 Then strVendInv = strInvNum

                Dim cmd As New SqlCommand("SELECT COUNT(strVendName) FROM tblVendors WHERE strVendName = @SQVendName", cn, SQtran)
                cmd.Parameters.AddWithValue("@SQVendName", strVendName)
                If CInt(cmd.ExecuteScalar) = 0 Then Throw New ImportArgumentException("Vendor name not found: " & strVendName)

                Try
                    cmd = New SqlCommand("INSERT INTO tblInvoiceDocP (strInvPDocID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strVendName, strShipTo, strVendInvNo, " & _
                                         "decSubTotal, decVAT, decTotal, bitFromPO, bitHistoryTrans, strNotes, bitPrinted, bitEmailed, intPaidBy) VALUES (@SQDocID, @SQSysDate, @SQDate, @SQDate, " & _
                                         "@SQUser, @SQVendName, '', @SQVendInv, @SQAmount, 0, @SQAmount, 0, 1, 'History Transaction', 1, 1, 0)", cn, SQtran)
                    cmd.Parameters.AddWithValue("@SQDocID", strInvNum)
                    cmd.Parameters.AddWithValue("@SQSysDate", Date.Today)
                    cmd.Parameters.AddWithValue("@SQDate", dteJournal)
                    cmd.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                    cmd.Parameters.AddWithValue("@SQVendName", strVendName)
                    cmd.Parameters.AddWithValue("@SQVendInv", strVendInv)
                    cmd.Parameters.AddWithValue("@SQAmount", decAmount)
                    cmd.ExecuteNonQuery()
                Catch ex As SqlException When ex.Number = 2627
                    Throw New ImportArgumentException("Vendor Invoice Number: " & strInvNum & " is not unique in the list.")
                End Try

                Dim lngTranID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngVendTrID),0) + 1 FROM tblVendTrans", cn, SQtran).ExecuteScalar)
                cmd = New SqlCommand("INSERT INTO tblVendTrans (lngVendTrID, strVendName, dteSystemDate, dteJournalDate, strUserName, strInvPDocID, strInvDepNumber, strPoNumber, intTransType, decInvAmount, decDiscAvail, intDiscDaysFrmInv) " & _
                                     "VALUES (@SQID, @SQVendName, @SQSysDate, @SQDate, @SQUser, @SQDocID, @SQVendInv, '', @SQType, @SQAmount, 0, 0)", cn, SQtran)
                cmd.Parameters.AddWithValue("@SQID", lngTranID)
                cmd.Parameters.AddWithValue("@SQVendName", strVendName)
                cmd.Parameters.AddWithValue("@SQSysDate", Date.Today)
                cmd.Parameters.AddWithValue("@SQDate", dteJournal)
                cmd.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                cmd.Parameters.AddWithValue("@SQDocID", strInvNum)
                cmd.Parameters.AddWithValue("@SQVendInv", strVendInv)
                cmd.Parameters.AddWithValue("@SQType", mEnums.PL_VendTransType.Invoice)
                cmd.Parameters.AddWithValue("@SQAmount", decAmount)
                cmd.ExecuteNonQuery()

                cmd = New SqlCommand("INSERT INTO tblVendTransDT (dteSystemDate, dteJournalDate, strUserName, lngVendTrID, lngVendPayID, decAmount, intTransType, lngBankAcctID, decAmtOwingAtTime, bitReversed) " & _
                                     "VALUES (@SQSysDate, @SQDate, @SQUser, @SQID, NULL, @SQAmount, @SQType, 0, 0, 0)", cn, SQtran)
                cmd.Parameters.AddWithValue("@SQSysDate", Date.Today)
                cmd.Parameters.AddWithValue("@SQDate", dteJournal)
                cmd.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
                cmd.Parameters.AddWithValue("@SQID", lngTranID)
                cmd.Parameters.AddWithValue("@SQAmount", decAmount)
                cmd.Parameters.AddWithValue("@SQType", mEnums.PL_VendTransDTType.Charge)
                cmd.ExecuteNonQuery()

                ' The same balance the purchase and payment screens keep.
                cmd = New SqlCommand("UPDATE tblVendors SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                     "WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor " & _
                                     "AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strVendName = @SQVendor", cn, SQtran)
                cmd.Parameters.AddWithValue("@SQVendor", strVendName)
                cmd.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                cmd.ExecuteNonQuery()
            Next

            SQtran.Commit()
            fProgress.Close()
            MainForm.RefreshAllForms()
        Catch ex As Exception
            fProgress.Close()
            Try
                If SQtran IsNot Nothing Then SQtran.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, MainForm)
        Finally
            fProgress.Close()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region "ACCPAC Simply"

    ''' <summary>
    ''' The ACCPAC Simply conversion reads the Simply company files the dialog names (.sdb and its
    ''' .sdw). No reader for their format can be had here, so the conversion refuses
    ''' before anything is written, and says so.
    ''' </summary>
    Friend Sub ImportSimplyData(ByVal SimplyForm As frmImportSimply)
        Try
            If Not IO.File.Exists(SimplyForm.txtCoLoc.Text) Then Throw New ImportArgumentException("The Simply company file " & SimplyForm.txtCoLoc.Text & " was not found.")
            Throw New InvalidUserOperationException("Reading ACCPAC Simply company files is not available in this version. Nothing was imported.")
        Catch ex As Exception
            ErrorDialog.Show(ex, MainForm)
        End Try
    End Sub

#End Region

End Module
