' Runs a ledger hub form that hides menu entries the current user may not read, then lists the
' custom ledger reports found in the database. Activating an item in any list view opens the
' matching maintenance, processing or report form. The menu and report lists check the user's
' permission flags again at click time. Selecting the fourth or fifth tab refills an
' active-accounts list or a recent-journals list. Activating a row in either of those builds a
' typed dataset, binds it to a Crystal report and shows it modally. All database work shares the
' connection cn, opening it only when not open and closing it in Finally blocks, so no handler can
' rely on it staying open between calls.
Imports System
Imports NorreLio.Obberen.Common.Settings
Imports CrystalDecisions.Shared
Imports System.Data
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
''' <summary>
''' The form keeps no fields of its own here; every handler reads the shared connection cn and the
''' permission flags on PL_oCurrentUser.
''' </summary>
Public Class frmMain_Ledger

    ''' <summary>
    ''' The menu is trimmed before the report list is touched, so a database failure further down
    ''' still leaves the menu restricted to what the user may read. Each menu item is located by its
    ''' Tag string, and those strings must match the Case labels in lvwMenu_ItemActivate.
    ''' </summary>
    Private Sub frmMain_LedgerItems_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'Remove Accounts from Menu if User does not have rights to see it
            'NOTE: the IF stmt is translated as "User HAS NO read permission to Accounts"
            If PL_oCurrentUser.GLAccounts = False Then
                ' FindItemByTag compares tags case-insensitively and returns the first match, so
                ' an item tagged "accounts" would also be removed here.
                lvwMenu.Items.Remove(FindItemByTag("Accounts"))
            End If
            'Remove Account Sets from Menu if User does not have rights to see it
            'NOTE: the IF stmt is translated as "User HAS NO read permission to Account Sets"
            If PL_oCurrentUser.GLAcctSets = False Then
                lvwMenu.Items.Remove(FindItemByTag("AccountSets"))
            End If
            'Remove Journal Entry from Menu if User does not have rights to see it
            'NOTE: the IF stmt is translated as "User HAS NO read permission to Journal Entry"
            If PL_oCurrentUser.GLJourEnt = False Then
                lvwMenu.Items.Remove(FindItemByTag("JournalEntry"))
            End If
            'Remove Bank Transfers from Menu if User does not have rights to see it
            'NOTE: the IF stmt is translated as "User HAS NO read permission to Bank Transfers"
            If PL_oCurrentUser.GLBankTrans = False Then
                lvwMenu.Items.Remove(FindItemByTag("BankTransfer"))
            End If
            'Remove Deposit Slips from Menu if User does not have rights to see it
            'NOTE: the IF stmt is translated as "User HAS NO read permission to Deposit Slips"
            If PL_oCurrentUser.GLDepositSlips = False Then
                lvwMenu.Items.Remove(FindItemByTag("DepositSlips"))
            End If
            'Remove Reconciliation from Menu if User does not have rights to see it
            'NOTE: the IF stmt is translated as "User HAS NO read permission to Reconciliation"
            If PL_oCurrentUser.GLRecon = False Then
                lvwMenu.Items.Remove(FindItemByTag("Reconciliation"))
            End If
            'Remove Payments & Receipt Journal from Menu if User does not have rights to see it
            'NOTE: the IF stmt is translated as "User HAS NO read permission to Payments & Receipt Journal"
            If PL_oCurrentUser.GLRecPayJournal = False Then
                lvwMenu.Items.Remove(FindItemByTag("CashBookBatch"))
            End If
            'Remove Profit Centres from Menu if User does not have rights to see it
            'NOTE: the IF stmt is translated as "User HAS NO read permission to Profit Centres"
            If PL_oCurrentUser.Centers = False Then
                lvwMenu.Items.Remove(FindItemByTag("ProfitCenters"))
            End If
            'Remove Profit Centres Templates from Menu if User does not have rights to see it
            'NOTE: the IF stmt is translated as "User HAS NO read permission to Profit Centres Templates"
            If PL_oCurrentUser.Templates = False Then
                lvwMenu.Items.Remove(FindItemByTag("ProfitCentersTemplates"))
            End If

            'Retrieve Custom Ledger Reports
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Remove existing items before addition
            For intIndex As Integer = lvwLedgerReports.Items.Count - 1 To 0 Step -1
                ' The loop walks backwards so that removing an item does not shift the indexes of
                ' items not yet visited.
                Dim itmCustom As ListViewItem = lvwLedgerReports.Items(intIndex)
                ' Only rows with ImageIndex 1 are dropped, which is the marker given to custom
                ' rows below. Built-in report rows with any other image survive a reload, and
                ' repeated loads do not duplicate the custom rows.
                If itmCustom.ImageIndex = 1 Then
                    lvwLedgerReports.Items.Remove(itmCustom)
                End If
            Next

            'Add Custom Reports Listing
            Dim cmdRetrieve As New SqlCommand("SELECT * FROM tblCustRpt WHERE intModule = @SQModule", cn)
            ' Setting SqlDbType after AddWithValue replaces the inferred type, so the module value
            ' is sent as a TinyInt. Only rows for the Ledger module come back.
            cmdRetrieve.Parameters.AddWithValue("@SQModule", PL_CustomReportModules.Ledger).SqlDbType = SqlDbType.TinyInt
            Using readCustom As SqlDataReader = cmdRetrieve.ExecuteReader
                Do While readCustom.Read
                    ' The columns are read by position from SELECT *, so the table's column order
                    ' matters. Column 0 becomes the item text, column 1 becomes sub item 1, and
                    ' column 3 becomes sub item 2. A NULL in any of these makes CStr throw, which
                    ' ends the loop and goes to the Catch below.
                    Dim itmRpt As ListViewItem = lvwLedgerReports.Items.Add(CStr(readCustom.Item(0)))
                    itmRpt.SubItems.Add(CStr(readCustom.Item(1)))
                    itmRpt.SubItems.Add(CStr(readCustom.Item(3)))
                    ' The group key "lvgCustom" has to exist among the list's groups for custom
                    ' rows to appear under their own header.
                    itmRpt.Group = lvwLedgerReports.Groups.Item("lvgCustom")
                    ' ImageIndex 1 doubles as the marker used by the removal loop above and by the
                    ' "Custom" branch in lvwLedgerReports_ItemActivate.
                    itmRpt.ImageIndex = 1 '"Document_Black_List_Configuration.png"
                    ' The Tag "Custom" sends activation of this row to the custom-report branch,
                    ' not to a built-in report form.
                    itmRpt.Tag = "Custom"
                Loop
                readCustom.Close()
            End Using
        Catch ex As Exception
            ' The error is shown but not rethrown, so the form still opens with whatever items
            ' were removed or added before the failure.
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' Closing has its own Try so that a failure here cannot replace an error already
                ' reported above.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'Ignore
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Scans lvwMenu linearly and compares each Tag as text, ignoring case. It returns the first
    ''' matching item, or Nothing when no tag matches.
    ''' </summary>
    Private Function FindItemByTag(ByVal TagString As String) As ListViewItem
        Dim MyItem As ListViewItem
        For Each MyItem In lvwMenu.Items
            If StrComp(CType(MyItem.Tag, String), TagString, CompareMethod.Text) = 0 Then
                Return MyItem
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Focus moves to txtFocus first, and then the selected item's Tag picks the form to open. Each
    ''' branch checks its permission flag again and exits silently if the user lacks it. Every
    ''' activation creates a new modeless instance, so activating twice opens two windows. A Tag
    ''' that matches no Case does nothing.
    ''' </summary>
    Private Sub lvwMenu_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.ItemActivate
        If lvwMenu.SelectedItems.Count <> 0 Then
            Try
                txtFocus.Focus()
                Select Case lvwMenu.SelectedItems.Item(0).Tag
                    Case "Accounts" 'Maintenance > Accounts
                        ' This check repeats the one in the Load handler, so access stays blocked
                        ' even if the item was never removed from the menu.
                        If PL_oCurrentUser.GLAccounts = False Then
                            Exit Sub
                        Else
                            Dim MyForm As New frmAccounts
                            MyForm.Show()
                        End If
                    Case "AccountSets" 'Maintenance > Account Sets
                        If PL_oCurrentUser.GLAcctSets = False Then
                            Exit Sub
                        Else
                            Dim MyForm As New frmAccountSets
                            MyForm.Show()
                        End If
                    Case "JournalEntry" 'Processing > Journal Entry
                        If PL_oCurrentUser.GLJourEnt = False Then
                            Exit Sub
                        Else
                            Dim MyForm As New frmJournalEntry
                            MyForm.Show()
                        End If
                    Case "BankTransfer" 'Processing > Bank Transfer
                        If PL_oCurrentUser.GLBankTrans = False Then
                            Exit Sub
                        Else
                            Dim MyForm As New frmBankTransfer
                            MyForm.Show()
                        End If
                    Case "DepositSlips" 'Processing > Deposit Slips
                        If PL_oCurrentUser.GLDepositSlips = False Then
                            Exit Sub
                        Else
                            Dim MyForm As New frmDepositSlips
                            MyForm.Show()
                        End If
                    Case "Reconciliation" 'Processing > Reconciliation
                        If PL_oCurrentUser.GLRecon = False Then
                            Exit Sub
                        Else
                            ' The "Reconciliation" tag opens frmBankRecon; the tag and the form
                            ' name differ, so renaming either needs care.
                            Dim MyForm As New frmBankRecon
                            MyForm.Show()
                        End If
                    Case "CashBookBatch" 'Processing > Payments & Receipt Journal
                        If PL_oCurrentUser.GLRecPayJournal = False Then
                            Exit Sub
                        Else
                            Dim MyForm As New frmCashBookBatch
                            MyForm.Show()
                        End If
                    Case "ProfitCenters" 'Profit Centres > Profit Centres
                        If PL_oCurrentUser.Centers = False Then
                            Exit Sub
                        Else
                            Dim MyForm As New frmCenters
                            MyForm.Show()
                        End If
                    Case "ProfitCentersTemplates" 'Profit Centres > Profit Centres Templates
                        If PL_oCurrentUser.Templates = False Then
                            Exit Sub
                        Else
                            Dim MyForm As New frmCentersTemplates
                            MyForm.Show()
                        End If
                End Select
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' A single GLReports flag gates every report in this list, and without it activation does
    ''' nothing at all. Most report forms open modeless, but the two list reports open with
    ''' ShowDialog(Me) and block this form until closed.
    ''' </summary>
    Private Sub lvwLedgerReports_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLedgerReports.ItemActivate
        If lvwLedgerReports.SelectedItems.Count <> 0 Then
            If PL_oCurrentUser.GLReports Then
                Try
                    ' The Tag values here are short codes set on the designer items, and they must
                    ' match these Case labels exactly for a report to open.
                    Select Case lvwLedgerReports.SelectedItems.Item(0).Tag

                        Case "BS" 'Financial > Balance Sheet
                            Dim MyForm As New frmRptBalSheet
                            MyForm.Show()

                        Case "BSC" 'Financial > Balance Sheet Comparative
                            Dim MyForm As New frmRptBalSheetComp
                            MyForm.Show()

                        Case "IS" 'Financial > Detailed Income Statement
                            Dim MyForm As New frmRptIncome
                            MyForm.Show()

                        Case "ISC" 'Financial > Income Statement Comparative
                            Dim MyForm As New frmRptIncomeComp
                            MyForm.Show()

                        Case "ISMP" 'Financial > Income Multi Period
                            Dim MyForm As New frmRptIncomeMulti
                            MyForm.Show()

                        Case "ISG" 'Financial > Income Statement GP
                            Dim MyForm As New frmRptIncomeGP
                            MyForm.Show()

                        Case "ISM" 'Financial > Income Statement Mini
                            Dim MyForm As New frmRptIncomeMini
                            MyForm.Show()

                        Case "TB" 'Financial > Trial Balance
                            Dim MyForm As New frmRptTrialBal
                            MyForm.Show()

                        Case "ST" 'Transactions > Sales Taxes
                            Dim MyForm As New frmRptTaxes
                            MyForm.Show()

                        Case "GL" 'Transactions > General Ledger
                            Dim MyForm As New frmRptGeneral
                            MyForm.Show()

                        Case "JE" 'Transactions > Journal Entry Ledger
                            Dim MyForm As New frmRptJournalEnt
                            MyForm.Show()

                        Case "DT" 'Transactions > Document Transactions
                            Dim MyForm As New frmRptDocTrans
                            MyForm.Show()

                        Case "BA" 'Budget Amounts Report
                            Dim MyForm As New frmRptBudgets
                            MyForm.Show()

                        Case "BIS" 'Comparative Income Statement
                            Dim MyForm As New frmRptBudgetIncome
                            MyForm.Show()

                        Case "LCA" 'Lists > List Chart of Accounts
                            Dim MyForm As New frmRptListAccounts
                            ' This list report opens modally with this form as its owner, unlike
                            ' the financial and transaction reports above.
                            MyForm.ShowDialog(Me)

                        Case "LAS" 'Lists > List Account Sets
                            Dim MyForm As New frmRptListAcctSets
                            MyForm.ShowDialog(Me)

                        ' Sub item 2 holds column 3 of the tblCustRpt row added during Load, and
                        ' it is the value passed to MainForm.LoadCustomReport. Rows that carry the
                        ' "Custom" tag without ImageIndex 1 are ignored by the check below.
                        Case "Custom" 'Custom Ledger Reports
                            'Cancel if not Report
                            If lvwLedgerReports.SelectedItems.Item(0).ImageIndex <> 1 Then
                                Exit Sub
                            End If
                            'Load custom report
                            MainForm.LoadCustomReport(lvwLedgerReports.SelectedItems.Item(0).SubItems(2).Text)
                    End Select
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me)
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Tab positions 3 and 4 are hard-coded, so reordering the tabs changes which list reloads.
    ''' Both lists are reloaded on every visit to their tab, so they reflect the database at that
    ''' moment. Tabs 0 to 2 trigger nothing here.
    ''' </summary>
    Private Sub C1DockingTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DockingTab1.SelectedIndexChanged
        ' txtFocus takes focus before the reload, as the comment below says, so the page fills on
        ' the first click.
        If C1DockingTab1.SelectedIndex >= 3 Then
            'Add focus to form to ensure page loads on first click
            txtFocus.Focus()
            Select Case C1DockingTab1.SelectedIndex
                Case 3
                    RetrieveLedgerTrans()
                Case 4
                    RetrieveJourEnt()
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds lvwAccounts from scratch: items and groups are both cleared, then the eight groups
    ''' are recreated each time. Only accounts with bitLinkCEarnings = 0, intGroupCode below 3 and
    ''' bitInactive = 0 are listed, ordered by GL number. The whole method does nothing unless the
    ''' user has GLReports. BeginUpdate suspends redrawing while rows are added, and EndUpdate in
    ''' the Finally block resumes it.
    ''' </summary>
    Public Sub RetrieveLedgerTrans()
        If PL_oCurrentUser.GLReports Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                lvwAccounts.BeginUpdate()
                lvwAccounts.Items.Clear()
                lvwAccounts.Groups.Clear()
                Dim cmdGetAccounts As New SqlCommand("SELECT intGLNumber, intAccType, strDesc, intAccClass FROM tblAccounts " & _
                                  "WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 AND bitInactive = 0 ORDER BY intGLNumber", cn) 'End sql string
                cmdGetAccounts.Parameters.AddWithValue("@SQStart", DateAdd(DateInterval.Day, -30, mSysVariables.dteSessionDate))
                'Create the groups | Account type
                Dim objAsset As ListViewGroup = Me.lvwAccounts.Groups.Add("Asset", "Assets")
                ' Group keys such as "Liab" or "COS" are internal identifiers, and the second
                ' argument is the header text the user sees.
                Dim objLiab As ListViewGroup = Me.lvwAccounts.Groups.Add("Liab", "Liabilities")
                Dim objEqui As ListViewGroup = Me.lvwAccounts.Groups.Add("Equ", "Equity")
                Dim objGross As ListViewGroup = Me.lvwAccounts.Groups.Add("Rev", "Revenue")
                Dim objCoSal As ListViewGroup = Me.lvwAccounts.Groups.Add("COS", "Cost Of Sales")
                Dim objExp As ListViewGroup = Me.lvwAccounts.Groups.Add("Exp", "Expense")
                Dim objInt As ListViewGroup = Me.lvwAccounts.Groups.Add("Int", "Interest")
                Dim objTax As ListViewGroup = Me.lvwAccounts.Groups.Add("Tax", "Tax")
                'Execute and retrieve query
                Using readAccounts As SqlDataReader = cmdGetAccounts.ExecuteReader
                    Do While readAccounts.Read
                        Dim intAccType As Integer = CInt(readAccounts.Item(1))
                        Dim intCurGL As Integer = CInt(readAccounts.Item(0))
                        ' The visible text is the formatted account number, while sub item 2 keeps
                        ' the raw GL number. lvwAccounts_ItemActivate parses sub item 2 with CInt,
                        ' so it must stay the plain integer.
                        Dim itmList As ListViewItem = lvwAccounts.Items.Add(mSysFunctions.GetAccountNumberForDisplay(intCurGL))
                        itmList.SubItems.Add(CStr(readAccounts.Item(2))) 'Account Description
                        itmList.SubItems.Add(CStr(readAccounts.Item(0))) 'Actual Account Number
                        ' Asset, Liability, Equity and Revenue each map straight to one group.
                        ' Expense accounts are split further by account class, so an Expense
                        ' account of class Interest lands under "Interest", and one of an unlisted
                        ' class falls to "Expense".
                        Select Case intAccType
                            Case PL_AccountTypeEnum.Asset 'Asset | Balance Sheet
                                itmList.Group = objAsset
                            Case PL_AccountTypeEnum.Liability 'Liability  | Balance Sheet
                                itmList.Group = objLiab
                            Case PL_AccountTypeEnum.Equity 'Equity | Balance Sheet
                                itmList.Group = objEqui
                            Case PL_AccountTypeEnum.Revenue 'Gross | Income Statement
                                itmList.Group = objGross
                            Case PL_AccountTypeEnum.Expense 'Expenses | Income Statement
                                'Find Class of Account to Display correctly
                                Dim intClass As Integer = CInt(readAccounts.Item(3)) 'Account Class
                                Select Case intClass
                                    Case PL_AccountClassTypeEnum.CostOfSales 'COS | Income Statement
                                        itmList.Group = objCoSal
                                    Case PL_AccountClassTypeEnum.Interest 'Interest | Income Statement
                                        itmList.Group = objInt
                                    Case PL_AccountClassTypeEnum.Tax 'Tax | Income Statement
                                        itmList.Group = objTax
                                    Case Else 'Exp | Default
                                        itmList.Group = objExp
                                End Select
                            Case Else
                                ' An unknown account type aborts the whole load. The Catch shows
                                ' the error, and the list keeps the rows added before this
                                ' account.
                                Dim oEx As New ArgumentException("Expected Account Type not found.")
                                Throw oEx
                        End Select
                    Loop
                    readAccounts.Close()
                End Using
                'Remove groups with no members
                If objAsset.Items.Count = 0 Then lvwAccounts.Groups.Remove(objAsset)
                ' Groups left empty are removed so that only headers with accounts show. For
                ' example, a chart with no tax-class expense accounts loses the "Tax" header.
                If objLiab.Items.Count = 0 Then lvwAccounts.Groups.Remove(objLiab)
                If objEqui.Items.Count = 0 Then lvwAccounts.Groups.Remove(objEqui)
                If objGross.Items.Count = 0 Then lvwAccounts.Groups.Remove(objGross)
                If objCoSal.Items.Count = 0 Then lvwAccounts.Groups.Remove(objCoSal)
                If objExp.Items.Count = 0 Then lvwAccounts.Groups.Remove(objExp)
                If objInt.Items.Count = 0 Then lvwAccounts.Groups.Remove(objInt)
                If objTax.Items.Count = 0 Then lvwAccounts.Groups.Remove(objTax)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                ' EndUpdate sits in Finally so that redrawing resumes even when the query or the
                ' type check throws partway through the load.
                lvwAccounts.EndUpdate()
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                    'Ignore
                End Try

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Lists journals dated strictly after the session date minus 30 days, newest journal ID first.
    ''' Because the comparison is strict, a journal dated exactly 30 days before the session date is
    ''' left out, while one dated 29 days before is shown. Like RetrieveLedgerTrans, it does nothing
    ''' without GLReports and always pairs BeginUpdate with EndUpdate.
    ''' </summary>
    Public Sub RetrieveJourEnt()
        If PL_oCurrentUser.GLReports Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                lvwJournal.BeginUpdate()
                lvwJournal.Items.Clear()
                Dim cmdGetJournal As New SqlCommand("SELECT lngJourID, dteJournalDate, strSource, strComment, intEntryType FROM tblJournal " & _
                                        "WHERE dteJournalDate > @SQStart ORDER BY lngJourID DESC", cn) 'End SQL string
                cmdGetJournal.Parameters.AddWithValue("@SQStart", DateAdd(DateInterval.Day, -30, mSysVariables.dteSessionDate))
                Using readJournal As SqlDataReader = cmdGetJournal.ExecuteReader
                    Do While readJournal.Read
                        ' The journal date becomes the item text in the "SHORT DATE" named format.
                        ' Sub item 1 holds the journal ID and sub item 4 the entry type;
                        ' lvwJournal_ItemActivate parses both back with CInt.
                        Dim itmJournal As ListViewItem = lvwJournal.Items.Add(Format(CDate(readJournal.Item(1)), "SHORT DATE"))
                        itmJournal.SubItems.Add(CStr(readJournal.Item(0))) 'Journal Id
                        itmJournal.SubItems.Add(CStr(readJournal.Item(2))) 'Source Reference
                        itmJournal.SubItems.Add(CStr(readJournal.Item(3))) 'Comment
                        ' The entry type goes through CInt before CStr so that it is stored as
                        ' plain number text, which can be compared with the entry type enum later.
                        itmJournal.SubItems.Add(CStr(CInt(readJournal.Item(4)))) 'Entry Type
                    Loop
                    readJournal.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                lvwJournal.EndUpdate()
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                    'Ignore
                End Try

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds an account transactions report for the current financial year. The first row carries
    ''' the balance forward from before the year began, followed by one row per journal line dated
    ''' inside the year, in date order. The report is shown modally in frmCrystalViewer.
    ''' </summary>
    Private Sub lvwAccounts_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.ItemActivate
        If lvwAccounts.SelectedItems.Count <> 0 Then
            Dim rptView As New crGeneral
            Dim frmView As New frmCrystalViewer
            ' Sub item 2 is the raw GL number stored by RetrieveLedgerTrans; the visible text is
            ' only the display format.
            Dim intAcctNo As Integer = CInt(lvwAccounts.SelectedItems(0).SubItems(2).Text)
            frmView.Text = "Account Transactions: " & " " & lvwAccounts.SelectedItems(0).Text
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim dstView As New dsGeneral
                ' This value is written to column 0 of every row, including the balance-forward
                ' row.
                Dim intStartDate As Integer = 1

                'Move Balance Forwards 
                Dim cmdAcct As New SqlCommand With {.Connection = cn}
                Dim decOpenBal As Decimal
                Dim intAccType As Integer
                cmdAcct.CommandText = "SELECT decOpenBalance, intAccType FROM tblAccounts WHERE intGLNumber = @SQAcct"
                cmdAcct.Parameters.AddWithValue("@SQAcct", intAcctNo)
                Using readAcct As SqlDataReader = cmdAcct.ExecuteReader
                    ' The account row supplies the opening balance and the account type; the type
                    ' is repeated on every report row.
                    readAcct.Read()
                    decOpenBal = CDec(readAcct.Item(0))
                    intAccType = CInt(readAcct.Item(1))
                    readAcct.Close()
                End Using
                'Retrieve Movements
                Dim decBalFor As Decimal = 0
                Dim decBalFwd As Decimal = 0
                Dim cmdBal As New SqlCommand With {.Connection = cn}
                ' Sums decAmount over all journal lines for this account dated before the current
                ' year began. ISNULL turns an empty sum into 0, so an account with no earlier
                ' lines still gives a value that CDec can convert.
                cmdBal.CommandText = "SELECT ISNULL(SUM(tblJournalEnt.decAmount),0) FROM tblJournalEnt " & _
                "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                "WHERE (tblJournal.dteJournalDate < @SQStart) AND (tblJournalEnt.intGLNumber = @SQAcct)"
                cmdBal.Parameters.AddWithValue("@SQStart", mSysVariables.dteCurrentYearBegan)
                cmdBal.Parameters.AddWithValue("@SQAcct", intAcctNo)
                decBalFor = CDec(cmdBal.ExecuteScalar)
                ' The balance forward is the opening balance plus all earlier movements; for
                ' example, an opening balance of 1,000 and prior movements totalling -250 give
                ' 750.
                decBalFwd = decOpenBal + decBalFor
                ' The synthetic first row is dated at the year start and labelled "Balance
                ' Forward". Its journal ID, debits and credits are 0, and only column 10 carries
                ' the amount.
                Dim firstRow As DataRow = dstView.tblGeneral.Rows.Add()
                firstRow.Item(0) = intStartDate
                firstRow.Item(1) = intAccType
                firstRow.Item(2) = intAcctNo
                firstRow.Item(3) = lvwAccounts.SelectedItems(0).SubItems(1).Text
                firstRow.Item(4) = mSysVariables.dteCurrentYearBegan
                firstRow.Item(5) = "Balance Forward"
                firstRow.Item(6) = " "
                firstRow.Item(7) = 0
                firstRow.Item(8) = 0
                firstRow.Item(9) = 0
                firstRow.Item(10) = decBalFwd
                'Start populating from here
                'Start populate General dataset
                Dim strSQLString As String = "SELECT tblJournal.dteJournalDate, tblJournal.strComment, tblJournal.strSource, " & _
                "tblJournal.lngJourID, tblJournalEnt.decDebits, tblJournalEnt.decCredits, tblJournalEnt.decAmount " & _
                "FROM tblJournal INNER JOIN tblJournalEnt ON tblJournal.lngJourID = tblJournalEnt.lngJourID " & _
                "WHERE (tblJournal.dteJournalDate >= @SQStart) AND (tblJournal.dteJournalDate <= @SQEnd) AND (tblJournalEnt.intGLNumber = @SQAcct)" 'End current yr
                Dim strSQLStringLY As String = "SELECT tblJournalLY.dteJournalDate, tblJournalLY.strComment, tblJournalLY.strSource, " & _
                "tblJournalLY.lngJourID, tblJournalEntLY.decDebits, tblJournalEntLY.decCredits, tblJournalEntLY.decAmount " & _
                "FROM tblJournalLY INNER JOIN tblJournalEntLY ON tblJournalLY.lngJourID = tblJournalEntLY.lngJourID " & _
                "WHERE (tblJournalLY.dteJournalDate >= @SQStart) AND (tblJournalLY.dteJournalDate <= @SQEnd) AND (tblJournalEntLY.intGLNumber = @SQAcct)" 'End Last Yr
                strSQLString = strSQLString & " ORDER BY tblJournal.dteJournalDate"
                strSQLStringLY = strSQLStringLY & " ORDER BY tblJournalLY.dteJournalDate"
                Dim cmdView As New SqlCommand With {.Connection = cn}
                cmdView.CommandText = strSQLString
                ' The two date bounds are inclusive, so lines dated on the first and last day of
                ' the year are both included.
                cmdView.Parameters.AddWithValue("@SQStart", mSysVariables.dteCurrentYearBegan)
                cmdView.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)
                cmdView.Parameters.AddWithValue("@SQAcct", intAcctNo)
                Using readView As SqlDataReader = cmdView.ExecuteReader
                    Do While readView.Read
                        ' Each journal line becomes a report row that repeats the account-level
                        ' columns 0 to 3, followed by the line's date, comment, source, journal
                        ' ID, debits, credits and signed amount.
                        Dim newRow As DataRow = dstView.tblGeneral.Rows.Add()
                        newRow.Item(0) = intStartDate
                        newRow.Item(1) = intAccType
                        newRow.Item(2) = intAcctNo
                        newRow.Item(3) = lvwAccounts.SelectedItems(0).SubItems(1).Text
                        newRow.Item(4) = CDate(readView.Item(0))
                        newRow.Item(5) = CStr(readView.Item(1))
                        newRow.Item(6) = CStr(readView.Item(2))
                        newRow.Item(7) = CLng(readView.Item(3))
                        newRow.Item(8) = CDec(readView.Item(4))
                        newRow.Item(9) = CDec(readView.Item(5))
                        newRow.Item(10) = CDec(readView.Item(6))
                    Loop
                    readView.Close()
                End Using
                'Check no data avail
                If dstView.Tables(0).Rows.Count = 0 Then
                    Dim oEx As New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    Throw oEx
                End If
                ' The dataset is bound before the parameters are set. The names CoName, StartDate
                ' and FinishDate must match the parameters defined in crGeneral.
                rptView.SetDataSource(dstView)
                Dim paramFields As New ParameterValues
                paramFields.AddValue(PL_CurrentCompanyName)
                rptView.ParameterFields.Item("CoName").CurrentValues = paramFields

                Dim paramStartDate As New ParameterValues
                paramStartDate.AddValue(mSysVariables.dteCurrentYearBegan)
                rptView.ParameterFields.Item("StartDate").CurrentValues = paramStartDate

                Dim paramFinishDate As New ParameterValues
                paramFinishDate.AddValue(mSysVariables.dteCurrentYearEnds)
                rptView.ParameterFields.Item("FinishDate").CurrentValues = paramFinishDate

                frmView.cvrReportView.ReportSource = rptView
                ' ShowDialog blocks until the viewer is closed, and only then does the Finally
                ' block release the report.
                frmView.ShowDialog(Me)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                ' On error the viewer form is closed so that it is not left half-built.
                frmView.Close()
            Finally
                'Try Close the report source
                Try
                    ' Each cleanup step sits in its own Try: the report document is closed, the
                    ' viewer control is disposed, and then finalizers are waited on and a
                    ' collection is run. The connection is closed separately afterwards so that a
                    ' cleanup failure cannot keep it open.
                    If Not rptView Is Nothing Then rptView.Close()
                    frmView.cvrReportView.Dispose()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                    'Ignore
                End Try
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                    'Ignore
                End Try

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Shows every line of one journal, joined to account descriptions, in crJournalEnt. The window
    ''' title and the report's Period parameter both say "Receipt &amp; Payment Journal Entry" when
    ''' the stored entry type equals v_ENTRY_RPJOURNAL, and "Journal Entry" otherwise.
    ''' </summary>
    Private Sub lvwJournal_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJournal.ItemActivate
        If lvwJournal.SelectedItems.Count <> 0 Then
            Dim rptView As New crJournalEnt
            Dim frmView As New frmCrystalViewer
            ' Sub item 1 holds the journal ID and sub item 4 the numeric entry type, both written
            ' by RetrieveJourEnt.
            Dim intJourNo As Integer = CInt(lvwJournal.SelectedItems(0).SubItems(1).Text)
            If CInt(lvwJournal.SelectedItems(0).SubItems(4).Text) = PL_AccountEntryTypeEnum.v_ENTRY_RPJOURNAL Then
                frmView.Text = "Receipt & Payment Journal Entry: " & " " & intJourNo
            Else
                frmView.Text = "Journal Entry: " & " " & intJourNo
            End If
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim dstView As New dsJournalEnt
                'Get Document totals
                Dim strSQLString As String = ""
                ' The inner join to tblAccounts means a journal line whose GL number has no
                ' account row is left out of the report. Lines are ordered by GL number within the
                ' journal.
                strSQLString = "SELECT tblJournal.dteJournalDate, tblJournal.lngJourID, tblJournal.strSource, " & _
                "tblJournal.strComment, tblJournalEnt.intGLNumber, tblAccounts.strDesc, " & _
                "tblJournalEnt.decDebits, tblJournalEnt.decCredits " & _
                "FROM tblAccounts INNER JOIN tblJournalEnt ON tblAccounts.intGLNumber = tblJournalEnt.intGLNumber " & _
                "INNER JOIN tblJournal ON tblJournalEnt.lngJourID = tblJournal.lngJourID " & _
                "WHERE (tblJournal.lngJourID = @SQJourNumber) " & _
                "ORDER BY tblJournal.lngJourID, tblJournalEnt.intGLNumber"

                Dim cmdView As New SqlCommand(strSQLString, cn)
                cmdView.Parameters.AddWithValue("@SQJourNumber", intJourNo)
                Using readView As SqlDataReader = cmdView.ExecuteReader
                    Do While readView.Read
                        Dim newRow As DataRow = dstView.tblJournalEnt.Rows.Add()
                        newRow.Item(0) = CDate(readView.Item(0))
                        newRow.Item(1) = CLng(readView.Item(1))
                        newRow.Item(2) = CStr(readView.Item(2))
                        newRow.Item(3) = CStr(readView.Item(3))
                        newRow.Item(4) = CInt(readView.Item(4))
                        newRow.Item(5) = CStr(readView.Item(5))
                        newRow.Item(6) = CDec(readView.Item(6))
                        newRow.Item(7) = CDec(readView.Item(7))
                    Loop
                    readView.Close()
                End Using
                'Check no data avail
                If dstView.Tables(0).Rows.Count = 0 Then
                    ' A journal with no reportable lines raises NoDataFoundException, which the
                    ' Catch shows before closing the viewer.
                    Dim oEx As New NoDataFoundException("The report requested was blank and therefore cancelled.")
                    Throw oEx
                End If
                rptView.SetDataSource(dstView)
                Dim paramFields As New ParameterValues
                paramFields.AddValue(PL_CurrentCompanyName)
                rptView.ParameterFields.Item("CoName").CurrentValues = paramFields
                Dim paramFieldTotals As New ParameterValues
                ' The DisplayComment parameter is always False from this list.
                paramFieldTotals.AddValue(False)
                rptView.ParameterFields.Item("DisplayComment").CurrentValues = paramFieldTotals
                Dim strPeriod As String = ""
                ' The Period parameter carries the same text as the window title, for example
                ' "Journal Entry:  42" for journal 42 of any other entry type; note the double
                ' space.
                If CInt(lvwJournal.SelectedItems(0).SubItems(4).Text) = PL_AccountEntryTypeEnum.v_ENTRY_RPJOURNAL Then
                    strPeriod = "Receipt & Payment Journal Entry: " & " " & intJourNo
                Else
                    strPeriod = "Journal Entry: " & " " & intJourNo
                End If
                Dim paramFieldComment As New ParameterValues
                paramFieldComment.AddValue(strPeriod)
                rptView.ParameterFields.Item("Period").CurrentValues = paramFieldComment
                frmView.cvrReportView.ReportSource = rptView
                frmView.ShowDialog(Me)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                frmView.Close()
            Finally
                'Try Close the report source
                Try
                    If Not rptView Is Nothing Then rptView.Close()
                    frmView.cvrReportView.Dispose()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                    'Ignore
                End Try
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                    'Ignore
                End Try

            End Try
        End If
    End Sub

    ''' <summary>
    ''' Opens profit-centre reports, gated by the same GLReports flag as the ledger reports. The Tag
    ''' is cast to String before matching. Only the list report "PCL" opens modally with
    ''' ShowDialog(Me); the others open modeless.
    ''' </summary>
    Private Sub lvwCenterReports_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCenterReports.ItemActivate
        If lvwCenterReports.SelectedItems.Count <> 0 Then
            If PL_oCurrentUser.GLReports Then
                Try
                    Select Case CType(lvwCenterReports.SelectedItems.Item(0).Tag, String)

                        Case "CA"
                            Dim MyForm As New frmRptCenterAlloc
                            MyForm.Show()

                        Case "MIA"
                            Dim MyForm As New frmRptCenterMisAlloc
                            MyForm.Show()

                        Case "CI"
                            Dim MyForm As New frmRptCenterIncome
                            MyForm.Show()

                        Case "CIM"
                            Dim MyForm As New frmRptCenterIncomeMulti
                            MyForm.Show()

                        Case "CB"
                            Dim MyForm As New frmRptCentersCompare
                            MyForm.Show()

                        Case "PCL"
                            Dim MyForm As New frmRptListCenters
                            MyForm.ShowDialog(Me)

                        ' Custom rows go through the same ImageIndex 1 check as the ledger list,
                        ' and pass sub item 2 to MainForm.LoadCustomReport.
                        Case "Custom" 'Custom Center Reports
                            'Cancel if not Report
                            If lvwCenterReports.SelectedItems.Item(0).ImageIndex <> 1 Then
                                Exit Sub
                            End If
                            'Load custom report
                            MainForm.LoadCustomReport(lvwCenterReports.SelectedItems.Item(0).SubItems(2).Text)

                    End Select
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me)
                End Try
            End If
        End If

    End Sub

End Class
