''' <summary>
''' Maps a SimplyClass code to a single target class numbering. ConvertClass picks one private
''' lookup table per AccountType, 1 to 5. The tables' results fall in separate consecutive bands
''' (0–9, 10–20, 21–28, 29–33, 34–45), so each result also shows which table produced it.
''' </summary>
Friend Class clSimplyGL
    Const CL_PROVERSION = 20

    ''' <summary>
    ''' An AccountType outside 1–5 matches no Case, so the function ends without Return and yields
    ''' 0, the Integer default. For example, ConvertClass(2, 3) uses the liability table and returns
    ''' 12.
    ''' </summary>
    Friend Function ConvertClass(ByVal AccountType As Integer, ByVal SimplyClass As Integer) As Integer
        Select Case AccountType
            Case 1
                Return ConvertSimplyAsset(SimplyClass)
            Case 2
                Return ConvertSimplyLiablility(SimplyClass)
            Case 3
                Return ConvertSimplyEquity(SimplyClass)
            Case 4
                Return ConvertSimplyRevenue(SimplyClass)
            Case 5
                Return ConvertSimplyExpense(SimplyClass)
        End Select

    End Function

    ''' <summary>
    ''' Results stay within 0–9. Codes 10–19 and anything above 27 fall to Case Else and give 9, as
    ''' do codes 5, 9, 20, 23, 24 and 27.
    ''' </summary>
    Private Function ConvertSimplyAsset(ByVal SimplyClass As Integer) As Integer
        Select Case SimplyClass
            Case 0
                Return 0
            Case 1
                Return 1
            Case 2
                Return 2
            Case 3
                Return 0
            Case 4
                Return 3
            Case 5
                Return 9
            Case 6
                Return 5
            Case 7
                Return 0
            Case 8
                Return 7
            Case 9
                Return 9
            Case 20
                Return 9
            Case 21
                Return 6
            Case 22
                Return 4
            Case 23
                Return 9
            Case 24
                Return 9
            Case 25
                Return 6
            Case 26
                Return 8
            Case 27
                Return 9
            Case Else
                Return 9
        End Select

    End Function

    ''' <summary>
    ''' Results stay within 10–20. Codes 10–19 and anything above 29 fall to Case Else and give 14,
    ''' the same as codes 5, 9, 28 and 29.
    ''' </summary>
    Private Function ConvertSimplyLiablility(ByVal SimplyClass As Integer) As Integer
        Select Case SimplyClass
            Case 0
                Return 10
            Case 1
                Return 11
            Case 2
                Return 11
            Case 3
                Return 12
            Case 4
                Return 13
            Case 5
                Return 14
            Case 6
                Return 19
            Case 7
                Return 10
            Case 8
                Return 10
            Case 9
                Return 14
            Case 20
                Return 15
            Case 21
                Return 16
            Case 22
                Return 17
            Case 23
                Return 18
            Case 24
                Return 19
            Case 25
                Return 10
            Case 26
                Return 20
            Case 27
                Return 10
            Case 28
                Return 14
            Case 29
                Return 14
            Case Else
                Return 14
        End Select

    End Function

    ''' <summary>
    ''' Results stay within 21–28. Any unlisted code, such as 9 or 21, gives 21, the same as code 0.
    ''' </summary>
    Private Function ConvertSimplyEquity(ByVal SimplyClass As Integer) As Integer
        Select Case SimplyClass
            Case 0
                Return 21
            Case 1
                Return 22
            Case 2
                Return 22
            Case 3
                Return 22
            Case 4
                Return 23
            Case 5
                Return 24
            Case 6
                Return 25
            Case 7
                Return 27
            Case 8
                Return 28
            Case 20
                Return 26
            Case Else
                Return 21
        End Select

    End Function

    ''' <summary>
    ''' Results stay within 29–33. Codes 2 to 19 and anything above 24 give 31, the same as code 21.
    ''' </summary>
    Private Function ConvertSimplyRevenue(ByVal SimplyClass As Integer) As Integer
        Select Case SimplyClass
            Case 0
                Return 29
            Case 1
                Return 32
            Case 20
                Return 30
            Case 21
                Return 31
            Case 22
                Return 30
            Case 23
                Return 33
            Case 24
                Return 33
            Case Else
                Return 31
        End Select

    End Function

    ''' <summary>
    ''' Results stay within 34–45. Unlisted codes give 44, the same as code 26, and codes 27 and 28
    ''' both give 45.
    ''' </summary>
    Private Function ConvertSimplyExpense(ByVal SimplyClass As Integer) As Integer
        Select Case SimplyClass
            Case 0
                Return 34
            Case 1
                Return 35
            Case 2
                Return 41
            Case 3
                Return 37
            Case 20
                Return 36
            Case 21
                Return 38
            Case 22
                Return 39
            Case 23
                Return 40
            Case 24
                Return 42
            Case 25
                Return 43
            Case 26
                Return 44
            Case 27
                Return 45
            Case 28
                Return 45
            Case Else
                Return 44
        End Select

    End Function
End Class
