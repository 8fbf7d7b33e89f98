' Records inventory assembly documents: the component grid lists stock that is used up and the
' assembled grid lists items that are produced, and both grids share the column layout part,
' location, quantity, description, unit cost and amount. A part can be typed, scanned or picked.
' The AfterEdit handlers then look up its description and cost and keep quantity × unit cost =
' amount, and CalcTotals rolls the rows into the three total boxes. When exactly one row is
' assembled, CalcTotals pushes the whole component cost onto that row. A bill of materials can
' fill both grids scaled to a requested quantity, and stored documents can be opened or stepped
' through by number in read-only form. btnRecord.Enabled is the flag that separates an editable
' unrecorded document from a recorded one, and it gates the discard prompts, printing, and the
' journal and user views; every query opens the shared connection cn and closes it again in a
' Finally block.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings

Public Class frmInvAssembly

    ''' <summary>
    ''' Journal identifier of the document on screen. LoadDocument reads it from the stored header,
    ''' ClearForm resets it to 0, and btnJournal_Click passes it to the journal report.
    ''' </summary>
    Private lngJournalID As Long = 0
    ''' <summary>
    ''' Numeric part of the number offered for a new document. LoadTheForm sets it to one past the
    ''' highest stored intAsmDocID, and GetNextDocNumber formats it for display.
    ''' </summary>
    Private lngNextDocNumber As Long = 0
    Private intComboLocationIndex As Int32 = 999

    Private Sub frmInventoryAssembly_FormClosing(ByVal sender As Object, _
                                     ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Documents opened through LoadDocument are locked the same way, so they also close
            ' without a prompt.
            If Not btnRecord.Enabled Then Exit Sub 'Transaction has been recorded so no need for any checks
            ' Row 0 is the header, so the scan starts at 1. The first row in either grid that has
            ' a part number raises a single prompt and ends the check; choosing Cancel keeps the
            ' form open.
            For Cntr As Int32 = 1 To flxAssembly.Rows.Count - 1
                If Len(CStr(flxAssembly(Cntr, 0))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    End If
                    Exit Sub
                End If
            Next
            ' Reached only when no assembled row has a part number, so the user is never asked
            ' twice.
            For Cntr As Int32 = 1 To flxComponent.Rows.Count - 1
                If Len(CStr(flxComponent(Cntr, 0))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    End If
                    Exit Sub
                End If
            Next
        Catch
            'Allow the form to close
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click, mnuNavHome.Click
        ' Brings the home Form to the front of the screen.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    Private Sub frmInventoryAssembly_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadTheForm()
    End Sub

    ''' <summary>
    ''' Runs once from Load. It computes the next document number, fills in the default assembly
    ''' cost account and limits the build date, then resets the grids through ClearForm(True) so no
    ''' discard prompt appears.
    ''' </summary>
    Private Sub LoadTheForm()
        Dim cmdGetNextDocID As SqlCommand

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            tslCoName.Text = mSysVariables.PL_CurrentCompanyName

            ' ISNULL makes an empty table start at 1. If the highest stored intAsmDocID is 41, new
            ' documents are numbered 42.
            cmdGetNextDocID = New SqlCommand("SELECT ISNULL(MAX(intAsmDocID), 0) + 1 FROM tblInvAsmDoc", cn)
            lngNextDocNumber = CLng(cmdGetNextDocID.ExecuteScalar())

            Try
                ' A failure in the linked-account lookup is reported but does not stop loading.
                ' The account boxes simply stay empty and can be filled with cmdFindAcct.
                With New clLinkedAccounts(mSysVariables.dteSessionDate, Nothing)
                    txtAcctNumber.Text = mSysFunctions.GetAccountNumberForDisplay(.AssemblyCosts)
                    txtAcctDesc.Text = .AssemblyCostsDESC
                End With
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            End Try
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' A failure when opening the connection or reading the number closes the form. The
            ' Finally block still releases cn.
            Me.Close()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' The date range is set before ClearForm assigns the session date, so the value is checked
        ' against the allowed limits.
        dtpBuildDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpBuildDate.MaxDate = mSysVariables.dteMaximumAllowed
        ClearForm(True)
    End Sub

    ''' <summary>
    ''' Resets the form for a new document. With ForceClear False and an unrecorded document that
    ''' holds any part, the user must confirm the discard. The function returns False only when the
    ''' user cancels, which callers use to abandon opening, navigating or loading a BOM.
    ''' </summary>
    Friend Function ClearForm(ByVal ForceClear As Boolean) As Boolean
        If btnRecord.Enabled And ForceClear = False Then
            'Confirm that they want to clear the form
            For Cntr As Int32 = 1 To flxAssembly.Rows.Count - 1
                If Len(CStr(flxAssembly(Cntr, 0))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                        Return False
                    Else
                        ' Accepting the discard jumps straight to the reset, so at most one
                        ' question is asked even when both grids hold parts.
                        GoTo ResetForm
                    End If
                End If
            Next
            For Cntr As Int32 = 1 To flxComponent.Rows.Count - 1
                If Len(CStr(flxComponent(Cntr, 0))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                        Return False
                    Else
                        Exit For
                    End If
                End If
            Next
        End If

ResetForm:
        lngJournalID = 0
        txtComment.ReadOnly = False
        txtComment.Clear()
        dtpBuildDate.Enabled = True
        dtpBuildDate.Value = mSysVariables.dteSessionDate
        btnLoadBOM.Enabled = True
        cmdFindAcct.Enabled = True
        ' Setting the count to 1 removes every data row and setting it to 2 adds one empty entry
        ' row, so each grid ends with the header plus one blank line.
        flxComponent.Rows.Count = 1
        flxComponent.Rows.Count = 2
        flxComponent.AllowEditing = True
        flxAssembly.Rows.Count = 1
        flxAssembly.Rows.Count = 2
        flxAssembly.AllowEditing = True
        flxComponent.Select(1, 0, True)
        flxAssembly.Select(1, 0, True)
        btnRecord.Enabled = True
        nudAddCosts.Enabled = True
        nudAddCosts.Value = 0
        ' Brings the total boxes back to the reset state: the added cost is 0 and the grids hold
        ' no amounts.
        Call CalcTotals()
        ' No increment is passed, so the label again shows the number worked out in LoadTheForm.
        lblDocNumber.Text = GetNextDocNumber()
        dtpBuildDate.Focus()
        Return True
    End Function

    ''' <summary>
    ''' Makes the document read-only. Disabling btnRecord also switches off the discard prompts in
    ''' ClearForm and FormClosing, and it enables printing without recording as well as the journal
    ''' and user views.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        txtComment.ReadOnly = True
        dtpBuildDate.Enabled = False
        btnLoadBOM.Enabled = False
        cmdFindAcct.Enabled = False
        flxComponent.AllowEditing = False
        flxAssembly.AllowEditing = False
        nudAddCosts.Enabled = False
        btnRecord.Enabled = False
        nudAddCosts.Enabled = False
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click, mnuFileNew.Click
        Call ClearForm(False)
    End Sub

    ''' <summary>
    ''' Adds AddIncrement to the stored counter and returns the number padded with zeros to nine
    ''' digits behind the IAS- prefix.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        lngNextDocNumber += AddIncrement
        Dim str As String = ""
        ' The loop adds one zero for each missing digit: 42 has two digits, so seven zeros give
        ' IAS-000000042. A number of nine or more digits gets no padding. The fixed width keeps
        ' string order equal to numeric order, which the previous/next navigation relies on.
        For Cntr As Int32 = 1 To 9 - Len(CStr(lngNextDocNumber))
            str = str & "0"
        Next
        Return "IAS-" & str & lngNextDocNumber
    End Function

    ''' <summary>
    ''' Lets the user replace the default cost account with one picked from the account picker. The
    ''' boxes change only when the picker returns OK, and the picker is disposed either way.
    ''' </summary>
    Private Sub cmdFindAcct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindAcct.Click
        Dim frmGetAccount As New frmAccountPicker(frmAccountPicker.AcctToFind.ServiceSets, False, "")
        If frmGetAccount.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtAcctNumber.Text = mSysFunctions.GetAccountNumberForDisplay(frmGetAccount.intPickedAccount)
            txtAcctDesc.Text = frmGetAccount.strPickedAccountDesc
        End If
        frmGetAccount.Dispose()
    End Sub

    ''' <summary>
    ''' The discard check runs before the document picker opens, so cancelling it leaves the current
    ''' entry untouched.
    ''' </summary>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click, mnuFileOpen.Click
        If ClearForm(False) = False Then Exit Sub
        Using frmPicker As New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.Assembly)
        If frmPicker.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        LoadDocument(frmPicker.strPickedDocNumber)
        End Using
    End Sub

    ''' <summary>
    ''' Fills the form from a stored document: the header fields first, then every detail line in
    ''' the stored line order, and finally the form is locked as recorded. If anything fails, the
    ''' error is shown and the form is reset to a new document.
    ''' </summary>
    Private Sub LoadDocument(ByVal DocNumber As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Only the header rows remain, so loaded lines start at row 1 and no blank entry row
            ' is left at the end.
            flxAssembly.Rows.Count = 1
            flxComponent.Rows.Count = 1
            ' The account description falls back to an empty string when the account no longer
            ' exists, so the CStr below does not meet a NULL.
            Dim cmdGetInvoiceHead As New SqlCommand("SELECT strAsmDocID, lngJourID, dteJournalDate, strComment, intAccount, " & _
                                                    "ISNULL((SELECT strDesc FROM tblAccounts " & _
                                                    "WHERE intGLNumber = tblInvAsmDoc.intAccount),''), decAddCost, " & _
                                                    "decTotalCostCom, decTotalCostFin " & _
                                                    "FROM tblInvAsmDoc WHERE strAsmDocID = @SQDocNumber", cn)
            Dim cmdGetInvoiceDetail As New SqlCommand("SELECT bitComponents, strPartNumber, " & _
                                                      "(SELECT strDesc FROM tblInv WHERE strPartNumber = tblInvAsmDocDT.strPartNumber), " & _
                                                      "decQty, decUnitCost, decAmount, tblInvAsmDocDT.strLocName " & _
                                                      "FROM tblInvAsmDocDT " & _
                                                      "WHERE strAsmDocID = @SQDocNumber ORDER BY intLineNo", cn)
            cmdGetInvoiceHead.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            cmdGetInvoiceDetail.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            'Get the heading
            Using drDocuments As SqlDataReader = cmdGetInvoiceHead.ExecuteReader()
                drDocuments.Read()

                ' Reader columns follow the SELECT list: document ID, journal ID, date, comment,
                ' account, account description, added cost, component total and assembly total.
                lblDocNumber.Text = CStr(drDocuments(0))
                lngJournalID = CLng(drDocuments(1))
                dtpBuildDate.Value = CDate(drDocuments(2))
                txtComment.Text = CStr(drDocuments(3))
                txtAcctNumber.Text = mSysFunctions.GetAccountNumberForDisplay(CInt(drDocuments(4)))
                txtAcctDesc.Text = CStr(drDocuments(5))
                ' Changing the added cost raises ValueChanged, which runs CalcTotals while the
                ' grids are still empty. The stored component and assembly totals are assigned
                ' afterwards, so they overwrite what that recalculation produced.
                nudAddCosts.Value = CDec(drDocuments(6))
                nudComponentCosts.Value = CDec(drDocuments(7))
                nudAssemblyCost.Value = CDec(drDocuments(8))

                drDocuments.Close()
            End Using

            'Get the detail
            flxAssembly.Redraw = False
            flxComponent.Redraw = False
            Using drDetailSet As SqlDataReader = cmdGetInvoiceDetail.ExecuteReader
                While drDetailSet.Read
                    ' bitComponents picks the grid: true lines go to the component grid and false
                    ' lines to the assembled grid. Reader columns 1, 6, 3, 2, 4, 5 map onto grid
                    ' columns part, location, quantity, description, unit cost and amount.
                    If CBool(drDetailSet(0)) Then
                        Dim NewRow As Row = flxComponent.Rows.Add
                        NewRow(0) = CStr(drDetailSet(1))
                        NewRow(1) = CStr(drDetailSet(6))
                        NewRow(2) = CDec(drDetailSet(3))
                        NewRow(3) = CStr(drDetailSet(2))
                        NewRow(4) = CDec(drDetailSet(4))
                        NewRow(5) = CDec(drDetailSet(5))
                    Else
                        Dim NewRow As Row = flxAssembly.Rows.Add
                        NewRow(0) = CStr(drDetailSet(1))
                        NewRow(1) = CStr(drDetailSet(6))
                        NewRow(2) = CDec(drDetailSet(3))
                        NewRow(3) = CStr(drDetailSet(2))
                        NewRow(4) = CDec(drDetailSet(4))
                        NewRow(5) = CDec(drDetailSet(5))
                    End If
                End While
                drDetailSet.Close()
            End Using
            ' After a load the document stays read-only until ClearForm starts a new one.
            Call LockDownAfterRecord()

            txtComment.Focus()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Forced clear, so a failed load leaves an empty new document without asking the user.
            Call ClearForm(True)
        Finally
            flxAssembly.Redraw = True
            flxComponent.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Loads the document whose ID sorts just below the one on screen. On a new, unsaved number
    ''' this is the highest stored document.
    ''' </summary>
    Private Sub mnuNavPreviousNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The IDs are compared as strings, which works because GetNextDocNumber pads every
            ' number to the same width: IAS-000000009 sorts before IAS-000000010.
            Dim cmdDocNum As New SqlCommand("SELECT MAX(strAsmDocID) FROM tblInvAsmDoc WHERE strAsmDocID < @SQDocNumber", cn)
            cmdDocNum.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            ' When no lower ID exists, MAX returns NULL and CStr fails. The Catch block turns that
            ' into the "No further documents" message.
            Dim strNewDoc As String = CStr(cmdDocNum.ExecuteScalar)
            ' The discard check comes after the lookup, so the user is not asked to discard
            ' anything when there is nowhere to move.
            If ClearForm(False) = False Then Exit Sub
            LoadDocument(strNewDoc)
        Catch
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Counterpart of the previous-number handler: MIN of the IDs above the current one gives the
    ''' next document, and a NULL result shows the same message.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdDocNum As New SqlCommand("SELECT MIN(strAsmDocID) FROM tblInvAsmDoc WHERE strAsmDocID > @SQDocNumber", cn)
            cmdDocNum.Parameters.AddWithValue("@SQDocNumber", lblDocNumber.Text)
            Dim strNewDoc As String = CStr(cmdDocNum.ExecuteScalar)
            If ClearForm(False) = False Then Exit Sub
            LoadDocument(strNewDoc)
        Catch
            MessageBox.Show("No further " & Me.Text & " documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    'Handles the auto selection of the added cost field
    Private Sub nudAddCosts_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAddCosts.Enter
        ' Selecting the text when the box gets focus means a typed figure replaces the old value.
        nudAddCosts.Select(0, 1000)
    End Sub

    'Handles the recalculation of totals
    Private Sub nudAddCosts_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudAddCosts.ValueChanged
        CalcTotals()
    End Sub

    ''' <summary>
    ''' Lets Enter in the part column of a data row open the part picker, just as the cell button
    ''' does. Other keys, columns and the header row pass through unchanged.
    ''' </summary>
    Private Sub flxComponent_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxComponent.KeyDown
        Try
            'Opens the part picker when Enter is pressed in the part column
            If Not flxComponent.Selection.c1 = 0 Then Exit Sub
            If flxComponent.Selection.ContainsRow(0) Then Exit Sub
            If Not e.KeyCode = Keys.Enter Then Exit Sub
            ' Suppressing the key stops the grid from moving to the next row before the picker
            ' opens. Pending edits are committed first, so the picker result is not overwritten.
            e.SuppressKeyPress = True
            flxComponent.FinishEditing(True)
            Dim rceArgs As New C1.Win.C1FlexGrid.RowColEventArgs(flxComponent.Selection.r1, flxComponent.Selection.c1)
            flxComponent_CellButtonClick(Nothing, rceArgs)
        Catch
        End Try
    End Sub

    Private Sub flxAssembly_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxAssembly.KeyDown
        Try
            'Opens the part picker when Enter is pressed in the part column
            If Not flxAssembly.Selection.c1 = 0 Then Exit Sub
            If flxAssembly.Selection.ContainsRow(0) Then Exit Sub
            If Not e.KeyCode = Keys.Enter Then Exit Sub
            e.SuppressKeyPress = True
            flxAssembly.FinishEditing(True)
            Dim rceArgs As New C1.Win.C1FlexGrid.RowColEventArgs(flxAssembly.Selection.r1, flxAssembly.Selection.c1)
            flxAssembly_CellButtonClick(Nothing, rceArgs)
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Until a row has a part number, only its part column can be edited. This keeps quantities and
    ''' costs off rows that the totals and ValidateGridAddNewIfNeeded would treat as blank.
    ''' </summary>
    Private Sub flxComponent_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxComponent.BeforeEdit
        If Not e.Row = 0 Then
            If CStr(flxComponent(e.Row, 0)) = "" And e.Col <> 0 Then e.Cancel = True
        End If
    End Sub

    Private Sub flxAssembly_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAssembly.BeforeEdit
        If Not e.Row = 0 Then
            If CStr(flxAssembly(e.Row, 0)) = "" And e.Col <> 0 Then e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' The cell button in column 0 opens the item picker and the button in column 1 opens the
    ''' location picker for that row's part. Cancelling either picker changes nothing.
    ''' </summary>
    Private Sub flxComponent_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxComponent.CellButtonClick
        Try
            If e.Col = 0 Then
                Using cmdFormPartNumberPick As New frmInvPicker(frmInvPicker.InvTypeFind.Item, "", "")
                If cmdFormPartNumberPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                flxComponent.FinishEditing(True)
                ' A value written in code does not go through the editor, so AfterEdit is called
                ' by hand to look up the part's description, location and cost.
                flxComponent(e.Row, e.Col) = cmdFormPartNumberPick.strPickedPart
                Dim rceArgs As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
                flxComponent_AfterEdit(Nothing, rceArgs)
                End Using
            ElseIf e.Col = 1 Then
                Using cmdPickLocation As New frmInvLocationPicker(CStr(flxComponent(e.Row, 0)), True)
                If cmdPickLocation.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                ' The first selected entry in the location list becomes the row's location.
                ' Existing costs are not recalculated for the new location.
                flxComponent(e.Row, 1) = cmdPickLocation.lvwInventory.SelectedItems(0).Text
                End Using
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub flxAssembly_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAssembly.CellButtonClick
        Try
            If e.Col = 0 Then
                Using cmdFormPartNumberPick As New frmInvPicker(frmInvPicker.InvTypeFind.Item, "", "")
                If cmdFormPartNumberPick.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                flxAssembly.FinishEditing(True)
                flxAssembly(e.Row, e.Col) = cmdFormPartNumberPick.strPickedPart
                Dim rceArgs As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
                flxAssembly_AfterEdit(Nothing, rceArgs)
                End Using
            ElseIf e.Col = 1 Then
                Using cmdPickLocation As New frmInvLocationPicker(CStr(flxAssembly(e.Row, 0)), True)
                If cmdPickLocation.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                flxAssembly(e.Row, 1) = cmdPickLocation.lvwInventory.SelectedItems(0).Text
                End Using
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps exactly one entry row at the end of each grid. A blank row is appended only when every
    ''' data row has both a part number and a quantity, and the new row is scrolled into view.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        Dim HasBlank As Boolean = False
        For Cntr As Int32 = 1 To flxComponent.Rows.Count - 1
            ' Empty cells read as zero length, so a row missing either value counts as blank.
            If Len(CStr(flxComponent(Cntr, 0))) = 0 Or Len(CStr(flxComponent(Cntr, 2))) = 0 Then
                HasBlank = True
            End If
        Next
        If HasBlank = False Then
            flxComponent.Rows.Count += 1
            flxComponent.ShowCell(flxComponent.Rows.Count - 1, 0)
        End If

        HasBlank = False
        For Cntr As Int32 = 1 To flxAssembly.Rows.Count - 1
            If Len(CStr(flxAssembly(Cntr, 0))) = 0 Or Len(CStr(flxAssembly(Cntr, 2))) = 0 Then
                HasBlank = True
            End If
        Next
        If HasBlank = False Then
            flxAssembly.Rows.Count += 1
            flxAssembly.ShowCell(flxAssembly.Rows.Count - 1, 0)
        End If
    End Sub

    ''' <summary>
    ''' Handles every finished edit in the component grid. The part column triggers a full lookup,
    ''' while the quantity, unit cost and amount columns are normalised and kept consistent.
    ''' CalcTotals always runs at the end.
    ''' </summary>
    Private Sub flxComponent_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxComponent.AfterEdit
        Try
            If e.Col = 0 Then
                Dim strCode As String = CStr(flxComponent(e.Row, 0))
                ' The typed code is saved before the row is cleared, so a new or different part
                ' never keeps values left from the previous part.
                flxComponent.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                If Len(strCode) = 0 Then
                    CalcTotals()
                    Exit Sub
                End If

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim cPrice As Decimal = 0
                    Dim strPartNumber As String = ""
                    ' The code matches either a part number or a barcode, limited to active items
                    ' of type 1. With SingleRow only the first match is used.
                    Dim cmdGetPart As New SqlCommand("SELECT strPartNumber, strDesc, decLastPPUnit, " & _
                                                     "decBuyToStock FROM tblInv " & _
                                                     "WHERE (strPartNumber = @SQPart OR strBarCode = @SQBarCode) " & _
                                                     "AND intType = 1 AND bitInactive = 0", cn)
                    cmdGetPart.Parameters.AddWithValue("@SQPart", strCode)
                    cmdGetPart.Parameters.AddWithValue("@SQBarCode", strCode)

                    Using drPart As SqlDataReader = cmdGetPart.ExecuteReader(CommandBehavior.SingleRow)
                        If drPart.HasRows Then
                            drPart.Read()
                            strPartNumber = CStr(drPart(0))
                            ' The stored part number replaces whatever was typed, so a scanned
                            ' barcode is shown as its part number. The quantity starts at 1 and
                            ' the location at the user's default.
                            flxComponent(e.Row, 0) = strPartNumber
                            flxComponent(e.Row, 1) = mSystemVariables.PL_oCurrentUser.DefaultInvLocation
                            flxComponent(e.Row, 2) = 1D
                            flxComponent(e.Row, 3) = CStr(drPart(1))
                            ' Fallback unit cost is the last purchase price divided by
                            ' buy-to-stock, to two places: 120 / 12 = 10.00. A zero divisor throws
                            ' and is handled by the outer Catch.
                            cPrice = Math.Round(CDec(drPart(2)) / CDec(drPart(3)), 2)
                            drPart.Close()
                        Else
                            ' An unknown code beeps, clears the row and reopens the item picker on
                            ' the same row.
                            drPart.Close()
                            Beep()
                            flxComponent.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                            flxComponent.Select(e.Row, 0, True)
                            Dim rceArgs As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
                            flxComponent_CellButtonClick(Nothing, rceArgs)
                            Exit Sub
                        End If
                    End Using

                    ' The preferred unit cost is the average stock value at the row's location,
                    ' value / on hand: 500 / 20 = 25.00. When no stock row exists or the quantity
                    ' on hand is not above zero, the fallback price is used instead.
                    Dim cmdGetExt As New SqlCommand("SELECT decValue,decOnHand FROM tblInvExt " & _
                                                    "WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                    cmdGetExt.Parameters.AddWithValue("@SQPart", strPartNumber).SqlDbType = SqlDbType.NVarChar
                    cmdGetExt.Parameters.AddWithValue("@SQLoc", CStr(flxComponent(e.Row, 1))).SqlDbType = SqlDbType.NVarChar

                    Using drGetEx As SqlDataReader = cmdGetExt.ExecuteReader(CommandBehavior.SingleRow)
                        Dim decOnH As Decimal = 0
                        If drGetEx.Read() Then decOnH = CDec(drGetEx(1))
                        If decOnH <= 0 Then
                            flxComponent(e.Row, 4) = cPrice
                        Else
                            flxComponent(e.Row, 4) = Math.Round(CDec(drGetEx(0)) / decOnH, 2)
                        End If
                        drGetEx.Close()
                    End Using

                    ' The quantity is 1 here, so the amount equals the unit cost.
                    flxComponent(e.Row, 5) = flxComponent(e.Row, 4)

                    ' A completed row may need a fresh entry row below it.
                    Call ValidateGridAddNewIfNeeded()

                Catch ex As Exception
                    Throw ex
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If
            ' A quantity of zero becomes 1 and a negative quantity is made positive, then rounded
            ' to two places: -2.456 becomes 2.46.
            If e.Col = 2 Then
                If CDec(flxComponent(e.Row, 2)) = 0 Then flxComponent(e.Row, 2) = 1D
                If CDec(flxComponent(e.Row, 2)) < 0 Then flxComponent(e.Row, 2) = CDec(flxComponent(e.Row, 2)) * -1
                flxComponent(e.Row, 2) = Math.Round(CDec(flxComponent(e.Row, 2)), 2)
            End If
            If e.Col = 4 Then
                ' Negative unit costs are flipped to positive; zero stays zero.
                If CDec(flxComponent(e.Row, 4)) <= 0 Then flxComponent(e.Row, 4) = CDec(flxComponent(e.Row, 4)) * -1
            End If
            ' Editing the amount works backwards: it is made positive and the unit cost becomes
            ' amount / quantity to four places. An amount of 100 at quantity 3 gives 33.3333, and
            ' a failed division leaves the unit cost at 0.
            If e.Col = 5 Then
                If CDec(flxComponent(e.Row, 5)) <= 0 Then flxComponent(e.Row, 5) = CDec(flxComponent(e.Row, 5)) * -1
                Try
                    flxComponent(e.Row, 4) = Math.Round(CDec(flxComponent(e.Row, 5)) / CDec(flxComponent(e.Row, 2)), 4)
                Catch ex As Exception
                    flxComponent(e.Row, 4) = 0D
                    Exit Try
                End Try
            End If
            ' For any edit other than the amount, the amount is rebuilt as quantity × unit cost to
            ' two places: 3 × 33.3333 = 99.9999, stored as 100.00.
            If Not e.Col = 5 Then flxComponent(e.Row, 5) = Math.Round(CDec(flxComponent(e.Row, 2)) * CDec(flxComponent(e.Row, 4)), 2)
        Catch ex As Exception
            ' Any failure, including a rethrown database error, is shown to the user. The row is
            ' then cleared and the quantity cell selected.
            ErrorDialog.Show(ex, Me)
            flxComponent.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxComponent.Select(e.Row, 2, True)
        Finally
            Call CalcTotals()
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to FlxAfterEditAssembly so that CalcTotals can run the same logic for a chosen row
    ''' and column without event arguments.
    ''' </summary>
    Private Sub flxAssembly_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAssembly.AfterEdit
        FlxAfterEditAssembly(e.Col, e.Row)
    End Sub

    ''' <summary>
    ''' Same rules as the component handler, applied to the assembled grid: a lookup by part number
    ''' or barcode, an average or fallback cost, and the quantity, unit cost and amount
    ''' normalisation.
    ''' </summary>
    Friend Function FlxAfterEditAssembly(ByVal Col As Int32, ByVal Row As Int32) As Boolean
        Try
            If Col = 0 Then
                Dim strCode As String = CStr(flxAssembly(Row, 0))
                flxAssembly.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                ' Clearing the part number empties the row and only refreshes the totals.
                If Len(strCode) = 0 Then Call CalcTotals() : Exit Function

                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    Dim cPrice As Decimal = 0
                    Dim strPartNumber As String = ""
                    Dim cmdGetPart As New SqlCommand("SELECT strPartNumber, strDesc, decLastPPUnit, " & _
                                                     "decBuyToStock FROM tblInv " & _
                                                     "WHERE (strPartNumber = @SQPart OR strBarCode = @SQBarCode) " & _
                                                     "AND intType = 1 AND bitInactive = 0", cn)
                    cmdGetPart.Parameters.AddWithValue("@SQPart", strCode)
                    cmdGetPart.Parameters.AddWithValue("@SQBarCode", strCode)

                    Using drPart As SqlDataReader = cmdGetPart.ExecuteReader(CommandBehavior.SingleRow)
                        If drPart.HasRows Then
                            drPart.Read()
                            strPartNumber = CStr(drPart(0))
                            flxAssembly(Row, 0) = strPartNumber
                            flxAssembly(Row, 1) = mSystemVariables.PL_oCurrentUser.DefaultInvLocation
                            flxAssembly(Row, 2) = 1D
                            flxAssembly(Row, 3) = CStr(drPart(1))
                            cPrice = Math.Round(CDec(drPart(2)) / CDec(drPart(3)), 2)
                            drPart.Close()
                        Else
                            drPart.Close()
                            Beep()
                            flxAssembly.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
                            flxAssembly.Select(Row, 0, True)
                            Dim rceArgs As New C1.Win.C1FlexGrid.RowColEventArgs(Row, Col)
                            ' An unknown code beeps and reopens the item picker. The Finally block
                            ' still recalculates the totals.
                            flxAssembly_CellButtonClick(Nothing, rceArgs)
                            Exit Function
                        End If
                    End Using

                    Dim cmdGetExt As New SqlCommand("SELECT decValue,decOnHand FROM tblInvExt " & _
                                                    "WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                    cmdGetExt.Parameters.AddWithValue("@SQPart", strPartNumber).SqlDbType = SqlDbType.NVarChar
                    cmdGetExt.Parameters.AddWithValue("@SQLoc", CStr(flxAssembly(Row, 1))).SqlDbType = SqlDbType.NVarChar

                    Using drGetEx As SqlDataReader = cmdGetExt.ExecuteReader(CommandBehavior.SingleRow)
                        Dim decOnH As Decimal = 0
                        If drGetEx.Read() Then decOnH = CDec(drGetEx(1))
                        If decOnH <= 0 Then
                            flxAssembly(Row, 4) = cPrice
                        Else
                            flxAssembly(Row, 4) = Math.Round(CDec(drGetEx(0)) / decOnH, 2)
                        End If
                        drGetEx.Close()
                    End Using

                    flxAssembly(Row, 5) = flxAssembly(Row, 4)

                    Call ValidateGridAddNewIfNeeded()
                Catch ex As Exception
                    Throw ex
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                End Try
            End If
            If Col = 2 Then
                If CDec(flxAssembly(Row, 2)) = 0 Then flxAssembly(Row, 2) = 1D
                If CDec(flxAssembly(Row, 2)) < 0 Then flxAssembly(Row, 2) = CDec(flxAssembly(Row, 2)) * -1
                flxAssembly(Row, 2) = Math.Round(CDec(flxAssembly(Row, 2)), 2)
            End If
            If Col = 4 Then
                If CDec(flxAssembly(Row, 4)) <= 0 Then flxAssembly(Row, 4) = CDec(flxAssembly(Row, 4)) * -1
            End If
            If Col = 5 Then
                If CDec(flxAssembly(Row, 5)) <= 0 Then flxAssembly(Row, 5) = CDec(flxAssembly(Row, 5)) * -1
                Try
                    ' This branch is the one CalcTotals uses: after it forces the amount, the unit
                    ' cost is rederived as amount / quantity.
                    flxAssembly(Row, 4) = Math.Round(CDec(flxAssembly(Row, 5)) / CDec(flxAssembly(Row, 2)), 4)
                Catch ex As Exception
                    flxAssembly(Row, 4) = 0D
                    Exit Try
                End Try
            End If
            If Not Col = 5 Then flxAssembly(Row, 5) = Math.Round(CDec(flxAssembly(Row, 2)) * CDec(flxAssembly(Row, 4)), 2)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            flxAssembly.Rows(Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Content)
            flxAssembly.Select(Row, 2, True)
        Finally
            ' CalcTotals can call this function again with column 5. The second pass finds the
            ' amount already equal to the component total, so the calls stop after one round.
            Call CalcTotals()
        End Try
    End Function

    'Handles the calculation and totals
    Private Sub CalcTotals()
        ' Totals are rebuilt from the grid amounts on every call. Empty amount cells convert to
        ' zero, so blank rows add nothing.
        Try
            Dim decTotalComp, decAddedCosts As Decimal
            decTotalComp = 0
            decAddedCosts = 0
            Dim cntr As Int32 = 0
            Dim intPartRow As Int32 = 0
            ' The component box shows the component amounts plus the added costs.
            For CntrComp As Int32 = 1 To flxComponent.Rows.Count - 1
                decTotalComp += CDec(flxComponent(CntrComp, 5))
            Next
            decTotalComp += nudAddCosts.Value
            nudComponentCosts.Value = decTotalComp
            decAddedCosts = 0
            ' Counts assembled rows that have a part number and remembers the last of them; all
            ' assembled amounts are summed at the same time.
            For CntrComp As Int32 = 1 To flxAssembly.Rows.Count - 1
                If Len(CStr(flxAssembly(CntrComp, 0))) > 0 Then cntr += 1 : intPartRow = CntrComp
                decAddedCosts += CDec(flxAssembly(CntrComp, 5))
            Next
            ' When exactly one assembled row has a part number, that row's amount is forced to the
            ' component total (components plus added costs). FlxAfterEditAssembly with column 5
            ' then sets its unit cost to amount / quantity. For example, components of 40 + 60 and
            ' added costs of 25 give 125; at quantity 5 the unit cost becomes 25.0000.
            If cntr = 1 Then
                ' The equality check ends the mutual calls with FlxAfterEditAssembly: once the row
                ' already holds the component total, it is not written again.
                If Not CDec(flxAssembly(intPartRow, 5)) = decTotalComp Then
                    flxAssembly(intPartRow, 5) = decTotalComp
                    Call FlxAfterEditAssembly(5, intPartRow)
                    ' The single assembled row now carries the whole component total, so that
                    ' figure becomes the assembly total.
                    decAddedCosts = decTotalComp
                End If
            End If
            ' With zero or several assembled parts, the assembly total is just the sum of their
            ' amounts and no cost is split among them.
            nudAssemblyCost.Value = decAddedCosts
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' A calculation error resets the form without asking.
            Call ClearForm(True)
        End Try
    End Sub

    Private Sub btnLoadBOM_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadBOM.EnabledChanged
        ' Keeps the menu entry enabled only while the button is, so the BOM cannot be loaded into
        ' a locked document.
        mnuAssemblyLoadBOM.Enabled = btnLoadBOM.Enabled
    End Sub

    ''' <summary>
    ''' Replaces both grids with a bill of materials chosen in the BOM dialog, scaled to the
    ''' requested quantity and costed from stock.
    ''' </summary>
    Private Sub btnLoadBOM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadBOM.Click, mnuAssemblyLoadBOM.Click
        If ClearForm(False) = False Then Exit Sub

        Using cmdPickAsm As New frmInvAssemblyBOM
        If cmdPickAsm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

        Dim flxAdd, flxDel As C1.Win.C1FlexGrid.C1FlexGrid
        ' When assembling, the BOM item goes into the assembled grid and its parts into the
        ' component grid; otherwise the item is the component and its parts are the assembled
        ' lines.
        If cmdPickAsm.optAssemble.Checked Then
            flxAdd = flxComponent
            flxDel = flxAssembly
        Else
            flxAdd = flxAssembly
            flxDel = flxComponent
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            flxDel.Rows.Count = 1
            flxAdd.Rows.Count = 1

            Dim cmdQBOMSet As New SqlCommand("SELECT intBOMQty FROM tblInv WHERE strPartNumber = @SQPart", cn)
            cmdQBOMSet.Parameters.AddWithValue("@SQPart", cmdPickAsm.txtPartNumber.Text)
            ' The multiplier is the requested quantity over the BOM's default quantity: 10 / 4 =
            ' 2.5, so a BOM line using 3 becomes 7.5. A zero default quantity makes the division
            ' fail, and the Catch then clears the form.
            Dim intBOMDefQty As Int32 = CInt(cmdQBOMSet.ExecuteScalar)
            Dim decMultiply As Decimal = cmdPickAsm.nudBOMQty.Value / intBOMDefQty

            ' The BOM item row gets the user's default location and the requested quantity. Its
            ' cost is filled in after the parts are costed.
            Dim NewRow As Row = flxDel.Rows.Add
            NewRow(0) = cmdPickAsm.txtPartNumber.Text
            NewRow(1) = mSystemVariables.PL_oCurrentUser.DefaultInvLocation
            NewRow(2) = cmdPickAsm.nudBOMQty.Value
            NewRow(3) = cmdPickAsm.txtDesc.Text

            Dim cmdBOM As New SqlCommand("SELECT strPartItemNumber, " & _
                                         "(SELECT strDesc FROM tblInv WHERE tblInv.strPartNumber = tblInvBOM.strPartItemNumber), " & _
                                         "intQtyToUse, strLocName " & _
                                         "FROM tblInvBOM WHERE strPartNumber = @SQPart", cn)
            cmdBOM.Parameters.AddWithValue("@SQPart", cmdPickAsm.txtPartNumber.Text)
            Using drBOM As SqlDataReader = cmdBOM.ExecuteReader
                While drBOM.Read
                    Dim NewRowComp As Row = flxAdd.Rows.Add
                    NewRowComp(0) = CStr(drBOM(0))
                    NewRowComp(1) = CStr(drBOM(3))
                    ' Scaled part quantities keep four decimal places, and each part's location
                    ' comes from the BOM line.
                    NewRowComp(2) = Math.Round(CDec(drBOM(2)) * decMultiply, 4)
                    NewRowComp(3) = CStr(drBOM(1))
                End While
                drBOM.Close()
            End Using

            'Figure out the costs and get that added in as well
            Dim decTotalCost As Decimal = 0
            ' Each part's unit cost starts from last purchase price / buy-to-stock to four places
            ' and is replaced by value / on hand at its location when stock is above zero. The
            ' amount is unit cost × quantity to two places, and the amounts add up to the BOM
            ' cost.
            For CCntr As Int32 = 1 To flxAdd.Rows.Count - 1
                Dim cmdGetExt As New SqlCommand("SELECT decValue,decOnHand FROM tblInvExt " & _
                                                "WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                Dim cmdGetPart As New SqlCommand("SELECT decLastPPUnit, decBuyToStock FROM tblInv " & _
                                                "WHERE strPartNumber = @SQPart", cn)
                If Len(CStr(flxAdd(CCntr, 0))) > 0 Then
                    Dim cPrice As Decimal = 0
                    cmdGetPart.Parameters.AddWithValue("@SQPart", CStr(flxAdd(CCntr, 0)))
                    Using drPart As SqlDataReader = cmdGetPart.ExecuteReader
                        drPart.Read()
                        cPrice = Math.Round(CDec(drPart(0)) / CDec(drPart(1)), 4)
                        drPart.Close()
                    End Using

                    cmdGetExt.Parameters.AddWithValue("@SQPart", CStr(flxAdd(CCntr, 0))).SqlDbType = SqlDbType.NVarChar
                    cmdGetExt.Parameters.AddWithValue("@SQLoc", CStr(flxAdd(CCntr, 1))).SqlDbType = SqlDbType.NVarChar
                    Using drGetEx As SqlDataReader = cmdGetExt.ExecuteReader(CommandBehavior.SingleRow)
                        Dim decOnH As Decimal = 0
                        If drGetEx.Read() Then decOnH = CDec(drGetEx(1))
                        If decOnH > 0 Then
                            cPrice = Math.Round(CDec(drGetEx(0)) / decOnH, 4)
                        End If
                        drGetEx.Close()
                    End Using
                    Dim decQty As Decimal = CDec(flxAdd(CCntr, 2))
                    flxAdd(CCntr, 4) = cPrice
                    flxAdd(CCntr, 5) = Math.Round(cPrice * decQty, 2)
                    decTotalCost += CDec(flxAdd(CCntr, 5))
                End If
            Next
            ' The item row carries the whole part cost: at a cost of 187.50 for 10 items, the unit
            ' cost is 18.7500 and the amount 187.50.
            NewRow(4) = Math.Round(decTotalCost / cmdPickAsm.nudBOMQty.Value, 4)
            NewRow(5) = decTotalCost
            ' The totals are recalculated before the entry rows are added. With a single assembled
            ' row, CalcTotals also forces that row to the component total, which here equals the
            ' BOM cost because the added cost is 0 after the reset.
            Call CalcTotals()
            Call ValidateGridAddNewIfNeeded()
        Catch ex As Exception
            ' On failure, the partly filled grids are wiped before the error is shown.
            Call ClearForm(True)
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        End Using
    End Sub

    Private Sub btnRecord_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecord.EnabledChanged
        ' The menu follows the button. Elsewhere btnRecord.Enabled is also read as "not yet
        ' recorded".
        mnuFileRecord.Enabled = btnRecord.Enabled
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies every row of both grids, including blank entry rows, into the report dataset. The
    ''' component grid comes first and the assembled grid second, and each row is tagged with a
    ''' section label.
    ''' </summary>
    Private Function uFillData() As dsInvAssbly
        Try
            'Get all the data together and stored in the dataset
            Dim TheDS As New dsInvAssbly
            For Cntr As Int32 = 1 To flxComponent.Rows.Count - 1
                Dim drRow As DataRow = TheDS.tblAssembly.Rows.Add
                drRow(0) = CStr(flxComponent(Cntr, 0))
                drRow(1) = CDec(flxComponent(Cntr, 2))
                drRow(2) = CStr(flxComponent(Cntr, 3))
                ' Grid columns 4 and 5 (unit cost and amount) go into dataset columns 3 and 4, so
                ' the dataset order is part, quantity, description, unit cost, amount, section and
                ' location.
                For FldCntr As Int32 = 4 To 5
                    drRow(FldCntr - 1) = CDec(flxComponent(Cntr, FldCntr))
                Next
                drRow(5) = "Assembly Components"
                drRow(6) = CStr(flxComponent(Cntr, 1))
            Next
            For Cntr As Int32 = 1 To flxAssembly.Rows.Count - 1
                Dim drRow As DataRow = TheDS.tblAssembly.Rows.Add
                drRow(0) = CStr(flxAssembly(Cntr, 0))
                drRow(1) = CDec(flxAssembly(Cntr, 2))
                drRow(2) = CStr(flxAssembly(Cntr, 3))
                For FldCntr As Int32 = 4 To 5
                    drRow(FldCntr - 1) = CDec(flxAssembly(Cntr, FldCntr))
                Next
                drRow(5) = "Assembled Items"
                drRow(6) = CStr(flxAssembly(Cntr, 1))
            Next
            Return TheDS
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click, bmnuPrintMain.ButtonClick, bmnuPrint.Click
        ' An unrecorded document is recorded first, with the user's consent, through the Record
        ' button's click handler. If the button is still enabled afterwards, recording did not
        ' complete and printing stops.
        If btnRecord.Enabled Then
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", _
                               Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
            btnRecord.PerformClick()
            If btnRecord.Enabled Then Exit Sub
        End If

        Dim TheReport As crInvAssbly = Nothing
        Try
            'Set up a new report and fill it with dataset data
            TheReport = New crInvAssbly
            Dim TheDS As dsInvAssbly = uFillData()
            ' An empty dataset is reported as a cancelled, blank report instead of sending an
            ' empty page to the printer.
            If TheDS.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            TheReport.SetDataSource(TheDS)

            ' Make the header parameter fields and place static information in them
            Dim CoName As New ParameterValues
            Dim Reference As New ParameterValues
            Dim DocDate As New ParameterValues
            Dim TotAsm As New ParameterValues
            Dim TotAdd As New ParameterValues
            Dim TOtComp As New ParameterValues
            Dim DocNum As New ParameterValues
            CoName.AddValue(mSysVariables.PL_CurrentCompanyName)
            Reference.AddValue(txtComment.Text)
            DocDate.AddValue(dtpBuildDate.Value)
            TotAsm.AddValue(nudAssemblyCost.Value)
            TotAdd.AddValue(nudAddCosts.Value)
            TOtComp.AddValue(nudComponentCosts.Value)
            DocNum.AddValue(lblDocNumber.Text)

            ' The parameter names must match the fields defined in crInvAssbly. The totals are
            ' taken from the total boxes as they stand after recording.
            TheReport.ParameterFields("CoName").CurrentValues = CoName
            TheReport.ParameterFields("Reference").CurrentValues = Reference
            TheReport.ParameterFields("DocDate").CurrentValues = DocDate
            TheReport.ParameterFields("TotalAssembly").CurrentValues = TotAsm
            TheReport.ParameterFields("TotalAdd").CurrentValues = TotAdd
            TheReport.ParameterFields("TotalCompWAdd").CurrentValues = TOtComp
            TheReport.ParameterFields("DocNumber").CurrentValues = DocNum

            ' Prints one collated copy; a page range of 0 to 0 asks Crystal Reports for every
            ' page.
            TheReport.PrintToPrinter(1, True, 0, 0)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' The report is closed and the collector is forced to run, so the report engine's
                ' resources are freed as soon as printing ends.
                If Not TheReport Is Nothing Then Call TheReport.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuFilePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click
        ' The same recording check as for printing: preview only goes ahead once the document is
        ' recorded.
        If btnRecord.Enabled Then
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", _
                               Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
            btnRecord.PerformClick()
            If btnRecord.Enabled Then Exit Sub
        End If

        Try
            'Set up a new report and fill it with dataset data
            Dim TheReport As New crInvAssbly
            Dim TheDS As dsInvAssbly = uFillData()
            If TheDS.Tables(0).Rows.Count = 0 Then Throw New NorreLio.Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
            TheReport.SetDataSource(TheDS)

            ' Make the header parameter fields and place static information in them
            Dim CoName As New ParameterValues
            Dim Reference As New ParameterValues
            Dim DocDate As New ParameterValues
            Dim TotAsm As New ParameterValues
            Dim TotAdd As New ParameterValues
            Dim TOtComp As New ParameterValues
            Dim DocNum As New ParameterValues
            CoName.AddValue(mSysVariables.PL_CurrentCompanyName)
            Reference.AddValue(txtComment.Text)
            DocDate.AddValue(dtpBuildDate.Value)
            TotAsm.AddValue(nudAssemblyCost.Value)
            TotAdd.AddValue(nudAddCosts.Value)
            TOtComp.AddValue(nudComponentCosts.Value)
            DocNum.AddValue(lblDocNumber.Text)

            TheReport.ParameterFields("CoName").CurrentValues = CoName
            TheReport.ParameterFields("Reference").CurrentValues = Reference
            TheReport.ParameterFields("DocDate").CurrentValues = DocDate
            TheReport.ParameterFields("TotalAssembly").CurrentValues = TotAsm
            TheReport.ParameterFields("TotalAdd").CurrentValues = TotAdd
            TheReport.ParameterFields("TotalCompWAdd").CurrentValues = TOtComp
            TheReport.ParameterFields("DocNumber").CurrentValues = DocNum

            ' The viewer is modal, so clean-up below waits until the user closes the preview.
            Dim frmViewer As New frmCrystalViewer
            frmViewer.Text = Me.Text
            frmViewer.cvrReportView.ReportSource = TheReport
            frmViewer.ShowDialog(Me)

            Try
                ' Closes the report and disposes of the viewer control after the preview closes.
                ' Errors during this clean-up are ignored.
                If Not TheReport Is Nothing Then Call TheReport.Close()
                frmViewer.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()

            Catch
            End Try
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
        ' Journal details exist only for a recorded document. The exception is raised and caught
        ' locally just to show it through ErrorDialog.
        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                Exit Sub
            End Try
        End If
        Try
            ' Passes the journal ID and build date of the current document to the journal report.
            Dim frmJEReport As New clFormJEReport(lngJournalID, dtpBuildDate.Value, Me, Me.Text, False, False)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub btnUserEntered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        ' User details are stored with the document, so they are available only once it is
        ' recorded.
        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                Exit Sub
            End Try
        End If

        Dim cmdUserInfo As SqlCommand
        Dim frmUser As frmUserEntered
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            cmdUserInfo = New SqlCommand
            cmdUserInfo.Connection = cn
            ' Reads the system date and user name stored with the document number shown on the
            ' form.
            cmdUserInfo.CommandText = "SELECT dteSystemDate,strUserName " & _
                                      "FROM tblInvAsmDoc WHERE strAsmDocID = @SQDocID"
            cmdUserInfo.Parameters.AddWithValue("@SQDocID", lblDocNumber.Text)

            Using drUserInfo As SqlDataReader = cmdUserInfo.ExecuteReader
                ' An unknown document number becomes a "not found" error, and the handler exits
                ' before showing anything.
                If drUserInfo.HasRows = False Then Throw New NorreLio.Obberen.Common.Settings.NoDataFoundException("User / Document not found.")
                drUserInfo.Read()
                frmUser = New frmUserEntered(CStr(drUserInfo(1)), CDate(drUserInfo(0)))
                drUserInfo.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' The dialog opens only after the connection has been closed in the Finally block; an
        ' error path has already left the method.
        frmUser.ShowDialog(Me)
    End Sub


End Class
