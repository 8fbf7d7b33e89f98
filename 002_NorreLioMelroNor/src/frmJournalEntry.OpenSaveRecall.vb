' Opens, recalls, saves and adjusts journal entries on this form, and keeps the tax grid in step
' with the tax check box and the sales and purchases options. A recorded document is read by
' document ID from three tables (header, entry lines, tax lines) into the form's controls and the
' flxEntries and flxTaxes grids. Recurring entries use a parallel set of tables keyed by name:
' Save writes them in one transaction and Recall reads them back. lngJournalID is the shared
' state: nonzero means a recorded document is shown, which silences the tax handlers and allows
' Save and Adjust, while Adjust sets it back to zero to return the form to entry mode. Each
' database method opens the shared connection cn as needed and closes it in Finally.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Forms
Imports C1.Win.C1FlexGrid

Partial Public Class frmJournalEntry
    Inherits System.Windows.Forms.Form

    Private Sub chkReportTaxes_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkReportTaxes.CheckedChanged
        ' A nonzero journal ID means a recorded document is loaded, so grid changes from loading
        ' must not be undone here.
        If lngJournalID <> 0 Then
            Return
        End If
        ' The warning case needs both tax options enabled at once. Unchecking the box below
        ' re-enters this handler through the Else branch, which locks the grid and trims it to the
        ' header row.
        If chkReportTaxes.Checked AndAlso optPurchases.Enabled And optSales.Enabled Then
            MessageBox.Show("You cannot report on taxes when both Purchases and Sales Tax accounts are present in Journal Entry.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            chkReportTaxes.Checked = False
        Else
            If chkReportTaxes.Checked Then
                flxTaxes.AllowEditing = True
                flxTaxes.AllowDelete = True
                ' Two rows are the header row plus one blank tax line ready for input.
                flxTaxes.Rows.Count = 2
            Else
                flxTaxes.AllowEditing = False
                flxTaxes.AllowDelete = False
                flxTaxes.Rows.Count = 1
            End If
        End If
    End Sub

    Private Sub optHANDLER_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optPurchases.CheckedChanged, optSales.CheckedChanged
        If lngJournalID <> 0 Then Return
        If Not chkReportTaxes.Checked Then Return

        ' Dropping to the header row and back to two clears any tax lines typed for the other tax
        ' type. The handler runs for both options, so one switch runs it twice, once for the
        ' option losing its check and once for the option gaining it.
        flxTaxes.Rows.Count = 1
        flxTaxes.Rows.Count = 2
    End Sub

    Private Sub btnCenters_Click(sender As Object, e As System.EventArgs) Handles btnCenters.Click, mnuCenters.Click
        ' Centers are handled only for a recorded document. An enabled Record button means the
        ' entry is still unrecorded.
        If btnRecord.Enabled Then Exit Sub
        Dim objCenter As clCentersAlloc
        Try
            objCenter = New clCentersAlloc(lngJournalID, dtpDate.Value, Me, blnCenterCalledByAuto)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' The auto flag is reset whether or not the allocation succeeded, so it applies only
            ' to the one call that set it.
            blnCenterCalledByAuto = False
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnCenters_EnabledChanged(sender As System.Object, e As System.EventArgs) Handles btnCenters.EnabledChanged
        mnuCenters.Enabled = btnCenters.Enabled
    End Sub

    Private Sub mnuFileClose_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub btnOpen_Click(sender As System.Object, e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click
        ' ClearForm(False) prompts first; a False result leaves the current entry in place.
        If Not ClearForm(False) Then Exit Sub

        Dim JEPicker As frmJournalEntryPicker = New frmJournalEntryPicker
        If JEPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            LoadDocument(JEPicker.strPickedDocID)
        End If
    End Sub


    Friend Sub LoadDocument(ByVal DocumentNumber As String)
        Dim sqlCmd As SqlCommand

        ' An empty ID, as from a picker with no choice made, loads nothing.
        If Len(DocumentNumber) = 0 Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'document header
            sqlCmd = New SqlCommand("SELECT * FROM tblJournalEntryDoc WHERE strJEDocID = @SQDocID", cn)
            sqlCmd.Parameters.AddWithValue("@SQDocID", DocumentNumber)

            Using DataRead As SqlDataReader = sqlCmd.ExecuteReader
                ' Header fields are read by column position from SELECT *, so they depend on the
                ' table's column order.
                DataRead.Read()
                Me.txtDocNumber.Text = DataRead.Item(0)
                ' The ID is set before the check box and options below, so their CheckedChanged
                ' handlers return early and do not reset flxTaxes during loading.
                Me.lngJournalID = DataRead.Item(1)

                ' The picker range is widened before Value is set, because a DateTimePicker throws
                ' if Value falls outside MinDate and MaxDate. The stored date can be earlier than
                ' the range allowed for new entries.
                dtpDate.MaxDate = #1/1/2079#
                dtpDate.MinDate = #1/1/1980#
                dtpDate.Value = CDate(DataRead.Item(3))
                txtComment.Text = DataRead.Item(5)
                nudDebits.Value = DataRead.Item(6)
                nudCredits.Value = DataRead.Item(7)
                chkReportTaxes.Checked = DataRead.Item(8)
                optSales.Checked = DataRead.Item(9)
                optPurchases.Checked = DataRead.Item(10)
                DataRead.Close()
            End Using

            'document detail without taxes
            sqlCmd = New SqlCommand("SELECT * FROM tblJournalEntryDocDT WHERE strJEDocID = @SQDocID", cn)
            sqlCmd.Parameters.AddWithValue("@SQDocID", DocumentNumber)
            ' Row 0 is the grid's header, so resetting to one row removes old lines before the
            ' reader appends new ones.
            flxEntries.Rows.Count = 1
            Using DataRead As SqlDataReader = sqlCmd.ExecuteReader
                Do While DataRead.Read()
                    Dim r As Row = flxEntries.Rows.Add
                    r.Item(1) = CInt(DataRead.Item(1))
                    r.Item(2) = CStr(DataRead.Item(2)) 'description
                    ' A Decimal used as a condition is True only when nonzero. A line with debit
                    ' 150.00 and credit 0 fills column 3 and leaves column 4 blank.
                    If CDec(DataRead.Item(3)) Then r.Item(3) = CDec(DataRead.Item(3))
                    If CDec(DataRead.Item(4)) Then r.Item(4) = CDec(DataRead.Item(4))
                    r.Item(5) = CStr(DataRead.Item(5))
                Loop
                DataRead.Close()
            End Using

            'document detail for taxes
            sqlCmd = New SqlCommand("SELECT * FROM tblJournalEntryDocDTT WHERE strJEDocID = @SQDocID", cn)
            sqlCmd.Parameters.AddWithValue("@SQDocID", DocumentNumber)
            ' The tax grid is cleared here even if the check box handler did nothing, because the
            ' handler is silenced by the nonzero ID.
            flxTaxes.Rows.Count = 1
            Using DataRead As SqlDataReader = sqlCmd.ExecuteReader
                Do While DataRead.Read()
                    Dim r As Row = flxTaxes.Rows.Add
                    r.Item(1) = CInt(DataRead.Item(1))
                    r.Item(2) = CStr(DataRead.Item(2)) 'description
                    r.Item(3) = CStr(DataRead.Item(3))
                    r.Item(4) = CStr(DataRead.Item(4))
                    r.Item(5) = CDec(DataRead.Item(5))
                    r.Item(6) = CDec(DataRead.Item(6))
                    r.Item(7) = CDec(DataRead.Item(7))
                    r.Item(8) = CBool(DataRead.Item(8))
                Loop
                DataRead.Close()
            End Using
            'form state
            LockDownAfterRecord()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnSave_EnabledChanged(sender As System.Object, e As System.EventArgs) Handles btnSave.EnabledChanged
        mnuFileSave.Enabled = btnSave.Enabled
    End Sub

    'Originally this code block was only for Save new recurring entry
    'Later I've made it added to save changes to the one already existing one, too.
    Private Sub btnSave_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileSave.Click, btnSave.Click
        ' Saving as a recurring entry needs a recorded or loaded document, shown by a nonzero ID.
        If Me.lngJournalID = 0 Then
            Exit Sub
        End If

        Dim frmPick As frmJournalEntryREPicker = New frmJournalEntryREPicker(True)
        If frmPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' The template name is the key for all four recurring tables, so a blank name ends the
        ' save.
        If Len(frmPick.txtName.Text) = 0 Then Exit Sub 'name must be indicated

        Dim trans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every command below is built with this transaction, as SqlClient requires while a
            ' transaction is pending on the connection. A failure at any point rolls back the
            ' delete and every insert together.
            trans = cn.BeginTransaction


            'clean out existing recurring entries by this name
            'deleting a document header
            Dim sqlCmd As SqlCommand = New SqlCommand("DELETE FROM tblJournalEntryDocRE WHERE strREName = @SQstrREName", cn, trans)
            sqlCmd.Parameters.AddWithValue("@SQstrREName", frmPick.txtName.Text)
            sqlCmd.ExecuteNonQuery()

            'insert document header
            sqlCmd = New SqlCommand("INSERT INTO tblJournalEntryDocRE VALUES (@SQstrREName,NULL,@SQstrComment,@SQdecDebits,@SQdecCredits, @SQbitReportTaxes, @SQbitSalesTaxes,@SQbitPurchasesTaxes)", cn, trans)
            sqlCmd.Parameters.AddWithValue("@SQstrREName", frmPick.txtName.Text)
            sqlCmd.Parameters.AddWithValue("@SQstrComment", txtComment.Text)
            sqlCmd.Parameters.AddWithValue("@SQdecDebits", nudDebits.Value)
            sqlCmd.Parameters.AddWithValue("@SQdecCredits", nudCredits.Value)
            sqlCmd.Parameters.AddWithValue("@SQbitReportTaxes", chkReportTaxes.Checked)
            sqlCmd.Parameters.AddWithValue("@SQbitSalesTaxes", optSales.Checked) 'true - Sales Taxes, false - Purchases taxes
            sqlCmd.Parameters.AddWithValue("@SQbitPurchasesTaxes", optPurchases.Checked)
            sqlCmd.ExecuteNonQuery()

            Dim c As Integer
            ' The loop starts at 1 to skip the header row. Each grid line becomes one detail row
            ' under the template name.
            For c = 1 To flxEntries.Rows.Count - 1 'saving everything on the grid
                sqlCmd = New SqlCommand("INSERT INTO tblJournalEntryDocREDT VALUES (@SQstrREName,@SQintGLNumber,@SQstrDesc,@SQdecDebits,@SQdecCredits,@SQstrLineComment)", cn, trans)
                sqlCmd.Parameters.AddWithValue("@SQstrREName", frmPick.txtName.Text)
                sqlCmd.Parameters.AddWithValue("@SQintGLNumber", CInt(flxEntries.Item(c, 1)))
                sqlCmd.Parameters.AddWithValue("@SQstrDesc", CStr(flxEntries.Item(c, 2)))
                sqlCmd.Parameters.AddWithValue("@SQdecDebits", CDec(flxEntries.Item(c, 3)))
                sqlCmd.Parameters.AddWithValue("@SQdecCredits", CDec(flxEntries.Item(c, 4)))
                Dim strLineComment As String = ""
                ' A line with no comment is stored as an empty string instead of a null cell
                ' value.
                If flxEntries.Item(c, 5) IsNot Nothing Then strLineComment = CStr(flxEntries.Item(c, 5))
                sqlCmd.Parameters.AddWithValue("@SQstrLineComment", strLineComment)
                sqlCmd.ExecuteNonQuery()
            Next

            For c = 1 To flxTaxes.Rows.Count - 1 'saving everything on the grid
                sqlCmd = New SqlCommand("INSERT INTO tblJournalEntryDocREDTT VALUES (@SQstrREName,@SQintGLNumber,@SQstrDesc,@SQstrTax,@SQstrTaxCode,@SQdecAmtExc,@SQdecTaxAmt,@SQdecRate,@SQdecRefundable)", cn, trans)
                sqlCmd.Parameters.AddWithValue("@SQstrREName", frmPick.txtName.Text)
                sqlCmd.Parameters.AddWithValue("@SQintGLNumber", CInt(flxTaxes.Item(c, 1)))
                sqlCmd.Parameters.AddWithValue("@SQstrDesc", CStr(flxTaxes.Item(c, 2)))
                sqlCmd.Parameters.AddWithValue("@SQstrTax", CStr(flxTaxes.Item(c, 3)))
                sqlCmd.Parameters.AddWithValue("@SQstrTaxCode", CStr(flxTaxes.Item(c, 4)))
                sqlCmd.Parameters.AddWithValue("@SQdecAmtExc", CDec(flxTaxes.Item(c, 5)))
                sqlCmd.Parameters.AddWithValue("@SQdecTaxAmt", CDec(flxTaxes.Item(c, 6)))
                sqlCmd.Parameters.AddWithValue("@SQdecRate", CDec(flxTaxes.Item(c, 7)))
                sqlCmd.Parameters.AddWithValue("@SQdecRefundable", CBool(flxTaxes.Item(c, 8)))
                sqlCmd.ExecuteNonQuery()
            Next

            trans.Commit()
        Catch ex As Exception
            Try
                ' Rollback errors are ignored so the dialog shows the exception that caused the
                ' failure.
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnRecall_Click(sender As System.Object, e As System.EventArgs) Handles mnuFileRecall.Click, btnRecall.Click
        If Not ClearForm(False) Then Exit Sub 'with prompt

        Dim JEREPicker As frmJournalEntryREPicker = New frmJournalEntryREPicker(False)
        If JEREPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim sqlCmd As SqlCommand

        Try
            'document header
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The recalled name is kept in strREName and blanked again in the Catch below if the
            ' recall fails.
            strREName = JEREPicker.strPickedREName

            sqlCmd = New SqlCommand("SELECT * FROM tblJournalEntryDocRE WHERE strREName = @SQDocID", cn)
            sqlCmd.Parameters.AddWithValue("@SQDocID", JEREPicker.strPickedREName)

            Using DataRead As SqlDataReader = sqlCmd.ExecuteReader
                DataRead.Read()
                txtComment.Text = DataRead.Item(2) 'comment
                nudDebits.Value = CDec(DataRead.Item(3)) 'debits
                nudCredits.Value = CDec(DataRead.Item(4)) 'credits
                chkReportTaxes.Checked = CBool(DataRead.Item(5))
                optSales.Checked = CBool(DataRead.Item(6))
                optPurchases.Checked = CBool(DataRead.Item(7))
                DataRead.Close()
            End Using

            'document detail without taxes
            sqlCmd = New SqlCommand("SELECT * FROM tblJournalEntryDocREDT WHERE strREName = @SQDocID", cn)
            sqlCmd.Parameters.AddWithValue("@SQDocID", JEREPicker.strPickedREName)
            ' Entry lines are read with the same column layout and zero-skipping rule used in
            ' LoadDocument.
            flxEntries.Rows.Count = 1
            Using DataRead As SqlDataReader = sqlCmd.ExecuteReader
                Do While DataRead.Read()
                    Dim r As Row = flxEntries.Rows.Add
                    r.Item(1) = CInt(DataRead.Item(1))
                    r.Item(2) = CStr(DataRead.Item(2)) 'description
                    If CDec(DataRead.Item(3)) Then r.Item(3) = CDec(DataRead.Item(3))
                    If CDec(DataRead.Item(4)) Then r.Item(4) = CDec(DataRead.Item(4))
                    r.Item(5) = CStr(DataRead.Item(5))
                Loop
                DataRead.Close()
            End Using

            ' Once the lines are loaded, the grid may get its blank input row, totals are
            ' recalculated, and the cursor is placed on the last row.
            ValidateGridAddNewIfNeeded()
            CalcIT()
            flxEntries.Select(flxEntries.Rows.Count - 1, 1, True)

            sqlCmd = New SqlCommand("SELECT * FROM tblJournalEntryDocREDTT WHERE strREName = @SQDocID", cn)
            sqlCmd.Parameters.AddWithValue("@SQDocID", JEREPicker.strPickedREName)

            Using getTaxes As SqlDataReader = sqlCmd.ExecuteReader
                If getTaxes.HasRows Then 'there are tax entries in this RE entry
                    ' Turning the box on can add a blank tax row through its handler. Resetting to
                    ' the header row next removes that row before the stored lines are added.
                    If chkReportTaxes.Checked = False Then chkReportTaxes.Checked = True
                    flxTaxes.Rows.Count = 1
                End If

                Do While getTaxes.Read
                    Dim r As Row = flxTaxes.Rows.Add
                    r(1) = CInt(getTaxes.Item(1))
                    r(2) = CStr(getTaxes.Item(2))
                    r(3) = CStr(getTaxes.Item(3))
                    r(4) = CStr(getTaxes.Item(4))
                    r(5) = CDec(getTaxes.Item(5))
                    ' The rate is stored before the tax amount because a zero stored amount is
                    ' rebuilt from columns 5 and 7.
                    r(7) = CDec(getTaxes.Item(7))
                    If CDec(getTaxes.Item(6)) = CDec(0) Then
                        'if tax amount got garbed - inferring and fixing
                        Try
                            Dim tmpAmtExc As Decimal = CDec(r.Item(5))
                            Dim tmpRate As Decimal = CDec(r.Item(7))
                            tmpRate /= 100
                            ' The amount is the amount before tax times the rate as a percentage,
                            ' rounded to cents. For example, 200.00 at rate 13 gives 26.00.
                            ' Math.Round uses banker's rounding by default, so 12.345 becomes
                            ' 12.34. Any conversion error leaves the cell empty.
                            r.Item(6) = Math.Round((tmpAmtExc * tmpRate), 2)
                        Catch
                        End Try
                    Else
                        'if tax amount is in the database already
                        r.Item(6) = CDec(getTaxes.Item(6))
                    End If
                    r(8) = CBool(getTaxes.Item(8))
                Loop
                getTaxes.Close()
            End Using
            ' After the tax lines are loaded, the tax grid gets the same blank-row check and
            ' last-row selection as the entries grid.
            ValidateGridAddNewIfNeededTaxes()
            flxTaxes.Select(flxTaxes.Rows.Count - 1, 1, True)

        Catch ex As Exception
            strREName = ""
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' ClearForm(True) clears without prompting, so a partly recalled entry is not left on
            ' the form.
            ClearForm(True) 'without prompt
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub btnUserEntered_Click(sender As System.Object, e As System.EventArgs) Handles btnUserEntered.Click
        ' User details exist only for a recorded document. The exception is thrown and caught at
        ' once so the message goes through the shared error dialog.
        If btnRecord.Enabled = True Then
            'must NOT be on record button to do this
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ErrObj As Exception
                mSystemVariables.ErrorDialog.Show(ErrObj, Me)
                Exit Sub
            End Try
        End If
        Dim sqlCmd As SqlCommand
        Dim frmUs As frmUserEntered
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            sqlCmd = New SqlCommand("SELECT dteSystemDate,strUserName FROM tblJournalEntryDoc WHERE strJEDocID = @SQDocID", cn)
            sqlCmd.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            Using rst As SqlDataReader = sqlCmd.ExecuteReader
                ' With no row, Read would leave the reader without data. Throwing here shows a
                ' clear message instead.
                If rst.HasRows = False Then
                    Throw New NoDataFoundException("User / Document not found.")
                End If
                rst.Read()
                frmUs = New frmUserEntered(CStr(rst.Item(1)), CDate(rst.Item(0)))
                rst.Close()
            End Using

        Catch Ex As Exception
            mSystemVariables.ErrorDialog.Show(Ex, Me)
            ' Leaving on error means the dialog below is opened only when frmUs was built.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' The dialog opens after Finally, so the connection is already closed while the user reads
        ' it.
        frmUs.ShowDialog(Me)
    End Sub

    Private Sub btnAdjust_EnabledChanged(sender As System.Object, e As System.EventArgs) Handles btnAdjust.EnabledChanged
        mnuEditAdjust.Enabled = btnAdjust.Enabled
    End Sub

    Private Sub btnAdjust_Click(sender As System.Object, e As System.EventArgs) Handles btnAdjust.Click
        If btnRecord.Enabled Then Exit Sub
        If lngJournalID = 0 Then Exit Sub
        Try
            ' Only documents dated on or after the earliest allowed date can be adjusted. Throwing
            ' sends control to the Catch, which re-locks the form.
            If dtpDate.Value < mSysVariables.dteEarliestAllowed Then
                Throw New InvalidUserOperationException("This transaction occurred in a closed or historical period and therefore cannot be adjusted.")
            End If
            If flxTaxes.Rows.Count > 1 Then
                If MessageBox.Show("Adjustment will clear tax entries, and must be re-entered. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If
            End If
            'if all checks out - turning normal record mode
            dtpDate.Enabled = True
            ' The range is narrowed back to new-entry limits. The date passed the earliest-date
            ' check above, so raising MinDate does not move it.
            dtpDate.MinDate = mSysVariables.dteEarliestAllowed
            dtpDate.MaxDate = mSysVariables.dteMaximumAllowed
            txtComment.ReadOnly = False
            flxEntries.AllowEditing = True
            flxEntries.AllowDelete = True
            ValidateGridAddNewIfNeeded()
            CalcIT()
            ' Tax lines are dropped while the ID is still nonzero, so the check box and option
            ' handlers stay silent. The user was warned above.
            flxTaxes.Rows.Count = 1

            pnlTaxes.Enabled = True
            btnRecord.Enabled = True
            btnCenters.Enabled = False
            btnSave.Enabled = False
            btnAdjust.Enabled = False
            ' The ID is cleared last, so any earlier failure leaves the document identified when
            ' LockDownAfterRecord runs. Once cleared, the form is in new-entry mode, and
            ' blnAdjustingEntry marks the pending record as an adjustment.
            lngJournalID = 0
            blnAdjustingEntry = True
        Catch ex As Exception
            LockDownAfterRecord()
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub bmnuPrint_Click(sender As System.Object, e As System.EventArgs)
        If btnRecord.Enabled = True Then
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then
                Exit Sub
            End If
            ' An unrecorded entry is recorded through the Record button's own handler before
            ' printing, so the report gets a real journal ID.
            btnRecord.PerformClick()
        End If
        Try
            ' The journal ID, date, this form and the document number are passed to a new
            ' clFormJEReport. Errors from building it go to the shared error dialog.
            Dim frPrv As New clFormJEReport(Me.lngJournalID, Me.dtpDate.Value, Me, Me.txtDocNumber.Text, True, True)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub

End Class
