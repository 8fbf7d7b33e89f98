Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

''' <summary>
''' The journal entry's life cycle: load, clear, grid entry and totals, and recording through
''' clGLEntry together with the tblJournalEntryDoc document that Open, Adjust and the recurring
''' entries read back. Grid columns: flxEntries 1 account, 2 description, 3 debits, 4 credits,
''' 5 line comment; flxTaxes 1 account, 2 description, 3 tax, 4 tax code, 5 amount before tax,
''' 6 tax amount, 7 rate, 8 refundable (the order LoadDocument and the recurring entries use).
''' </summary>
Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

#Region "Form"

    Private Sub frmJournalEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ' The menu and toolbar items whose methods carry no Handles clause are joined here.
        AddHandler bmnuPrintMain.ButtonClick, AddressOf bmnuPrint_Click
        AddHandler bmnuPrint.Click, AddressOf bmnuPrint_Click
        AddHandler bmnuPreview.Click, AddressOf bmnuPreview_Click
        AddHandler btnJournal.Click, AddressOf btnJournal_Click
        AddHandler mnuReportJournalEntry.Click, AddressOf btnJournal_Click
        AddHandler mnuReportUserEntered.Click, AddressOf btnUserEntered_Click
        AddHandler mnuEditAdjust.Click, AddressOf btnAdjust_Click
        AddHandler mnuFileImport.Click, AddressOf mnuFileImport_Click
        AddHandler mnuFileImportPayroll.Click, AddressOf mnuFileImportPayroll_Click
        AddHandler mnuNavPreviousNumber.Click, AddressOf mnuNavPreviousNumber_Click
        AddHandler btnPrev.Click, AddressOf mnuNavPreviousNumber_Click
        AddHandler mnuNavNextNumber.Click, AddressOf mnuNavNextNumber_Click
        AddHandler btnNext.Click, AddressOf mnuNavNextNumber_Click
        AddHandler InsertRowAboveToolStripMenuItem.Click, AddressOf InsertRowAboveToolStripMenuItem_Click
        AddHandler DeleteRowToolStripMenuItem.Click, AddressOf DeleteRowToolStripMenuItem_Click

        colPurchAccounts = New Collection
        colSalesAccounts = New Collection
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            blnAutoCenters = CBool(New SqlCommand("SELECT bitPCJournal FROM tblCoOpts", cn).ExecuteScalar)
            blnAllowLinkedJE = CBool(New SqlCommand("SELECT bitJELinked FROM tblCoOpts", cn).ExecuteScalar)
            ' The tax accounts decide which tax side (purchases or sales) the entry may report on.
            Using rdr As SqlDataReader = New SqlCommand("SELECT intPurchAcct, intSalesAcct FROM tblTaxDef", cn).ExecuteReader
                While rdr.Read
                    If Not IsDBNull(rdr(0)) Then colPurchAccounts.Add(CInt(rdr(0)))
                    If Not IsDBNull(rdr(1)) Then colSalesAccounts.Add(CInt(rdr(1)))
                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        flxEntries.Cols(1).ComboList = "|..."
        flxTaxes.Cols(1).ComboList = "|..."
        ClearForm(True)
    End Sub

    Private Sub frmJournalEntry_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' An unrecorded entry with lines is only dropped after the user agrees.
        If Not DiscardAgreed() Then e.Cancel = True
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        ClearForm(False)
    End Sub

    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.EnabledChanged
        mnuFileRecord.Enabled = btnRecord.Enabled
    End Sub

#End Region

#Region "Form state"

    ''' <summary>
    ''' Empties the form for a new entry with the next document number. Unless ForceClear, an
    ''' unrecorded entry with lines asks first; False means the user kept it.
    ''' </summary>
    Friend Function ClearForm(ByVal ForceClear As Boolean) As Boolean
        If Not ForceClear AndAlso Not DiscardAgreed() Then Return False
        lngJournalID = 0
        blnAdjustingEntry = False
        strREName = ""
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lngNextJENumber = CLng(New SqlCommand("SELECT ISNULL(MAX(lngJENumber), 0) + 1 FROM tblLastIDs", cn).ExecuteScalar)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        txtDocNumber.Text = "JE-" & Format(lngNextJENumber, "000000000")
        dtpDate.Enabled = True
        dtpDate.MaxDate = #1/1/2079#
        dtpDate.MinDate = #1/1/1980#
        If mSysVariables.dteSessionDate >= mSysVariables.dteEarliestAllowed And mSysVariables.dteSessionDate <= mSysVariables.dteMaximumAllowed Then dtpDate.Value = mSysVariables.dteSessionDate
        dtpDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDate.MaxDate = mSysVariables.dteMaximumAllowed
        txtComment.ReadOnly = False
        txtComment.Clear()
        flxEntries.AllowEditing = True
        flxEntries.AllowDelete = True
        flxEntries.Rows.Count = 1
        ValidateGridAddNewIfNeeded()
        chkReportTaxes.Checked = False
        flxTaxes.Rows.Count = 1
        pnlTaxes.Enabled = True
        CalcIT()
        btnRecord.Enabled = True
        btnCenters.Enabled = False
        btnSave.Enabled = False
        btnAdjust.Enabled = False
        Return True
    End Function

    ''' <summary>
    ''' True when there is nothing unrecorded to lose, or the user agrees to lose it.
    ''' </summary>
    Private Function DiscardAgreed() As Boolean
        If Not btnRecord.Enabled OrElse (nudDebits.Value = 0 And nudCredits.Value = 0) Then Return True
        Return MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) <> Windows.Forms.DialogResult.Cancel
    End Function

    ''' <summary>
    ''' A grid cell as an amount: empty cells count as zero.
    ''' </summary>
    Private Function DecOf(ByVal objCell As Object) As Decimal
        If objCell Is Nothing OrElse Len(CStr(objCell)) = 0 Then Return 0
        Return CDec(objCell)
    End Function

    ''' <summary>
    ''' The recorded (or opened) entry is read-only until Adjust.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        ' The blank typing line goes, or Save would store it as a line on account 0.
        For i As Integer = flxEntries.Rows.Count - 1 To 1 Step -1
            If Len(CStr(flxEntries(i, 1))) = 0 Then flxEntries.Rows.Remove(i)
        Next
        txtComment.ReadOnly = True
        dtpDate.Enabled = False
        flxEntries.AllowEditing = False
        flxEntries.AllowDelete = False
        flxTaxes.AllowEditing = False
        flxTaxes.AllowDelete = False
        pnlTaxes.Enabled = False
        btnRecord.Enabled = False
        btnCenters.Enabled = True
        btnSave.Enabled = True
        btnAdjust.Enabled = True
        strREName = ""
        CalcIT()
    End Sub

    ''' <summary>
    ''' Keeps one empty line at the bottom: adds one when every line has an account and an amount.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        If Not flxEntries.AllowEditing Then Exit Sub
        For i As Integer = 1 To flxEntries.Rows.Count - 1
            If Len(CStr(flxEntries(i, 1))) = 0 OrElse (DecOf(flxEntries(i, 3)) = 0 And DecOf(flxEntries(i, 4)) = 0) Then Exit Sub
        Next
        flxEntries.Rows.Count += 1
    End Sub

    Private Sub ValidateGridAddNewIfNeededTaxes()
        If Not chkReportTaxes.Checked Or Not flxTaxes.AllowEditing Then Exit Sub
        For i As Integer = 1 To flxTaxes.Rows.Count - 1
            If Len(CStr(flxTaxes(i, 1))) = 0 OrElse DecOf(flxTaxes(i, 5)) = 0 Then Exit Sub
        Next
        flxTaxes.Rows.Count += 1
    End Sub

    ''' <summary>
    ''' Totals both sides and offers a tax side only when a line posts to that side's tax account.
    ''' </summary>
    Private Sub CalcIT()
        Dim decDebits As Decimal = 0
        Dim decCredits As Decimal = 0
        Dim blnPurch As Boolean = False
        Dim blnSales As Boolean = False
        For i As Integer = 1 To flxEntries.Rows.Count - 1
            decDebits += DecOf(flxEntries(i, 3))
            decCredits += DecOf(flxEntries(i, 4))
            If Len(CStr(flxEntries(i, 1))) > 0 Then
                For Each intAcct As Integer In colPurchAccounts
                    If intAcct = CInt(flxEntries(i, 1)) Then blnPurch = True
                Next
                For Each intAcct As Integer In colSalesAccounts
                    If intAcct = CInt(flxEntries(i, 1)) Then blnSales = True
                Next
            End If
        Next
        nudDebits.Value = decDebits
        nudCredits.Value = decCredits
        blnEntriesBalance = decDebits = decCredits And decDebits <> 0
        ' A loaded document keeps the tax side it was recorded with.
        If lngJournalID = 0 Then
            optPurchases.Enabled = blnPurch
            optSales.Enabled = blnSales
        End If
    End Sub

#End Region

#Region "Entries grid"

    Private Sub flxEntries_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxEntries.BeforeEdit
        ' The description comes from the chart of accounts and is not typed.
        If e.Col = 2 Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' An account (typed or picked) is checked against the chart of the entry's year and fills
    ''' the description; a line holds either a debit or a credit, never both.
    ''' </summary>
    Private Sub flxEntries_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxEntries.AfterEdit
        Try
            Select Case e.Col
                Case 1
                    If Len(CStr(flxEntries(e.Row, 1))) = 0 Then Exit Select
                    Dim intAcct As Integer = mSysFunctions.GetAccountNumber(Replace(CStr(flxEntries(e.Row, 1)), "-", ""))
                    flxEntries(e.Row, 1) = intAcct
                    flxEntries(e.Row, 2) = AccountDescription(intAcct)
                Case 3
                    If DecOf(flxEntries(e.Row, 3)) < 0 Then flxEntries(e.Row, 3) = Nothing
                    If DecOf(flxEntries(e.Row, 3)) <> 0 Then flxEntries(e.Row, 4) = Nothing
                Case 4
                    If DecOf(flxEntries(e.Row, 4)) < 0 Then flxEntries(e.Row, 4) = Nothing
                    If DecOf(flxEntries(e.Row, 4)) <> 0 Then flxEntries(e.Row, 3) = Nothing
            End Select
        Catch ex As Exception
            flxEntries(e.Row, 1) = Nothing
            flxEntries(e.Row, 2) = Nothing
            If Not blnPayrollImportRunning Then ErrorDialog.Show(ex, Me) Else Throw
        Finally
            blnAcctDialogUsed = False
        End Try
        CalcIT()
        If Not blnPayrollImportRunning Then ValidateGridAddNewIfNeeded()
    End Sub

    ''' <summary>
    ''' The description of a postable account of the entry's year; linked accounts only when the
    ''' company allows journal entries to them (tblCoOpts.bitJELinked).
    ''' </summary>
    Private Function AccountDescription(ByVal Account As Integer) As String
        Dim blnClosedHere As Boolean = cn.State <> ConnectionState.Open
        Try
            If blnClosedHere Then cn.Open()
            Dim cmdAcct As New SqlCommand("SELECT strDesc, bitIsLinkedAccount FROM " & If(dtpDate.Value < mSysVariables.dteCurrentYearBegan, "tblAccountsLY", "tblAccounts") & " WHERE intGLNumber = @SQAcct AND bitInactive = 0 AND intGroupCode < 3", cn)
            cmdAcct.Parameters.AddWithValue("@SQAcct", Account)
            Using rdr As SqlDataReader = cmdAcct.ExecuteReader
                If Not rdr.Read Then Throw New AccountNotFoundException("Account " & mSysFunctions.GetAccountNumberForDisplay(Account) & " was not found or cannot take entries.")
                If CBool(rdr(1)) And Not blnAllowLinkedJE Then Throw New InvalidUserOperationException("Account " & mSysFunctions.GetAccountNumberForDisplay(Account) & " is a linked account and cannot be used in a journal entry.")
                Return CStr(rdr(0))
            End Using
        Finally
            If blnClosedHere Then cn.Close()
        End Try
    End Function

    Private Sub flxEntries_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxEntries.CellButtonClick
        If e.Col <> 1 Or Not flxEntries.AllowEditing Then Exit Sub
        Dim dlgPick As New frmAccountPicker(If(blnAllowLinkedJE, frmAccountPicker.AcctToFind.AllAccts, frmAccountPicker.AcctToFind.AllGLEntry), dtpDate.Value < mSysVariables.dteCurrentYearBegan, strAutoSearch)
        strAutoSearch = ""
        If dlgPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        flxEntries(e.Row, 1) = dlgPick.intPickedAccount
        blnAcctDialogUsed = True
        flxEntries_AfterEdit(Nothing, New RowColEventArgs(e.Row, 1))
    End Sub

    Private Sub flxEntries_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxEntries.KeyDown
        ' Enter on the account column of a line opens the picker, as the button does.
        If e.KeyCode = Keys.Enter AndAlso flxEntries.Col = 1 AndAlso flxEntries.Row > 0 Then
            e.SuppressKeyPress = True
            flxEntries_CellButtonClick(Nothing, New RowColEventArgs(flxEntries.Row, 1))
        End If
    End Sub

    Private Sub flxEntries_AfterDeleteRow(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxEntries.AfterDeleteRow
        ValidateGridAddNewIfNeeded()
        CalcIT()
    End Sub

#End Region

#Region "Taxes grid"

    Private Sub flxTaxes_BeforeEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxTaxes.BeforeEdit
        ' Description and tax amount are worked out, not typed.
        If e.Col = 2 Or e.Col = 6 Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' The tax amount follows the amount before tax and the rate, rounded to cents (250.00 at 13
    ''' gives 32.50), as the recurring entries rebuild it.
    ''' </summary>
    Private Sub flxTaxes_AfterEdit(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxTaxes.AfterEdit
        Try
            If e.Col = 1 AndAlso Len(CStr(flxTaxes(e.Row, 1))) > 0 Then
                Dim intAcct As Integer = mSysFunctions.GetAccountNumber(Replace(CStr(flxTaxes(e.Row, 1)), "-", ""))
                flxTaxes(e.Row, 1) = intAcct
                flxTaxes(e.Row, 2) = AccountDescription(intAcct)
            End If
            flxTaxes(e.Row, 6) = Math.Round(DecOf(flxTaxes(e.Row, 5)) * DecOf(flxTaxes(e.Row, 7)) / 100, 2)
            If flxTaxes(e.Row, 8) Is Nothing Then flxTaxes(e.Row, 8) = False
        Catch ex As Exception
            flxTaxes(e.Row, 1) = Nothing
            flxTaxes(e.Row, 2) = Nothing
            ErrorDialog.Show(ex, Me)
        End Try
        ValidateGridAddNewIfNeededTaxes()
    End Sub

    Private Sub flxTaxes_CellButtonClick(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxTaxes.CellButtonClick
        If e.Col <> 1 Or Not flxTaxes.AllowEditing Then Exit Sub
        Dim dlgPick As New frmAccountPicker(frmAccountPicker.AcctToFind.AllAccts, dtpDate.Value < mSysVariables.dteCurrentYearBegan, "")
        If dlgPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        flxTaxes(e.Row, 1) = dlgPick.intPickedAccount
        flxTaxes_AfterEdit(Nothing, New RowColEventArgs(e.Row, 1))
    End Sub

    Private Sub flxTaxes_AfterDeleteRow(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxTaxes.AfterDeleteRow
        ValidateGridAddNewIfNeededTaxes()
    End Sub

#End Region

#Region "Record"

    ''' <summary>
    ''' Posts the balanced lines as one general journal and stores the document, in one
    ''' transaction. An adjustment first posts the reverse of the document's earlier journal, so
    ''' the ledger keeps both and the document points at the new one.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.Click, mnuFileRecord.Click
        If Not btnRecord.Enabled Then Exit Sub
        flxEntries.FinishEditing()
        CalcIT()
        Dim trans As SqlTransaction = Nothing
        Try
            If Not blnEntriesBalance Then Throw New InvalidUserOperationException("Debits and credits must be equal and not zero.")
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction

            If blnAdjustingEntry Then ReverseJournal(trans)

            Dim objGL As New clGLEntry(trans, dtpDate.Value, False)
            objGL.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
            objGL.EntryType = clGLEntry.JournalEntryType.aecjet_General
            objGL.BankReconType = clGLEntry.BankReconTransModuleTypes.General
            objGL.BankReconTransType = clGLEntry.BankReconTransTransactionTypes.Misc
            objGL.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            objGL.CustVendGenInvID = txtDocNumber.Text
            objGL.Source = txtDocNumber.Text
            objGL.Comment = txtComment.Text
            For i As Integer = 1 To flxEntries.Rows.Count - 1
                If Len(CStr(flxEntries(i, 1))) = 0 Then Continue For
                objGL.AddEntry(CInt(flxEntries(i, 1)), DecOf(flxEntries(i, 3)), False, CStr(flxEntries(i, 5)))
                objGL.AddEntry(CInt(flxEntries(i, 1)), DecOf(flxEntries(i, 4)), True, CStr(flxEntries(i, 5)))
            Next
            objGL.uCommit()
            lngJournalID = objGL.RETURNTransJournalNumber

            ' The document keeps its number through adjustments; its rows are rewritten.
            For Each strTable As String In New String() {"tblJournalEntryDoc", "tblJournalEntryDocDT", "tblJournalEntryDocDTT"}
                Dim cmdDel As New SqlCommand("DELETE FROM " & strTable & " WHERE strJEDocID = @SQDocID", cn, trans)
                cmdDel.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                cmdDel.ExecuteNonQuery()
            Next
            Dim cmdDoc As New SqlCommand("INSERT INTO tblJournalEntryDoc (strJEDocID, lngJourID, dteSystemDate, dteJournalDate, strUserName, strComment, decDebits, decCredits, bitReportTaxes, bitSalesTaxes, bitPurchasesTaxes) VALUES (@SQDocID, @SQJourID, @SQSystem, @SQDate, @SQUser, @SQComment, @SQDebits, @SQCredits, @SQReport, @SQSales, @SQPurch)", cn, trans)
            cmdDoc.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            cmdDoc.Parameters.AddWithValue("@SQJourID", lngJournalID)
            cmdDoc.Parameters.AddWithValue("@SQSystem", Date.Today)
            cmdDoc.Parameters.AddWithValue("@SQDate", dtpDate.Value)
            cmdDoc.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdDoc.Parameters.AddWithValue("@SQComment", txtComment.Text)
            cmdDoc.Parameters.AddWithValue("@SQDebits", nudDebits.Value)
            cmdDoc.Parameters.AddWithValue("@SQCredits", nudCredits.Value)
            cmdDoc.Parameters.AddWithValue("@SQReport", chkReportTaxes.Checked)
            cmdDoc.Parameters.AddWithValue("@SQSales", optSales.Checked)
            cmdDoc.Parameters.AddWithValue("@SQPurch", optPurchases.Checked)
            cmdDoc.ExecuteNonQuery()
            For i As Integer = 1 To flxEntries.Rows.Count - 1
                If Len(CStr(flxEntries(i, 1))) = 0 Then Continue For
                Dim cmdDT As New SqlCommand("INSERT INTO tblJournalEntryDocDT (strJEDocID, intGLNumber, strDesc, decDebits, decCredits, strLineComment) VALUES (@SQDocID, @SQAcct, @SQDesc, @SQDebits, @SQCredits, @SQComment)", cn, trans)
                cmdDT.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                cmdDT.Parameters.AddWithValue("@SQAcct", CInt(flxEntries(i, 1)))
                cmdDT.Parameters.AddWithValue("@SQDesc", CStr(flxEntries(i, 2)))
                cmdDT.Parameters.AddWithValue("@SQDebits", DecOf(flxEntries(i, 3)))
                cmdDT.Parameters.AddWithValue("@SQCredits", DecOf(flxEntries(i, 4)))
                cmdDT.Parameters.AddWithValue("@SQComment", If(CStr(flxEntries(i, 5)), ""))
                cmdDT.ExecuteNonQuery()
            Next
            If chkReportTaxes.Checked Then
                For i As Integer = 1 To flxTaxes.Rows.Count - 1
                    If Len(CStr(flxTaxes(i, 1))) = 0 Then Continue For
                    Dim cmdDTT As New SqlCommand("INSERT INTO tblJournalEntryDocDTT (strJEDocID, intGLNumber, strDesc, strTax, strTaxCode, decAmtExc, decTaxAmt, decRate, bitRefundable) VALUES (@SQDocID, @SQAcct, @SQDesc, @SQTax, @SQCode, @SQExc, @SQTaxAmt, @SQRate, @SQRefund)", cn, trans)
                    cmdDTT.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdDTT.Parameters.AddWithValue("@SQAcct", CInt(flxTaxes(i, 1)))
                    cmdDTT.Parameters.AddWithValue("@SQDesc", CStr(flxTaxes(i, 2)))
                    cmdDTT.Parameters.AddWithValue("@SQTax", If(CStr(flxTaxes(i, 3)), ""))
                    cmdDTT.Parameters.AddWithValue("@SQCode", If(CStr(flxTaxes(i, 4)), ""))
                    cmdDTT.Parameters.AddWithValue("@SQExc", DecOf(flxTaxes(i, 5)))
                    cmdDTT.Parameters.AddWithValue("@SQTaxAmt", DecOf(flxTaxes(i, 6)))
                    cmdDTT.Parameters.AddWithValue("@SQRate", DecOf(flxTaxes(i, 7)))
                    cmdDTT.Parameters.AddWithValue("@SQRefund", CBool(flxTaxes(i, 8)))
                    cmdDTT.ExecuteNonQuery()
                Next
            End If
            If Not blnAdjustingEntry Then
                Dim cmdLast As New SqlCommand("UPDATE tblLastIDs SET lngJENumber = @SQNumber", cn, trans)
                cmdLast.Parameters.AddWithValue("@SQNumber", lngNextJENumber)
                cmdLast.ExecuteNonQuery()
            End If
            trans.Commit()
        Catch ex As Exception
            Try
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            If trans IsNot Nothing Then lngJournalID = 0
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        blnAdjustingEntry = False
        LockDownAfterRecord()
        MainForm.RefreshAllForms()
        ' Revenue and expense lines go to the profit centres at once when the company asks for it.
        If blnAutoCenters Then
            blnCenterCalledByAuto = True
            btnCenters.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Posts the mirror image of the document's current journal (debits become credits), dated
    ''' as that journal, so an adjustment leaves the ledger as if the first entry never happened.
    ''' </summary>
    Private Sub ReverseJournal(ByVal trans As SqlTransaction)
        ' The earlier journal is in this year's tables or, dated last year, in the LY tables.
        Dim cmdOld As New SqlCommand("SELECT j.dteJournalDate, e.intGLNumber, e.decDebits, e.decCredits, e.strComment FROM tblJournalEntryDoc d INNER JOIN tblJournal j ON j.lngJourID = d.lngJourID INNER JOIN tblJournalEnt e ON e.lngJourID = j.lngJourID WHERE d.strJEDocID = @SQDocID " & _
            "UNION ALL SELECT j.dteJournalDate, e.intGLNumber, e.decDebits, e.decCredits, e.strComment FROM tblJournalEntryDoc d INNER JOIN tblJournalLY j ON j.lngJourID = d.lngJourID INNER JOIN tblJournalEntLY e ON e.lngJourID = j.lngJourID WHERE d.strJEDocID = @SQDocID", cn, trans)
        cmdOld.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
        Dim colRows As New List(Of Object())
        Using rdr As SqlDataReader = cmdOld.ExecuteReader
            While rdr.Read
                Dim aRow(4) As Object
                rdr.GetValues(aRow)
                colRows.Add(aRow)
            End While
            rdr.Close()
        End Using
        Dim objRev As clGLEntry = Nothing
        For Each aRow As Object() In colRows
            If objRev Is Nothing Then
                objRev = New clGLEntry(trans, CDate(aRow(0)), False)
                objRev.Source = txtDocNumber.Text
                objRev.CustVendGenInvID = txtDocNumber.Text
                objRev.Comment = "Adjustment reversal: " & txtDocNumber.Text
            End If
            objRev.AddEntry(CInt(aRow(1)), CDec(aRow(2)), True, CStr(aRow(4)))
            objRev.AddEntry(CInt(aRow(1)), CDec(aRow(3)), False, CStr(aRow(4)))
        Next
        If objRev IsNot Nothing Then objRev.uCommit()
    End Sub

#End Region

End Class
