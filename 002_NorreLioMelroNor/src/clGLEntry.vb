Imports System.Data.SqlClient

''' <summary>
''' Posts one balanced journal to the ledger. Usage order: construct on the caller's open
''' transaction, set the header properties, call AddEntry for each line, then uCommit, then read
''' RETURNTransJournalNumber. Every command runs on cn inside that transaction and this class
''' never commits or rolls back, so the journal stands or falls with the caller's own rows.
''' </summary>
Friend Class clGLEntry

#Region "Types"

    ''' <summary>
    ''' tblJournal.intModule: the part of the program that wrote the journal. The General Ledger
    ''' report shows line comments only for general journals, so the value must stay stable.
    ''' </summary>
    Public Enum JournalModule
        aecjm_GeneralJournal = 1
        aecjm_CustomersAndSales = 2
        aecjm_VendorsAndPurchases = 3
        aecjm_Inventory = 4
    End Enum

    ''' <summary>
    ''' tblJournal.intEntryType: the kind of document, which the Journal Entry report filters on
    ''' and the ledger browser reads back to title a receipt and payment journal.
    ''' </summary>
    Public Enum JournalEntryType
        aecjet_General = 1
        aecjet_SalesInvoices = 2
        aecjet_Receipts = 3
        aecjet_PurchaseInvoices = 4
        aecjet_Payments = 5
        aecjet_DirectPayments = 6
        aecjet_InventoryAdjustments = 7
        aecjet_BankReconEntries = 8
        aecjet_ReceiptPaymentJournal = 9
    End Enum

    ''' <summary>
    ''' tblBankRecTrans.intModule: whose transaction a bank line is, shown in the reconciliation.
    ''' </summary>
    Public Enum BankReconTransModuleTypes
        General = 0
        Customer = 1
        Vendor = 2
    End Enum

    ''' <summary>
    ''' tblBankRecTrans.intTransType: what moved the money, shown in the reconciliation.
    ''' </summary>
    Public Enum BankReconTransTransactionTypes
        Misc = 0
        Receipts = 1
        Payments = 2
        Transfer = 3
    End Enum

    ''' <summary>
    ''' tblBankRecTrans.intPayType: whether the bank line settles documents or stands alone.
    ''' </summary>
    Public Enum JournalEntryPayType
        Unclassifed = 0
        InvoicePayment = 1
    End Enum

    ''' <summary>
    ''' One journal line as the caller gave it: a positive amount and the side it goes to.
    ''' </summary>
    Private Class clGLLine
        Friend intAccount As Integer
        Friend decAmount As Decimal
        Friend blnIsCredit As Boolean
        Friend strComment As String
    End Class

#End Region

#Region "Member Variables"

    Private Trans As SqlTransaction
    Private dteJournalDate As Date
    ''' <summary>
    ''' True nets the lines of one account into one line, as in the consolidated ledger mode.
    ''' </summary>
    Private blnConsolidate As Boolean
    Private colLines As New List(Of clGLLine)
    Private lngJournalNumber As Long = 0
    Private blnCommitted As Boolean = False
    Private objLinked As clLinkedAccounts = Nothing

    Friend CallingModule As JournalModule = JournalModule.aecjm_GeneralJournal
    Friend EntryType As JournalEntryType = JournalEntryType.aecjet_General
    Friend BankReconType As BankReconTransModuleTypes = BankReconTransModuleTypes.General
    Friend BankReconTransType As BankReconTransTransactionTypes = BankReconTransTransactionTypes.Misc
    Friend PayType As JournalEntryPayType = JournalEntryPayType.Unclassifed
    ''' <summary>
    ''' The customer, vendor or document the bank lines belong to; stored on them so the
    ''' reconciliation can say who was paid.
    ''' </summary>
    Friend CustVendGenInvID As String = ""
    Friend Source As String = ""
    Friend Comment As String = ""

#End Region

#Region "Constructor"

    ''' <summary>
    ''' ActiveTrans must belong to cn, because every command here pairs cn with it.
    ''' </summary>
    Friend Sub New(ByRef ActiveTrans As SqlTransaction, ByVal JournalDate As Date, ByVal Consolidate As Boolean)
        Trans = ActiveTrans
        dteJournalDate = JournalDate
        blnConsolidate = Consolidate
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' The linked (control) accounts of the journal's year, read once inside the transaction, so
    ''' callers can post to AR, AP, deposits and the like by role.
    ''' </summary>
    Friend ReadOnly Property LinkedAccounts As clLinkedAccounts
        Get
            If objLinked Is Nothing Then objLinked = New clLinkedAccounts(dteJournalDate, Trans)
            Return objLinked
        End Get
    End Property

    ''' <summary>
    ''' The lngJourID written by uCommit; 0 before it, or when no line carried an amount.
    ''' </summary>
    Friend ReadOnly Property RETURNTransJournalNumber As Long
        Get
            Return lngJournalNumber
        End Get
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Adds one line. Amount is normally positive and IsCredit picks the side; a negative amount
    ''' goes to the other side and a zero amount adds nothing, so callers may pass totals that
    ''' happen to be empty.
    ''' </summary>
    Friend Sub AddEntry(ByVal Account As Integer, ByVal Amount As Decimal, ByVal IsCredit As Boolean, ByVal LineComment As String)
        If blnCommitted Then Throw New InvalidOperationException("Journal has already been committed.")
        If Amount = 0 Then Exit Sub
        If Amount < 0 Then
            Amount = -Amount
            IsCredit = Not IsCredit
        End If
        If blnConsolidate Then
            For Each objLine As clGLLine In colLines
                If objLine.intAccount = Account Then
                    ' Netting: the signed debit amount of the line absorbs the new one.
                    Dim decNet As Decimal = If(objLine.blnIsCredit, -objLine.decAmount, objLine.decAmount) + If(IsCredit, -Amount, Amount)
                    objLine.blnIsCredit = decNet < 0
                    objLine.decAmount = Math.Abs(decNet)
                    Exit Sub
                End If
            Next
        End If
        colLines.Add(New clGLLine With {.intAccount = Account, .decAmount = Amount, .blnIsCredit = IsCredit, .strComment = If(LineComment, "")})
    End Sub

    ''' <summary>
    ''' Writes the journal: the header and lines into tblJournal/tblJournalEnt, or into the LY
    ''' tables when the date falls in the previous year; the running balances of tblAccounts
    ''' (and tblAccountsLY); and a tblBankRecTrans row for each line on a reconciled bank account.
    ''' Throws before writing anything when the date is outside both years, an account is
    ''' missing, or debits and credits differ.
    ''' </summary>
    Friend Sub uCommit()
        If blnCommitted Then Throw New InvalidOperationException("Journal has already been committed.")
        colLines.RemoveAll(Function(objLine) objLine.decAmount = 0)
        ' Nothing to post: the journal number stays 0, which callers read as "no journal".
        If colLines.Count = 0 Then
            blnCommitted = True
            Exit Sub
        End If

        Dim blnCurrentYear As Boolean
        If dteJournalDate >= mSysVariables.dteCurrentYearBegan And dteJournalDate <= mSysVariables.dteCurrentYearEnds Then
            blnCurrentYear = True
        ElseIf dteJournalDate >= mSysVariables.dteLYStarted And dteJournalDate <= mSysVariables.dteLYEnded Then
            blnCurrentYear = False
        Else
            Throw New DateOutOfRangeException("Transaction date is out of range (Current Year / Previous Year).")
        End If

        Dim decDebits As Decimal = 0
        Dim decCredits As Decimal = 0
        For Each objLine As clGLLine In colLines
            If objLine.blnIsCredit Then decCredits += objLine.decAmount Else decDebits += objLine.decAmount
        Next
        ' Sub-cent differences come from tax rounding on the caller's side and are not an imbalance.
        If Math.Round(decDebits - decCredits, 2) <> 0 Then
            Throw New InvalidUserOperationException("Journal entry does not balance. Debits: " & Format(decDebits, "#,##0.00") & " Credits: " & Format(decCredits, "#,##0.00"))
        End If

        Dim strAccounts As String = If(blnCurrentYear, "tblAccounts", "tblAccountsLY")
        Dim strJournal As String = If(blnCurrentYear, "tblJournal", "tblJournalLY")

        ' The evaluation allows PL_DemoTransCount journals per month; this keeps that limit.
        If PL_InDemoMode Then
            Dim dteMonth As New Date(dteJournalDate.Year, dteJournalDate.Month, 1)
            Dim cmdDemo As New SqlCommand("SELECT COUNT(lngJourID) FROM " & strJournal & " WHERE dteJournalDate >= @SQStart AND dteJournalDate < @SQEnd", cn, Trans)
            cmdDemo.Parameters.AddWithValue("@SQStart", dteMonth)
            cmdDemo.Parameters.AddWithValue("@SQEnd", dteMonth.AddMonths(1))
            If CInt(cmdDemo.ExecuteScalar) >= mSysVariables.PL_DemoTransCount Then
                Throw New InvalidUserOperationException("The evaluation version allows " & mSysVariables.PL_DemoTransCount & " transactions per period.")
            End If
        End If

        ' Account check and bank flags first, so a bad line stops the journal before any insert.
        Dim colRecon As New List(Of Integer)
        For Each objLine As clGLLine In colLines
            Dim cmdAcct As New SqlCommand("SELECT bitRecon FROM " & strAccounts & " WHERE intGLNumber = @SQAcct", cn, Trans)
            cmdAcct.Parameters.AddWithValue("@SQAcct", objLine.intAccount)
            Dim objRecon As Object = cmdAcct.ExecuteScalar
            If objRecon Is Nothing Then Throw New AccountNotFoundException("Account: " & objLine.intAccount)
            If Not IsDBNull(objRecon) AndAlso CBool(objRecon) AndAlso Not colRecon.Contains(objLine.intAccount) Then colRecon.Add(objLine.intAccount)
        Next

        ' Journal numbers run across both years, so a journal keeps its number when the year closes.
        Dim cmdNext As New SqlCommand("SELECT ISNULL(MAX(lngJourID),0) FROM tblJournal", cn, Trans)
        lngJournalNumber = CLng(cmdNext.ExecuteScalar)
        cmdNext.CommandText = "SELECT ISNULL(MAX(lngJourID),0) FROM tblJournalLY"
        lngJournalNumber = Math.Max(lngJournalNumber, CLng(cmdNext.ExecuteScalar)) + 1

        Dim cmdHead As New SqlCommand("INSERT INTO " & strJournal & " (lngJourID, dteSystemDate, dteJournalDate, strUserName, intModule, intEntryType, strSource, strComment) VALUES (@SQJourID, @SQSystemDate, @SQJournalDate, @SQUserName, @SQModule, @SQEntryType, @SQSource, @SQComment)", cn, Trans)
        cmdHead.Parameters.AddWithValue("@SQJourID", lngJournalNumber)
        cmdHead.Parameters.AddWithValue("@SQSystemDate", Date.Today)
        cmdHead.Parameters.AddWithValue("@SQJournalDate", dteJournalDate)
        cmdHead.Parameters.AddWithValue("@SQUserName", PL_oCurrentUser.UserName)
        cmdHead.Parameters.AddWithValue("@SQModule", CInt(CallingModule))
        cmdHead.Parameters.AddWithValue("@SQEntryType", CInt(EntryType))
        cmdHead.Parameters.AddWithValue("@SQSource", If(Source, ""))
        cmdHead.Parameters.AddWithValue("@SQComment", If(Comment, ""))
        cmdHead.ExecuteNonQuery()

        Dim lngNextBankID As Long = 0
        If colRecon.Count > 0 Then
            lngNextBankID = CLng(New SqlCommand("SELECT ISNULL(MAX(lngBRTransID),0) FROM tblBankRecTrans", cn, Trans).ExecuteScalar)
        End If

        Dim decNetIncome As Decimal = 0
        Dim intLine As Integer = 0
        For Each objLine As clGLLine In colLines
            intLine += 1
            ' decAmount is signed by the account's nature: a debit raises an asset or expense and
            ' lowers the rest, so opening balance + SUM(decAmount) is the balance the reports show.
            Dim decSigned As Decimal = If(objLine.blnIsCredit, -objLine.decAmount, objLine.decAmount)
            If mSysFunctions.IsCreditAccountType(objLine.intAccount) Then decSigned = -decSigned

            Dim cmdLine As New SqlCommand("INSERT INTO " & strJournal.Replace("tblJournal", "tblJournalEnt") & " (lngJourID, intLineNum, intGLNumber, decAmount, decDebits, decCredits, strComment) VALUES (@SQJourID, @SQLine, @SQAcct, @SQAmount, @SQDebits, @SQCredits, @SQComment)", cn, Trans)
            cmdLine.Parameters.AddWithValue("@SQJourID", lngJournalNumber)
            cmdLine.Parameters.AddWithValue("@SQLine", intLine)
            cmdLine.Parameters.AddWithValue("@SQAcct", objLine.intAccount)
            cmdLine.Parameters.AddWithValue("@SQAmount", decSigned)
            cmdLine.Parameters.AddWithValue("@SQDebits", If(objLine.blnIsCredit, 0D, objLine.decAmount))
            cmdLine.Parameters.AddWithValue("@SQCredits", If(objLine.blnIsCredit, objLine.decAmount, 0D))
            cmdLine.Parameters.AddWithValue("@SQComment", objLine.strComment)
            cmdLine.ExecuteNonQuery()

            Dim cmdBal As New SqlCommand("UPDATE " & strAccounts & " SET decBalance = decBalance + @SQAmount, bitUsed = 1 WHERE intGLNumber = @SQAcct", cn, Trans)
            cmdBal.Parameters.AddWithValue("@SQAmount", decSigned)
            cmdBal.Parameters.AddWithValue("@SQAcct", objLine.intAccount)
            cmdBal.ExecuteNonQuery()

            If Not blnCurrentYear Then
                ' A previous-year line moves last year's end balance in this year's table too; a
                ' balance-sheet line also moves this year's opening, and an income or expense line
                ' moves it through retained earnings below.
                Dim blnIncome As Boolean = mSysFunctions.IsRevenueAccount(objLine.intAccount) Or mSysFunctions.IsExpenseAccount(objLine.intAccount)
                Dim cmdCY As New SqlCommand("UPDATE tblAccounts SET decLYEndBalance = decLYEndBalance + @SQAmount, decOpenBalance = decOpenBalance + @SQOpen, decBalance = decBalance + @SQOpen, bitUsedLY = 1 WHERE intGLNumber = @SQAcct", cn, Trans)
                cmdCY.Parameters.AddWithValue("@SQAmount", decSigned)
                cmdCY.Parameters.AddWithValue("@SQOpen", If(blnIncome, 0D, decSigned))
                cmdCY.Parameters.AddWithValue("@SQAcct", objLine.intAccount)
                cmdCY.ExecuteNonQuery()
            End If
            ' Only income and expenditure reach current earnings, as General.DoOpenBalance posts them.
            If mSysFunctions.IsRevenueAccount(objLine.intAccount) Then decNetIncome += decSigned
            If mSysFunctions.IsExpenseAccount(objLine.intAccount) Then decNetIncome -= decSigned

            If colRecon.Contains(objLine.intAccount) Then
                ' Deposits are positive, withdrawals negative, as the bank statement shows them.
                lngNextBankID += 1
                Dim cmdBank As New SqlCommand("INSERT INTO tblBankRecTrans (lngBRTransID, intGLNumber, lngJourID, intLineNum, dteJournalDate, intModule, intTransType, intPayType, strCustVendGenInvID, strSource, strComment, decAmount, lngBRSumIDPostedTo) VALUES (@SQID, @SQAcct, @SQJourID, @SQLine, @SQDate, @SQModule, @SQType, @SQPayType, @SQWho, @SQSource, @SQComment, @SQAmount, 0)", cn, Trans)
                cmdBank.Parameters.AddWithValue("@SQID", lngNextBankID)
                cmdBank.Parameters.AddWithValue("@SQAcct", objLine.intAccount)
                cmdBank.Parameters.AddWithValue("@SQJourID", lngJournalNumber)
                cmdBank.Parameters.AddWithValue("@SQLine", intLine)
                cmdBank.Parameters.AddWithValue("@SQDate", dteJournalDate)
                cmdBank.Parameters.AddWithValue("@SQModule", CInt(BankReconType))
                cmdBank.Parameters.AddWithValue("@SQType", CInt(BankReconTransType))
                cmdBank.Parameters.AddWithValue("@SQPayType", CInt(PayType))
                cmdBank.Parameters.AddWithValue("@SQWho", If(CustVendGenInvID, ""))
                cmdBank.Parameters.AddWithValue("@SQSource", If(Source, ""))
                cmdBank.Parameters.AddWithValue("@SQComment", If(objLine.strComment.Length > 0, objLine.strComment, If(Comment, "")))
                cmdBank.Parameters.AddWithValue("@SQAmount", If(objLine.blnIsCredit, -objLine.decAmount, objLine.decAmount))
                cmdBank.ExecuteNonQuery()
            End If
        Next

        ' The year's result is the current earnings balance, which the year end moves into
        ' retained earnings; last year's also stands in this year's table as its end balance.
        If decNetIncome <> 0 Then
            Dim cmdCE As New SqlCommand("UPDATE " & strAccounts & " SET decBalance = decBalance + @SQAmount WHERE bitLinkCEarnings = 1", cn, Trans)
            cmdCE.Parameters.AddWithValue("@SQAmount", decNetIncome)
            cmdCE.ExecuteNonQuery()
            If Not blnCurrentYear Then
                cmdCE.CommandText = "UPDATE tblAccounts SET decLYEndBalance = decLYEndBalance + @SQAmount WHERE bitLinkCEarnings = 1"
                cmdCE.ExecuteNonQuery()
            End If
        End If

        ' Last year's profit changes this year's opening retained earnings.
        If decNetIncome <> 0 And Not blnCurrentYear Then
            Dim cmdRE As New SqlCommand("UPDATE tblAccounts SET decOpenBalance = decOpenBalance + @SQAmount, decBalance = decBalance + @SQAmount WHERE bitLinkREarnings = 1", cn, Trans)
            cmdRE.Parameters.AddWithValue("@SQAmount", decNetIncome)
            If cmdRE.ExecuteNonQuery() = 0 Then Throw New LinkedAccountsNotSetupException("Retained Earnings Account not found.")
        End If

        blnCommitted = True
    End Sub

#End Region

End Class
