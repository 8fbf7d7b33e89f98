Imports System.Data.SqlClient

''' <summary>
''' Shows one customer's open documents behind the statistics of frmSales (account balance, open
''' orders, open quotes), so the user sees which documents make up each figure.
''' </summary>
Public Class frmSalesDocInfo

#Region " Loading "
    ''' <summary>Invoices (and credit notes) of the customer that still have an amount owing.</summary>
    Friend Sub LoadOutstandingInvoices(ByVal CustName As String)
        Me.Text = "Outstanding Invoices - " & CustName
        LoadDocs("SELECT T.strInvDocID, T.dteJournalDate, ISNULL(D.strReference, ''), T.decInvAmount, SUM(DT.decAmount) " & _
                 "FROM tblCustTrans T INNER JOIN tblCustTransDT DT ON T.lngCustTrID = DT.lngCustTrID " & _
                 "LEFT OUTER JOIN tblInvoiceDoc D ON T.strInvDocID = D.strInvDocID " & _
                 "WHERE T.strCustName = @SQCust AND DT.bitReversed = 0 AND T.strInvDocID IS NOT NULL " & _
                 "GROUP BY T.strInvDocID, T.dteJournalDate, D.strReference, T.decInvAmount HAVING SUM(DT.decAmount) <> 0 ORDER BY T.dteJournalDate", CustName)
    End Sub

    ''' <summary>Sales orders of the customer that are neither removed nor fully invoiced.</summary>
    Friend Sub LoadOpenOrders(ByVal CustName As String)
        Me.Text = "Open Sales Orders - " & CustName
        LoadDocs("SELECT strOrdDocID, dteJournalDate, strReference, decTotal, decTotal FROM tblOrderDoc WHERE strCustName = @SQCust AND intDocType = 1 AND bitCleared = 0 ORDER BY dteJournalDate", CustName)
    End Sub

    ''' <summary>Quotes of the customer not yet removed or converted.</summary>
    Friend Sub LoadQuotes(ByVal CustName As String)
        Me.Text = "Open Quotes - " & CustName
        LoadDocs("SELECT strOrdDocID, dteJournalDate, strReference, decTotal, decTotal FROM tblOrderDoc WHERE strCustName = @SQCust AND intDocType = 2 AND bitCleared = 0 ORDER BY dteJournalDate", CustName)
    End Sub

    ''' <summary>Fills the list from a query whose five columns match the list's columns.</summary>
    Private Sub LoadDocs(ByVal SQL As String, ByVal CustName As String)
        lvwDocs.Items.Clear()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdDocs As New SqlCommand(SQL, cn)
            cmdDocs.Parameters.AddWithValue("@SQCust", CustName)
            Using rdrDocs As SqlDataReader = cmdDocs.ExecuteReader
                While rdrDocs.Read
                    With lvwDocs.Items.Add(CStr(rdrDocs(0)))
                        .SubItems.Add(Format(CDate(rdrDocs(1)), "SHORT DATE"))
                        .SubItems.Add(If(IsDBNull(rdrDocs(2)), "", CStr(rdrDocs(2))))
                        .SubItems.Add(Format(CDec(rdrDocs(3)), "#,##0.00"))
                        .SubItems.Add(Format(CDec(rdrDocs(4)), "#,##0.00"))
                    End With
                End While
                rdrDocs.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

End Class
