Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Holds one user's identity, contact details, password hash and per-feature permission flags, and
''' answers access questions from them. Every feature property's getter returns True whenever
''' IsAdmin is set and otherwise returns its stored field, while its setter always stores the given
''' value. The HasAny group properties read those getters, so they follow IsAdmin too. Passwords are
''' kept only as a Base64 SHA-384 hash: SetPasswordPlainText hashes and stores, SetPasswordHashed
''' stores a hash as given, and TestPasswordMatches hashes a candidate the same way and compares.
''' UpdateDefaultLocation fills DefaultInvLocation from the database through cn, and UserName is
''' frozen once m_IsInDatabase is set.
''' </summary>
Class cUser
    ''' <summary>
    ''' Holds the Base64 text of a SHA-384 hash, either computed by SetPasswordPlainText or stored
    ''' as given by SetPasswordHashed; TestPasswordMatches compares against this exact text.
    ''' </summary>
    Private m_Password As String
    Friend Name As String
    Friend CellNumber As String = ""
    Friend Email As String = ""
    Friend IsLockedOut As Boolean
    Friend IsMustChange As Boolean
    Friend IsDefaultUser As Boolean
    ''' <summary>
    ''' Starts as the moment the object is constructed, not a value read from storage, until
    ''' something assigns it.
    ''' </summary>
    Friend LastLogon As Date = Now
    Friend DefaultInvLocation As String = ""
    ''' <summary>
    ''' Once True, the UserName setter throws, so callers must assign UserName before setting this
    ''' flag when building or loading a user.
    ''' </summary>
    Friend m_IsInDatabase As Boolean
    Private m_UserName As String
    ''' <summary>
    ''' Overrides every permission getter below: while True each returns True whatever its stored
    ''' field holds, but the stored fields are kept, so clearing IsAdmin brings the individual
    ''' settings back into effect.
    ''' </summary>
    Friend IsAdmin As Boolean
    'ALWAYS CORRESPONDING USER
    Private m_CoFileHandling As Boolean
    ''' <summary>
    ''' These fields hold only the individually granted setting; read them through their properties
    ''' so the IsAdmin override is applied.
    ''' </summary>
    Private m_CompanySetup As Boolean
    Private m_CompanyAdmin As Boolean
    Private m_MainSummary As Boolean
    Private m_Top20Items As Boolean
    Private m_TransactionTabs As Boolean
    'CASH BOOK
    Private m_BITab As Boolean
    'GL
    Private m_GLAccounts As Boolean
    Private m_GLAcctSets As Boolean
    Private m_GLJourEnt As Boolean
    Private m_GLBankTrans As Boolean
    Private m_GLDepositSlips As Boolean
    Private m_GLRecon As Boolean
    Private m_Centers As Boolean
    Private m_Templates As Boolean
    Private m_GLReports As Boolean
    Private m_GLRecPayJournal As Boolean
    'AP
    Private m_APVendors As Boolean
    Private m_APPurchaseInvoices As Boolean
    Private m_APPurchaseOrders As Boolean
    Private m_APPurchaseRequisitions As Boolean
    Private m_APPayments As Boolean
    Private m_APBrowser As Boolean
    Private m_APPayTaxes As Boolean
    Private m_APBatches As Boolean
    Private m_APReports As Boolean
    'AR
    Private m_ARCustomers As Boolean
    Private m_ARCreditControl As Boolean
    Private m_ARSalesPersons As Boolean
    Private m_ARSalesInvoices As Boolean
    Private m_ARSalesOrders As Boolean
    Private m_ARSalesQuotes As Boolean
    Private m_ARCycle As Boolean
    Private m_ARInterest As Boolean
    Private m_ARCollectLetters As Boolean
    Private m_ARReceipts As Boolean
    Private m_ARBrowser As Boolean
    Private m_ARBatches As Boolean
    Private m_AREmail As Boolean
    Private m_ARReports As Boolean
    'INV
    Private m_InvItems As Boolean
    Private m_InvPricelists As Boolean
    Private m_InvLocations As Boolean
    Private m_InvCategories As Boolean
    Private m_InvAssembly As Boolean
    Private m_InvAdjustments As Boolean
    Private m_InvTransfer As Boolean
    Private m_InvCount As Boolean
    Private m_InvCountPDT As Boolean
    Private m_InvReports As Boolean
    'BUSINESSES
    Private m_Cashbook As Boolean

    ''' <summary>
    ''' Loads DefaultInvLocation, opening cn first if it is not open and closing it afterwards only
    ''' in that case, so a caller that already holds cn open keeps it open.
    ''' </summary>
    Friend Sub UpdateDefaultLocation()
        ' Stays True when cn was already open, which tells the Finally block not to close it; it
        ' becomes False only when this method opened cn itself.
        Dim d_WasClosed As Boolean = True ' assume connection open at first
        Try
            ' Any state other than Open, such as Closed, leads to an Open call here; if that Open
            ' throws, the flag is still True and the Finally block leaves cn alone.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
                d_WasClosed = False ' connection was only opened to do change
            End If

            ' An ordinary user gets the location recorded on its own row in tblUsers, keyed by
            ' m_UserName; a user flagged IsDefaultUser instead gets the location marked as the
            ' default in tblInvLoc.
            If Not IsDefaultUser Then
                ' ISNULL turns a null strLocName on the matched row into an empty string; it does
                ' not cover the case where no row matches the user name at all.
                Dim d_Cmd As New SqlCommand("SELECT ISNULL(strLocName,'') FROM tblUsers WHERE strUserName = @SQUserName", cn)
                d_Cmd.Parameters.AddWithValue("@SQUserName", m_UserName)
                ' ExecuteScalar returns the first column of the first row only, so if several rows
                ' share the user name just one of them supplies the location.
                DefaultInvLocation = CStr(d_Cmd.ExecuteScalar)
            Else
                ' If more than one location has bitDefault = 1, ExecuteScalar still takes only the
                ' first row returned, and the query gives no ordering to choose which.
                Dim d_Cmd As New SqlCommand("SELECT ISNULL(strLocName,'') FROM tblInvLoc WHERE bitDefault = 1", cn)
                Me.DefaultInvLocation = CStr(d_Cmd.ExecuteScalar)
            End If
        Catch ex As Exception
            Throw ex
        Finally
            Try
                ' Closes only a connection this method opened, matching the rule stated for the
                ' flag above.
                If d_WasClosed = False Then
                    ' ConnectionState converts to Boolean as False only for Closed (value 0), so
                    ' any other state, such as Open, leads to Close; errors while closing are
                    ' swallowed by the inner Catch so they cannot hide an exception from the
                    ' query.
                    If cn.State Then
                        cn.Close()
                    End If
                End If
            Catch
            End Try
        End Try
    End Sub

    'Group properties
    Friend ReadOnly Property HasAnyGL() As Boolean
        Get
            ' Reads each GL property rather than the fields, so an admin gets True on the first
            ' check; otherwise it returns True as soon as any one of the ten GL grants is set, for
            ' example a user with only Templates granted gets True at the eighth check.
            If Me.GLAccounts Then Return True
            If Me.GLAcctSets Then Return True
            If Me.GLBankTrans Then Return True
            If Me.GLDepositSlips Then Return True
            If Me.GLJourEnt Then Return True
            If Me.GLRecon Then Return True
            If Me.Centers Then Return True
            If Me.Templates Then Return True
            If Me.GLReports Then Return True
            If Me.GLRecPayJournal Then Return True
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Shares m_BITab with BITab, so setting either property changes what both return; both also
    ''' return True for an admin.
    ''' </summary>
    Friend Property HasBI() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_BITab
        End Get
        Set(ByVal value As Boolean)
            Me.m_BITab = value
        End Set
    End Property
    ''' <summary>
    ''' Same getter and setter as HasBI over the same field, kept as a second name for the same cash
    ''' book permission.
    ''' </summary>
    Friend Property BITab() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_BITab
        End Get
        Set(ByVal value As Boolean)
            Me.m_BITab = value
        End Set
    End Property
    ''' <summary>
    ''' True if any one of the nine AP grants is set, or always for an admin; with all nine cleared
    ''' and IsAdmin False it falls through to False.
    ''' </summary>
    Friend ReadOnly Property HasAnyAP() As Boolean
        Get
            If Me.APBatches Then Return True
            If Me.APBrowser Then Return True
            If Me.APPayments Then Return True
            If Me.APPayTaxes Then Return True
            If Me.APPurchaseInvoices Then Return True
            If Me.APPurchaseOrders Then Return True
            If Me.APPurchaseRequisitions Then Return True
            If Me.APReports Then Return True
            If Me.APVendors Then Return True
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Covers the fourteen AR permissions, including ARCollectionLetters, which is backed by
    ''' m_ARCollectLetters despite the different name.
    ''' </summary>
    Friend ReadOnly Property HasAnyAR() As Boolean
        Get
            If Me.ARBatches Then Return True
            If Me.ARBrowser Then Return True
            If Me.ARCreditControl Then Return True
            If Me.ARCustomers Then Return True
            If Me.ARReceipts Then Return True
            If Me.ARReports Then Return True
            If Me.ARSalesInvoices Then Return True
            If Me.ARSalesOrders Then Return True
            If Me.ARSalesQuotes Then Return True
            If Me.ARCycle Then Return True
            If Me.ARInterest Then Return True
            If Me.ARSalesPersons Then Return True
            If Me.AREmail Then Return True
            ' Reads the property named ARCollectionLetters, whose field is m_ARCollectLetters;
            ' renaming either side must keep this pairing.
            If Me.ARCollectionLetters Then Return True
            Return False
        End Get
    End Property
    ''' <summary>
    ''' True if any of the ten inventory grants is set, or for an admin; a user with only
    ''' InvCountPDT granted returns True at the fifth check.
    ''' </summary>
    Friend ReadOnly Property HasAnyInv() As Boolean
        Get
            If Me.InvAdjustments Then Return True
            If Me.InvAssembly Then Return True
            If Me.InvCategories Then Return True
            If Me.InvCount Then Return True
            If Me.InvCountPDT Then Return True
            If Me.InvItems Then Return True
            If Me.InvLocations Then Return True
            If Me.InvPricelists Then Return True
            If Me.InvReports Then Return True
            If Me.InvTransfer Then Return True
            Return False
        End Get
    End Property
    ''' <summary>
    ''' The business group has just the one member, so this is equivalent to reading Cashbook,
    ''' including its IsAdmin override.
    ''' </summary>
    Friend ReadOnly Property HasAnyBus() As Boolean
        Get
            ' Would need a new check here for each further business permission added under the
            ' BUSINESSES group.
            If Me.Cashbook Then Return True
            Return False
        End Get
    End Property
    ''' <summary>
    ''' Like the other permission properties, assigning False to an admin still returns True on
    ''' read, because the getter tests IsAdmin before the stored field.
    ''' </summary>
    Friend Property CoFileHandling() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_CoFileHandling
        End Get
        Set(ByVal value As Boolean)
            Me.m_CoFileHandling = value
        End Set
    End Property

    Friend Property CompanySetup() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_CompanySetup
        End Get
        Set(ByVal value As Boolean)
            Me.m_CompanySetup = value
        End Set
    End Property

    Friend Property CompanyAdmin() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_CompanyAdmin
        End Get
        Set(ByVal value As Boolean)
            Me.m_CompanyAdmin = value
        End Set
    End Property
    Friend Property MainSummary() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_MainSummary
        End Get
        Set(ByVal value As Boolean)
            Me.m_MainSummary = value
        End Set
    End Property

    Friend Property Top20Items() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_Top20Items
        End Get
        Set(ByVal value As Boolean)
            Me.m_Top20Items = value
        End Set
    End Property
    Friend Property TransactionTabs() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_TransactionTabs
        End Get
        Set(ByVal value As Boolean)
            Me.m_TransactionTabs = value
        End Set
    End Property
    'GENERAL LEDGER
    Friend Property GLAccounts() As Boolean
        Get
            ' The same two-step rule as every permission getter: IsAdmin first, then the
            ' individually stored grant.
            If Me.IsAdmin Then Return True
            Return Me.m_GLAccounts
        End Get
        Set(ByVal value As Boolean)
            Me.m_GLAccounts = value
        End Set
    End Property

    Friend Property GLAcctSets() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_GLAcctSets
        End Get
        Set(ByVal value As Boolean)
            Me.m_GLAcctSets = value
        End Set
    End Property

    Friend Property GLJourEnt() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_GLJourEnt
        End Get
        Set(ByVal value As Boolean)
            Me.m_GLJourEnt = value
        End Set
    End Property

    Friend Property GLBankTrans() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_GLBankTrans
        End Get
        Set(ByVal value As Boolean)
            Me.m_GLBankTrans = value
        End Set
    End Property

    Friend Property GLDepositSlips() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_GLDepositSlips
        End Get
        Set(ByVal value As Boolean)
            Me.m_GLDepositSlips = value
        End Set
    End Property
    Friend Property GLRecon() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_GLRecon
        End Get
        Set(ByVal value As Boolean)
            Me.m_GLRecon = value
        End Set
    End Property
    Friend Property GLRecPayJournal() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_GLRecPayJournal
        End Get
        Set(ByVal value As Boolean)
            Me.m_GLRecPayJournal = value
        End Set
    End Property
    Friend Property Centers() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_Centers
        End Get
        Set(ByVal value As Boolean)
            Me.m_Centers = value
        End Set
    End Property
    Friend Property Templates() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_Templates
        End Get
        Set(ByVal value As Boolean)
            Me.m_Templates = value
        End Set
    End Property
    Friend Property GLReports() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_GLReports
        End Get
        Set(ByVal value As Boolean)
            Me.m_GLReports = value
        End Set
    End Property
    ''' <summary>
    ''' AP permissions follow the same pattern; a non-admin with m_APVendors False reads False here
    ''' and adds nothing to HasAnyAP.
    ''' </summary>
    Friend Property APVendors() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_APVendors
        End Get
        Set(ByVal value As Boolean)
            Me.m_APVendors = value
        End Set
    End Property

    Friend Property APPurchaseInvoices() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_APPurchaseInvoices
        End Get
        Set(ByVal value As Boolean)
            Me.m_APPurchaseInvoices = value
        End Set
    End Property

    Friend Property APPurchaseOrders() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_APPurchaseOrders
        End Get
        Set(ByVal value As Boolean)
            Me.m_APPurchaseOrders = value
        End Set
    End Property

    Friend Property APPurchaseRequisitions() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_APPurchaseRequisitions
        End Get
        Set(ByVal value As Boolean)
            Me.m_APPurchaseRequisitions = value
        End Set
    End Property

    Friend Property APPayments() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_APPayments
        End Get
        Set(ByVal value As Boolean)
            Me.m_APPayments = value
        End Set
    End Property

    Friend Property APBrowser() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_APBrowser
        End Get
        Set(ByVal value As Boolean)
            Me.m_APBrowser = value
        End Set
    End Property

    Friend Property APPayTaxes() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_APPayTaxes
        End Get
        Set(ByVal value As Boolean)
            Me.m_APPayTaxes = value
        End Set
    End Property
    Friend Property APBatches() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_APBatches
        End Get
        Set(ByVal value As Boolean)
            Me.m_APBatches = value
        End Set
    End Property
    Friend Property APReports() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_APReports
        End Get
        Set(ByVal value As Boolean)
            Me.m_APReports = value
        End Set
    End Property
    ''' <summary>
    ''' AR permissions follow the same IsAdmin-first rule and feed HasAnyAR.
    ''' </summary>
    Friend Property ARCustomers() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARCustomers
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARCustomers = value
        End Set
    End Property

    Friend Property ARCreditControl() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARCreditControl
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARCreditControl = value
        End Set
    End Property

    Friend Property ARSalesPersons() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARSalesPersons
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARSalesPersons = value
        End Set
    End Property

    Friend Property ARSalesInvoices() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARSalesInvoices
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARSalesInvoices = value
        End Set
    End Property

    Friend Property ARSalesOrders() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARSalesOrders
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARSalesOrders = value
        End Set
    End Property
    Friend Property ARSalesQuotes() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARSalesQuotes
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARSalesQuotes = value
        End Set
    End Property
    Friend Property ARCycle() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARCycle
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARCycle = value
        End Set
    End Property

    Friend Property ARInterest() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARInterest
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARInterest = value
        End Set
    End Property

    Friend Property ARCollectionLetters() As Boolean
        Get
            If Me.IsAdmin Then Return True
            ' The property and field names differ here; HasAnyAR reads this property, so this
            ' field is what decides that AR check.
            Return Me.m_ARCollectLetters
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARCollectLetters = value
        End Set
    End Property

    Friend Property ARReceipts() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARReceipts
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARReceipts = value
        End Set
    End Property

    Friend Property ARBrowser() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARBrowser
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARBrowser = value
        End Set
    End Property

    Friend Property ARBatches() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARBatches
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARBatches = value
        End Set
    End Property

    Friend Property AREmail() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_AREmail
        End Get
        Set(ByVal value As Boolean)
            Me.m_AREmail = value
        End Set
    End Property

    Friend Property ARReports() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_ARReports
        End Get
        Set(ByVal value As Boolean)
            Me.m_ARReports = value
        End Set
    End Property
    ' INVENTORY PERMISSIONS
    Friend Property InvItems() As Boolean
        Get
            ' Inventory permissions follow the same rule and feed HasAnyInv.
            If Me.IsAdmin Then Return True
            Return Me.m_InvItems
        End Get
        Set(ByVal value As Boolean)
            Me.m_InvItems = value
        End Set
    End Property
    Friend Property InvPricelists() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_InvPricelists
        End Get
        Set(ByVal value As Boolean)
            Me.m_InvPricelists = value
        End Set
    End Property
    Friend Property InvLocations() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_InvLocations
        End Get
        Set(ByVal value As Boolean)
            Me.m_InvLocations = value
        End Set
    End Property
    Friend Property InvCategories() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_InvCategories
        End Get
        Set(ByVal value As Boolean)
            Me.m_InvCategories = value
        End Set
    End Property
    Friend Property InvAssembly() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_InvAssembly
        End Get
        Set(ByVal value As Boolean)
            Me.m_InvAssembly = value
        End Set
    End Property

    Friend Property InvAdjustments() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_InvAdjustments
        End Get
        Set(ByVal value As Boolean)
            Me.m_InvAdjustments = value
        End Set
    End Property
    Friend Property InvTransfer() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_InvTransfer
        End Get
        Set(ByVal value As Boolean)
            Me.m_InvTransfer = value
        End Set
    End Property
    Friend Property InvCount() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_InvCount
        End Get
        Set(ByVal value As Boolean)
            Me.m_InvCount = value
        End Set
    End Property
    Friend Property InvCountPDT() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_InvCountPDT
        End Get
        Set(ByVal value As Boolean)
            Me.m_InvCountPDT = value
        End Set
    End Property
    Friend Property InvReports() As Boolean
        Get
            If Me.IsAdmin Then Return True
            Return Me.m_InvReports
        End Get
        Set(ByVal value As Boolean)
            Me.m_InvReports = value
        End Set
    End Property
    ' BUSINESS PROPERTIES
    Friend Property Cashbook() As Boolean
        Get
            ' The only permission read by HasAnyBus.
            If Me.IsAdmin Then Return True
            Return Me.m_Cashbook
        End Get
        Set(ByVal value As Boolean)
            Me.m_Cashbook = value
        End Set
    End Property
    ''' <summary>
    ''' Returns whatever was last assigned; the value also keys the tblUsers lookup in
    ''' UpdateDefaultLocation.
    ''' </summary>
    Friend Property UserName() As String
        Get
            Return Me.m_UserName
        End Get
        Set(ByVal value As String)
            ' Guards against renaming a user that already exists in storage; a new user can be
            ' renamed freely until m_IsInDatabase is set.
            If Me.m_IsInDatabase Then
                Throw New InvalidOperationException("UserName can't be changed once saved.")
            Else
                Me.m_UserName = value
            End If
        End Set
    End Property
    ''' <summary>
    ''' Hashes the candidate exactly as SetPasswordPlainText does and compares the Base64 texts, so
    ''' a match requires the stored value to come from the same UTF-16 plus SHA-384 plus Base64
    ''' chain.
    ''' </summary>
    Friend Function TestPasswordMatches(ByVal EnteredPassword As String) As Boolean
        ' hash the entered password
        Dim d_PasswordBytes() As Byte = (New System.Text.UnicodeEncoding).GetBytes(EnteredPassword)
        ' UnicodeEncoding gives UTF-16 little-endian bytes, two per character, so "ab" becomes
        ' four bytes before hashing; a Nothing password makes GetBytes throw
        ' ArgumentNullException.
        Dim d_sha As SHA384Managed = New SHA384Managed
        ' SHA-384 yields 48 bytes, which Base64 encodes as 64 characters with no padding, so a
        ' valid stored hash is always 64 characters long.
        Dim d_HashedPassword As String = Convert.ToBase64String(d_sha.ComputeHash(d_PasswordBytes))
        ' compare it with what's stored
        If StrComp(d_HashedPassword, Me.m_Password, CompareMethod.Binary) = 0 Then
            ' The Binary comparison is case-sensitive and ordinal, which Base64 needs because
            ' upper and lower case letters encode different bits; if no hash was ever stored, the
            ' 64-character hash cannot match and the result is False.
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Exposes the stored hash text so it can be persisted and later restored through
    ''' SetPasswordHashed; the plain password is never kept.
    ''' </summary>
    Friend ReadOnly Property ReadHashedPassword() As String
        Get
            Return Me.m_Password
        End Get
    End Property
    ''' <summary>
    ''' Accepts a plain password and stores only its hash, so reading it back through
    ''' ReadHashedPassword gives the 64-character Base64 text.
    ''' </summary>
    Friend WriteOnly Property SetPasswordPlainText() As String
        Set(ByVal value As String)
            ' Must stay identical to the hashing in TestPasswordMatches; changing the encoding or
            ' algorithm in one place alone would make every stored password fail to match.
            Dim d_PasswordBytes() As Byte = (New System.Text.UnicodeEncoding).GetBytes(value)
            Dim d_sha As SHA384Managed = New SHA384Managed
            Dim d_HashedPassword As String = Convert.ToBase64String(d_sha.ComputeHash(d_PasswordBytes))
            Me.m_Password = d_HashedPassword
        End Set
    End Property
    ''' <summary>
    ''' Stores the value unchanged, so it must already be the Base64 hash text from
    ''' SetPasswordPlainText or ReadHashedPassword; passing a plain password here means
    ''' TestPasswordMatches will not match that password.
    ''' </summary>
    Friend WriteOnly Property SetPasswordHashed() As String
        Set(ByVal value As String)
            Me.m_Password = value
        End Set
    End Property
End Class
