Imports System.Data.SqlClient

Partial Public Class frmSalesReserve

    ''' <summary>
    ''' Takes the next invoice or credit note number and keeps it for later: a placeholder
    ''' tblInvoiceDoc row marked bitReserved holds the number and the notes, and no customer yet (NULL,
    ''' which the row's reference to tblCustomers lets in), until frmSales records an invoice under it.
    ''' The number is shown, and a disabled button makes closing return OK.
    ''' </summary>
    Private Sub cmdReserve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReserve.Click
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction
            Dim strColumn As String = If(optCreditNote.Checked, "lngCNNumber", "lngInvNumber")
            Dim lngNumber As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(" & strColumn & "), 0) + 1 FROM tblLastIDs", cn, sqlTrans).ExecuteScalar)
            Dim cmdLast As New SqlCommand("UPDATE tblLastIDs SET " & strColumn & " = @SQNum", cn, sqlTrans)
            cmdLast.Parameters.AddWithValue("@SQNum", lngNumber)
            cmdLast.ExecuteNonQuery()
            Dim strDoc As String = If(optCreditNote.Checked, "CN-", "IN-") & Format(lngNumber, "000000000")
            Dim cmdDoc As New SqlCommand("INSERT INTO tblInvoiceDoc (strInvDocID, lngInvTrackID, lngJourID, dteSystemDate, dteJournalDate, dteRequired, strUserName, strCustName, strSoldTo, strShipTo, strReference, decSubTotal, decVAT, decTotal, bitFromSO, strOrdDocID, bitHistoryTrans, strNotes, bitPrinted, bitEmailed, intPaidBy, intAccount, strSalesName, strAddInfo, bitReserved) " & _
                "VALUES (@SQDoc, 0, 0, @SQNow, @SQDate, @SQDate, @SQUser, NULL, '', '', '', 0, 0, 0, 0, NULL, 0, @SQNotes, 1, 1, 0, 0, NULL, '', 1)", cn, sqlTrans)
            cmdDoc.Parameters.AddWithValue("@SQDoc", strDoc)
            cmdDoc.Parameters.AddWithValue("@SQNow", Date.Today)
            cmdDoc.Parameters.AddWithValue("@SQDate", mSysVariables.dteSessionDate)
            cmdDoc.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdDoc.Parameters.AddWithValue("@SQNotes", Mid(txtNotes.Text, 1, 500))
            cmdDoc.ExecuteNonQuery()
            sqlTrans.Commit()
            If optCreditNote.Checked Then lngNextCNNumber = lngNumber + 1 Else lngNextInvoiceNumber = lngNumber + 1
            txtDocNumber.Text = strDoc
            cmdReserve.Enabled = False
        Catch ex As Exception
            Try
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
