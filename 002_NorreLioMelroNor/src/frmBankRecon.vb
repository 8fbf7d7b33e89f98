Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

''' <summary>
''' Reconciles a bank account with its statement. The outstanding bank lines are the
''' tblBankRecTrans rows clGLEntry wrote for the account (deposits positive) and not yet posted to
''' a reconciliation; the user ticks those on the statement, enters its charges and interest, and
''' posts when opening balance + cleared lines + interest - charges equals the statement balance.
''' Posting books the charges and interest as one bank reconciliation journal, writes the
''' tblBankRecSum row and marks the cleared lines with its number.
''' </summary>
Public Class frmBankRecon

#Region "Variables"

    ''' <summary>
    ''' Opened inside the cash book window, where it stays maximized.
    ''' </summary>
    Friend blnOpenViaCashBook As Boolean = False

    ''' <summary>
    ''' True while the lists are being filled, so ItemChecked does not recount each row.
    ''' </summary>
    Private blnLoading As Boolean = False

#End Region

#Region "Form"

    Private Sub frmBankRecon_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        dtpStatement.Value = mSysVariables.dteSessionDate
        CalcTotals()
    End Sub

    Private Sub frmBankRecon_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If blnOpenViaCashBook Then Me.WindowState = FormWindowState.Maximized
    End Sub

    ''' <summary>
    ''' Loads the reconciliation of the account in txtAcct1: its last statement balance as the
    ''' opening balance (typed in only for the first reconciliation), its charges and interest
    ''' accounts, and its outstanding lines up to the statement date.
    ''' </summary>
    Friend Sub SetupForm()
        blnLoading = True
        lvwTrans.Items.Clear()
        nudCharges.Value = 0
        nudInterest.Value = 0
        txtChargesAcct.Clear()
        txtInterestAcct.Clear()
        Try
            If Len(txtAcct1.Text) = 0 Then Exit Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim intBank As Integer = CInt(txtAcct1.Text)
            Dim cmdRecon As New SqlCommand("SELECT bitRecon FROM tblAccounts WHERE intGLNumber = @SQBank", cn)
            cmdRecon.Parameters.AddWithValue("@SQBank", intBank)
            If Not CBool(cmdRecon.ExecuteScalar) Then Throw New InvalidUserOperationException("Account " & mSysFunctions.GetAccountNumberForDisplay(intBank) & " is not setup for reconciliation.")

            Dim cmdLast As New SqlCommand("SELECT decEndBalance FROM tblBankRecSum WHERE intGLNumber = @SQBank AND bitPosted = 1 AND lngBRSumID = (SELECT MAX(lngBRSumID) FROM tblBankRecSum WHERE intGLNumber = @SQBank AND bitPosted = 1)", cn)
            cmdLast.Parameters.AddWithValue("@SQBank", intBank)
            Dim objLast As Object = cmdLast.ExecuteScalar
            nudOpenBal.Enabled = objLast Is Nothing
            nudOpenBal.Value = If(objLast Is Nothing, 0D, CDec(objLast))

            Dim cmdAccts As New SqlCommand("SELECT intGLRevenue, intGLExpense FROM tblBankRecAccts WHERE intGLNumber = @SQBank", cn)
            cmdAccts.Parameters.AddWithValue("@SQBank", intBank)
            Using rdr As SqlDataReader = cmdAccts.ExecuteReader
                If rdr.Read Then
                    txtInterestAcct.Text = CStr(rdr(0))
                    txtChargesAcct.Text = CStr(rdr(1))
                End If
                rdr.Close()
            End Using

            Dim cmdTrans As New SqlCommand("SELECT lngBRTransID, dteJournalDate, strSource, strComment, decAmount FROM tblBankRecTrans WHERE intGLNumber = @SQBank AND lngBRSumIDPostedTo = 0 AND dteJournalDate <= @SQDate ORDER BY dteJournalDate, lngBRTransID", cn)
            cmdTrans.Parameters.AddWithValue("@SQBank", intBank)
            cmdTrans.Parameters.AddWithValue("@SQDate", dtpStatement.Value.Date.AddDays(1).AddTicks(-1))
            Using rdr As SqlDataReader = cmdTrans.ExecuteReader
                While rdr.Read
                    Dim decAmount As Decimal = CDec(rdr(4))
                    Dim itmTrans As ListViewItem = lvwTrans.Items.Add(Format(CDate(rdr(1)), "SHORT DATE"))
                    itmTrans.SubItems.Add(CStr(rdr(2)))
                    itmTrans.SubItems.Add(CStr(rdr(3)))
                    itmTrans.SubItems.Add(If(decAmount > 0, Format(decAmount, "#,##0.00"), ""))
                    itmTrans.SubItems.Add(If(decAmount < 0, Format(-decAmount, "#,##0.00"), ""))
                    itmTrans.Tag = New Object() {CLng(rdr(0)), decAmount}
                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            blnLoading = False
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        CalcTotals()
    End Sub

    ''' <summary>
    ''' Cleared is the sum of the ticked lines; the difference must be zero to post.
    ''' </summary>
    Private Sub CalcTotals()
        Dim decCleared As Decimal = 0
        For Each itmTrans As ListViewItem In lvwTrans.CheckedItems
            decCleared += CDec(CType(itmTrans.Tag, Object())(1))
        Next
        nudCleared.Value = decCleared
        nudDifference.Value = nudEndBal.Value - (nudOpenBal.Value + decCleared + nudInterest.Value - nudCharges.Value)
        btnRecord.Enabled = Len(txtAcct1.Text) > 0 AndAlso nudDifference.Value = 0
    End Sub

#End Region

#Region "Controls"

    Private Sub cmdFind1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
        Dim dlgPick As New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, False, "")
        If dlgPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        txtAcct1.Text = CStr(dlgPick.intPickedAccount)
        txtDesc1.Text = dlgPick.strPickedAccountDesc
        SetupForm()
    End Sub

    Private Sub cmdFindCharges_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindCharges.Click
        Dim dlgPick As New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, "")
        If dlgPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txtChargesAcct.Text = CStr(dlgPick.intPickedAccount)
    End Sub

    Private Sub cmdFindInterest_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindInterest.Click
        Dim dlgPick As New frmAccountPicker(frmAccountPicker.AcctToFind.Revenue, False, "")
        If dlgPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txtInterestAcct.Text = CStr(dlgPick.intPickedAccount)
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        SetupForm()
    End Sub

    Private Sub dtpStatement_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpStatement.ValueChanged
        If Len(txtAcct1.Text) > 0 Then SetupForm()
    End Sub

    Private Sub lvwTrans_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwTrans.ItemChecked
        If Not blnLoading Then CalcTotals()
    End Sub

    Private Sub Amounts_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudOpenBal.ValueChanged, nudEndBal.ValueChanged, nudCharges.ValueChanged, nudInterest.ValueChanged
        If Not blnLoading Then CalcTotals()
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' An item that was outstanding before the account was first reconciled and has no journal
    ''' here (frmBankReconAddPrior: deposits positive, withdrawals negative).
    ''' </summary>
    Private Sub btnAddPrior_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddPrior.Click
        If Len(txtAcct1.Text) = 0 Then Exit Sub
        Dim dlgPrior As New frmBankReconAddPrior
        dlgPrior.dtpTransDate.Value = dtpStatement.Value
        If dlgPrior.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            AddBankLine(0, 0, dlgPrior.dtpTransDate.Value, dlgPrior.txtSource.Text, dlgPrior.txtComment.Text, dlgPrior.nudPriorAmt.Value, Nothing)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        SetupForm()
    End Sub

    ''' <summary>
    ''' Brings in the account's journal lines that have no bank line yet, such as those posted
    ''' before the account was set up for reconciliation (frmBankReconAddPriorAcct, column 5 ticks).
    ''' </summary>
    Private Sub btnAddPriorAcct_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAddPriorAcct.Click
        If Len(txtAcct1.Text) = 0 Then Exit Sub
        Dim dlgPrior As New frmBankReconAddPriorAcct
        Dim flxPrior As C1FlexGrid = dlgPrior.flxAddPrior
        flxPrior.Cols.Count = 8
        flxPrior.Rows.Count = 1
        Dim astrCaption() As String = {"", "Date", "Journal", "Reference", "Comment", "Add", "Amount", "Line"}
        For c As Integer = 1 To 7
            flxPrior(0, c) = astrCaption(c)
        Next
        flxPrior.Cols(5).DataType = GetType(Boolean)
        flxPrior.Cols(7).Visible = False
        Dim trans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdLines As New SqlCommand("SELECT j.dteJournalDate, e.lngJourID, j.strSource, CASE WHEN e.strComment = '' THEN j.strComment ELSE e.strComment END, e.decDebits - e.decCredits, e.intLineNum FROM tblJournalEnt e INNER JOIN tblJournal j ON j.lngJourID = e.lngJourID WHERE e.intGLNumber = @SQBank AND NOT EXISTS (SELECT 1 FROM tblBankRecTrans b WHERE b.lngJourID = e.lngJourID AND b.intLineNum = e.intLineNum) ORDER BY j.dteJournalDate, e.lngJourID", cn)
            cmdLines.Parameters.AddWithValue("@SQBank", CInt(txtAcct1.Text))
            Using rdr As SqlDataReader = cmdLines.ExecuteReader
                While rdr.Read
                    Dim rowLine As Row = flxPrior.Rows.Add()
                    rowLine(1) = Format(CDate(rdr(0)), "SHORT DATE")
                    rowLine(2) = CLng(rdr(1))
                    rowLine(3) = CStr(rdr(2))
                    rowLine(4) = CStr(rdr(3))
                    rowLine(5) = False
                    rowLine(6) = CDec(rdr(4))
                    rowLine(7) = CInt(rdr(5))
                End While
                rdr.Close()
            End Using
            cn.Close()
            flxPrior.AllowEditing = True
            If dlgPrior.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            cn.Open()
            trans = cn.BeginTransaction
            For r As Integer = 1 To flxPrior.Rows.Count - 1
                If CBool(flxPrior(r, 5)) Then AddBankLine(CLng(flxPrior(r, 2)), CInt(flxPrior(r, 7)), CDate(flxPrior(r, 1)), CStr(flxPrior(r, 3)), CStr(flxPrior(r, 4)), CDec(flxPrior(r, 6)), trans)
            Next
            trans.Commit()
        Catch ex As Exception
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        SetupForm()
    End Sub

    ''' <summary>
    ''' Adds one outstanding bank line for this account, as clGLEntry writes them.
    ''' </summary>
    Private Sub AddBankLine(ByVal lngJournal As Long, ByVal intLine As Integer, ByVal dteDate As Date, ByVal strSource As String, ByVal strComment As String, ByVal decAmount As Decimal, ByVal trans As SqlTransaction)
        Dim lngID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngBRTransID),0) + 1 FROM tblBankRecTrans", cn, trans).ExecuteScalar)
        Dim cmdAdd As New SqlCommand("INSERT INTO tblBankRecTrans (lngBRTransID, intGLNumber, lngJourID, intLineNum, dteJournalDate, intModule, intTransType, intPayType, strCustVendGenInvID, strSource, strComment, decAmount, lngBRSumIDPostedTo) VALUES (@SQID, @SQBank, @SQJourID, @SQLine, @SQDate, 0, 0, 0, '', @SQSource, @SQComment, @SQAmount, 0)", cn, trans)
        cmdAdd.Parameters.AddWithValue("@SQID", lngID)
        cmdAdd.Parameters.AddWithValue("@SQBank", CInt(txtAcct1.Text))
        cmdAdd.Parameters.AddWithValue("@SQJourID", lngJournal)
        cmdAdd.Parameters.AddWithValue("@SQLine", intLine)
        cmdAdd.Parameters.AddWithValue("@SQDate", dteDate)
        cmdAdd.Parameters.AddWithValue("@SQSource", If(strSource, ""))
        cmdAdd.Parameters.AddWithValue("@SQComment", If(strComment, ""))
        cmdAdd.Parameters.AddWithValue("@SQAmount", decAmount)
        cmdAdd.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Posts the reconciliation in one transaction: the charges and interest journal (its bank
    ''' lines count as cleared), the summary row, and the cleared marks on the ticked lines.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        CalcTotals()
        Dim trans As SqlTransaction = Nothing
        Try
            If nudDifference.Value <> 0 Then Throw New InvalidUserOperationException("The reconciliation does not balance.")
            If nudCharges.Value <> 0 And Len(txtChargesAcct.Text) = 0 Then Throw New InvalidUserOperationException("Please select the bank charges account.")
            If nudInterest.Value <> 0 And Len(txtInterestAcct.Text) = 0 Then Throw New InvalidUserOperationException("Please select the interest account.")
            Dim intBank As Integer = CInt(txtAcct1.Text)
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction
            Dim lngSum As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngBRSumID),0) + 1 FROM tblBankRecSum", cn, trans).ExecuteScalar)

            If nudCharges.Value <> 0 Or nudInterest.Value <> 0 Then
                Dim objGL As New clGLEntry(trans, dtpStatement.Value, False)
                objGL.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
                objGL.EntryType = clGLEntry.JournalEntryType.aecjet_BankReconEntries
                objGL.BankReconType = clGLEntry.BankReconTransModuleTypes.General
                objGL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
                objGL.PayType = clGLEntry.JournalEntryPayType.Unclassifed
                objGL.Source = "Bank Reconciliation"
                objGL.Comment = "Bank Reconciliation: " & txtDesc1.Text
                If nudCharges.Value <> 0 Then
                    objGL.AddEntry(CInt(txtChargesAcct.Text), nudCharges.Value, False, "Bank Charges")
                    objGL.AddEntry(intBank, nudCharges.Value, True, "Bank Charges")
                End If
                If nudInterest.Value <> 0 Then
                    objGL.AddEntry(intBank, nudInterest.Value, False, "Interest")
                    objGL.AddEntry(CInt(txtInterestAcct.Text), nudInterest.Value, True, "Interest")
                End If
                objGL.uCommit()
                Dim cmdOwn As New SqlCommand("UPDATE tblBankRecTrans SET lngBRSumIDPostedTo = @SQSum WHERE lngJourID = @SQJourID AND intGLNumber = @SQBank", cn, trans)
                cmdOwn.Parameters.AddWithValue("@SQSum", lngSum)
                cmdOwn.Parameters.AddWithValue("@SQJourID", objGL.RETURNTransJournalNumber)
                cmdOwn.Parameters.AddWithValue("@SQBank", intBank)
                cmdOwn.ExecuteNonQuery()
            End If

            Dim cmdSum As New SqlCommand("INSERT INTO tblBankRecSum (lngBRSumID, intGLNumber, dteStatementDate, decOpenBalance, decEndBalance, dteDatePosted, bitPosted, strUserName) VALUES (@SQSum, @SQBank, @SQDate, @SQOpen, @SQEnd, @SQDate, 1, @SQUser)", cn, trans)
            cmdSum.Parameters.AddWithValue("@SQSum", lngSum)
            cmdSum.Parameters.AddWithValue("@SQBank", intBank)
            cmdSum.Parameters.AddWithValue("@SQDate", dtpStatement.Value.Date)
            cmdSum.Parameters.AddWithValue("@SQOpen", nudOpenBal.Value)
            cmdSum.Parameters.AddWithValue("@SQEnd", nudEndBal.Value)
            cmdSum.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdSum.ExecuteNonQuery()
            For Each itmTrans As ListViewItem In lvwTrans.CheckedItems
                Dim cmdMark As New SqlCommand("UPDATE tblBankRecTrans SET lngBRSumIDPostedTo = @SQSum WHERE lngBRTransID = @SQID", cn, trans)
                cmdMark.Parameters.AddWithValue("@SQSum", lngSum)
                cmdMark.Parameters.AddWithValue("@SQID", CLng(CType(itmTrans.Tag, Object())(0)))
                cmdMark.ExecuteNonQuery()
            Next
            trans.Commit()
        Catch ex As Exception
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        tslStatus.Text = "Reconciliation to " & Format(dtpStatement.Value, "SHORT DATE") & " posted."
        nudEndBal.Value = 0
        SetupForm()
        MainForm.RefreshAllForms()
    End Sub

#End Region

End Class
