Imports System.Data.SqlClient

''' <summary>
''' Writes opening inventory (history) per item and location, inside the import's transaction, the
''' way the item editor does while history is open: the opening quantity and value replace the
''' previous opening figures, on-hand and available move by the difference, and the item's totals
''' are summed again from its locations. No journal is written: the ledger's opening balances are
''' entered on their own and checked against inventory when history is finished.
''' </summary>
Friend Class clInvOpenBal

    Private sqlTrans As SqlTransaction

    Friend Sub New(ByVal Trans As SqlTransaction)
        sqlTrans = Trans
    End Sub

    ''' <summary>
    ''' Sets the opening value and quantity of one stock item at one location. An unknown item, a
    ''' service or an unknown location is refused, which rolls the whole import back.
    ''' </summary>
    Friend Sub DoOpenBalance(ByVal PartNumber As String, ByVal Location As String, ByVal OpenValue As Decimal, ByVal OpenQty As Decimal)
        Dim cmd As New SqlCommand("SELECT intType FROM tblInv WHERE strPartNumber = @SQPart", cn, sqlTrans)
        cmd.Parameters.AddWithValue("@SQPart", PartNumber)
        Dim objType As Object = cmd.ExecuteScalar
        If objType Is Nothing OrElse IsDBNull(objType) Then Throw New ImportArgumentException("Item Number " & PartNumber & " was not found.")
        If CInt(objType) = mEnums.PL_InvItemType.Service Then Throw New ImportArgumentException("Item Number " & PartNumber & " is a service and cannot hold stock.")

        cmd = New SqlCommand("SELECT COUNT(*) FROM tblInvLoc WHERE strLocName = @SQLoc", cn, sqlTrans)
        cmd.Parameters.AddWithValue("@SQLoc", Location)
        If CInt(cmd.ExecuteScalar) = 0 Then Throw New ImportArgumentException("Location " & Location & " of Item Number " & PartNumber & " was not found.")

        cmd = New SqlCommand("SELECT COUNT(*) FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn, sqlTrans)
        cmd.Parameters.AddWithValue("@SQPart", PartNumber)
        cmd.Parameters.AddWithValue("@SQLoc", Location)
        If CInt(cmd.ExecuteScalar) = 0 Then
            cmd.CommandText = "INSERT INTO tblInvExt VALUES (@SQPart, @SQLoc, 0, 0, 0, 0, 0, 0, 0, 0)"
            cmd.ExecuteNonQuery()
        End If

        cmd = New SqlCommand("UPDATE tblInvExt SET decOnHand = decOnHand + @SQQty - decOpenQty, decAvail = decAvail + @SQQty - decOpenQty, decValue = decValue + @SQValue - decOpenValue, " & _
                             "decOpenQty = @SQQty, decOpenValue = @SQValue WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn, sqlTrans)
        cmd.Parameters.AddWithValue("@SQPart", PartNumber)
        cmd.Parameters.AddWithValue("@SQLoc", Location)
        cmd.Parameters.AddWithValue("@SQQty", OpenQty)
        cmd.Parameters.AddWithValue("@SQValue", OpenValue)
        cmd.ExecuteNonQuery()

        cmd = New SqlCommand("UPDATE tblInv SET decSumOnHand = (SELECT ISNULL(SUM(decOnHand),0) FROM tblInvExt WHERE strPartNumber = @SQPart), decSumAvail = (SELECT ISNULL(SUM(decAvail),0) FROM tblInvExt WHERE strPartNumber = @SQPart), " & _
                             "decSumValue = (SELECT ISNULL(SUM(decValue),0) FROM tblInvExt WHERE strPartNumber = @SQPart), decSumOpenQty = (SELECT ISNULL(SUM(decOpenQty),0) FROM tblInvExt WHERE strPartNumber = @SQPart), " & _
                             "decSumOpenValue = (SELECT ISNULL(SUM(decOpenValue),0) FROM tblInvExt WHERE strPartNumber = @SQPart) WHERE strPartNumber = @SQPart", cn, sqlTrans)
        cmd.Parameters.AddWithValue("@SQPart", PartNumber)
        cmd.ExecuteNonQuery()
    End Sub

End Class
