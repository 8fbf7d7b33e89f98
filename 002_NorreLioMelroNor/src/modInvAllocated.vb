' Recomputes allocated and available inventory quantities from the remaining quantities on
' uncleared type-1 order document lines. It works first per part and location in tblInvExt, then
' per part summed over all locations in tblInv. SyncAllocated picks the parts in scope either from
' one document number or from the rows of a supplied DataSet, and reuses that one filter for every
' statement. Each statement runs on cn inside the caller's transaction TRANS. At each level it
' reads the open sums into a private typed collection, zeroes allocation for all in-scope parts,
' writes the sums back, and then derives available as on hand minus allocated. clInvClear and
' clInvClearItem are a standalone typed collection and its item record.
Imports NorreLio.ObberenDAL
Imports NorreLio.ObberenControls
Imports NorreLio.PallComLibStandard
Imports NorreLio.ObberenFunctions


Public Class clInvAllocated

    ''' <summary>
    ''' One row read back from an order query: the part, the location (left unset by the part-level
    ''' query) and the summed remaining quantity, stored as AllocatedQty.
    ''' </summary>
    Private Class clInvOnOrderDet
        Public PartNumber As String
        Public Location As String
        Public AllocatedQty As Decimal
    End Class

    ''' <summary>
    ''' Typed wrapper over CollectionBase so that For Each and the indexer yield clInvOnOrderDet
    ''' directly; it is filled once per pass and replaced with a new instance between the two passes
    ''' rather than cleared.
    ''' </summary>
    Private Class clInvOnOrderHeader
        Inherits CollectionBase

        Sub Add(ByVal Entry As clInvOnOrderDet)
            Me.InnerList.Add(Entry)
        End Sub

        Default Public ReadOnly Property _
            Entry(ByVal Index As Integer) _
            As clInvOnOrderDet
            Get
                Return CType(Me.InnerList(Index), clInvOnOrderDet)
            End Get
        End Property


    End Class


    ''' <summary>
    ''' When UseDataSet is True, the parts come from column 0 of myDataSet's rows, column 1 is read
    ''' as the location in the final reset step, and DocNumber is not used; otherwise DocNumber
    ''' alone picks the parts. Nothing here commits or rolls back, so TRANS is left to the caller.
    ''' </summary>
    Friend Sub SyncAllocated(ByRef TRANS As SqlClient.SqlTransaction, _
                            ByVal UseDataSet As Boolean, _
                            Optional DocNumber As String = "", _
                            Optional myDataSet As DataSet = Nothing)

        Dim OnOrderHeader As New clInvOnOrderHeader

        Dim strFirstQuery As String = ""
        Dim strDocContains As String = ""
        Dim strZeroQty As String = ""
        Dim strSecondQuery As String = ""
        Dim strZeroQtySum As String = ""
        Dim strAvailQty As String = ""
        Dim strAvailQtySum As String = ""

        Dim sqlFirstComm As New SqlClient.SqlCommand
        Dim sqlZeroQty As New SqlClient.SqlCommand
        Dim sqlSecondComm As New SqlClient.SqlCommand
        Dim sqlZeroQtySum As New SqlClient.SqlCommand
        Dim sqlAvail As New SqlClient.SqlCommand
        Dim sqlAvailSum As New SqlClient.SqlCommand

        ' Gives each dataset row a unique parameter suffix: 0, 1, 2 and so on.
        Dim counter As Integer

        sqlFirstComm.Connection = cn
        sqlZeroQty.Connection = cn
        sqlSecondComm.Connection = cn
        sqlZeroQtySum.Connection = cn
        sqlAvail.Connection = cn
        sqlAvailSum.Connection = cn

        ' Every command must carry TRANS, because SqlClient rejects a command that runs on a
        ' connection with a pending transaction it is not enlisted in.
        sqlFirstComm.Transaction = TRANS
        sqlZeroQty.Transaction = TRANS
        sqlSecondComm.Transaction = TRANS
        sqlZeroQtySum.Transaction = TRANS
        sqlAvail.Transaction = TRANS
        sqlAvailSum.Transaction = TRANS

        'Create document specific SQL statement
        If UseDataSet = True Then
            counter = 0
            Dim rdrPart As DataTableReader

            rdrPart = myDataSet.CreateDataReader

            strDocContains = "("
            If rdrPart.HasRows = True Then
                While rdrPart.Read
                    ' Each row adds an equality test with its own numbered parameter; for parts A
                    ' and B the fragment becomes "(tblOrderDocDT.strPartNumber = @SQstrPartNumber0
                    ' OR tblOrderDocDT.strPartNumber = @SQstrPartNumber1) ". A duplicate part
                    ' number only adds a redundant test.
                    strDocContains = strDocContains & _
                                    "tblOrderDocDT.strPartNumber = @SQstrPartNumber" & counter & " OR "

                    'Parameters
                    sqlFirstComm.Parameters.AddWithValue("@SQstrPartNumber" & counter, CStr(rdrPart(0)))
                    ' The same names and values go onto all six commands because each command text
                    ' is later built from strDocContains, and a SqlCommand sees only the
                    ' parameters in its own collection.
                    sqlZeroQty.Parameters.AddWithValue("@SQstrPartNumber" & counter, CStr(rdrPart(0)))
                    sqlSecondComm.Parameters.AddWithValue("@SQstrPartNumber" & counter, CStr(rdrPart(0)))
                    sqlZeroQtySum.Parameters.AddWithValue("@SQstrPartNumber" & counter, CStr(rdrPart(0)))
                    sqlAvail.Parameters.AddWithValue("@SQstrPartNumber" & counter, CStr(rdrPart(0)))
                    sqlAvailSum.Parameters.AddWithValue("@SQstrPartNumber" & counter, CStr(rdrPart(0)))
                    counter = counter + 1
                End While
                ' Drops the trailing " OR ", which is four characters, left by the last row.
                strDocContains = Mid(strDocContains, 1, Len(strDocContains) - 4)
            Else
                ' No rows, so use a condition that matches nothing and keeps the SQL valid.
                strDocContains = strDocContains & "1 = 0"
            End If
            rdrPart.Close()
            strDocContains = strDocContains & ") "
            strFirstQuery = "SELECT tblOrderDocDT.strPartNumber, tblOrderDocDT.strLocation, SUM(tblOrderDocDT.decQtyRemaining) AS Expr1 " & _
                            "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " & _
                            "WHERE "

            strFirstQuery = strFirstQuery & strDocContains

            ' Groups by part and location and sums decQtyRemaining across every uncleared type-1
            ' document, not only the listed rows. The tblInv intType = 1 filter leaves other parts
            ' out, so their allocation is zeroed below and never rewritten.
            strFirstQuery = strFirstQuery & "AND (tblOrderDoc.bitCleared = 0) AND (tblOrderDoc.intDocType = 1) AND (tblOrderDocDT.strPartNumber IN " & _
                                        "(SELECT strPartNumber FROM tblInv WHERE intType = 1)) " & _
                                        "GROUP BY tblOrderDocDT.strPartNumber, tblOrderDocDT.strLocation"
        Else
            ' In document mode, the subquery on DocNumber only chooses which parts are in scope;
            ' each chosen part still gets its total over all open documents at every location.
            strFirstQuery = "SELECT tblOrderDocDT.strPartNumber, tblOrderDocDT.strLocation, SUM(tblOrderDocDT.decQtyRemaining) AS Expr1 " & _
                            "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " & _
                            "WHERE (tblOrderDocDT.strPartNumber IN " & _
                                "(SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID)) " & _
                                        "AND (tblOrderDoc.bitCleared = 0) AND (tblOrderDoc.intDocType = 1) AND (tblOrderDocDT.strPartNumber IN " & _
                                        "(SELECT strPartNumber FROM tblInv WHERE intType = 1)) " & _
                                        "GROUP BY tblOrderDocDT.strPartNumber, tblOrderDocDT.strLocation"

            'Parameters
            sqlFirstComm.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)
        End If

        sqlFirstComm.CommandText = strFirstQuery

        'Read onorder from SO to on header item
        Using RetSO As SqlClient.SqlDataReader = sqlFirstComm.ExecuteReader
            Dim objOnOrder As clInvOnOrderDet
            While RetSO.Read
                objOnOrder = New clInvOnOrderDet
                objOnOrder.PartNumber = CStr(RetSO(0))
                objOnOrder.Location = CStr(RetSO(1))
                ' AllocatedQty holds the location-level sum; for example, open lines of 3 and 5
                ' for part A at one location give 8.
                objOnOrder.AllocatedQty = CDec(RetSO(2))
                OnOrderHeader.Add(objOnOrder)
            End While
            ' The reader has to be closed before the next command runs, since SqlClient allows one
            ' open reader per connection unless multiple active result sets are enabled; End Using
            ' would also close it.
            RetSO.Close()
        End Using

        'Zero all alocated quantity for parts that are on outstanding sales orders at the location level
        'by creating command and adding parameters
        If UseDataSet = True Then
            ' Zeroes every location row of each in-scope part, so a location whose open lines have
            ' all gone drops to 0 instead of keeping an old value. This must run before the
            ' rewrite loop, or the loop's values would be wiped.
            strZeroQty = "UPDATE tblInvExt SET decAlloc = 0 WHERE strPartNumber IN " & _
                                "(SELECT strPartNumber FROM tblOrderDocDT WHERE "
            strZeroQty = strZeroQty & strDocContains & ")"
        Else
            strZeroQty = "UPDATE tblInvExt SET decAlloc = 0 WHERE strPartNumber IN " & _
                                "(SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID)"

            'Parameters
            sqlZeroQty.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)
        End If

        sqlZeroQty.CommandText = strZeroQty

        'Execute command
        sqlZeroQty.ExecuteNonQuery()

        'Run for each part on order setting correct value back into tblInvExt
        For Each PartOrder As clInvOnOrderDet In OnOrderHeader
            ' One UPDATE per part and location pair; a pair with no matching tblInvExt row changes
            ' nothing, and the affected-row count is not checked.
            Dim sqlUpdateCommand As New SqlClient.SqlCommand( _
                "UPDATE tblInvExt SET decAlloc = @SQOnSO WHERE strPartNumber = @SQPart " & _
                    "AND strLocName = @SQLocation", cn, TRANS)

            'Parameters
            sqlUpdateCommand.Parameters.AddWithValue("@SQOnSO", PartOrder.AllocatedQty)
            sqlUpdateCommand.Parameters.AddWithValue("@SQPart", PartOrder.PartNumber)
            sqlUpdateCommand.Parameters.AddWithValue("@SQLocation", PartOrder.Location)

            sqlUpdateCommand.ExecuteNonQuery()
        Next

        'Create document specific SQL statement
        If UseDataSet = True Then
            ' Runs only after the rewrite so that decAvail uses the new decAlloc; for example, on
            ' hand 10 and allocated 8 gives 2.
            strAvailQty = "UPDATE tblInvExt SET decAvail = decOnHand - decAlloc WHERE strPartNumber IN " & _
                                "(SELECT strPartNumber FROM tblOrderDocDT WHERE "
            strAvailQty = strAvailQty & strDocContains & ")"
        Else
            strAvailQty = "UPDATE tblInvExt SET decAvail = decOnHand - decAlloc WHERE strPartNumber IN " & _
                                "(SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID)"

            'Parameters
            sqlAvail.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)
        End If

        sqlAvail.CommandText = strAvailQty

        'Execute command
        sqlAvail.ExecuteNonQuery()

        'Account for if item is in both tblInv and tblInvExt as this would have been missed in the
        'allocated location code

        'Clear header collection
        OnOrderHeader = New clInvOnOrderHeader

        'Read on order from SO summed over all locations
        If UseDataSet = True Then
            ' Repeats the same pattern at part level by grouping only on the part; strDocContains
            ' is reused, and its numbered parameters are already on sqlSecondComm.
            strSecondQuery = "SELECT tblOrderDocDT.strPartNumber, SUM(tblOrderDocDT.decQtyRemaining) AS Expr1 " & _
                            "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " & _
                            "WHERE "
            strSecondQuery = strSecondQuery & strDocContains
            strSecondQuery = strSecondQuery & " AND (tblOrderDoc.bitCleared = 0) AND (tblOrderDoc.intDocType = 1) AND (tblOrderDocDT.strPartNumber IN " & _
                                        "(SELECT strPartNumber FROM tblInv WHERE intType = 1)) " & _
                                        "GROUP BY tblOrderDocDT.strPartNumber"
        Else
            strSecondQuery = "SELECT tblOrderDocDT.strPartNumber, SUM(tblOrderDocDT.decQtyRemaining) AS Expr1 " & _
                            "FROM tblOrderDoc INNER JOIN tblOrderDocDT ON tblOrderDoc.strOrdDocID = tblOrderDocDT.strOrdDocID " & _
                            "WHERE (tblOrderDocDT.strPartNumber IN " & _
                                "(SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID)) " & _
                                        "AND (tblOrderDoc.bitCleared = 0) AND (tblOrderDoc.intDocType = 1) AND (tblOrderDocDT.strPartNumber IN " & _
                                        "(SELECT strPartNumber FROM tblInv WHERE intType = 1)) " & _
                                        "GROUP BY tblOrderDocDT.strPartNumber"

            'Parameters
            sqlSecondComm.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)
        End If

        sqlSecondComm.CommandText = strSecondQuery

        'Read onorder from SO to on header item
        Using RetSO As SqlClient.SqlDataReader = sqlSecondComm.ExecuteReader
            Dim objOnOrder As clInvOnOrderDet
            While RetSO.Read
                objOnOrder = New clInvOnOrderDet
                objOnOrder.PartNumber = CStr(RetSO(0))
                ' Location stays unset here; for example, 8 open at one location and 4 at another
                ' store 12.
                objOnOrder.AllocatedQty = CDec(RetSO(1))
                OnOrderHeader.Add(objOnOrder)
            End While
            RetSO.Close()
        End Using

        'Zero all alocated quantity for parts that are on outstanding sales orders at the sum level
        'by creating command and adding parameters
        If UseDataSet = True Then
            ' Clears the part totals first, for the same reason as the location level, so a part
            ' with no open lines ends at 0.
            strZeroQtySum = "UPDATE tblInv SET decSumAlloc = 0 WHERE strPartNumber IN " & _
                                "(SELECT strPartNumber FROM tblOrderDocDT WHERE "
            strZeroQtySum = strZeroQtySum & strDocContains & ")"
        Else
            strZeroQtySum = "UPDATE tblInv SET decSumAlloc = 0 WHERE strPartNumber IN " & _
                                "(SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID)"

            'Parameters
            sqlZeroQtySum.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)
        End If

        sqlZeroQtySum.CommandText = strZeroQtySum

        'Execute command
        sqlZeroQtySum.ExecuteNonQuery()

        'Run for each part on order setting correct value back into tblInv
        For Each PartOrder As clInvOnOrderDet In OnOrderHeader
            ' Writes each part's total over all locations into tblInv.
            Dim sqlSumUpdateCommand As New SqlClient.SqlCommand( _
                "UPDATE tblInv SET decSumAlloc = @SQOnSO WHERE strPartNumber = @SQPart", cn, TRANS)

            'Parameters
            sqlSumUpdateCommand.Parameters.AddWithValue("@SQOnSO", PartOrder.AllocatedQty)
            sqlSumUpdateCommand.Parameters.AddWithValue("@SQPart", PartOrder.PartNumber)

            sqlSumUpdateCommand.ExecuteNonQuery()
        Next

        'Create document specific SQL statement
        If UseDataSet = True Then
            ' Derived after the totals are rewritten; for example, a total on hand of 20 and a
            ' total allocated of 12 gives 8.
            strAvailQtySum = "UPDATE tblInv SET decSumAvail = decSumOnHand - decSumAlloc WHERE strPartNumber IN " & _
                                "(SELECT strPartNumber FROM tblOrderDocDT WHERE "
            strAvailQtySum = strAvailQtySum & strDocContains & ")"
        Else
            strAvailQtySum = "UPDATE tblInv SET decSumAvail = decSumOnHand - decSumAlloc WHERE strPartNumber IN " & _
                                "(SELECT strPartNumber FROM tblOrderDocDT WHERE strOrdDocID = @SQstrOrdDocID)"

            'Parameters
            sqlAvailSum.Parameters.AddWithValue("@SQstrOrdDocID", DocNumber)
        End If

        sqlAvailSum.CommandText = strAvailQtySum

        'Execute command
        sqlAvailSum.ExecuteNonQuery()

        'Loop through each part in the document
        If UseDataSet = True Then
            ' The final step runs only in dataset mode; a fresh reader starts again at the first
            ' row, because the earlier one was closed.
            Dim rdrPart As DataTableReader

            rdrPart = myDataSet.CreateDataReader

            'Loop through each part this does not appear has been previously updated and 0 it
            If rdrPart.HasRows = True Then
                While rdrPart.Read
                    'Loop through each part on order
                    'If on order in previous settlements then the allocated qty will have 
                    'been updated so skip
                    Dim bFoundEntry As Boolean = False

                    ' A linear scan of the part-level results; a match means the part received a
                    ' total in the second pass and already has current values.
                    For Each PartOrder As clInvOnOrderDet In OnOrderHeader
                        If CStr(rdrPart(0)) = PartOrder.PartNumber Then
                            bFoundEntry = True
                        End If
                    Next

                    'Part not on order so clear allocation qty
                    If bFoundEntry = False Then
                        ' For a part with no qualifying open lines, this resets the location named
                        ' in column 1 of the dataset row and the part total to 0 allocated.
                        ' Available then equals on hand, so on hand 10 gives available 10. Parts
                        ' whose tblInv intType is not 1 also land here, because the second query
                        ' excluded them.
                        Dim sqlAvailUpdateCommand As New SqlClient.SqlCommand( _
                            "UPDATE tblInvExt SET decAlloc = @SQOnSO, decAvail = decOnHand WHERE strPartNumber = @SQPart " & _
                                "AND strLocName = @SQLocation", cn, TRANS)

                        'Parameters
                        sqlAvailUpdateCommand.Parameters.AddWithValue("@SQOnSO", 0D)
                        sqlAvailUpdateCommand.Parameters.AddWithValue("@SQPart", CStr(rdrPart(0)))
                        sqlAvailUpdateCommand.Parameters.AddWithValue("@SQLocation", CStr(rdrPart(1)))
                        sqlAvailUpdateCommand.ExecuteNonQuery()

                        Dim sqlAvailUpdateSumCommand As New SqlClient.SqlCommand( _
                            "UPDATE tblInv SET decSumAlloc = @SQOnSO, decSumAvail = decSumOnHand WHERE strPartNumber = @SQPart", cn, TRANS)

                        'Parameters
                        sqlAvailUpdateSumCommand.Parameters.AddWithValue("@SQOnSO", 0D)
                        sqlAvailUpdateSumCommand.Parameters.AddWithValue("@SQPart", CStr(rdrPart(0)))
                        sqlAvailUpdateSumCommand.ExecuteNonQuery()
                    End If
                End While
            End If

            rdrPart.Close()
        End If
    End Sub

End Class

''' <summary>
''' Public typed collection of clInvClearItem built on CollectionBase, following the same pattern as
''' clInvOnOrderHeader.
''' </summary>
Public Class clInvClear
    Inherits CollectionBase

    Sub Add(ByVal Entry As clInvClearItem)
        Me.InnerList.Add(Entry)
    End Sub

    Default Public ReadOnly Property _
        Entry(ByVal Index As Integer) _
        As clInvClearItem
        Get
            Return CType(Me.InnerList(Index), clInvClearItem)
        End Get
    End Property


End Class

''' <summary>
''' Plain record of a part, a location and two decimal net changes, held by clInvClear.
''' </summary>
Public Class clInvClearItem
    Public PartNumber As String
    Public Location As String
    Public QtyNetChange As Decimal
    Public ValueNetChange As Decimal
End Class
