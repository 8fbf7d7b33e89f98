Imports System.Data.SqlClient

Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region " Report data "

    ''' <summary>
    ''' The recorded order or requisition shown, as the PO/RQ templates read it: the vendor, the
    ''' header, its lines and the company logo with the user's choice to show it. Documents are
    ''' always recorded before they print, so the rows come from the database as posted.
    ''' </summary>
    Private Function uFillData(ByVal DisplayLogo As Boolean) As dsPurchases
        Dim ds As New dsPurchases
        ds.EnforceConstraints = False
        FillTable(ds.tblVendors, "SELECT * FROM tblVendors WHERE strVendName = @SQKey", txtVendName.Text)
        FillTable(ds.tblOrderDocP, "SELECT * FROM tblOrderDocP WHERE strOrdPDocID = @SQKey", txtDocNumber.Text)
        FillTable(ds.tblOrderDocPDT, "SELECT * FROM tblOrderDocPDT WHERE strOrdPDocID = @SQKey ORDER BY intLineNo", txtDocNumber.Text)
        FillTable(ds.tblCompany, "SELECT imgLogo FROM tblCompany", "")
        For Each rowCompany As DataRow In ds.tblCompany.Rows
            rowCompany("bitDisplayLogo") = DisplayLogo
        Next
        Return ds
    End Function

    ''' <summary>The recorded invoice shown, with its lines and vendor, as the PI template reads it.</summary>
    Private Function uFillDataInvoice() As dsPurchInv
        Dim ds As New dsPurchInv
        ds.EnforceConstraints = False
        FillTable(ds.tblInvoiceDocP, "SELECT * FROM tblInvoiceDocP WHERE strInvPDocID = @SQKey", txtDocNumber.Text)
        FillTable(ds.tblInvoiceDocPDT, "SELECT * FROM tblInvoiceDocPDT WHERE strInvPDocID = @SQKey ORDER BY intLineNo", txtDocNumber.Text)
        FillTable(ds.tblVendors, "SELECT * FROM tblVendors WHERE strVendName = @SQKey", txtVendName.Text)
        Return ds
    End Function

    ''' <summary>Fills a report table by column name; the caller keeps the connection's state.</summary>
    Private Sub FillTable(ByVal Table As DataTable, ByVal SQL As String, ByVal Key As String)
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmdFill As New SqlCommand(SQL, cn)
        cmdFill.Parameters.AddWithValue("@SQKey", Key)
        Using daFill As New SqlDataAdapter(cmdFill)
            daFill.Fill(Table)
        End Using
    End Sub

#End Region

End Class
