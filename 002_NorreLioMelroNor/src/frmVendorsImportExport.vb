Imports System.Data.SqlClient

''' <summary>
''' Vendors to and from an Excel sheet, as frmCustomersImportExport does for customers: an import
''' updates the vendor of each row by name or adds it, with the company's default vendor tax code.
''' </summary>
Public Class frmVendorsImportExport

    Protected Overrides ReadOnly Property ExportColumns As String()
        Get
            Return New String() {"strVendName", "strContact", "strStreet1", "strStreet2", "strCity", "strProvince", "strPostal", "strPhone", "strCellPhone", "strFax", "strEmail", "strVAT", "strCK", "strField1", "strField2", "strField3", "strField4", "strField5", "strField6", "strNotes", "decDiscPercent", "intDiscDays", "intNetDue"}
        End Get
    End Property

    Protected Overrides ReadOnly Property SelectFrom As String
        Get
            Return "FROM tblVendors WHERE bitInactive = 0 ORDER BY strVendName"
        End Get
    End Property

    ''' <summary>Vendor sheets are lenient: a number that cannot be read is taken as 0, and a cell phone keeps its digits only.</summary>
    Protected Overrides Function CellValue(ByVal intRow As Integer, ByVal strName As String) As Object
        Try
            If strName = "strCellPhone" Then Return mSysFunctions.StripCharsFromNumber(CStr(MyBase.CellValue(intRow, strName)))
            Return MyBase.CellValue(intRow, strName)
        Catch ex As ImportArgumentException
            Return If(strName.StartsWith("dec"), CObj(0D), 0)
        End Try
    End Function

    Protected Overrides Function ImportRow(ByVal intRow As Integer, ByVal trnImport As SqlTransaction) As Boolean
        Dim cmd As SqlCommand = UpdateCommand("tblVendors", intRow, trnImport, "dteLastUpdated = GETDATE()")
        If cmd.ExecuteNonQuery() > 0 Then Return False
        cmd.CommandText = "INSERT INTO tblVendors (" & String.Join(", ", ExportColumns) & ", decBalDue, decYTDPurch, decOpenOrders, intDelMethod, bitInventoryVendor, bitExpenseVendor, bitInactive, dteLastUpdated, strTaxCode, dteSince, uID) VALUES (@" & String.Join(", @", ExportColumns) & _
            ", 0, 0, 0, @SQDelMethod, 1, 0, 0, GETDATE(), (SELECT MIN(strTaxCode) FROM tblTaxCodes WHERE bitDefVendors = 1), @SQSince, NEWID())"
        cmd.Parameters.AddWithValue("@SQDelMethod", If(Len(CStr(CellValue(intRow, "strEmail"))) = 0, 0, 1))
        cmd.Parameters.AddWithValue("@SQSince", Date.Today)
        cmd.ExecuteNonQuery()
        Return True
    End Function

End Class
