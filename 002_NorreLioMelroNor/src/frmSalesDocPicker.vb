Imports System.Data.SqlClient

''' <summary>
''' Lists the recorded sales documents of one kind, newest first, so that frmSales can open one
''' again or convert a quote or order. The picked number is left in strPickedDocNumber.
''' </summary>
Public Class frmSalesDocPicker

#Region " Globals "
    ''' <summary>What frmSales asks for: its own kind, or the kinds it can convert from.</summary>
    Public Enum TypeToFind
        Invoices
        SalesOrders
        Quotes
        QuotesAndSalesOrders
    End Enum

    Friend strPickedDocNumber As String = ""
    Private eFind As TypeToFind
#End Region

#Region " Form "
    Public Sub New(ByVal FindType As TypeToFind)
        InitializeComponent()
        eFind = FindType
    End Sub

    ''' <summary>
    ''' Invoices come from tblInvoiceDoc (history documents left out); orders (intDocType 1) and
    ''' quotes (intDocType 2) from tblOrderDoc, the removed or converted ones (bitCleared) left out.
    ''' </summary>
    Private Sub frmSalesDocPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strSQL As String
        Select Case eFind
            Case TypeToFind.Invoices
                strSQL = "SELECT strInvDocID, dteJournalDate, strCustName, strReference, decTotal FROM tblInvoiceDoc WHERE bitHistoryTrans = 0 ORDER BY strInvDocID DESC"
            Case TypeToFind.SalesOrders
                strSQL = "SELECT strOrdDocID, dteJournalDate, strCustName, strReference, decTotal FROM tblOrderDoc WHERE intDocType = 1 AND bitCleared = 0 ORDER BY strOrdDocID DESC"
            Case TypeToFind.Quotes
                strSQL = "SELECT strOrdDocID, dteJournalDate, strCustName, strReference, decTotal FROM tblOrderDoc WHERE intDocType = 2 AND bitCleared = 0 ORDER BY strOrdDocID DESC"
            Case Else
                strSQL = "SELECT strOrdDocID, dteJournalDate, strCustName, strReference, decTotal FROM tblOrderDoc WHERE intDocType IN (1, 2) AND bitCleared = 0 ORDER BY strOrdDocID DESC"
        End Select
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using rdrDocs As SqlDataReader = New SqlCommand(strSQL, cn).ExecuteReader
                While rdrDocs.Read
                    With lvwDocs.Items.Add(CStr(rdrDocs(0)))
                        .SubItems.Add(Format(CDate(rdrDocs(1)), "SHORT DATE"))
                        .SubItems.Add(If(IsDBNull(rdrDocs(2)), "", CStr(rdrDocs(2))))
                        .SubItems.Add(If(IsDBNull(rdrDocs(3)), "", CStr(rdrDocs(3))))
                        .SubItems.Add(Format(CDec(rdrDocs(4)), "#,##0.00"))
                    End With
                End While
                rdrDocs.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            lvwDocs.Items.Clear()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region " Pick "
    Private Sub lvwDocs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDocs.SelectedIndexChanged
        OK_Button.Enabled = lvwDocs.SelectedItems.Count > 0
    End Sub

    Private Sub lvwDocs_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDocs.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If lvwDocs.SelectedItems.Count = 0 Then Exit Sub
        strPickedDocNumber = lvwDocs.SelectedItems(0).Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
#End Region

End Class
