Imports System.Data.SqlClient

''' <summary>
''' Moves money from one bank account to another as one journal: the amount is credited to the
''' From account and debited to the To account, and both bank lines reach the reconciliation.
''' frmPaymentsVAT is the same form with the tax account as the To side.
''' </summary>
Public Class frmBankTransfer

#Region "Variables"

    ''' <summary>
    ''' Set by the cash book: the From account is its session bank and New keeps it.
    ''' </summary>
    Friend blnDontClearFromOnNew As Boolean = False
    ''' <summary>
    ''' Opened inside the cash book window, where it stays maximized.
    ''' </summary>
    Friend blnOpenViaCashBook As Boolean = False

    ''' <summary>
    ''' What the To side may be and how the journal is classed; frmPaymentsVAT changes these.
    ''' </summary>
    Friend enuToFind As frmAccountPicker.AcctToFind = frmAccountPicker.AcctToFind.Bank
    Friend enuEntryType As clGLEntry.JournalEntryType = clGLEntry.JournalEntryType.aecjet_General
    Friend enuBankType As clGLEntry.BankReconTransTransactionTypes = clGLEntry.BankReconTransTransactionTypes.Transfer

#End Region

#Region "Form"

    Private Sub frmBankTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ClearForm()
    End Sub

    Private Sub frmBankTransfer_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        If blnOpenViaCashBook Then Me.WindowState = FormWindowState.Maximized
    End Sub

    Private Sub ClearForm()
        If Not blnDontClearFromOnNew Then
            txtAcctFrom.Clear()
            txtDescFrom.Clear()
        End If
        txtAcctTo.Clear()
        txtDescTo.Clear()
        dtpDate.MaxDate = #1/1/2079#
        dtpDate.MinDate = #1/1/1980#
        If mSysVariables.dteSessionDate >= mSysVariables.dteEarliestAllowed And mSysVariables.dteSessionDate <= mSysVariables.dteMaximumAllowed Then dtpDate.Value = mSysVariables.dteSessionDate
        dtpDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDate.MaxDate = mSysVariables.dteMaximumAllowed
        nudAmount.Value = 0
        txtSource.Clear()
        txtComment.Clear()
    End Sub

#End Region

#Region "Controls"

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ClearForm()
        tslStatus.Text = ""
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub cmdFindFrom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindFrom.Click
        Dim dlgPick As New frmAccountPicker(frmAccountPicker.AcctToFind.Bank, dtpDate.Value < mSysVariables.dteCurrentYearBegan, "")
        If dlgPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        txtAcctFrom.Text = CStr(dlgPick.intPickedAccount)
        txtDescFrom.Text = dlgPick.strPickedAccountDesc
    End Sub

    Private Sub cmdFindTo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdFindTo.Click
        Dim dlgPick As New frmAccountPicker(enuToFind, dtpDate.Value < mSysVariables.dteCurrentYearBegan, "")
        If dlgPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        txtAcctTo.Text = CStr(dlgPick.intPickedAccount)
        txtDescTo.Text = dlgPick.strPickedAccountDesc
        ToAccountPicked()
    End Sub

    ''' <summary>
    ''' Nothing to do for a transfer; frmPaymentsVAT proposes the amount owed.
    ''' </summary>
    Protected Overridable Sub ToAccountPicked()
    End Sub

    ''' <summary>
    ''' Posts the journal (credit From, debit To) in its own transaction and shows its number.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        Dim trans As SqlTransaction = Nothing
        Dim lngJournal As Long = 0
        Try
            If Len(txtAcctFrom.Text) = 0 Or Len(txtAcctTo.Text) = 0 Then Throw New InvalidUserOperationException("Please select both accounts.")
            If txtAcctFrom.Text = txtAcctTo.Text Then Throw New InvalidUserOperationException("The two accounts must be different.")
            If nudAmount.Value <= 0 Then Throw New InvalidUserOperationException("Please enter the amount.")
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction
            Dim objGL As New clGLEntry(trans, dtpDate.Value, False)
            objGL.CallingModule = clGLEntry.JournalModule.aecjm_GeneralJournal
            objGL.EntryType = enuEntryType
            objGL.BankReconType = clGLEntry.BankReconTransModuleTypes.General
            objGL.BankReconTransType = enuBankType
            objGL.PayType = clGLEntry.JournalEntryPayType.Unclassifed
            objGL.CustVendGenInvID = txtDescTo.Text
            objGL.Source = If(Len(txtSource.Text) > 0, txtSource.Text, Me.Text)
            objGL.Comment = If(Len(txtComment.Text) > 0, txtComment.Text, Me.Text & ": " & txtDescFrom.Text & " to " & txtDescTo.Text)
            objGL.AddEntry(CInt(txtAcctFrom.Text), nudAmount.Value, True, txtComment.Text)
            objGL.AddEntry(CInt(txtAcctTo.Text), nudAmount.Value, False, txtComment.Text)
            objGL.uCommit()
            lngJournal = objGL.RETURNTransJournalNumber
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
        ClearForm()
        tslStatus.Text = "Recorded as journal " & lngJournal
        MainForm.RefreshAllForms()
    End Sub

#End Region

End Class
