' Runs a set of balance checks when the form loads and allows closing history only if every check
' matches. The load handler reads general-ledger balances and subledger totals through the shared
' connection `cn`. It writes each total into a label as formatted text, then parses those labels
' back with CDec to compare them, turning mismatched pairs red. Any mismatch, or any exception,
' leaves cmdCloseHistory disabled. The click handler clears the history flag in the database and
' in PL_HistoryOn, then closes the form.
Imports System.Data.SqlClient

Public Class frmHistoryClose

    Private Sub frmHistoryClose_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim mcom As SqlCommand

            ' Account types 1 and 5 are summed as debits; types 2 and 4, plus type 3 rows not
            ' linked to current earnings, are summed as credits. ISNULL turns an empty sum into 0.
            mcom = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 1 OR intAccType = 5", cn)
            lblTotalDebits.Text = Format(CDec(mcom.ExecuteScalar), "#,##0.00")
            mcom = New SqlCommand("SELECT ISNULL(SUM(decBalance),0) FROM tblAccounts WHERE intAccType = 2 OR intAccType = 4 OR (intAccType = 3 AND bitLinkCEarnings = 0)", cn)
            lblTotalCredits.Text = Format(CDec(mcom.ExecuteScalar), "#,##0.00")

            ' With no AR-linked row, ExecuteScalar returns Nothing, and CDec(Nothing) yields 0, so
            ' the label shows 0.00. With several rows, the first one is used.
            mcom = New SqlCommand("SELECT ISNULL(decBalance,0) FROM tblAccounts WHERE bitLinkAR = 1", cn)
            lblARBal.Text = Format(CDec(mcom.ExecuteScalar), "#,##0.00")
            Dim decDepBal As Decimal = 0
            Dim blnIsDepBankAcct As Boolean = False
            ' Only the first deposit-linked row is read. It counts as a separate bank account only
            ' when it is not also the AR-linked account. A type-1 balance is negated, so a balance
            ' of 250 shows as -250.00.
            mcom = New SqlCommand("SELECT decBalance, intAccType, bitLinkAR FROM tblAccounts WHERE bitLinkDeposit = 1", cn)
            Using dr As SqlDataReader = mcom.ExecuteReader
                If dr.HasRows Then
                    dr.Read()
                    ' This flag also decides below whether receivables are split by transaction
                    ' type and whether the deposit comparison runs.
                    blnIsDepBankAcct = If(CBool(dr(2)) = False, True, False)

                    If blnIsDepBankAcct Then
                        If CInt(dr(1)) = 1 Then
                            decDepBal = CDec(dr(0)) * -1
                        Else
                            decDepBal = CDec(dr(0))
                        End If
                        lblDepositBalance.Text = Format(decDepBal, "#,##0.00")
                    Else
                        lblDepositBalance.Text = "-"
                    End If
                Else
                    lblDepositBalance.Text = "-"
                End If
                dr.Close()
            End Using
            mcom = New SqlCommand("SELECT ISNULL(decBalance,0) FROM tblAccounts WHERE bitLinkAP = 1", cn)
            lblAPBal.Text = Format(CDec(mcom.ExecuteScalar), "#,##0.00")
            Dim decPPBal As Decimal = 0
            Dim blnIsPPBankAcct As Boolean = False
            ' Prepay follows the deposit logic but with the opposite sign rule. Here type 1 keeps
            ' its sign and other types are negated, so a type-2 balance of 300 shows as -300.00.
            mcom = New SqlCommand("SELECT decBalance, intAccType, bitLinkAP FROM tblAccounts WHERE bitLinkPrePay = 1", cn)
            Using dr As SqlDataReader = mcom.ExecuteReader
                If dr.HasRows Then
                    dr.Read()
                    blnIsPPBankAcct = If(CBool(dr(2)) = False, True, False)

                    If blnIsPPBankAcct Then
                        If CInt(dr(1)) = 1 Then
                            decPPBal = CDec(dr(0))
                        Else
                            decPPBal = CDec(dr(0)) * -1
                        End If
                        lblPrePayBalance.Text = Format(decPPBal, "#,##0.00")
                    Else
                        lblPrePayBalance.Text = "-"
                    End If
                Else
                    lblPrePayBalance.Text = "-"
                End If
                dr.Close()
            End Using

            'get inventory totals
            Dim bln0Var As Boolean = True
            Dim curINVBal As Decimal = 0
            Dim curActINV As Decimal = 0
            ' Groups type-1 items in non-service account sets by GL asset account. The join
            ' repeats the account balance once per item row, so SUM(DISTINCT) collapses it back to
            ' one balance per group.
            mcom = New SqlCommand("SELECT tblAccountSets.intGLAsset, tblAccounts.strDesc, SUM(DISTINCT tblAccounts.decBalance) AS AcctBal, SUM(tblInv.decSumValue) AS InvBal " & _
                "FROM tblInv INNER JOIN tblAccountSets ON tblInv.strAcctSet = tblAccountSets.strAcctSet LEFT OUTER JOIN tblAccounts ON tblAccountSets.intGLAsset = tblAccounts.intGLNumber " & _
                "WHERE (tblAccountSets.blnService = 0) AND (tblInv.intType = 1) " & _
                "GROUP BY tblAccountSets.intGLAsset, tblAccounts.strDesc", cn)
            Using idr As SqlDataReader = mcom.ExecuteReader
                While idr.Read
                    Dim lvi = lvwInvSum.Items.Add(CStr(idr(0)))
                    lvi.SubItems.Add(CStr(idr(1)))
                    curINVBal += CDec(idr(2))
                    lvi.SubItems.Add(Format(CDec(idr(2)), "#,##0.00"))
                    curActINV += CDec(idr(3))
                    lvi.SubItems.Add(Format(CDec(idr(3)), "#,##0.00"))
                    ' The variance is the ledger balance minus the item value. For example,
                    ' 1,000.00 against 950.00 shows 50.00 and blocks the close.
                    If CDec(idr(2)) = CDec(idr(3)) Then
                        lvi.SubItems.Add("Balanced")
                    Else
                        Dim curVar As Decimal = CDec(idr(2)) - CDec(idr(3))
                        lvi.SubItems.Add(Format(curVar, "#,##0.00"))
                        bln0Var = False
                    End If
                End While
                idr.Close()
            End Using
            lblInvBal.Text = Format(curINVBal, "#,##0.00")
            lblActInventoryBal.Text = Format(curActINV, "#,##0.00")

            ' Without a separate deposit account, every unreversed customer detail amount counts
            ' as open receivables. With one, type-1 transactions give the receivables and negated
            ' type-2 transactions give the deposits.
            If blnIsDepBankAcct = False Then
                mcom = New SqlCommand("SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTransDT WHERE tblCustTransDT.bitReversed = 0", cn)
                lblOpenRecInv.Text = Format(CDec(mcom.ExecuteScalar), "#,##0.00")
                lblSalesDeposits.Text = "-"
            Else
                mcom = New SqlCommand("SELECT ISNULL(SUM(tblCustTransDT.decAmount), 0) AS Expr1 FROM tblCustTransDT INNER JOIN tblCustTrans ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID WHERE (tblCustTransDT.bitReversed = 0) AND (tblCustTrans.intTransType = 1)", cn)
                lblOpenRecInv.Text = Format(CDec(mcom.ExecuteScalar), "#,##0.00")
                mcom = New SqlCommand("SELECT ISNULL(SUM(tblCustTransDT.decAmount), 0) * -1 AS Expr1 FROM tblCustTransDT INNER JOIN tblCustTrans ON tblCustTransDT.lngCustTrID = tblCustTrans.lngCustTrID WHERE (tblCustTransDT.bitReversed = 0) AND (tblCustTrans.intTransType = 2)", cn)
                lblSalesDeposits.Text = Format(CDec(mcom.ExecuteScalar), "#,##0.00")
            End If

            ' Applies the same split to vendor transactions, depending on whether a separate
            ' prepay account exists.
            If blnIsPPBankAcct = False Then
                mcom = New SqlCommand("SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTransDT WHERE tblVendTransDT.bitReversed = 0", cn)
                lblOpenPayInv.Text = Format(CDec(mcom.ExecuteScalar), "#,##0.00")
                lblPurchasePrepayments.Text = "-"
            Else
                mcom = New SqlCommand("SELECT ISNULL(SUM(tblVendTransDT.decAmount), 0) AS Expr1 FROM tblVendTransDT INNER JOIN tblVendTrans ON tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID WHERE (tblVendTransDT.bitReversed = 0) AND (tblVendTrans.intTransType = 1)", cn)
                lblOpenPayInv.Text = Format(CDec(mcom.ExecuteScalar), "#,##0.00")
                mcom = New SqlCommand("SELECT ISNULL(SUM(tblVendTransDT.decAmount), 0) * -1 AS Expr1 FROM tblVendTransDT INNER JOIN tblVendTrans ON tblVendTransDT.lngVendTrID = tblVendTrans.lngVendTrID WHERE (tblVendTransDT.bitReversed = 0) AND (tblVendTrans.intTransType = 2)", cn)
                lblPurchasePrepayments.Text = Format(CDec(mcom.ExecuteScalar), "#,##0.00")
            End If

            'if cred2 <> deb2 or rec inv <> ar or pay inv <> ap
            'disable close history button
            If CDec(lblTotalCredits.Text) <> CDec(lblTotalDebits.Text) Then
                ' Both sides are re-parsed from their formatted text, so they are compared after
                ' rounding to two decimals. For example, 100.004 and 100.001 both read as 100.00
                ' and count as equal.
                lblTotalCredits.ForeColor = Color.Red
                lblTotalDebits.ForeColor = Color.Red
                bln0Var = False
            End If
            If CDec(lblARBal.Text) <> CDec(lblOpenRecInv.Text) Then
                lblARBal.ForeColor = Color.Red
                lblOpenRecInv.ForeColor = Color.Red
                bln0Var = False
            End If
            ' This comparison is skipped otherwise because both labels then hold "-", which CDec
            ' cannot parse.
            If blnIsDepBankAcct Then
                If CDec(lblDepositBalance.Text) <> CDec(lblSalesDeposits.Text) Then
                    lblDepositBalance.ForeColor = Color.Red
                    lblSalesDeposits.ForeColor = Color.Red
                    bln0Var = False
                End If
            End If
            If CDec(lblAPBal.Text) <> CDec(lblOpenPayInv.Text) Then
                lblAPBal.ForeColor = Color.Red
                lblOpenPayInv.ForeColor = Color.Red
                bln0Var = False
            End If

            If blnIsPPBankAcct Then
                If CDec(lblPrePayBalance.Text) <> CDec(lblPurchasePrepayments.Text) Then
                    lblPrePayBalance.ForeColor = Color.Red
                    lblPurchasePrepayments.ForeColor = Color.Red
                    bln0Var = False
                End If
            End If

            If CDec(lblInvBal.Text) <> CDec(lblActInventoryBal.Text) Then
                lblInvBal.ForeColor = Color.Red
                lblActInventoryBal.ForeColor = Color.Red
                bln0Var = False
            End If

            ' The button is enabled only if no inventory row showed a variance and every ledger
            ' pair above matched.
            cmdCloseHistory.Enabled = bln0Var
        Catch myerror As Exception
            ' After an error, the labels may be partly filled, and closing stays blocked.
            ErrorDialog.Show(myerror, Me)
            cmdCloseHistory.Enabled = False
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state is truthy and the connection is
                ' closed. Errors during the close are swallowed.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdCloseHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCloseHistory.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' There is no WHERE clause, so every row of tblHistoryOn is cleared. PL_HistoryOn is
            ' set to False only after the update succeeds, keeping the database and the in-memory
            ' flag in step.
            Dim mcom As New SqlCommand("UPDATE tblHistoryOn SET blnHistoryOn = 0", cn)
            mcom.ExecuteNonQuery()
            PL_HistoryOn = False
            Me.Close()
        Catch myerror As Exception
            ErrorDialog.Show(myerror, Me)
            ' On failure, the form stays open so the user can retry or cancel. The Finally block
            ' still closes the connection after this Return.
            Return
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        ' Closes the form without touching the history flag.
        Me.Close()
    End Sub
End Class
