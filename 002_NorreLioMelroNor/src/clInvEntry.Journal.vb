''' <summary>
''' The journal side of an inventory posting: after uCommitJournal every line knows its accounts and
''' amounts, and the screens that post (assembly, adjustments, stock count) hand them on to one
''' clGLEntry in the same transaction.
''' </summary>
Partial Friend Class clInvEntry

    ''' <summary>
    ''' Adds every line's asset, expense, variance and revenue amounts to GLEntry, each on the line's
    ''' own account, and returns what they leave unbalanced (debits less credits). The caller posts
    ''' that to its own counter account, so the journal always balances.
    ''' </summary>
    Friend Function AddToJournal(ByVal GLEntry As clGLEntry, ByVal Comment As String) As Decimal
        Dim decNet As Decimal = 0
        For intLine As Integer = 0 To Me.EntriesCount - 1
            With Me.Entries(intLine)
                decNet += AddAmount(GLEntry, .AssetAccount, .AmountAsset, .AmountAssetIsCredit, Comment)
                decNet += AddAmount(GLEntry, .ExpenseAccount, .AmountExp, .AmountExpIsCredit, Comment)
                decNet += AddAmount(GLEntry, .VarianceAccount, .AmountVariance, .AmountVarianceIsCredit, Comment)
                decNet += AddAmount(GLEntry, .RevenueAccount, .AmountRevenue, .AmountRevenueIsCredit, Comment)
            End With
        Next
        Return decNet
    End Function

    ''' <summary>Skips zero amounts; returns the amount signed as a debit (credits negative).</summary>
    Private Shared Function AddAmount(ByVal GLEntry As clGLEntry, ByVal Account As Integer, ByVal Amount As Decimal, ByVal IsCredit As Boolean, ByVal Comment As String) As Decimal
        If Amount = 0 Then Return 0
        GLEntry.AddEntry(Account, Amount, IsCredit, Comment)
        Return If(IsCredit, -Amount, Amount)
    End Function

    ''' <summary>
    ''' Posts what AddToJournal left unbalanced to the counter account (the adjustment write-off or
    ''' assembly costs account) as a credit, which AddEntry turns to a debit when the net is negative.
    ''' </summary>
    Friend Shared Sub AddBalancingEntry(ByVal GLEntry As clGLEntry, ByVal Account As Integer, ByVal NetDebit As Decimal, ByVal Comment As String)
        If NetDebit = 0 Then Exit Sub
        If Account = 0 Then Throw New InvalidUserOperationException("Please select the account for the balancing entry to continue.")
        GLEntry.AddEntry(Account, NetDebit, True, Comment)
    End Sub

End Class
