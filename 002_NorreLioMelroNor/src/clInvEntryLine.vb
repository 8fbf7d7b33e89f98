''' <summary>
''' One line of an inventory posting as clInvEntry holds it: Add fills the item, location, quantity
''' and the value or price it was given, uCommitJournal fills the stock, accounts and amounts, and
''' the caller reads the amounts back to build the journal. Each amount goes with a flag saying
''' whether it is a credit, because the amounts themselves are always positive.
''' </summary>
Friend Class clInvEntryLine

#Region " Line as added "
    Friend Property PartNumber As String
    Friend Property Location As String
    ''' <summary>Always positive once stored; the collection the line sits in gives the direction.</summary>
    Friend Property Qty As Decimal
    Friend Property LineNo As Integer
    Friend Property Type As mEnums.PL_InvItemType
    Friend Property AutoBuild As Boolean
    Friend Property SpecifyValue As Boolean
    Friend Property SpecifiedValue As Decimal
    Friend Property BuyUnitCost As Decimal
    Friend Property SellingPrice As Decimal

    ''' <summary>
    ''' Service and journal (cost) items have no stock row at a location, so their tracking rows
    ''' carry no location, value or on-hand figures.
    ''' </summary>
    Friend ReadOnly Property IsService As Boolean
        Get
            Return Me.Type <> mEnums.PL_InvItemType.Stock
        End Get
    End Property
#End Region

#Region " Stock and accounts read by uCommitJournal "
    Friend Property OnHandQty As Decimal
    Friend Property OnHandValue As Decimal
    Friend Property LPPPerStockUnit As Decimal
    Friend Property AssetAccount As Integer
    Friend Property RevenueAccount As Integer
    Friend Property ExpenseAccount As Integer
    Friend Property VarianceAccount As Integer
    Friend Property RevenueAccountIsOperating As Boolean
    Friend Property ExpenseAccountIsOperating As Boolean
    Friend Property VarianceAccountIsOperating As Boolean
#End Region

#Region " Amounts worked out by uCommitJournal "
    Friend Property AmountAsset As Decimal
    Friend Property AmountAssetIsCredit As Boolean
    Friend Property AmountExp As Decimal
    Friend Property AmountExpIsCredit As Boolean
    Friend Property AmountVariance As Decimal
    Friend Property AmountVarianceIsCredit As Boolean
    Friend Property AmountRevenue As Decimal
    Friend Property AmountRevenueIsCredit As Boolean
#End Region

End Class
