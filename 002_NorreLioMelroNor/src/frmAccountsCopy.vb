' Lists accounts that are in tblAccounts but not in tblAccountsLY, and copies the checked ones,
' with their budget rows, into the LY tables. Loading refuses to go on if tblAccountsLY is empty,
' then fills the list view with display-formatted account numbers and descriptions. On OK, each
' checked item's text is turned back into an account number. Both inserts for every item run in
' one transaction on the shared connection cn, which each method opens and closes itself.
Imports NorreLio.Obberen.Common.Settings

Public Class frmAccountsCopy

    Private Sub frmAccountsCopy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadTheForm()
    End Sub

    Private Sub LoadTheForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sq As New SqlClient.SqlCommand("SELECT ISNULL(COUNT(intGLNumber),0) FROM tblAccountsLY", cn)
            ' An empty tblAccountsLY counts as no previous year. The throw lands in the Catch,
            ' which shows the error and closes the form through its cancel button.
            If CLng(sq.ExecuteScalar) = 0 Then
                Throw New Obberen.Common.Settings.InvalidUserOperationException("Cannot copy accounts to previous year when previous year does not exist.")
            End If

            ' Only accounts missing from tblAccountsLY are offered, so a listed account is never
            ' inserted twice.
            Dim sqlCur As New SqlClient.SqlCommand("SELECT intGLNumber,strDesc FROM tblAccounts WHERE intGLNumber NOT IN (SELECT intGLNumber FROM tblAccountsLY) ORDER BY intGLNumber", cn)
            Using dr As SqlClient.SqlDataReader = sqlCur.ExecuteReader
                While dr.Read
                    lvwAccounts.Items.Add(mSysFunctions.GetAccountNumberForDisplay(CInt(dr(0)))).SubItems.Add(CStr(dr(1)))
                End While
                dr.Close()
            End Using

            ' With nothing left to copy, only cancelling is possible.
            If lvwAccounts.Items.Count = 0 Then OK_Button.Enabled = False

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            CancelButton.PerformClick()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Checking nothing is treated as a cancel, so the dialog returns Cancel rather than OK.
        If lvwAccounts.CheckedItems.Count = 0 Then
            Cancel_Button.PerformClick()
            Exit Sub
        End If

        Dim sqlTran As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTran = cn.BeginTransaction

            For Each lvwItem As ListViewItem In lvwAccounts.CheckedItems
                ' No column list is given, so the selected columns must match tblAccountsLY's
                ' column order. The four literal zeros fill columns after bitInactive instead of
                ' copying them.
                Dim sqlAdd As New SqlClient.SqlCommand("INSERT INTO tblAccountsLY " & _
                        "SELECT intGLNumber, strDesc, intAccType, intGroupCode, intAccClass, bitInactive, 0, 0, 0, 0, bitBank, " & _
                            "bitRecon, bitInventory, bitBudget, bitUsed, bitUsedLY, bitLinkREarnings, bitLinkCEarnings, " & _
                            "bitLinkAP, bitLinkPurDisc, bitLinkAR, bitLinkSalesDisc, bitLinkAssCosts, bitLinkAdjWriteOff, " & _
                            "bitIsLinkedAccount, bitDefBank, bitLinkDeposit, bitLinkPrePay, strField1, strField2, strField3, " & _
                            "strField4, strField5, strField6 " & _
                        "FROM tblAccounts WHERE (intGLNumber = @SQGLNumber)", cn, sqlTran)
                sqlAdd.Parameters.AddWithValue("@SQGLNumber", mSysFunctions.GetAccountNumber(lvwItem.Text))
                sqlAdd.ExecuteNonQuery()

                ' SELECT * relies on tblAcctBudgetsLY having the same columns in the same order as
                ' tblAcctBudgets.
                Dim sqAddBud As New SqlClient.SqlCommand("INSERT INTO tblAcctBudgetsLY " & _
                        "SELECT * FROM tblAcctBudgets WHERE (intGLNumber = @SQGLNumber)", cn, sqlTran)
                sqAddBud.Parameters.AddWithValue("@SQGLNumber", mSysFunctions.GetAccountNumber(lvwItem.Text))
                sqAddBud.ExecuteNonQuery()
            Next

            sqlTran.Commit()

            MainForm.RefreshAllForms()

        Catch ex As Exception
            Try
                ' Rolling back undoes every earlier insert, so a failure on any item copies
                ' nothing, and Exit Sub leaves the dialog open.
                If sqlTran IsNot Nothing Then sqlTran.Rollback()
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
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
