''' <summary>
''' Shared helpers for ledger code. General-ledger account numbers are eight-digit integers whose
''' leading digit, 1 to 5, selects asset, liability, equity, revenue or expense, and the Is…Account
''' and AccountType functions test those bands. The display and parse functions convert between that
''' integer, a "1234-5678" string and forms that carry a four-digit department after the account;
''' they throw ArgumentException for anything outside the expected lengths and ranges. The fiscal
''' period functions read start dates from mSysVariables, so those dates must be set before the
''' functions are used. The rest are standalone utilities: dictionary file lookup, Windows role
''' check, statement date, e-mail shape check and list-to-DataTable conversion.
''' </summary>
Public Module mSysFunctions
    Public Function GetCurrentDictionaryFileName() As String
        'Get the current dictionary file name being used; return it
        GetCurrentDictionaryFileName = ""
        ' Reads the shared spell-check setting from mSysVariables; any mode not listed here leaves
        ' the result as the empty string.
        Select Case mSysVariables.PL_CurrentSpellCheckDictionary
            Case PL_SpellCheckMode.EnglishAustralia : GetCurrentDictionaryFileName = "Spell_en-AU.dct"
            Case PL_SpellCheckMode.EnglishCanada : GetCurrentDictionaryFileName = "Spell_en-CA.dct"
            Case PL_SpellCheckMode.EnglishUnitedKingdom : GetCurrentDictionaryFileName = "Spell_en-GB.dct"
            Case PL_SpellCheckMode.EnglishUnitedStates : GetCurrentDictionaryFileName = "Spell_en-US.dct"
        End Select

    End Function

    Public Function IsWindowsAdministrator() As Boolean
        Try
            ' Checks whether the current Windows identity of the process belongs to the built-in
            ' Administrators group.
            Dim claw As System.Security.Principal.WindowsIdentity = System.Security.Principal.WindowsIdentity.GetCurrent()
            Dim cloIP As New System.Security.Principal.WindowsPrincipal(claw) 'Instantiate Principals with Identity
            Return cloIP.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator)
        Catch ex As Exception
            Return True
        End Try
    End Function

    Public Function IsCreditAccountType(ByVal AccountNumber As Integer) As Boolean
        'Is passed account taken from 4 if statements; if not, and is asset, liab or equity, then credit
        'If expense or revenue, then false. Used to determined what a striked item when transfered back
        'Into the system from deletions shall be classed as
        Try
            ' Each test runs only if the ones before it failed, so the bands stack: assets
            ' 10000000–19999999 give False, every other number below 50000000 gives True,
            ' 50000000–59999999 gives False, and 60000000 or higher throws; e.g. 45000000 fails
            ' the earlier tests and returns True as a revenue account.
            If AccountNumber >= 10000000 And AccountNumber < 20000000 Then Return False
            If AccountNumber < 30000000 Then Return True
            If AccountNumber < 40000000 Then Return True
            If AccountNumber < 50000000 Then Return True
            If AccountNumber < 60000000 Then Return False
            Throw New ArgumentException("GL Account class type could not be found.")
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function IsAssetAccount(ByVal AccountNumber As Integer) As Boolean
        ' Each Is…Account test checks one band of ten million, and the bands match the ones
        ' AccountType uses, so at most one of these functions is true for a given number.
        Return If(AccountNumber >= 10000000 And AccountNumber < 20000000, True, False)
    End Function

    Public Function IsLiabilityAccount(ByVal AccountNumber As Integer) As Boolean
        Return If(AccountNumber >= 20000000 And AccountNumber < 30000000, True, False)
    End Function

    Public Function IsEquityAccount(ByVal AccountNumber As Integer) As Boolean
        Return If(AccountNumber >= 30000000 And AccountNumber < 40000000, True, False)
    End Function

    Public Function IsRevenueAccount(ByVal AccountNumber As Integer) As Boolean
        Return If(AccountNumber >= 40000000 And AccountNumber < 50000000, True, False)
    End Function

    Public Function IsExpenseAccount(ByVal AccountNumber As Integer) As Boolean
        Return If(AccountNumber >= 50000000 And AccountNumber < 60000000, True, False)
    End Function

    Public Function AccountType(ByVal AccountNumber As Integer) As PL_AccountType
        ' A number outside 10000000–59999999 matches no test and reaches End Function, so the
        ' enum's zero value is returned instead of an error.
        If AccountNumber >= 10000000 And AccountNumber < 20000000 Then Return PL_AccountType.Asset
        If AccountNumber >= 20000000 And AccountNumber < 30000000 Then Return PL_AccountType.Liability
        If AccountNumber >= 30000000 And AccountNumber < 40000000 Then Return PL_AccountType.Equity
        If AccountNumber >= 40000000 And AccountNumber < 50000000 Then Return PL_AccountType.Revenue
        If AccountNumber >= 50000000 And AccountNumber < 60000000 Then Return PL_AccountType.Expense
    End Function

    Public Function AccountLegend(ByVal AccountType As Integer) As String

        ' The Integer parameter is compared against PL_AccountType members, so the result of
        ' AccountType can be passed straight in; an unknown value gives an empty string.
        Select Case AccountType
            Case PL_AccountType.Asset : Return "Assets"
            Case PL_AccountType.Liability : Return "Liability"
            Case PL_AccountType.Equity : Return "Equity"
            Case PL_AccountType.Revenue : Return "Revenue"
            Case PL_AccountType.Expense : Return "Expense"
            Case Else : Return ""
        End Select
    End Function

    Public Function AccountClass(ByVal AccClass As Integer) As String

        ' Codes fall into five groups, each opened by its heading entry: 0–9 assets, 10–20
        ' liabilities, 21–28 equity, 29–33 revenue and 34–45 expenses; codes 1 and 11 both read
        ' Cash, and any other code gives an empty string.
        Select Case AccClass
            Case 0 : Return "Asset"
            Case 1 : Return "Cash"
            Case 2 : Return "Bank"
            Case 3 : Return "Accounts Receivable"
            Case 4 : Return "Allowance For Bad Debts"
            Case 5 : Return "Inventory"
            Case 6 : Return "Investments"
            Case 7 : Return "Fixed Asset"
            Case 8 : Return "Accum. Amort. & Depreciation"
            Case 9 : Return "Other Asset"
            Case 10 : Return "Liability"
            Case 11 : Return "Cash"
            Case 12 : Return "Credit Card"
            Case 13 : Return "Accounts Payable"
            Case 14 : Return "Other Payable"
            Case 15 : Return "Sales Tax Payable"
            Case 16 : Return "Payroll Tax Payable"
            Case 17 : Return "Employee Deductions Payable"
            Case 18 : Return "Income Tax Payable"
            Case 19 : Return "Short Term Debt"
            Case 20 : Return "Long Term Debt"
            Case 21 : Return "Equity"
            Case 22 : Return "Equity Cash"
            Case 23 : Return "Owner/Partner Contributions"
            Case 24 : Return "Owner/Partner Withdrawls"
            Case 25 : Return "Share Capital"
            Case 26 : Return "Dividends"
            Case 27 : Return "Retained Earnings"
            Case 28 : Return "Current Earnings"
            Case 29 : Return "Revenue (GP)"
            Case 30 : Return "Operating Revenue (GP)"
            Case 31 : Return "Non-Operating Revenue"
            Case 32 : Return "Other Revenue"
            Case 33 : Return "Gain"
            Case 34 : Return "Expense"
            Case 35 : Return "Cost Of Goods Sold (GP)"
            Case 36 : Return "Operating Expense (GP)"
            Case 37 : Return "General & Admin Expense"
            Case 38 : Return "Amort. / Depreciation Expense"
            Case 39 : Return "Bad Debt Expense"
            Case 40 : Return "Employee Benefits"
            Case 41 : Return "Payroll Expense"
            Case 42 : Return "Interest Expense"
            Case 43 : Return "Income Tax Expense"
            Case 44 : Return "Non-Operating Expense"
            Case 45 : Return "Loss"
            Case Else : Return ""
        End Select
    End Function

    Public Function GetAccountNumberForDisplay(ByVal AccountNumber As Integer) As String
        'Given an integer account number, extract the category/master/detail/sub parts and format for display
        If AccountNumber < 10000000 Or AccountNumber >= 100000000 Then Throw New ArgumentException("Account number passed cannot be converted for display.")
        ' The range check guarantees exactly eight digits, so Mid, which turns the Integer into
        ' its string form, splits it evenly: 12345678 becomes "1234-5678".
        Return Mid(AccountNumber, 1, 4) & "-" & Mid(AccountNumber, 5, 4)

    End Function

    Public Function GetAccountNumberForDisplay(ByVal AccountNumber As Integer, ByVal DepartmentNumber As Integer) As String
        'Given an integer account number, extract the category/master/detail/sub parts and format for display
        If AccountNumber < 10000000 Or AccountNumber >= 100000000 Then Throw New ArgumentException("Account number passed cannot be converted for display.")
        Dim strDisplay As String

        ' A department of zero means none and gives the plain account form; any other department
        ' must have four digits, so 12345678 with 1234 gives "1234-5678/1234" while 42 throws.
        If DepartmentNumber = 0 Then 'Dept # equals zero is none passed
            strDisplay = Mid(AccountNumber, 1, 4) & "-" & Mid(AccountNumber, 5, 4)
        Else
            If DepartmentNumber < 1000 Or DepartmentNumber >= 10000 Then Throw New ArgumentException("Department number passed cannot be converted for display.")
            strDisplay = Mid(AccountNumber, 1, 4) & "-" & Mid(AccountNumber, 5, 4) & "/" & DepartmentNumber
        End If
        Return strDisplay
    End Function

    Public Function GetAccountNumber(ByVal AccountWithOrWithoutDeptNumber As String) As Integer
        'Given an string account number WITH OR WITHOUT DEPTARTMENT exstract the int number eg. 1234-1234 or 12341234 both returns int 12341234
        'Also handles string with department numbers - eg 1234-1234/1234 1234123400001234 and returns int 12341234
        Dim intAccountNumber As Integer

        ' The form is chosen by length alone. Length 8 is the bare number, 9 skips the separator
        ' at position 5, 12 takes the first eight digits and drops the trailing department, and 14
        ' skips the separator and ignores everything from position 10 on. The separator characters
        ' are not checked, and CInt fails on non-digits; e.g. "1234-5678/0042" yields 12345678.
        If Len(AccountWithOrWithoutDeptNumber) = 8 Then 'ie 12341234
            intAccountNumber = CInt(AccountWithOrWithoutDeptNumber)
        ElseIf Len(AccountWithOrWithoutDeptNumber) = 9 Then 'ie 1234-1234
            intAccountNumber = CInt(Mid(AccountWithOrWithoutDeptNumber, 1, 4) & Mid(AccountWithOrWithoutDeptNumber, 6, 4))
        ElseIf Len(AccountWithOrWithoutDeptNumber) = 12 Then 'ie 123412341234
            intAccountNumber = CInt(Mid(AccountWithOrWithoutDeptNumber, 1, 8))
        ElseIf Len(AccountWithOrWithoutDeptNumber) = 14 Then 'ie 1234-1234/1234
            intAccountNumber = CInt(Mid(AccountWithOrWithoutDeptNumber, 1, 4) & Mid(AccountWithOrWithoutDeptNumber, 6, 4))
        Else
            Throw New ArgumentException("Account / Department number passed cannot be converted for display.")
        End If
        ' Rejects any result that is not eight significant digits, e.g. the 8-character
        ' "00001234", which parses to 1234.
        If intAccountNumber < 10000000 Or intAccountNumber >= 100000000 Then Throw New ArgumentException("Account / Department number passed cannot be converted for display.")
        Return intAccountNumber
    End Function

    Public Function GetDepartmentNumber(ByVal AccountAndDeptNumber As String) As Integer
        'Given an string account number with deptartment exstract the int number eg. 1234-1234/1234 1234123400001234 and returns int 0001234
        'Or for string without just returns zero
        Dim intDeptNumber As Integer
        ' Uses the same length rules as GetAccountNumber and reads the department from the last
        ' four characters of the 12- and 14-character forms.
        If Len(AccountAndDeptNumber) = 8 Then 'ie 12341234
            intDeptNumber = 0
        ElseIf Len(AccountAndDeptNumber) = 9 Then 'ie 1234-1234
            intDeptNumber = 0
        ElseIf Len(AccountAndDeptNumber) = 12 Then 'ie 123412341234
            intDeptNumber = CInt(Mid(AccountAndDeptNumber, 9, 4))
        ElseIf Len(AccountAndDeptNumber) = 14 Then 'ie 1234-1234/1234
            intDeptNumber = CInt(Mid(AccountAndDeptNumber, 11, 4))
        Else
            Throw New ArgumentException("Account / Department number passed cannot be converted for display.")
        End If
        ' Zero is accepted as no department, but a nonzero value needs four significant digits:
        ' "1234-5678/0042" parses to 42 and throws, while "1234-5678/0000" returns 0.
        If (intDeptNumber < 1000 Or intDeptNumber >= 10000) AndAlso intDeptNumber <> 0 Then Throw New ArgumentException("Account / Department number passed cannot be converted for display.")
        Return intDeptNumber
    End Function

    Public Function DepartmentNumberExists(ByVal AccountAndDeptNumber As String) As Boolean
        'Given an string account number with or without deptartment, return true if a department number is present
        'Or for string without just returns false
        Dim intDeptNumber As Integer
        ' Parses exactly as GetDepartmentNumber does, then maps the value to a Boolean instead of
        ' returning it.
        If Len(AccountAndDeptNumber) = 8 Then 'ie 12341234
            intDeptNumber = 0
        ElseIf Len(AccountAndDeptNumber) = 9 Then 'ie 1234-1234
            intDeptNumber = 0
        ElseIf Len(AccountAndDeptNumber) = 12 Then 'ie 123412341234
            intDeptNumber = CInt(Mid(AccountAndDeptNumber, 9, 4))
        ElseIf Len(AccountAndDeptNumber) = 14 Then 'ie 1234-1234/1234
            intDeptNumber = CInt(Mid(AccountAndDeptNumber, 11, 4))
        Else
            Throw New ArgumentException("Account / Department number passed cannot be converted for display.")
        End If

        ' A four-digit department means present and zero means absent, so "123456780000" returns
        ' False; anything in between, such as 0042, throws.
        If intDeptNumber >= 1000 And intDeptNumber < 10000 Then Return True
        If intDeptNumber = 0 Then Return False
        Throw New ArgumentException("Account / Department number passed cannot be converted for display.")
    End Function

    Public Function StripCharsFromNumber(ByVal Number As String) As String
        'If string nothing hten return ""
        'else strip all characters from the string leaving ONLY numbers
        If Number Is Nothing Then Return ""

        'Strip each character * from the number
        'Where * can be mid to: "/" "." "-" " "
        Dim strn As String = Number
        ' Walking from the end means a removal never shifts characters that have not been visited
        ' yet. Mid$ positions are 1-based while String.Remove is 0-based, hence x - 1. Only ASCII
        ' codes 48–57, the digits, are kept, so "12-34/5 6" becomes "123456".
        For x As Integer = strn.Length To 1 Step -1
            If Not (Asc(Mid$(strn, x, 1)) >= 48 And Asc(Mid$(strn, x, 1)) <= 57) Then strn = strn.Remove(x - 1, 1)
        Next
        Return strn
    End Function

    Public Function FiscalPeriod(ByVal InputDate As Date) As Integer
        'Work out the period number month is in based on the current session year & month
        Dim intMonth As Integer = InputDate.Month
        ' Only the month of the input and the month of the year start matter; day and year are
        ' ignored. With a start month of 7, July gives 1, September gives 3 and February gives 2 +
        ' 12 - 7 + 1 = 8. An unset Date has month 1, which makes the period equal to the calendar
        ' month.
        Dim intStartMonth As Integer = dteCurrentYearBegan.Month

        If intMonth = intStartMonth Then : Return 1 'Return period 1
        ElseIf intMonth > intStartMonth Then : Return (intMonth - intStartMonth) + 1
        Else : Return intMonth + 12 - intStartMonth + 1
        End If
    End Function

    Public Function FiscalPeriodLY(ByVal InputDate As Date) As Integer
        'Work out the period number month is in based on the current session last year's started date & month
        Dim intMonth As Integer = InputDate.Month
        ' Same calculation as FiscalPeriod, counted from the month of dteLYStarted instead.
        Dim intStartMonth As Integer = dteLYStarted.Month

        If intMonth = intStartMonth Then : Return 1 'Return period 1
        ElseIf intMonth > intStartMonth Then : Return (intMonth - intStartMonth) + 1
        Else : Return intMonth + 12 - intStartMonth + 1
        End If
    End Function

    Public Function GetStatementDate(ByVal DocDate As Date, ByVal Method As PL_TermsStatementDateIs) As Date
        'Get statement date based on supplied document date & the statement date method
        Dim intday As Integer = 0
        Dim intresday As Integer = 0

        ' A fixed-day method stands for its numeric value plus one, so a member whose value is 14
        ' means the 15th; a day past the end of the month makes the Date constructor throw.
        If Method = PL_TermsStatementDateIs.LastDay Then
            intday = Date.DaysInMonth(DocDate.Year, DocDate.Month)
        Else
            intday = CInt(Method) + 1
        End If
        GetStatementDate = New Date(DocDate.Year, DocDate.Month, intday)
        ' If the statement day in the document's month falls before the document date, the
        ' following month's statement day is used instead; e.g. a document on the 20th with
        ' statement day 15 gets the 15th of the next month.
        If GetStatementDate < DocDate Then
            'If document date is after request statement day, then we are actually looking for following month
            GetStatementDate = DateAdd(DateInterval.Month, 1, GetStatementDate)
            ' The day is recomputed after DateAdd because adding a month keeps or clamps the day,
            ' so for LastDay a 30th would otherwise stay the 30th in a 31-day month.
            If Method = PL_TermsStatementDateIs.LastDay Then
                intresday = Date.DaysInMonth(GetStatementDate.Year, GetStatementDate.Month)
            Else
                intresday = CInt(Method) + 1
            End If
            GetStatementDate = New Date(GetStatementDate.Year, GetStatementDate.Month, intresday)
        End If

    End Function

    Public Function IsEmailAddress(ByVal EmailAddress As String) As Boolean
        'Return true if pssed email address appears to be a valid one
        If Len(EmailAddress) < 8 Then Return False
        If InStr(EmailAddress, "@") = 0 Then Return False
        If InStr(Mid(EmailAddress, InStr(EmailAddress, "@") + 1), ".") = 0 Then Return False
        Return True
    End Function

    Public Function ConvertTo(Of T)(ByVal List As IList(Of T)) As DataTable
        ' Columns come from CreateTable, which reads the same TypeDescriptor property list, so
        ' every property name has a matching column. Rows follow list order, a Nothing property
        ' value is stored as DBNull, and an empty list gives a table with columns but no rows.
        Dim table As DataTable = CreateTable(Of T)()
        Dim entityType As Type = GetType(T)
        Dim properties As System.ComponentModel.PropertyDescriptorCollection = ComponentModel.TypeDescriptor.GetProperties(entityType)

        For Each item As T In List
            Dim row As DataRow = table.NewRow()
            For Each prop As System.ComponentModel.PropertyDescriptor In properties
                row(prop.Name) = If(prop.GetValue(item), DBNull.Value)
            Next
            table.Rows.Add(row)
        Next

        Return table
    End Function

    Public Function CreateTable(Of T)() As DataTable
        Dim entityType As Type = GetType(T)
        Dim table As DataTable = New DataTable(entityType.Name)
        Dim properties As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(entityType)

        For Each prop As System.ComponentModel.PropertyDescriptor In properties
            ' Columns are added by name alone, so each takes the DataColumn default type of
            ' String, and property values are stored in their string form.
            table.Columns.Add(prop.Name)
        Next

        Return table
    End Function

End Module
