' Writes a part's price change into tblInvPriceTracking inside a caller's transaction, stamped
' with server time and the current user's name. The collection holds clPLTrack entries, but Save
' takes its values as arguments rather than reading the list.
Imports System.Data.SqlClient

Public Class clPricelistTracking
    Inherits CollectionBase

    Public Sub Add(ByVal Entry As clPLTrack)
        InnerList.Add(Entry)
    End Sub

    Default Public Overloads ReadOnly Property Entry(ByVal Index As Integer) As clPLTrack
        Get
            Return CType(InnerList.Item(Index), clPLTrack)
        End Get
    End Property

    Friend Sub Save(ByVal Trans As SqlTransaction, ByVal strPartNumber As String, ByVal strSource As String, ByVal strPricelist As String, ByVal decPriceFrom As Decimal, ByVal decPriceTo As Decimal)
        Dim lngInvPriceTrackID As Long = 0

        Try
            ' The next ID is the table's highest ID plus one, or 1 when the table is empty, read
            ' inside the same transaction as the insert.
            lngInvPriceTrackID = CLng(New SqlCommand("SELECT ISNULL(MAX(lngInvPriceTrackID),0) + 1 FROM tblInvPriceTracking", mSystemVariables.cn, Trans).ExecuteScalar)

            ' The INSERT has no column list, so the values must follow the table's column order.
            Dim oSQLCmda As SqlCommand = New SqlCommand("INSERT INTO tblInvPriceTracking VALUES (@SQlngInvPriceTrackID,@SQstrPartNumber,GetDate(),@SQstrUserName,@SQstrSource,@SQstrPricelist,@SQdecPriceFrom,@SQdecPriceTo)", mSystemVariables.cn, Trans)
            oSQLCmda.Parameters.AddWithValue("@SQlngInvPriceTrackID", lngInvPriceTrackID)
            oSQLCmda.Parameters.AddWithValue("@SQstrPartNumber", strPartNumber)
            oSQLCmda.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
            oSQLCmda.Parameters.AddWithValue("@SQstrSource", strSource)
            oSQLCmda.Parameters.AddWithValue("@SQstrPricelist", strPricelist)
            oSQLCmda.Parameters.AddWithValue("@SQdecPriceFrom", decPriceFrom)
            oSQLCmda.Parameters.AddWithValue("@SQdecPriceTo", decPriceTo)

            oSQLCmda.ExecuteNonQuery()
        Catch exSQL As Exception
            ' A failure rolls back the whole caller transaction, not just this insert; rollback
            ' errors are ignored so the original exception is the one rethrown.
            Try
                If Not Trans Is Nothing Then Trans.Rollback()
            Catch : End Try
            Throw exSQL
        End Try
    End Sub
End Class

Public Class clPLTrack
    Public Pricelist As String
    Public PriceFrom As Decimal
    Public PriceTo As Decimal
End Class
