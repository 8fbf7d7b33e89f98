''' <summary>
''' Holds a purchase order's lines as clPOLines objects and answers questions about them: lookup by
''' position or by line number, whether a line number exists, and whether the whole order is
''' complete. POCompleted asks each line through LineIsCompleted, which compares the remaining stock
''' quantity with the quantity already on invoice. The invoice quantity fields start at 0, so the
''' caller must fill them before the completion and remaining-quantity methods give meaningful
''' answers.
''' </summary>
Friend Class clPOConvert
    Inherits CollectionBase

    Public Sub Add(ByVal POObject As clPOLines)
        InnerList.Add(POObject)
    End Sub

    Default Public Overloads ReadOnly Property POLines(ByVal Index As Integer) As clPOLines
        Get
            Return CType(InnerList.Item(Index), clPOLines)
        End Get
    End Property

    ''' <summary>
    ''' Scans in order and returns the first line whose LineNo matches, so with duplicate line
    ''' numbers later ones are never returned; Nothing when none match.
    ''' </summary>
    Public Overloads ReadOnly Property POLinesByLineNo(ByVal LineNo As Integer) As clPOLines
        Get
            Dim i As Integer
            For i = 0 To InnerList.Count - 1
                Dim oLine As clPOLines = CType(InnerList(i), clPOLines)

                If oLine.LineNo = LineNo Then
                    Return oLine
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' An empty collection returns True because the loop never runs.
    ''' </summary>
    Friend Function POCompleted() As Boolean
        For i As Integer = 0 To InnerList.Count - 1
            Dim blnCompleted As Boolean
            blnCompleted = CType(InnerList.Item(i), clPOLines).LineIsCompleted()

            If blnCompleted = False Then
                Return False
            End If
        Next
        Return True
    End Function

    Friend Function LineExists(ByVal LineNo As Integer) As Boolean
        For i As Integer = 0 To InnerList.Count - 1
            Dim oLine As clPOLines = CType(InnerList.Item(i), clPOLines)

            If oLine.LineNo = LineNo Then
                Return True
            End If
        Next
        Return False
    End Function
End Class

Friend Class clPOLines
    Friend PartNumber As String
    Friend Location As String
    Friend LineNo As Integer
    Friend QtyOriginal As Decimal
    Friend QtyRemaining As Decimal
    Friend QtyOriginalBuy As Decimal
    Friend QtyOriginalBuyRemain As Decimal

    Friend QtyONINVOICEBUY As Decimal = 0
    Friend QtyONINVOICESTOCK As Decimal = 0

    ''' <summary>
    ''' Example: 10 remaining with 4 on invoice is not complete; 3 remaining with 5 on invoice is.
    ''' </summary>
    Friend Function LineIsCompleted() As Boolean
        If QtyRemaining <= QtyONINVOICESTOCK Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Return Nothing from a Decimal function yields 0. With 10 remaining and 4 on invoice this
    ''' gives 4; with 3 remaining and 5 on invoice it caps at 3.
    ''' </summary>
    Friend Function ReturnQtyToRemoveStock() As Decimal
        If QtyRemaining = 0 Then
            Return Nothing
        ElseIf QtyRemaining <= QtyONINVOICESTOCK Then
            Return QtyRemaining
        Else
            Return QtyONINVOICESTOCK
        End If
    End Function

    ''' <summary>
    ''' Complements ReturnQtyToRemoveStock so the two results add up to QtyRemaining, e.g. 10
    ''' remaining and 4 on invoice gives 6 here.
    ''' </summary>
    Friend Function ReturnQtyRemainingStock() As Decimal
        If QtyRemaining = 0 Then
            Return Nothing
        ElseIf QtyRemaining <= QtyONINVOICESTOCK Then
            Return Nothing
        Else
            Return QtyRemaining - QtyONINVOICESTOCK
        End If
    End Function

    ''' <summary>
    ''' Same rule on the buy quantities, giving 0 when nothing is left or the invoice covers it.
    ''' </summary>
    Friend Function ReturnQtyRemainingBuy() As Decimal
        If QtyOriginalBuyRemain = 0 Then
            Return Nothing
        ElseIf QtyOriginalBuyRemain <= QtyONINVOICEBUY Then
            Return Nothing
        Else
            Return QtyOriginalBuyRemain - QtyONINVOICEBUY
        End If
    End Function
End Class
