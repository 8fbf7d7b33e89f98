' Works out an account's balance on a date from its stored opening balances plus summed journal
' entries, and holds journal-line allocations split across centers. FindBalance runs its queries
' on the shared connection in mSystemVariables and leaves that connection as it found it.
' clCenters holds one clCenterLines per journal line, and each of those holds clCenterLine rows.
' CalcAmountsInEachObject turns each row's Percent into an Amount. CheckGoodToGoUNSAFE then tests
' those Amounts, so it only sees percent-derived values if the calculation ran first.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Friend Class clAcctBal
    ''' <summary>
    ''' The account's row in tblAccounts supplies two opening balances, one for the current year and
    ''' one for last year. The date chooses which one to use and which journal tables to sum on top
    ''' of it. Any failure, including an unknown account, is shown in the error dialog and the
    ''' function returns 0.
    ''' </summary>
    Friend Function FindBalance(ByVal Account As Integer, ByVal AsAtDate As Date) As Decimal
        ' Records whether the shared connection was already open on entry, so the Finally block
        ' closes it only if this call opened it.
        Dim blnAlreadyOpen As Boolean = False
        Try
            'Open data connection
            If NorreLio.MelroNor.mSystemVariables.cn.State <> ConnectionState.Open Then NorreLio.MelroNor.mSystemVariables.cn.Open() Else blnAlreadyOpen = True
            Dim decTotalOpenBal As Decimal = 0
            Dim decTotalLYOpenBal As Decimal = 0
            Dim cmd = New SqlCommand("SELECT decOpenBalance, decLYOpenBalance FROM tblAccounts WHERE intGLNumber = @SQGLNumber", NorreLio.MelroNor.mSystemVariables.cn)
            'Add Parameters
            cmd.Parameters.AddWithValue("@SQGLNumber", Account)
            'Execute query
            Using rdr As SqlDataReader = cmd.ExecuteReader
                ' This exception is caught by the Catch below, so a missing account surfaces as
                ' the error dialog and a return of 0, not as a thrown error.
                If Not rdr.HasRows Then
                    Throw New NorreLio.Obberen.Common.Settings.AccountNotFoundException("Account: " & Account)
                End If
                'If Year Has Ended, opening balance brought forward
                rdr.Read()
                decTotalOpenBal = rdr.Item(0)
                decTotalLYOpenBal = rdr.Item(1)
                rdr.Close()
            End Using

            'Is Less than account LY
            If AsAtDate < mSysVariables.dteLYStarted Then
                ' Dates before last year started get last year's opening balance as it stands,
                ' with no journal entries added.
                Return decTotalLYOpenBal
            End If

            ' Dates after the current year end are treated as the year end, so every current-year
            ' journal up to that point is counted.
            If AsAtDate > mSysVariables.dteCurrentYearEnds Then
                AsAtDate = mSysVariables.dteCurrentYearEnds
            End If

            Dim decSoFarTransactions As Decimal = 0
            Dim cmd2 As New SqlCommand
            cmd2.Connection = NorreLio.MelroNor.mSystemVariables.cn
            'LY Ended
            If AsAtDate = mSysVariables.dteLYEnded Then
                ' Exactly on last year's end date, the current opening balance (the
                ' brought-forward figure) is returned without summing any journals.
                Return decTotalOpenBal
            ElseIf AsAtDate >= mSysVariables.dteLYStarted And AsAtDate <= mSysVariables.dteLYEnded Then
                ' The sum is cumulative up to and including the date. ISNULL turns "no entries"
                ' into 0, so the aggregate still yields one row.
                cmd2.CommandText = "SELECT ISNULL(SUM(tblJournalEntLY.decAmount),0) FROM tblJournalEntLY INNER JOIN tblJournalLY ON tblJournalEntLY.lngJourID = tblJournalLY.lngJourID WHERE (tblJournalLY.dteJournalDate <= @SQAsAtDate) AND (tblJournalEntLY.intGLNumber = @SQGLNumber)"
            ElseIf AsAtDate >= mSysVariables.dteCurrentYearBegan And AsAtDate <= mSysVariables.dteCurrentYearEnds Then
                cmd2.CommandText = "SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID WHERE (tblJournal.dteJournalDate <= @SQAsAtDate) AND (tblJournalEnt.intGLNumber = @SQGLNumber)"
            End If
            cmd2.Parameters.AddWithValue("@SQAsAtDate", AsAtDate)
            cmd2.Parameters.AddWithValue("@SQGLNumber", Account)
            Using rdr2 As SqlDataReader = cmd2.ExecuteReader
                If Not rdr2.HasRows Then
                    Throw New NorreLio.Obberen.Common.Settings.AccountNotFoundException("Account: " & Account)
                End If
                rdr2.Read()
                decSoFarTransactions = rdr2.Item(0)
                rdr2.Close()
            End Using

            ' For example, with decOpenBalance 1000 and current-year journals up to the date
            ' summing to -250, the result is 750.
            If AsAtDate >= mSysVariables.dteLYStarted And AsAtDate <= mSysVariables.dteLYEnded Then
                Return decTotalLYOpenBal + decSoFarTransactions
            ElseIf AsAtDate >= mSysVariables.dteCurrentYearBegan And AsAtDate <= mSysVariables.dteCurrentYearEnds Then
                Return decTotalOpenBal + decSoFarTransactions
            End If


        Catch ex As Exception
            NorreLio.MelroNor.mSystemVariables.ErrorDialog.Show(ex, NorreLio.MelroNor.mSystemVariables.MainForm)
            Return 0
        Finally
            Try
                ' Errors while closing are swallowed, so they cannot replace the value already
                ' being returned.
                If Not blnAlreadyOpen AndAlso NorreLio.MelroNor.mSystemVariables.cn.State <> ConnectionState.Closed Then NorreLio.MelroNor.mSystemVariables.cn.Close()
            Catch ex1 As Exception
            End Try
        End Try
    End Function
End Class


Friend Class clCenters
    Inherits CollectionBase
    'Item of all the object
    Friend Sub Add(ByVal CenterObject As clCenterLines)
        InnerList.Add(CenterObject)
    End Sub
    Default Public ReadOnly Property Line(ByVal Index As Integer) As clCenterLines
        Get
            Return CType(InnerList.Item(Index), clCenterLines)
        End Get
    End Property
    ''' <summary>
    ''' Does a linear search and returns the first line whose JournalLineNo matches, or Nothing. If
    ''' the same number is added twice, the later entry is never found.
    ''' </summary>
    Public ReadOnly Property LineByJournal(ByVal JournalLine As Long) As clCenterLines
        Get
            Dim clLinesFound As clCenterLines = Nothing

            For i As Integer = 0 To InnerList.Count - 1
                Dim MyCurrentObject As clCenterLines
                MyCurrentObject = CType(InnerList.Item(i), clCenterLines)
                If MyCurrentObject.JournalLineNo = JournalLine Then
                    clLinesFound = MyCurrentObject
                    Exit For
                End If
            Next
            Return clLinesFound
        End Get
    End Property
    ''' <summary>
    ''' Lines are checked in order, and within each line: allocation count, expense total, revenue
    ''' total, then zero amounts. The first failure throws and stops the check.
    ''' </summary>
    Friend Sub CheckGoodToGoUNSAFE()
        If InnerList.Count = 0 Then
            Throw New InvalidOperationException("No Journal Lines were found to process.")
        End If
        For i As Integer = 0 To InnerList.Count - 1
            Dim MyCurrentObject As clCenterLines
            MyCurrentObject = CType(InnerList.Item(i), clCenterLines)
            If MyCurrentObject.Count = 0 Then Throw New NorreLio.Obberen.Common.Settings.InvalidUserOperationException("Journal Line number " & MyCurrentObject.JournalLineNo & " has no allocations associated with it.")
            If Not MyCurrentObject.ExpenseBalances Then Throw New NorreLio.Obberen.Common.Settings.InvalidUserOperationException("Journal Line number " & MyCurrentObject.JournalLineNo & " amounts do not match total Expense.")
            If Not MyCurrentObject.RevenueBalances Then Throw New NorreLio.Obberen.Common.Settings.InvalidUserOperationException("Journal Line number " & MyCurrentObject.JournalLineNo & " amounts do not match total Revenue.")
            If MyCurrentObject.HasZeroBalances Then Throw New NorreLio.Obberen.Common.Settings.InvalidUserOperationException("Journal Line number " & MyCurrentObject.JournalLineNo & " has amounts that are zero.")
        Next
    End Sub
    ''' <summary>
    ''' Runs the percent-to-amount split separately for each journal line. Each line's rounding
    ''' remainder stays within that line.
    ''' </summary>
    Friend Sub CalcAmountsInEachObject()
        For i As Integer = 0 To InnerList.Count - 1
            Dim MyCurrentObject As clCenterLines
            MyCurrentObject = CType(InnerList.Item(i), clCenterLines)
            MyCurrentObject.CalcAmountsInEachObject()
        Next i
    End Sub
End Class
Friend Class clCenterLines
    Inherits CollectionBase
    ''' <summary>
    ''' The key LineByJournal searches on, and the number quoted in the validation messages.
    ''' </summary>
    Friend JournalLineNo As Integer
    Friend AcctNumber As Integer
    Friend AcctDescription As String
    Friend AccountType As NorreLio.Obberen.Common.Settings.mEnums.PL_AccountType
    'DR or CR Amount depending on
    'account type
    Friend Revenue As Decimal
    'DR available for this account
    Friend Expense As Decimal

    'Item of all the object
    Friend Sub Add(ByVal CenterObject As clCenterLine)
        InnerList.Add(CenterObject)
    End Sub
    Default Public ReadOnly Property AllocationLine(ByVal Index As Integer) As clCenterLine
        Get
            Return CType(InnerList.Item(Index), clCenterLine)
        End Get
    End Property

    Friend Function HasZeroBalances() As Boolean
        For i As Integer = 0 To Me.InnerList.Count - 1
            Dim AllocLine As clCenterLine
            AllocLine = CType(InnerList.Item(i), clCenterLine)
            If AllocLine.Amount = 0 Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Type B accounts pass without summing. For other types the sum of Amounts must equal Revenue
    ''' exactly, with no rounding tolerance.
    ''' </summary>
    Friend Function RevenueBalances() As Boolean
        Dim subTotal As Decimal
        'No need to check for Balance sheet as we have revenue on
        'Balance sheet accounts
        If Me.AccountType = mEnums.PL_AccountType.B Then Return True
        For i As Integer = 0 To Me.InnerList.Count - 1
            Dim AllocLine As clCenterLine
            AllocLine = CType(InnerList.Item(i), clCenterLine)
            subTotal = subTotal + AllocLine.Amount
        Next
        If subTotal = Me.Revenue Then
            Return True
        Else
            Return False
        End If
    End Function
    Friend Function ExpenseBalances() As Boolean
        Dim subTotal As Decimal
        If Me.AccountType = mEnums.PL_AccountType.I Then Return True
        For i As Integer = 0 To Me.InnerList.Count - 1
            Dim AllocLine As clCenterLine
            AllocLine = CType(InnerList.Item(i), clCenterLine)
            subTotal = subTotal + AllocLine.Amount
        Next
        If subTotal = Me.Expense Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' The Percents must add to exactly 100. For example, 33.33 three times gives 99.99 and fails.
    ''' </summary>
    Friend Function PercentBalances() As Boolean
        Dim subTotal As Decimal

        For i As Integer = 0 To Me.InnerList.Count - 1
            Dim AllocLine As clCenterLine
            AllocLine = CType(InnerList.Item(i), clCenterLine)
            subTotal = subTotal + AllocLine.Percent
        Next
        If subTotal = 100 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Every line except the last gets its Percent share rounded to cents, and the last line takes
    ''' the remainder, so the Amounts always add to the total. Example: Expense 10.00 with 33.33,
    ''' 33.33, 33.34 gives 3.33, 3.33 and then 10.00 − 6.66 = 3.34. A single line receives the whole
    ''' total.
    ''' </summary>
    Friend Sub CalcAmountsInEachObject()
        Dim runningTotal As Decimal = 0
        'Centers
        For i As Integer = 0 To Me.InnerList.Count - 1
            Dim AllocLine As clCenterLine
            AllocLine = CType(InnerList.Item(i), clCenterLine)
            'Dont do last line, it will be calculated acc. by subvracting percent
            If i <> Me.InnerList.Count - 1 Then
                Dim thisAmount As Decimal = 0
                If Me.AccountType = mEnums.PL_AccountType.I Then
                    thisAmount = (AllocLine.Percent / 100) * Me.Revenue
                Else
                    thisAmount = (AllocLine.Percent / 100) * Me.Expense
                End If
                ' Math.Round on a Decimal with two digits rounds halves to even, so 2.345 becomes
                ' 2.34 and 2.355 becomes 2.36.
                thisAmount = Math.Round(thisAmount, 2)
                'Set Amount
                runningTotal = runningTotal + thisAmount
                AllocLine.Amount = thisAmount
            Else
                'Set Last Account then Get Rounding Error
                Dim thisAmount As Decimal = 0
                If Me.AccountType = mEnums.PL_AccountType.I Then
                    ' The last line's own Percent is not used; its Amount is whatever the earlier
                    ' rounded shares left over.
                    thisAmount = (Me.Revenue - runningTotal)
                Else
                    thisAmount = (Me.Expense - runningTotal)
                End If
                AllocLine.Amount = thisAmount
            End If
        Next i
    End Sub
End Class
Friend Class clCenterLine
    Friend CenterDesc As String 'Type of center eg: "HR" , "Building"
    Friend Amount As Decimal 'Amount allocated to category
    Friend Percent As Decimal ' % amount allocated based on center
    Friend CenterID As Object
End Class
