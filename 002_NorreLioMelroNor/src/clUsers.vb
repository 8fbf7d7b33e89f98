' Loads every row of tblUsers into an in-memory list of cUser objects and keeps that list and the
' table in step as users are added, edited, deleted, locked out or log on. The constructor fills
' the list, and the other methods change the table first, touching the list only after the
' database call succeeds. Every database method opens cn if it is not already open and closes it
' in a Finally block, so no call leaves it open. A cUser whose m_IsInDatabase flag is not True is
' ignored by every update, delete and lockout method. Reads and the INSERT both depend on the
' physical column order of tblUsers.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common

'=============================
'   Hosts many users
'=============================
Friend Class clUsers
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Reads all of tblUsers at construction, so the list is a snapshot taken at that moment; rows
    ''' added to the table later by other code are not seen until a new clUsers is built.
    ''' </summary>
    Public Sub New()

        ' SELECT * is read by column position below, not by column name, so inserting or
        ' reordering a table column shifts every later field onto the wrong property.
        Dim SQLQuery As New SqlClient.SqlCommand("SELECT * FROM tblUsers", cn)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The Using block disposes the reader even when a cast below throws; the Finally
            ' further down then closes cn.
            Using SQDataReader As SqlClient.SqlDataReader = SQLQuery.ExecuteReader
                Do While SQDataReader.Read = True
                    Dim NewUser As New cUser
                    ' CType of a DBNull value to String, Boolean or DateTime throws an
                    ' InvalidCastException, so a NULL in any column read here aborts the whole
                    ' constructor and no list is produced.
                    NewUser.UserName = CType(SQDataReader.Item(0), String)
                    NewUser.Name = CType(SQDataReader.Item(1), String)
                    NewUser.CellNumber = CType(SQDataReader.Item(2), String)
                    NewUser.Email = CType(SQDataReader.Item(3), String)
                    ' The stored value is handed over already hashed; ReadHashedPassword is what
                    ' Add and the Save methods later write back to strPassword.
                    NewUser.SetPasswordHashed() = CType(SQDataReader.Item(4), String)
                    NewUser.IsAdmin = CType(SQDataReader.Item(5), Boolean)
                    NewUser.IsLockedOut = CType(SQDataReader.Item(6), Boolean)
                    NewUser.IsMustChange = CType(SQDataReader.Item(7), Boolean)
                    NewUser.CompanySetup = CType(SQDataReader.Item(8), Boolean)
                    NewUser.CoFileHandling = CType(SQDataReader.Item(9), Boolean)
                    NewUser.GLAccounts = CType(SQDataReader.Item(10), Boolean)
                    NewUser.APVendors = CType(SQDataReader.Item(11), Boolean)
                    NewUser.APPayments = CType(SQDataReader.Item(12), Boolean)
                    NewUser.ARCustomers = CType(SQDataReader.Item(13), Boolean)
                    NewUser.ARReceipts = CType(SQDataReader.Item(14), Boolean)
                    NewUser.InvItems = CType(SQDataReader.Item(15), Boolean)
                    NewUser.InvAdjustments = CType(SQDataReader.Item(16), Boolean)
                    NewUser.InvCount = CType(SQDataReader.Item(17), Boolean)
                    NewUser.Centers = CType(SQDataReader.Item(18), Boolean)
                    NewUser.LastLogon = CType(SQDataReader.Item(19), DateTime)
                    NewUser.CompanyAdmin = CType(SQDataReader.Item(20), Boolean)
                    NewUser.MainSummary = CType(SQDataReader.Item(21), Boolean)
                    NewUser.GLAcctSets = CType(SQDataReader.Item(22), Boolean)
                    NewUser.GLJourEnt = CType(SQDataReader.Item(23), Boolean)
                    NewUser.GLBankTrans = CType(SQDataReader.Item(24), Boolean)
                    NewUser.GLRecon = CType(SQDataReader.Item(25), Boolean)
                    NewUser.GLReports = CType(SQDataReader.Item(26), Boolean)
                    NewUser.APPurchaseInvoices = CType(SQDataReader.Item(27), Boolean)
                    NewUser.APPayTaxes = CType(SQDataReader.Item(28), Boolean)
                    NewUser.APReports = CType(SQDataReader.Item(29), Boolean)
                    NewUser.ARCreditControl = CType(SQDataReader.Item(30), Boolean)
                    NewUser.ARSalesInvoices = CType(SQDataReader.Item(31), Boolean)
                    NewUser.ARBatches = CType(SQDataReader.Item(32), Boolean)
                    NewUser.ARReports = CType(SQDataReader.Item(33), Boolean)
                    NewUser.InvPricelists = CType(SQDataReader.Item(34), Boolean)
                    NewUser.InvLocations = CType(SQDataReader.Item(35), Boolean)
                    NewUser.InvCategories = CType(SQDataReader.Item(36), Boolean)
                    NewUser.InvAssembly = CType(SQDataReader.Item(37), Boolean)
                    NewUser.InvTransfer = CType(SQDataReader.Item(38), Boolean)
                    NewUser.InvReports = CType(SQDataReader.Item(39), Boolean)
                    NewUser.GLDepositSlips = CType(SQDataReader.Item(40), Boolean)
                    NewUser.InvCountPDT = CType(SQDataReader.Item(41), Boolean)
                    NewUser.ARSalesPersons = CType(SQDataReader.Item(42), Boolean)
                    NewUser.APBatches = CType(SQDataReader.Item(43), Boolean)
                    NewUser.APBrowser = CType(SQDataReader.Item(44), Boolean)
                    NewUser.ARBrowser = CType(SQDataReader.Item(45), Boolean)
                    NewUser.Templates = CType(SQDataReader.Item(46), Boolean)
                    NewUser.AREmail = CType(SQDataReader.Item(47), Boolean)
                    ' Ordinal 48 is skipped: in the INSERT in Add that position is filled by
                    ' NEWID(), and no cUser property holds it. Ordinals 62 to 65, which Add fills
                    ' with 0 and the three DBNull parameters, are also never read.
                    NewUser.DefaultInvLocation = CType(SQDataReader.Item(49), String)
                    NewUser.ARCycle = CType(SQDataReader.Item(50), Boolean)
                    NewUser.ARInterest = CType(SQDataReader.Item(51), Boolean)
                    NewUser.ARCollectionLetters = CType(SQDataReader.Item(52), Boolean)
                    NewUser.Top20Items = CType(SQDataReader.Item(53), Boolean)
                    NewUser.TransactionTabs = CType(SQDataReader.Item(54), Boolean)
                    NewUser.GLRecPayJournal = CType(SQDataReader.Item(55), Boolean)
                    NewUser.Cashbook = CType(SQDataReader.Item(56), Boolean)
                    NewUser.APPurchaseOrders = CType(SQDataReader.Item(57), Boolean)
                    NewUser.APPurchaseRequisitions = CType(SQDataReader.Item(58), Boolean)
                    NewUser.ARSalesOrders = CType(SQDataReader.Item(59), Boolean)
                    NewUser.ARSalesQuotes = CType(SQDataReader.Item(60), Boolean)
                    NewUser.BITab = CType(SQDataReader.Item(61), Boolean)
                    ' Marking the user as already in the database is what lets Save, SaveShort,
                    ' Delete and the Update methods act on it.
                    NewUser.m_IsInDatabase = True
                    Me.InnerList.Add(NewUser)
                Loop
                ' Closing the reader before the Finally closes cn; the Using block would dispose
                ' it anyway.
                SQDataReader.Close()
            End Using
        Catch ex As System.Exception
            Throw ex
        Finally
            Try
                ' The inner Try swallows any error from Close, so a failure there cannot hide the
                ' exception rethrown from the Catch above.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Positional access by list index, in the order the rows came back from the SELECT followed by
    ''' users added later; an index outside 0 to Count - 1 makes the underlying list throw.
    ''' </summary>
    Default ReadOnly Property User(ByVal Index As Integer) As cUser
        Get
            Return CType(Me.InnerList.Item(Index), cUser)
        End Get
    End Property

    ''' <summary>
    ''' Linear, case-insensitive search by user name that returns the first match, or Nothing when
    ''' no user matches. For example, "ADMIN" finds a user stored as "admin", because
    ''' CompareMethod.Text ignores case.
    ''' </summary>
    Default ReadOnly Property User(ByVal UserName As String) As cUser
        Get
            For UserIndex As Integer = 0 To Me.InnerList.Count - 1
                Dim CurrentUser As cUser = CType(Me.InnerList.Item(UserIndex), cUser)
                If StrComp(CurrentUser.UserName, UserName, CompareMethod.Text) = 0 Then
                    Return CurrentUser
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Inserts the user into tblUsers and, only if the INSERT succeeds, flags it as stored and
    ''' appends it to the list. On any database error the exception is rethrown, and the list and
    ''' the flag are left unchanged.
    ''' </summary>
    Friend Function Add(ByVal NewUser As cUser) As cUser

        ' The INSERT has no column list, so its VALUES must match the table's column order
        ' exactly: 48 is a NEWID() value, 62 is the literal 0, and the last three take the token
        ' and password-change parameters. A table with a different column count makes the
        ' statement fail.
        Dim SQLQuery As New SqlClient.SqlCommand("INSERT INTO tblUsers VALUES (@SQstrUserName,@SQstrName,@SQstrCellNumber,@SQstrEmail,@SQstrPassword,@SQblnIsAdmin,@SQblnIsLockedOut,@SQblnMustChange,@SQblnCompany,@SQblnCoFileHandle,@SQblnGL,@SQblnPayables,@SQblnPayPayments,@SQblnReceivables,@SQblnRecReceipts,@SQblnInventory,@SQblnInvAdjust,@SQblnInvCount,@SQblnProjects,@SQdteLastLogin,@SQblnCoAdmin,@SQblnMainSum,@SQblnAcctSets,@SQblnJournal,@SQblnBankTrans,@SQblnBankRecon,@SQblnGLReports,@SQblnAPPurch,@SQblnAPTax,@SQblnAPReports,@SQblnARCredit,@SQblnARSales,@SQblnARBatch,@SQblnARReports,@SQblnInvPricelists,@SQblnInvLoc,@SQblnInvCats,@SQblnInvAssbly,@SQblnInvTrans,@SQblnInvReports,@SQblnDeposits,@SQblnInvPDT,@SQblnARPersons,@SQAPBatch,@SQblnAPBrowser,@SQblnARBrowser,@SQblnTemplates,@SQblnAREmail,NEWID(),@SQstrLocName,@SQblnCycle,@SQblnInterest,@SQblnCLetters,@SQblnTop20,@SQblnTransTab,@SQblnblnRecPayJournal,@SQblnCashBook,@SQblnAPOrders,@SQblnAPReq,@SQblnAROrders,@SQblnARQuotes,@SQblnBITab,0,@SQstrToken,@SQdteTokenGenerationTime,@SQdteLastPasswordChanged)", cn)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' SqlClient binds parameters by name, so their order here does not have to follow the
            ' VALUES list. Each type is inferred by AddWithValue from the .NET value passed.
            SQLQuery.Parameters.AddWithValue("@SQstrUserName", NewUser.UserName)
            SQLQuery.Parameters.AddWithValue("@SQstrName", NewUser.Name)
            SQLQuery.Parameters.AddWithValue("@SQstrCellNumber", NewUser.CellNumber)
            SQLQuery.Parameters.AddWithValue("@SQstrEmail", NewUser.Email)
            SQLQuery.Parameters.AddWithValue("@SQstrPassword", NewUser.ReadHashedPassword)
            SQLQuery.Parameters.AddWithValue("@SQblnIsAdmin", NewUser.IsAdmin)
            SQLQuery.Parameters.AddWithValue("@SQblnIsLockedOut", NewUser.IsLockedOut)
            SQLQuery.Parameters.AddWithValue("@SQblnMustChange", NewUser.IsMustChange)
            SQLQuery.Parameters.AddWithValue("@SQblnCompany", NewUser.CompanySetup)
            SQLQuery.Parameters.AddWithValue("@SQblnCoFileHandle", NewUser.CoFileHandling)
            SQLQuery.Parameters.AddWithValue("@SQblnGL", NewUser.GLAccounts)
            SQLQuery.Parameters.AddWithValue("@SQblnPayables", NewUser.APVendors)
            SQLQuery.Parameters.AddWithValue("@SQblnPayPayments", NewUser.APPayments)
            SQLQuery.Parameters.AddWithValue("@SQblnReceivables", NewUser.ARCustomers)
            SQLQuery.Parameters.AddWithValue("@SQblnRecReceipts", NewUser.ARReceipts)
            SQLQuery.Parameters.AddWithValue("@SQblnInventory", NewUser.InvItems)
            SQLQuery.Parameters.AddWithValue("@SQblnInvAdjust", NewUser.InvAdjustments)
            SQLQuery.Parameters.AddWithValue("@SQblnInvCount", NewUser.InvCount)
            SQLQuery.Parameters.AddWithValue("@SQblnProjects", NewUser.Centers)
            SQLQuery.Parameters.AddWithValue("@SQdteLastLogin", NewUser.LastLogon)
            SQLQuery.Parameters.AddWithValue("@SQblnCoAdmin", NewUser.CompanyAdmin)
            SQLQuery.Parameters.AddWithValue("@SQblnMainSum", NewUser.MainSummary)
            SQLQuery.Parameters.AddWithValue("@SQblnAcctSets", NewUser.GLAcctSets)
            SQLQuery.Parameters.AddWithValue("@SQblnJournal", NewUser.GLJourEnt)
            SQLQuery.Parameters.AddWithValue("@SQblnBankTrans", NewUser.GLBankTrans)
            SQLQuery.Parameters.AddWithValue("@SQblnBankRecon", NewUser.GLRecon)
            SQLQuery.Parameters.AddWithValue("@SQblnGLReports", NewUser.GLReports)
            SQLQuery.Parameters.AddWithValue("@SQblnAPPurch", NewUser.APPurchaseInvoices)
            SQLQuery.Parameters.AddWithValue("@SQblnAPTax", NewUser.APPayTaxes)
            SQLQuery.Parameters.AddWithValue("@SQblnAPReports", NewUser.APReports)
            SQLQuery.Parameters.AddWithValue("@SQblnARCredit", NewUser.ARCreditControl)
            SQLQuery.Parameters.AddWithValue("@SQblnARSales", NewUser.ARSalesInvoices)
            SQLQuery.Parameters.AddWithValue("@SQblnARBatch", NewUser.ARBatches)
            SQLQuery.Parameters.AddWithValue("@SQblnARReports", NewUser.ARReports)
            SQLQuery.Parameters.AddWithValue("@SQblnInvPricelists", NewUser.InvPricelists)
            SQLQuery.Parameters.AddWithValue("@SQblnInvLoc", NewUser.InvLocations)
            SQLQuery.Parameters.AddWithValue("@SQblnInvCats", NewUser.InvCategories)
            SQLQuery.Parameters.AddWithValue("@SQblnInvAssbly", NewUser.InvAssembly)
            SQLQuery.Parameters.AddWithValue("@SQblnInvTrans", NewUser.InvTransfer)
            SQLQuery.Parameters.AddWithValue("@SQblnInvReports", NewUser.InvReports)
            SQLQuery.Parameters.AddWithValue("@SQblnDeposits", NewUser.GLDepositSlips)
            SQLQuery.Parameters.AddWithValue("@SQblnInvPDT", NewUser.InvCountPDT)
            SQLQuery.Parameters.AddWithValue("@SQblnARPersons", NewUser.ARSalesPersons)
            SQLQuery.Parameters.AddWithValue("@SQAPBatch", NewUser.APBatches)
            SQLQuery.Parameters.AddWithValue("@SQblnAPBrowser", NewUser.APBrowser)
            SQLQuery.Parameters.AddWithValue("@SQblnARBrowser", NewUser.ARBrowser)
            SQLQuery.Parameters.AddWithValue("@SQblnTemplates", NewUser.Templates)
            SQLQuery.Parameters.AddWithValue("@SQblnAREmail", NewUser.AREmail)
            SQLQuery.Parameters.AddWithValue("@SQstrLocName", NewUser.DefaultInvLocation)
            SQLQuery.Parameters.AddWithValue("@SQblnCycle", NewUser.ARCycle)
            SQLQuery.Parameters.AddWithValue("@SQblnInterest", NewUser.ARInterest)
            SQLQuery.Parameters.AddWithValue("@SQblnCLetters", NewUser.ARCollectionLetters)
            SQLQuery.Parameters.AddWithValue("@SQblnTop20", NewUser.Top20Items)
            SQLQuery.Parameters.AddWithValue("@SQblnTransTab", NewUser.TransactionTabs)
            SQLQuery.Parameters.AddWithValue("@SQblnblnRecPayJournal", NewUser.GLRecPayJournal)
            SQLQuery.Parameters.AddWithValue("@SQblnCashBook", NewUser.Cashbook)
            SQLQuery.Parameters.AddWithValue("@SQblnAPOrders", NewUser.APPurchaseOrders)
            SQLQuery.Parameters.AddWithValue("@SQblnAPReq", NewUser.APPurchaseRequisitions)
            SQLQuery.Parameters.AddWithValue("@SQblnAROrders", NewUser.ARSalesOrders)
            SQLQuery.Parameters.AddWithValue("@SQblnARQuotes", NewUser.ARSalesQuotes)
            SQLQuery.Parameters.AddWithValue("@SQblnBITab", NewUser.BITab)
            ' New users start with no token, no token generation time and no password-change time;
            ' these columns are sent as SQL NULL.
            SQLQuery.Parameters.AddWithValue("@SQstrToken", DBNull.Value)
            SQLQuery.Parameters.AddWithValue("@SQdteTokenGenerationTime", DBNull.Value)
            SQLQuery.Parameters.AddWithValue("@SQdteLastPasswordChanged", DBNull.Value)
            SQLQuery.ExecuteNonQuery()
        Catch ex As System.Exception
            Throw ex
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' This runs only after the Try block finished without an exception, because the Catch
        ' always rethrows.
        NewUser.m_IsInDatabase = True
        Me.InnerList.Add(NewUser)

        Return NewUser

    End Function

    ''' <summary>
    ''' Updates only the name, cell number, email and password of a stored user, matched by
    ''' strUserName; permissions, lockout, must-change and last-logon columns are left alone. A user
    ''' not yet in the database is silently skipped.
    ''' </summary>
    Public Sub SaveShort(ByRef User As cUser)

        If User.m_IsInDatabase = True Then
            ' strUserName is the WHERE key, so a user name cannot be changed through this method.
            ' If no row has that name, the UPDATE affects zero rows and no error is raised.
            Dim SQLQuery As New SqlClient.SqlCommand("UPDATE tblUsers SET strName = @SQName,strCellNumber = @SQCell,strEmail = @SQEmail,strPassword = @SQPassword WHERE strUserName = @SQUser", cn)
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                SQLQuery.Parameters.AddWithValue("@SQName", User.Name)
                SQLQuery.Parameters.AddWithValue("@SQCell", User.CellNumber)
                SQLQuery.Parameters.AddWithValue("@SQEmail", User.Email)
                SQLQuery.Parameters.AddWithValue("@SQPassword", User.ReadHashedPassword)
                SQLQuery.Parameters.AddWithValue("@SQUser", User.UserName)
                SQLQuery.ExecuteNonQuery()
            Catch ex As System.Exception
                Throw ex
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Writes every editable field of a stored user back to its row, matched by user name.
    ''' dteLastLogin is not in the SET list, so the LastLogon value held in memory is never written
    ''' here; UpdateLastLogon owns that column. Users not yet in the database are skipped without
    ''' error.
    ''' </summary>
    Friend Sub Save(ByRef User As cUser)

        If User.m_IsInDatabase = True Then
            ' The SET list contains neither strUserName nor dteLastLogin; strUserName is used only
            ' in the WHERE clause.
            Dim SQLQuery As New SqlClient.SqlCommand("UPDATE tblUsers SET strName = @SQstrName,strCellNumber = @SQstrCellNumber,strEmail = @SQstrEmail,strPassword = @SQstrPassword,blnIsAdmin = @SQblnIsAdmin,blnIsLockedOut = @SQblnIsLockedOut,blnMustChange = @SQblnMustChange,blnCompany = @SQblnCompany,blnCoFileHandle = @SQblnCoFileHandle,blnGL = @SQblnGL,blnPayables = @SQblnPayables,blnPayPayments = @SQblnPayPayments,blnReceivables = @SQblnReceivables,blnRecReceipts = @SQblnRecReceipts,blnInventory = @SQblnInventory,blnInvAdjust = @SQblnInvAdjust,blnInvCount = @SQblnInvCount,blnProjects = @SQblnProjects,blnCoAdmin = @SQblnCoAdmin,blnMainSum = @SQblnMainSum,blnAcctSets = @SQblnAcctSets,blnJournal = @SQblnJournal,blnBankTrans = @SQblnBankTrans,blnBankRecon = @SQblnBankRecon,blnGLReports = @SQblnGLReports,blnAPPurch = @SQblnAPPurch,blnAPTax = @SQblnAPTax,blnAPReports = @SQblnAPReports,blnARCredit = @SQblnARCredit,blnARSales = @SQblnARSales,blnARBatch = @SQblnARBatch,blnARReports = @SQblnARReports,blnInvPricelists = @SQblnInvPricelists,blnInvLoc = @SQblnInvLoc,blnInvCats = @SQblnInvCats,blnInvAssbly = @SQblnInvAssbly,blnInvTrans = @SQblnInvTrans,blnInvReports = @SQblnInvReports,blnDeposits = @SQblnDeposits,blnInvPDT = @SQblnInvPDT,blnARPersons = @SQblnARPersons,blnAPBatch = @SQAPBatch,blnAPBrowser = @SQblnAPBrowser,blnARBrowser = @SQblnARBrowser,blnTemplates = @SQblnTemplates,blnAREmail = @SQblnAREmail,strLocName = @SQstrLocName,blnCycle = @SQblnCycle,blnInterest = @SQblnInterest,blnCLetters = @SQblnCLetters,blnTop20 = @SQblnTop20,blnTransTab = @SQblnTransTab,blnRecPayJournal = @SQblnRecPayJournal,blnCashBook = @SQblnCashBook,blnAPOrders = @SQblnAPOrders,blnAPReq = @SQblnAPReq,blnAROrders = @SQblnAROrders,blnARQuotes = @SQblnARQuotes, blnBITab = @SQblnBITab WHERE strUserName = @SQstrUserName", cn)

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                SQLQuery.Parameters.AddWithValue("@SQstrName", User.Name)
                SQLQuery.Parameters.AddWithValue("@SQstrCellNumber", User.CellNumber)
                SQLQuery.Parameters.AddWithValue("@SQstrEmail", User.Email)
                SQLQuery.Parameters.AddWithValue("@SQstrPassword", User.ReadHashedPassword)
                SQLQuery.Parameters.AddWithValue("@SQblnIsAdmin", User.IsAdmin)
                SQLQuery.Parameters.AddWithValue("@SQblnIsLockedOut", User.IsLockedOut)
                SQLQuery.Parameters.AddWithValue("@SQblnMustChange", User.IsMustChange)
                SQLQuery.Parameters.AddWithValue("@SQblnCompany", User.CompanySetup)
                SQLQuery.Parameters.AddWithValue("@SQblnCoFileHandle", User.CoFileHandling)
                SQLQuery.Parameters.AddWithValue("@SQblnGL", User.GLAccounts)
                SQLQuery.Parameters.AddWithValue("@SQblnPayables", User.APVendors)
                SQLQuery.Parameters.AddWithValue("@SQblnPayPayments", User.APPayments)
                SQLQuery.Parameters.AddWithValue("@SQblnReceivables", User.ARCustomers)
                SQLQuery.Parameters.AddWithValue("@SQblnRecReceipts", User.ARReceipts)
                SQLQuery.Parameters.AddWithValue("@SQblnInventory", User.InvItems)
                SQLQuery.Parameters.AddWithValue("@SQblnInvAdjust", User.InvAdjustments)
                SQLQuery.Parameters.AddWithValue("@SQblnInvCount", User.InvCount)
                SQLQuery.Parameters.AddWithValue("@SQblnProjects", User.Centers)
                SQLQuery.Parameters.AddWithValue("@SQblnCoAdmin", User.CompanyAdmin)
                SQLQuery.Parameters.AddWithValue("@SQblnMainSum", User.MainSummary)
                SQLQuery.Parameters.AddWithValue("@SQblnAcctSets", User.GLAcctSets)
                SQLQuery.Parameters.AddWithValue("@SQblnJournal", User.GLJourEnt)
                SQLQuery.Parameters.AddWithValue("@SQblnBankTrans", User.GLBankTrans)
                SQLQuery.Parameters.AddWithValue("@SQblnBankRecon", User.GLRecon)
                SQLQuery.Parameters.AddWithValue("@SQblnGLReports", User.GLReports)
                SQLQuery.Parameters.AddWithValue("@SQblnAPPurch", User.APPurchaseInvoices)
                SQLQuery.Parameters.AddWithValue("@SQblnAPTax", User.APPayTaxes)
                SQLQuery.Parameters.AddWithValue("@SQblnAPReports", User.APReports)
                SQLQuery.Parameters.AddWithValue("@SQblnARCredit", User.ARCreditControl)
                SQLQuery.Parameters.AddWithValue("@SQblnARSales", User.ARSalesInvoices)
                SQLQuery.Parameters.AddWithValue("@SQblnARBatch", User.ARBatches)
                SQLQuery.Parameters.AddWithValue("@SQblnARReports", User.ARReports)
                SQLQuery.Parameters.AddWithValue("@SQblnInvPricelists", User.InvPricelists)
                SQLQuery.Parameters.AddWithValue("@SQblnInvLoc", User.InvLocations)
                SQLQuery.Parameters.AddWithValue("@SQblnInvCats", User.InvCategories)
                SQLQuery.Parameters.AddWithValue("@SQblnInvAssbly", User.InvAssembly)
                SQLQuery.Parameters.AddWithValue("@SQblnInvTrans", User.InvTransfer)
                SQLQuery.Parameters.AddWithValue("@SQblnInvReports", User.InvReports)
                SQLQuery.Parameters.AddWithValue("@SQblnDeposits", User.GLDepositSlips)
                SQLQuery.Parameters.AddWithValue("@SQblnInvPDT", User.InvCountPDT)
                SQLQuery.Parameters.AddWithValue("@SQblnARPersons", User.ARSalesPersons)
                SQLQuery.Parameters.AddWithValue("@SQAPBatch", User.APBatches)
                SQLQuery.Parameters.AddWithValue("@SQblnAPBrowser", User.APBrowser)
                SQLQuery.Parameters.AddWithValue("@SQblnARBrowser", User.ARBrowser)
                SQLQuery.Parameters.AddWithValue("@SQblnTemplates", User.Templates)
                ' The key parameter sits in the middle of the list, which is harmless because
                ' parameters are bound by name.
                SQLQuery.Parameters.AddWithValue("@SQstrUserName", User.UserName)
                SQLQuery.Parameters.AddWithValue("@SQblnAREmail", User.AREmail)
                SQLQuery.Parameters.AddWithValue("@SQstrLocName", User.DefaultInvLocation)
                SQLQuery.Parameters.AddWithValue("@SQblnCycle", User.ARCycle)
                SQLQuery.Parameters.AddWithValue("@SQblnInterest", User.ARInterest)
                SQLQuery.Parameters.AddWithValue("@SQblnCLetters", User.ARCollectionLetters)
                SQLQuery.Parameters.AddWithValue("@SQblnTop20", User.Top20Items)
                SQLQuery.Parameters.AddWithValue("@SQblnTransTab", User.TransactionTabs)
                SQLQuery.Parameters.AddWithValue("@SQblnRecPayJournal", User.GLRecPayJournal)
                SQLQuery.Parameters.AddWithValue("@SQblnCashBook", User.Cashbook)
                SQLQuery.Parameters.AddWithValue("@SQblnAPOrders", User.APPurchaseOrders)
                SQLQuery.Parameters.AddWithValue("@SQblnAPReq", User.APPurchaseRequisitions)
                SQLQuery.Parameters.AddWithValue("@SQblnAROrders", User.ARSalesOrders)
                SQLQuery.Parameters.AddWithValue("@SQblnARQuotes", User.ARSalesQuotes)
                SQLQuery.Parameters.AddWithValue("@SQblnBITab", User.BITab)
                SQLQuery.ExecuteNonQuery()
            Catch ex As System.Exception
                Throw ex
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Deletes a stored user inside a transaction and commits only if the table is not left with
    ''' non-admin users but no admins. On success the user is also removed from the list. On failure
    ''' the delete is rolled back and the exception rethrown.
    ''' </summary>
    Friend Sub Delete(ByRef User As cUser)

        If User.m_IsInDatabase = True Then
            Dim SQLTrans As SqlClient.SqlTransaction = Nothing

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' The delete and both counts share this transaction, so the counts already see the
                ' row as gone, and a rollback can restore it if the admin rule is broken.
                SQLTrans = cn.BeginTransaction
                Dim SQLDelete As New SqlClient.SqlCommand("DELETE FROM tblUsers WHERE strUserName = @SQName", cn, SQLTrans)
                SQLDelete.Parameters.AddWithValue("@SQName", User.UserName)
                SQLDelete.ExecuteNonQuery()

                'ensure at least one admin remains
                Dim SQLQueryForAdminUsers As New SqlClient.SqlCommand("SELECT COUNT(blnIsAdmin) FROM tblUsers WHERE blnIsAdmin = 1", cn, SQLTrans)
                ' COUNT(blnIsAdmin) counts only non-NULL values, and the WHERE filters already
                ' exclude NULLs, so these are plain counts of admin and non-admin rows left after
                ' the delete.
                Dim NumberOfAdminUsersRemaining As Integer = CInt(SQLQueryForAdminUsers.ExecuteScalar)
                Dim SQLQueryForNonAdminUsers As New SqlClient.SqlCommand("SELECT COUNT(blnIsAdmin) FROM tblUsers WHERE blnIsAdmin = 0", cn, SQLTrans)
                Dim NumberOfNonAdminUsersRemaining As Integer = CInt(SQLQueryForNonAdminUsers.ExecuteScalar)

                ' Example: deleting the only admin while three non-admins exist gives counts 0 and
                ' 3, so the exception is thrown and the Catch rolls back. Deleting the very last
                ' user gives 0 and 0, which is allowed and commits an empty table.
                If NumberOfAdminUsersRemaining = 0 And NumberOfNonAdminUsersRemaining > 0 Then
                    Throw New Settings.InvalidUserOperationException("Cannot remove all admin users from the company database when other users exist.")
                Else
                    SQLTrans.Commit()
                    ' The list is changed only after the commit, so it never loses a user whose
                    ' row still exists. Remove finds the entry by object reference, so a different
                    ' cUser instance with the same name would not be removed from the list.
                    InnerList.Remove(User)
                End If

            Catch ex As System.Exception
                Try
                    ' Rollback is wrapped so that a failure while rolling back cannot replace the
                    ' original exception, which is rethrown next.
                    If Not SQLTrans Is Nothing Then SQLTrans.Rollback()
                Catch
                End Try
                Throw ex
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Stamps the stored row's dteLastLogin with the database server's clock via GetDate(), not the
    ''' client's. The cUser's LastLogon property is not updated here.
    ''' </summary>
    Public Sub UpdateLastLogon(ByRef User As cUser)

        If User.m_IsInDatabase = True Then
            Dim SQLQuery As New SqlClient.SqlCommand("UPDATE tblUsers SET dteLastLogin = GetDate() WHERE strUserName = @SQUserName", cn)
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                SQLQuery.Parameters.AddWithValue("@SQUserName", User.UserName)
                SQLQuery.ExecuteNonQuery()
            Catch ex As System.Exception
                Throw ex
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Writes the hashed password and clears blnMustChange in the same statement, so setting a new
    ''' password always ends the must-change state in the table. The in-memory IsMustChange value is
    ''' left as it was.
    ''' </summary>
    Public Sub UpdatePassword(ByRef User As cUser)

        If User.m_IsInDatabase = True Then
            Dim SQLQuery As New SqlClient.SqlCommand("UPDATE tblUsers SET strPassword = @SQPassword, blnMustChange = 0 WHERE strUserName = @SQUser", cn)
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                SQLQuery.Parameters.AddWithValue("@SQPassword", User.ReadHashedPassword)
                SQLQuery.Parameters.AddWithValue("@SQUser", User.UserName)
                SQLQuery.ExecuteNonQuery()
            Catch ex As System.Exception
                Throw ex
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Sets blnIsLockedOut for a stored user, unless that user is an admin and locking them would
    ''' leave no admin able to log in; in that case it returns without any error or signal to the
    ''' caller. The in-memory IsLockedOut value is not changed here.
    ''' </summary>
    Public Sub LockoutUser(ByRef User As cUser)

        If User.m_IsInDatabase = True Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim SQLQueryForAdminUsers As SqlClient.SqlCommand
                ' The admin check uses the in-memory IsAdmin value; a non-admin is locked with no
                ' count taken.
                If User.IsAdmin Then
                    ' The count includes only admins who are not locked out, as well as the
                    ' user being locked.
                    SQLQueryForAdminUsers = New SqlClient.SqlCommand("SELECT COUNT(strUserName) FROM tblUsers WHERE blnIsAdmin = 1 AND blnIsLockedOut = 0", cn)
                    Dim NumberOfAdminUsersRemaining As Integer = CInt(SQLQueryForAdminUsers.ExecuteScalar)
                    ' Example: with two unlocked admins, one of them this user, the count is 2 and
                    ' the lock proceeds, leaving one. With only this user the count is 1 and Exit
                    ' Sub returns. The Finally block still runs on Exit Sub, so cn is closed
                    ' either way.
                    If NumberOfAdminUsersRemaining < 2 Then
                        Exit Sub
                    End If
                End If
                ' If the user is already locked out, the UPDATE simply sets the same value again.
                Dim SQLQuery As New SqlClient.SqlCommand("UPDATE tblUsers SET blnIsLockedOut = 1 WHERE strUserName = @SQUser", cn)
                SQLQuery.Parameters.AddWithValue("@SQUser", User.UserName)
                SQLQuery.ExecuteNonQuery()
            Catch ex As System.Exception
                Throw ex
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If

    End Sub

End Class
