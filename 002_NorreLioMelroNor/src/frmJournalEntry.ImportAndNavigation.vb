' Handles the journal entry form's commands for reporting, importing and moving between documents,
' all working on the flxEntries grid and the shared connection cn. Preview and journal views build
' a clFormJEReport from the current journal ID, date and document number; preview can record the
' document first, while the journal view refuses an unrecorded one. The Excel and payroll imports
' both fill grid rows and validate them, then call ValidateGridAddNewIfNeeded; on failure each
' clears the grid or the form. The navigation handlers query for the neighbouring document number
' before clearing the form, so a failed lookup leaves the current document in place.
Option Strict On
Option Explicit On 

Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Data
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Settings.mSysFunctions
Imports Obberen.Projects

Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

#Region "Controls"
#End Region

#Region "Methods"
    Private Sub bmnuPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        'Check if document needs to be recorded first 
        If btnRecord.Enabled Then
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                ' Recording goes through the button's own click handler. The report below is then
                ' built with whatever journal ID that handler leaves in lngJournalID.
                btnRecord.PerformClick()
            Else
                Exit Sub
            End If
        End If

        'Determines if form has been saved or not, then passes report with appropriate headers
        Try : Dim objReport As New clFormJEReport(lngJournalID, dtpDate.Value, Me, txtDocNumber.Text, True, False) : Catch ex As System.Exception : ErrorDialog.Show(ex, Me) : End Try
    End Sub

    Private Sub btnJournal_Click(sender As Object, e As EventArgs)
        'Check if document needs to be recorded first 
        If btnRecord.Enabled Then
            Try
                ' Throwing and catching right away sends the message through ErrorDialog, in the
                ' same style as the other failures.
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch objError As System.Exception
                ErrorDialog.Show(objError, Me)
                Exit Sub
            End Try
        End If

        'Determines if form has been saved or not, then passes report with appropriate headers
        Try : Dim objReport As New clFormJEReport(lngJournalID, dtpDate.Value, Me, txtDocNumber.Text, False, False) : Catch ex As System.Exception : ErrorDialog.Show(ex, Me) : End Try
    End Sub

    Private Sub mnuFileImport_Click(sender As Object, e As System.EventArgs)
        'Allow user to chose file options and set correct firle type
        If ofdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        Try
            ' The fixed column is removed before loading so the sheet's first column lands in grid
            ' column 0. It is then shifted to column 1 when a new fixed column is inserted in
            ' front.
            flxEntries.Cols.Fixed = 0
            flxEntries.Cols.Remove(0)
            flxEntries.LoadExcel(ofdExcel.FileName, FileFlags.None)
            flxEntries.Font = Font
            flxEntries.Cols.Insert(0)
            flxEntries.Cols.Fixed = 1
            flxEntries.Cols(0).Width = 24
            Dim intCounter As Integer = 0

            'remove extra columns
            'strange issue where some rows have lots of extra columns.
            For intCounter = flxEntries.Cols.Count - 1 To 6 Step -1
                flxEntries.Cols.Remove(intCounter)
            Next

            'add escape column if needed
            If flxEntries.Cols.Count = 5 Then
                ' A 4-column sheet (account, description, debits, credits) gives 5 grid columns.
                ' The added sixth column becomes the empty line comment column.
                flxEntries.Cols.Add()
            ElseIf flxEntries.Cols.Count < 6 Then
                Throw New ImportArgumentException("Import sheet missing columns. Please see impoort examples for correct formats.")
            End If

            'set headers for grid
            flxEntries(0, 1) = "Account"
            flxEntries(0, 2) = "Description"
            flxEntries(0, 3) = "Debits"
            flxEntries(0, 4) = "Credits"
            flxEntries(0, 5) = "Line Comment"

            're-loop and fill in missing data and check records
            For intCounter = 1 To flxEntries.Rows.Count - 1
                If Not IsNumeric(flxEntries(intCounter, 1)) Then
                    Throw New ImportArgumentException("Account is non-numeric. Line: " & intCounter)
                End If
                ' CDec of an empty cell (Nothing) gives 0, so a blank amount passes. Text that
                ' cannot convert raises an exception, which the Catch below handles like any other
                ' import error.
                If CDec(flxEntries(intCounter, 3)) < 0 Then
                    Throw New ImportArgumentException("Debits must always be positive. Line: " & intCounter)
                End If
                If CDec(flxEntries(intCounter, 4)) < 0 Then
                    Throw New ImportArgumentException("Credits must always be positive. Line: " & intCounter)
                End If
                ' And does not short-circuit, so both amounts are converted even when the first is
                ' zero.
                If CDec(flxEntries(intCounter, 3)) <> 0 And CDec(flxEntries(intCounter, 4)) <> 0 Then
                    Throw New ImportArgumentException("Debits & Credits cannot be specified on same line. Line: " & intCounter)
                End If
                If flxEntries(intCounter, 2) Is Nothing Then
                    flxEntries(intCounter, 2) = ""
                End If
                If flxEntries(intCounter, 5) Is Nothing Then
                    flxEntries(intCounter, 5) = ""
                End If
            Next

            CalcIT()
            ValidateGridAddNewIfNeeded()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            'Purge bad data
            flxEntries.Rows.Count = 1
            btnNew.PerformClick()
        Finally
            ' This sits in Finally so the account column's combo list is restored whether the
            ' import succeeded or failed.
            flxEntries.Cols(1).ComboList = "|..."
        End Try
    End Sub

    Private Sub mnuFileImportPayroll_Click(sender As Object, e As EventArgs)
        'Cleat out the window
        If ClearForm(False) = False Then Exit Sub

        'Launch the payroll window and perform import
        Dim frmPay As New frmJournalPayRoll
        If frmPay.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Exit Sub
        End If

        'Import the data about the chosen period
        Try
            ' The flag must be cleared in Finally. Otherwise the validation suppressed during the
            ' import would stay off for later edits.
            blnPayrollImportRunning = True 'Stops annoying validate message from firing on every row added for an import
            flxEntries.Rows.Count = 1
            dtpDate.Value = frmPay.dtpPayDate.Value
            txtComment.Text = frmPay.txtComment.Text
            For Each objItem As ListViewItem In frmPay.lvwPayroll.Items
                If cn.State <> ConnectionState.Open Then cn.Open()

                'Check that account exists in DB (to handle category changes, etc). Raise error if not found, but do stop import
                Dim intAccountNumber As Integer = GetAccountNumber(objItem.Text)
                Dim decAmount As Decimal = CDec(objItem.SubItems(1).Text)
                Dim objCheckCmd As New SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccounts WHERE intGLNumber = @SQGlNumber AND (intGroupCode < 3)", cn)
                objCheckCmd.Parameters.AddWithValue("@SQGlNumber", intAccountNumber)
                ' A missing account throws, which ends the whole import. The Catch then clears the
                ' form, so no partial payroll entry remains.
                If CInt(objCheckCmd.ExecuteScalar) = 0 Then Throw New ImportArgumentException("GL Account not found: " & GetAccountNumberForDisplay(intAccountNumber))

                Dim objRow As Row = flxEntries.Rows.Add
                objRow.Item(1) = intAccountNumber
                Dim objEventArg As New RowColEventArgs(objRow.Index, 1)
                ' The AfterEdit handler is called directly with the row and column a user edit
                ' would give, so that column's follow-up logic still runs for values assigned in
                ' code.
                flxEntries_AfterEdit(Nothing, objEventArg)

                ' Both amounts start at zero so the column not chosen below is never left empty.
                objRow.Item(3) = 0D
                objRow.Item(4) = 0D
                'Debit
                If decAmount > 0 Then
                    ' A positive amount is a debit. Zero or negative goes to credits with its sign
                    ' flipped. Example: -1250.00 becomes a credit of 1250.00, and 0 becomes a zero
                    ' credit.
                    objRow.Item(3) = decAmount
                    Dim objEventArg3 As New RowColEventArgs(objRow.Index, 3)
                    flxEntries_AfterEdit(Nothing, objEventArg3)
                    'Credit
                Else
                    objRow.Item(4) = decAmount * -1
                    Dim objEventArg4 As New RowColEventArgs(objRow.Index, 4)
                    flxEntries_AfterEdit(Nothing, objEventArg4)
                End If
                ' txtComment was copied from the payroll dialog above, so every imported line gets
                ' that same comment.
                objRow.Item(5) = txtComment.Text 'Line comment only
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        Finally
            blnPayrollImportRunning = False
            ' This runs only after the flag is cleared, so the grid check applies normally once
            ' the import ends.
            ValidateGridAddNewIfNeeded()
            Try
                ' Errors from closing are ignored so they cannot replace the error already
                ' reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuNavPreviousNumber_Click(sender As Object, e As EventArgs)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim objCmd As New SqlCommand("SELECT MAX(strJEDocID) FROM tblJournalEntryDoc WHERE (strJEDocID < @SQDocNumber) AND (lngJourID <> 0)", cn)
            objCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            ' With no earlier document, MAX returns NULL, which is reported as
            ' "No further documents found."
            Dim objResult As Object = objCmd.ExecuteScalar
            ' With an empty document number no stored ID compares less than it, so this message is
            ' shown.
            If objResult Is Nothing OrElse IsDBNull(objResult) Then
                MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim strDocNumber As String = CStr(objResult)

            ' ClearForm runs only after a target is found, and a False result keeps the current
            ' document on screen.
            If ClearForm(False) = False Then Exit Sub

            LoadDocument(strDocNumber)
        Catch ex As System.Exception : ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuNavNextNumber_Click(sender As Object, e As EventArgs)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Mirrors the previous-document query. A NULL from MIN is handled the same way.
            Dim objCmd As New SqlCommand("SELECT MIN(strJEDocID) FROM tblJournalEntryDoc WHERE (strJEDocID > @SQDocNumber) AND (lngJourID <> 0)", cn)
            ' With an empty document number every stored ID compares greater, so MIN returns the
            ' lowest one.
            objCmd.Parameters.AddWithValue("@SQDocNumber", txtDocNumber.Text)
            Dim objResult As Object = objCmd.ExecuteScalar
            If objResult Is Nothing OrElse IsDBNull(objResult) Then
                MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim strDocNumber As String = CStr(objResult)

            If ClearForm(False) = False Then Exit Sub

            LoadDocument(strDocNumber)
        Catch ex As System.Exception : ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub InsertRowAboveToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Row changes are blocked while the grid is read-only, which matches cell editing.
        If Me.flxEntries.AllowEditing = False Then Exit Sub
        ' The new blank row goes in at the cursor's index and pushes the current row down.
        Me.flxEntries.Rows.Insert(Me.flxEntries.Row)
        Me.flxEntries.Select(Me.flxEntries.Row - 1, 1, True)
    End Sub
    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.flxEntries.AllowEditing = False Then Exit Sub
        ' Row 0 is the fixed header and -1 means no row is selected, so neither can be deleted.
        If Me.flxEntries.Row < 1 Then Exit Sub
        Me.flxEntries.Rows.Remove(Me.flxEntries.Row)
        If Me.flxEntries.Rows.Count = 1 Then
            ' This runs only when the last entry row was removed, leaving just the header.
            ValidateGridAddNewIfNeeded()
        End If
        Me.flxEntries.Select(1, 1, True)
        ' CalcIT runs after the removal so it works from the reduced grid.
        CalcIT()
    End Sub
#End Region

End Class
