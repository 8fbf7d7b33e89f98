' Checks the accounting data when the form loads. It shows ledger account totals next to the
' subledger and inventory totals they should match, and colours any mismatch red. RefreshForm
' opens the shared connection cn, runs the queries in order and fills the labels and four list
' views. It then compares the values by parsing the label text back, so the labels must be filled
' before the comparisons run. The cmdInvFix button appears only when the per-account inventory
' variances cancel out in total. Clicking it posts a general journal entry from those variances
' inside a transaction and then calls RefreshForm again.
Imports NorreLio.Obberen.Common.Settings

Public Class frmDataCheck

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub frmDataCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The checks run once on load; the data is read again only after the inventory fix runs.
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds every label and list from the database. Later comparisons and the inventory fix
    ''' read values back from the controls, not from variables. The overall status starts as pass
    ''' after the list views are filled, and any failed comparison or check clears it.
    ''' </summary>
    Private Sub RefreshForm()

        Dim objListItem As ListViewItem
        Dim mDecTotalInvVal, mDeActInvValTotal, mDecVariance, mDecCustDepBal As Decimal
        Dim mDecVendPrePayBal As Decimal
        Dim mBlnUseDeposits, mBlnUsePrePays, mBlnNoImbalance As Boolean

        ' The lists are cleared so that a second call, made after the fix, does not add rows
        ' twice.
        lvwInvSum.Items.Clear()
        lvwAcct1.Items.Clear()
        lvwAcct2.Items.Clear()
        lvwAcct3.Items.Clear()

        Try

            ' The connection is opened only if it is not already open; the Finally block below
            ' closes it again.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Sums balances of account types 1 and 5. ISNULL returns 0 when there are no rows, so
            ' CDec never receives DBNull.
            Dim cmdGetTDebits As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 1 OR intAccType = 5", cn)
            lblTotalDebits.Text = Format(CDec(cmdGetTDebits.ExecuteScalar()), "#,##0.00")

            ' Credits are account types 2 and 4, plus type 3 accounts except the one flagged
            ' bitLinkCEarnings.
            Dim cmdGetTCredits As New SqlClient.SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 2 OR intAccType = 4 OR (intAccType = 3 AND bitLinkCEarnings = 0)", cn)
            lblTotalCredits.Text = Format(CDec(cmdGetTCredits.ExecuteScalar()), "#,##0.00")

            ' ExecuteScalar returns the balance from the first row with bitLinkAR = 1. If no
            ' account is flagged it returns Nothing, which CDec turns into 0.
            Dim cmdGetARBal As New SqlClient.SqlCommand("SELECT ISNULL(decBalance,0) FROM tblAccounts WHERE bitLinkAR = 1", cn)
            lblARBal.Text = Format(CDec(cmdGetARBal.ExecuteScalar()), "#,##0.00")

            mDecCustDepBal = 0
            mBlnUseDeposits = False
            ' Only the first deposit-linked row is read. Deposits are tracked separately only when
            ' that account is not also the AR account. A type 1 balance is negated and other types
            ' are kept, so a type 1 balance of 250 is shown as -250.00.
            Dim cmdGetCustDepBal As New SqlClient.SqlCommand("SELECT decBalance, intAccType, bitLinkAR FROM tblAccounts WHERE bitLinkDeposit = 1", cn)
            Using r As SqlClient.SqlDataReader = cmdGetCustDepBal.ExecuteReader
                If r.HasRows Then
                    r.Read()
                    mBlnUseDeposits = Not CBool(r(2))
                    If mBlnUseDeposits = True Then
                        If CInt(r(1)) = 1 Then
                            mDecCustDepBal = CDec(r(0)) * -1
                        Else
                            mDecCustDepBal = CDec(r(0))
                        End If
                        lblDepositBalance.Text = Format(mDecCustDepBal, "#,##0.00")
                    Else
                        lblDepositBalance.Text = "-"
                    End If
                Else
                    lblDepositBalance.Text = "-"
                End If
                r.Close()
            End Using

            Dim cmdGetAPBal As New SqlClient.SqlCommand("SELECT ISNULL(decBalance,0) FROM tblAccounts WHERE bitLinkAP = 1", cn)
            lblAPBal.Text = Format(CDec(cmdGetAPBal.ExecuteScalar()), "#,##0.00")

            mDecVendPrePayBal = 0
            mBlnUsePrePays = False
            ' Mirrors the deposit logic with the sign reversed: a type 1 prepay balance is kept as
            ' is, and other types are negated.
            Dim cmdGetVendPrePayBal As New SqlClient.SqlCommand("SELECT decBalance, intAccType, bitLinkAP FROM tblAccounts WHERE bitLinkPrePay = 1", cn)
            Using r As SqlClient.SqlDataReader = cmdGetVendPrePayBal.ExecuteReader
                If r.HasRows Then
                    r.Read()
                    mBlnUsePrePays = Not CBool(r(2))
                    If mBlnUsePrePays = True Then
                        If CInt(r(1)) = 1 Then
                            mDecVendPrePayBal = CDec(r(0))
                        Else
                            mDecVendPrePayBal = CDec(r(0)) * -1
                        End If
                        lblPrePayBalance.Text = Format(mDecVendPrePayBal, "#,##0.00")
                    Else
                        lblPrePayBalance.Text = "-"
                    End If
                Else
                    lblPrePayBalance.Text = "-"
                End If
                r.Close()
            End Using

            'Now for inventory values and balances
            mDecTotalInvVal = 0
            mDeActInvValTotal = 0
            ' Here the flag means "some inventory account has a variance". It is reset at the
            ' status step to mean "everything passed".
            mBlnNoImbalance = False

            ' One row per GL asset account of non-service account sets, covering items of type 1.
            ' The join repeats the account balance once per item, and SUM(DISTINCT) reduces it to
            ' one value: three items on an account with balance 900 give 900, not 2,700.
            Dim cmdGetInvSum As New SqlClient.SqlCommand("SELECT tblAccountSets.intGLAsset, tblAccounts.strDesc, SUM(DISTINCT tblAccounts.decBalance) AS AcctBal, SUM(tblInv.decSumValue) AS InvBal " & _
                "FROM tblInv " & _
                "INNER JOIN tblAccountSets " & _
                "ON tblInv.strAcctSet = tblAccountSets.strAcctSet " & _
                "LEFT OUTER JOIN tblAccounts " & _
                "ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " & _
                "WHERE (tblAccountSets.blnService = 0) AND (tblInv.intType = 1) " & _
                "GROUP BY tblAccountSets.intGLAsset, tblAccounts.strDesc " & _
                "ORDER BY tblAccountSets.intGLAsset", cn)

            Using r As SqlClient.SqlDataReader = cmdGetInvSum.ExecuteReader()
                While r.Read
                    ' cmdInvFix turns this display text back into an account number by removing
                    ' "-" and converting it to Integer. The displayed form must therefore reduce
                    ' to the number that way.
                    objListItem = lvwInvSum.Items.Add(mSysFunctions.GetAccountNumberForDisplay(CInt(r(0))))
                    objListItem.SubItems.Add(CStr(r(1)))

                    mDecTotalInvVal += CDec(r(2))
                    objListItem.SubItems.Add(Format(CDec(r(2)), "#,##0.00"))

                    mDeActInvValTotal += CDec(r(3))
                    objListItem.SubItems.Add(Format(CDec(r(3)), "#,##0.00"))

                    ' The fifth column holds "Balanced" or ledger minus inventory. A ledger of
                    ' 1,000 against inventory of 1,200 gives -200.00. cmdInvFix relies on
                    ' IsNumeric to skip the "Balanced" rows.
                    If CDec(r(2)) = CDec(r(3)) Then
                        objListItem.SubItems.Add("Balanced")
                    Else
                        mDecVariance = CDec(r(2)) - CDec(r(3))
                        objListItem.SubItems.Add(Format(mDecVariance, "#,##0.00"))
                        mBlnNoImbalance = True
                    End If
                End While
                r.Close()
            End Using

            lblInvBal.Text = Format(mDecTotalInvVal, "#,##0.00")
            lblActInventoryBal.Text = Format(mDeActInvValTotal, "#,##0.00")
            ' The button shows only when some accounts differ but the totals match, for example
            ' +200 on one account and -200 on another. The journal entry then moves value between
            ' accounts and nets to zero.
            If mBlnNoImbalance = True AndAlso mDeActInvValTotal = mDecTotalInvVal Then cmdInvFix.Visible = True

            ' Without separate deposits, every unreversed customer detail amount counts as open
            ' receivables. With deposits, only transaction type 1 counts, and type 2 is totalled
            ' and negated as sales deposits.
            If mBlnUseDeposits = False Then
                Dim cmdGetOpenRecInv As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTransDT WHERE tblCustTransDT.bitReversed = 0", cn)
                lblOpenRecInv.Text = Format(CDec(cmdGetOpenRecInv.ExecuteScalar()), "#,##0.00")
                lblSalesDeposits.Text = "-"
            Else
                Dim cmdGetOpenRecInv As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblCustTransDT.decAmount), 0) AS Expr1 FROM tblCustTransDT INNER JOIN tblCustTrans ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID WHERE (tblCustTransDT.bitReversed = 0) AND (tblCustTrans.intTransType = 1)", cn)
                lblOpenRecInv.Text = Format(CDec(cmdGetOpenRecInv.ExecuteScalar()), "#,##0.00")

                Dim cmdGetSalesDeposits As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblCustTransDT.decAmount), 0) * -1 AS Expr1 FROM tblCustTransDT INNER JOIN tblCustTrans ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID WHERE (tblCustTransDT.bitReversed = 0) AND (tblCustTrans.intTransType = 2)", cn)
                lblSalesDeposits.Text = Format(CDec(cmdGetSalesDeposits.ExecuteScalar()), "#,##0.00")
            End If

            ' Same split for vendors: type 1 gives open payables, and negated type 2 gives
            ' purchase prepayments.
            If mBlnUsePrePays = False Then
                Dim cmdGetOpenPayInv As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTransDT WHERE tblVendTransDT.bitReversed = 0", cn)
                lblOpenPayInv.Text = Format(CDec(cmdGetOpenPayInv.ExecuteScalar()), "#,##0.00")
                lblPurchasePrepayments.Text = "-"
            Else
                Dim cmdGetOpenPayInv As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblVendTransDT.decAmount), 0) AS Expr1 FROM tblVendTransDT INNER JOIN tblVendTrans ON tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID WHERE (tblVendTransDT.bitReversed = 0) AND (tblVendTrans.intTransType = 1)", cn)
                lblOpenPayInv.Text = Format(CDec(cmdGetOpenPayInv.ExecuteScalar()), "#,##0.00")

                Dim cmdGetPurchasePrePayments As New SqlClient.SqlCommand("SELECT ISNULL(SUM(tblVendTransDT.decAmount), 0) * -1 AS Expr1 FROM tblVendTransDT INNER JOIN tblVendTrans ON tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID WHERE (tblVendTransDT.bitReversed = 0) AND (tblVendTrans.intTransType = 2)", cn)
                lblPurchasePrepayments.Text = Format(CDec(cmdGetPurchasePrePayments.ExecuteScalar()), "#,##0.00")
            End If

            ' Lists accounts of type below 4 whose last-year ending balance differs from their
            ' tblAccountsLY balance. An account missing from tblAccountsLY counts as 0 there. An
            ' ending balance of 500 against 450 shows a variance of 50.00.
            Dim cmdGetAccounts As New SqlClient.SqlCommand("SELECT intGLNumber,strDesc,decLYEndBalance," & _
                "ISNULL((SELECT decBalance FROM tblAccountsLY WHERE intGLNumber = tblAccounts.intGLNumber),0) AS LYBalance, " & _
                "decLYEndBalance - ISNULL((SELECT decBalance FROM tblAccountsLY WHERE intGLNumber = tblAccounts.intGLNumber),0) " & _
                "AS Variance FROM tblAccounts WHERE decLYEndBalance <> ISNULL((SELECT decBalance FROM tblAccountsLY WHERE intGLNumber = tblAccounts.intGLNumber),0) AND tblAccounts.intAccType < 4", cn)
            Using r As SqlClient.SqlDataReader = cmdGetAccounts.ExecuteReader
                While r.Read
                    objListItem = lvwAcct1.Items.Add(mSysFunctions.GetAccountNumberForDisplay(CInt(r(0))))
                    objListItem.SubItems.Add(CStr(r(1)))
                    objListItem.SubItems.Add(Format(CDec(r(2)), "#,##0.00"))
                    objListItem.SubItems.Add(Format(CDec(r(3)), "#,##0.00"))
                    objListItem.SubItems.Add(Format(CDec(r(4)), "#,##0.00"))
                End While
                r.Close()
            End Using

            ' The opening-balance comparison runs only when last-year data exists, so an empty
            ' tblAccountsLY leaves lvwAcct2 empty.
            Dim cmdGetNumRecsLY As New SqlClient.SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccountsLY", cn)
            If CInt(cmdGetNumRecsLY.ExecuteScalar()) > 0 Then

                ' Compares opening balance with last-year ending balance for account types below
                ' 4, excluding classes 27 and 28.
                Dim cmdGetAcctsCY As New SqlClient.SqlCommand("SELECT intGLNumber,strDesc,decOpenBalance,decLYEndBalance," & _
                    "decOpenBalance -  decLYEndBalance AS Variance FROM tblAccounts WHERE decOpenBalance <> decLYEndBalance AND intAccClass <> 27 AND intAccClass <> 28 and intAccType < 4", cn)
                Using r As SqlClient.SqlDataReader = cmdGetAcctsCY.ExecuteReader
                    While r.Read
                        objListItem = lvwAcct2.Items.Add(mSysFunctions.GetAccountNumberForDisplay(CInt(r(0))))
                        objListItem.SubItems.Add(CStr(r(1)))
                        objListItem.SubItems.Add(Format(CDec(r(2)), "#,##0.00"))
                        objListItem.SubItems.Add(Format(CDec(r(3)), "#,##0.00"))
                        objListItem.SubItems.Add(Format(CDec(r(4)), "#,##0.00"))
                    End While
                    r.Close()
                End Using

            End If

            ' Lists accounts whose balance is not the opening balance plus the sum of their
            ' journal entries. With opening 100, entries 40 and balance 150, the variance is
            ' 10.00. For an account with no entries the SUM is NULL, so the WHERE test is unknown
            ' and the row is not returned.
            Dim cmdGetAcctsAll As New SqlClient.SqlCommand("SELECT intGLNumber,strDesc,decOpenBalance,decBalance,(SELECT SUM(decAmount) FROM tblJournalEnt " & _
                "WHERE intGLNumber = tblAccounts.intGLNumber) AS Entries, decBalance - ((SELECT SUM(decAmount) FROM tblJournalEnt WHERE intGLNumber = tblAccounts.intGLNumber) + decOpenBalance) AS Variance " & _
                "FROM tblAccounts " & _
                "WHERE decBalance <> (SELECT SUM(decAmount) FROM tblJournalEnt WHERE intGLNumber = tblAccounts.intGLNumber) + decOpenBalance", cn)
            Using r As SqlClient.SqlDataReader = cmdGetAcctsAll.ExecuteReader
                While r.Read
                    objListItem = lvwAcct3.Items.Add(mSysFunctions.GetAccountNumberForDisplay(CInt(r(0))))
                    objListItem.SubItems.Add(CStr(r(1)))
                    objListItem.SubItems.Add(Format(CDec(r(2)), "#,##0.00"))
                    objListItem.SubItems.Add(Format(CDec(r(3)), "#,##0.00"))
                    objListItem.SubItems.Add(Format(CDec(r(4)), "#,##0.00"))
                    objListItem.SubItems.Add(Format(CDec(r(5)), "#,##0.00"))
                End While
                r.Close()
            End Using

            ' From here on the flag means "all checks passed". Any row in the three account lists
            ' fails it.
            mBlnNoImbalance = True
            If lvwAcct1.Items.Count + lvwAcct2.Items.Count + lvwAcct3.Items.Count > 0 Then mBlnNoImbalance = False

            ' The values are compared as displayed, after Format has rounded them to two decimals,
            ' so differences below half a cent are not flagged.
            If CDec(lblTotalCredits.Text) <> CDec(lblTotalDebits.Text) Then
                lblTotalCredits.ForeColor = Color.Red
                lblTotalDebits.ForeColor = Color.Red
                mBlnNoImbalance = False
            End If

            'AR Bal/Outstanding Inv Bal
            If CDec(lblARBal.Text) <> CDec(lblOpenRecInv.Text) Then
                lblARBal.ForeColor = Color.Red
                lblOpenRecInv.ForeColor = Color.Red
                mBlnNoImbalance = False
            End If

            'Cust Dep Bal/Def Sales Deps Bal
            If mBlnUseDeposits = True AndAlso CDec(lblDepositBalance.Text) <> CDec(lblSalesDeposits.Text) Then
                lblDepositBalance.ForeColor = Color.Red
                lblSalesDeposits.ForeColor = Color.Red
                mBlnNoImbalance = False
            End If


            'AP Bal/Outstanding Vendor Inv Bal
            If CDec(lblAPBal.Text) <> CDec(lblOpenPayInv.Text) Then
                lblAPBal.ForeColor = Color.Red
                lblOpenPayInv.ForeColor = Color.Red
                mBlnNoImbalance = False
            End If

            'Vend Prepay Bal/Purchase Prepays
            If mBlnUsePrePays = True AndAlso CDec(lblPrePayBalance.Text) <> CDec(lblPurchasePrepayments.Text) Then
                lblPrePayBalance.ForeColor = Color.Red
                lblPurchasePrepayments.ForeColor = Color.Red
                mBlnNoImbalance = False
            End If

            ' This is the same total comparison that decided whether the fix button is shown.
            If CDec(lblInvBal.Text) <> CDec(lblActInventoryBal.Text) Then
                lblInvBal.ForeColor = Color.Red
                lblActInventoryBal.ForeColor = Color.Red
                mBlnNoImbalance = False
            End If


            'Check 1: Check tblInvExt totals
            'Check 2: Check no negatives in inventory
            'Check 3: Check that service items have no values
            'Check 4: Check no negatives in inventory allocations
            'Check 5: Check there are no items on hand with values
            'Check 6: Check all lines in tblInvExt have corresponding lines in tblInvTracking

            'Check 1
            Dim cmdInvTotalCheck As New SqlClient.SqlCommand("SELECT tblInv.strPartNumber FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber GROUP BY tblInv.strPartNumber, tblInv.decSumAvail, tblInv.decSumAlloc, tblInv.decSumOnHand, tblInv.decSumValue, tblInv.decSumOnOrder HAVING tblInv.decSumAvail <> SUM(tblInvExt.decAvail) OR tblInv.decSumAlloc <> SUM(tblInvExt.decAlloc) OR tblInv.decSumOnHand <> SUM(tblInvExt.decOnHand) OR tblInv.decSumValue <> SUM (tblInvExt.decValue) OR tblInv.decSumOnOrder <> SUM (tblInvExt.decOnOrder)", cn)
            ' Fails if any part's summary columns in tblInv differ from the sum of its tblInvExt
            ' rows. Only the existence of such rows matters; the part numbers are not shown.
            Using r As SqlClient.SqlDataReader = cmdInvTotalCheck.ExecuteReader
                If r.HasRows Then
                    lblCheck1.Text = "FAILED"
                    lblCheck1.ForeColor = Color.Red
                    mBlnNoImbalance = False
                Else
                    lblCheck1.Text = "Passed"
                End If
                r.Close()
            End Using

            'Check 2
            Dim cmdCheck2 As New SqlClient.SqlCommand("SELECT strPartNumber FROM tblInvExt WHERE decValue < 0", cn)
            ' Fails if any tblInvExt row has a negative value.
            Using r As SqlClient.SqlDataReader = cmdCheck2.ExecuteReader
                If r.HasRows Then
                    lblCheck2.Text = "FAILED"
                    lblCheck2.ForeColor = Color.Red
                    mBlnNoImbalance = False
                Else
                    lblCheck2.Text = "Passed"
                End If
                r.Close()
            End Using

            'Check 3
            Dim cmdCheck3 As New SqlClient.SqlCommand("SELECT strPartNumber FROM tblInv WHERE (intType <> 1) AND (tblInv.decSumValue <> 0)", cn)
            ' Fails if any item whose type is not 1 carries a value.
            Using r As SqlClient.SqlDataReader = cmdCheck3.ExecuteReader
                If r.HasRows Then
                    lblCheck3.Text = "FAILED"
                    lblCheck3.ForeColor = Color.Red
                    mBlnNoImbalance = False
                Else
                    lblCheck3.Text = "Passed"
                End If
                r.Close()
            End Using

            'Check 4
            Dim cmdCheck4 As New SqlClient.SqlCommand("SELECT strPartNumber FROM tblInvExt WHERE decAlloc < 0", cn)
            ' Fails if any tblInvExt row has a negative allocated quantity.
            Using r As SqlClient.SqlDataReader = cmdCheck4.ExecuteReader
                If r.HasRows Then
                    lblCheck4.Text = "FAILED"
                    lblCheck4.ForeColor = Color.Red
                    mBlnNoImbalance = False
                Else
                    lblCheck4.Text = "Passed"
                End If
                r.Close()
            End Using

            'Check 5
            Dim cmdCheck5 As New SqlClient.SqlCommand("SELECT strPartNumber FROM tblInvExt WHERE decOnHand <= 0 AND decValue <> 0", cn)
            ' Fails if any row has zero or negative quantity on hand but a nonzero value.
            Using r As SqlClient.SqlDataReader = cmdCheck5.ExecuteReader
                If r.HasRows Then
                    lblCheck5.Text = "FAILED"
                    lblCheck5.ForeColor = Color.Red
                    mBlnNoImbalance = False
                Else
                    lblCheck5.Text = "Passed"
                End If
                r.Close()
            End Using

            'Check 6
            Dim cmdCheck6 As New SqlClient.SqlCommand("SELECT tblInvExt.strPartNumber, tblInvExt.strLocName FROM tblInvExt LEFT JOIN tblInvTrackingDT ON tblInvExt.strPartNumber = tblInvTrackingDT.strPartNumber AND tblInvExt.strLocName = tblInvTrackingDT.strLocName WHERE tblInvTrackingDT.bitService = 0 GROUP BY tblInvExt.strPartNumber, tblInvExt.strLocName, tblInvExt.decValue, tblInvExt.decOnHand, tblInvExt.decOpenQty, tblInvExt.decOpenValue HAVING ((tblInvExt.decValue - tblInvExt.decOpenValue) <> ISNULL(SUM(tblInvTrackingDT.decValue),0)) OR ((tblInvExt.decOnHand - tblInvExt.decOpenQty) <> ISNULL(SUM(tblInvTrackingDT.decQty),0))", cn)
            ' For each part and location, value and quantity net of the opening amounts must equal
            ' the sums from the tracking rows. The WHERE filter on bitService applies after the
            ' LEFT JOIN, so an extension row with no tracking rows is dropped rather than compared
            ' against 0.
            Using r As SqlClient.SqlDataReader = cmdCheck6.ExecuteReader
                If r.HasRows Then
                    lblCheck6.Text = "FAILED"
                    lblCheck6.ForeColor = Color.Red
                    mBlnNoImbalance = False
                Else
                    lblCheck6.Text = "Matched"
                End If
                r.Close()
            End Using

            ' Shows the green OK image or the red stop image to match the final flag.
            If mBlnNoImbalance = True Then
                lblStatusMessage.Text = "Your data has passed all integrity checks."
                lblStatusMessage.ForeColor = Color.Green
                pbxOk.Visible = True
                pbxStop.Visible = False
            Else
                lblStatusMessage.Text = "Your data is currently out of balance."
                lblStatusMessage.ForeColor = Color.Red
                pbxOk.Visible = False
                pbxStop.Visible = True
            End If

        Catch ex As Exception
            ' An exception stops the remaining checks. Labels already filled keep their values,
            ' and the status message is not updated.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' Errors while closing are ignored so that they cannot replace the error already
            ' shown.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Builds one journal entry from the variance column of lvwInvSum and posts it in a
    ''' transaction. It then redisplays the checks.
    ''' </summary>
    Private Sub cmdInvFix_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvFix.Click

        Dim objGLEntry As clGLEntry
        Dim intAccount As Integer
        Dim decAmount As Decimal
        Dim trans As SqlClient.SqlTransaction = Nothing

        ' Answering No leaves the data and the form unchanged.
        If MessageBox.Show("You are about to fix the inventory linking’s by passing a journal entry to move balances between the inventory ledger accounts. This action cannot be undone. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' clGLEntry is given the transaction, so the work done through it is committed or
                ' rolled back together with trans.
                trans = cn.BeginTransaction

                ' The entry uses the session date held in mSysVariables.
                objGLEntry = New clGLEntry(trans, mSysVariables.dteSessionDate, False)
                objGLEntry.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                objGLEntry.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                objGLEntry.BankReconType = clGLEntry.BankReconTransModuleTypes.General
                objGLEntry.CustVendGenInvID = "0"
                objGLEntry.EntryType = clGLEntry.JournalEntryType.aecjet_General
                objGLEntry.PayType = clGLEntry.JournalEntryPayType.Unclassifed
                objGLEntry.Comment = "Inventory Fix"
                objGLEntry.Source = "Inventory Fix"

                ' Only rows with a numeric variance are used; "Balanced" rows and zero amounts add
                ' nothing. A variance of -200 adds 200 with False as the third argument, and +200
                ' adds 200 with True.
                For Each objItem As ListViewItem In lvwInvSum.Items
                    If IsNumeric(objItem.SubItems(4).Text) Then
                        ' Strips the "-" characters from the displayed account number; for
                        ' example, 12-00 becomes 1200.
                        intAccount = CInt(Replace(objItem.Text, "-", ""))
                        decAmount = CDec(objItem.SubItems(4).Text)
                        If decAmount < 0 Then
                            decAmount = decAmount * -1
                            objGLEntry.AddEntry(intAccount, decAmount, False, "Inventory Fix")
                        ElseIf decAmount > 0 Then
                            objGLEntry.AddEntry(intAccount, decAmount, True, "Inventory Fix")
                        End If
                    End If
                Next

                ' uCommit runs before trans.Commit, so any failure in uCommit reaches the Catch
                ' and rolls the transaction back.
                objGLEntry.uCommit()

                trans.Commit()

                'Refresh everything
                mSystemVariables.MainForm.RefreshAllForms()

            Catch ex As Exception
                ' Rollback errors are ignored. Exit Sub skips the refresh, so the form still shows
                ' the values from before the fix, and the Finally block still closes the
                ' connection.
                Try
                    If trans IsNot Nothing Then trans.Rollback()
                Catch
                End Try
                mSystemVariables.ErrorDialog.Show(ex, Me)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            ' RefreshForm reopens the connection closed above and shows the result after the fix.
            RefreshForm()

        End If

    End Sub

End Class
