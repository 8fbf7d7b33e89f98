''' <summary>
''' The account classes (tblAccounts.intAccClass, as mSysFunctions.AccountClass names them) that
''' the dashboard's chart and the income statements take apart from the other expense accounts.
''' </summary>
Public Enum PL_AccountClass As Integer
    CostOfSales = 35
    Interest = 42
    Tax = 43
End Enum
