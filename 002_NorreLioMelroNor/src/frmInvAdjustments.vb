' Drives an inventory adjustment document screen: a header of date, location, write-off account
' and comment, over a grid of part lines whose quantities, unit costs and amounts are kept
' consistent as the user edits. LoadTheForm reads lookup data once and then ClearForm resets to a
' new, editable document numbered from the next free ID. LoadDocument and the previous and next
' handlers fill the same controls from saved rows and then call LockDownAfterRecord.
' btnRecord.Enabled is the shared flag for "unrecorded". Printing, previews, journal, user and
' centers actions branch on that flag, and the grid handlers share one connection, cn, opening it
' on demand and closing it in Finally blocks.
Imports NorreLio.Obberen.Common
Partial Public Class frmInvAdjustments
    ''' <summary>
    ''' Journal ID of the document on screen; 0 after ClearForm, set from the header row by
    ''' LoadDocument, and passed to the centers allocation and journal report.
    ''' </summary>
    Dim lngJournalID As Long = 0
    ''' <summary>
    ''' Next numeric document ID, read once in LoadTheForm as MAX(intAdjDocID) + 1, so an empty
    ''' table gives 1; GetNextDocNumber formats it and can add to it.
    ''' </summary>
    Dim lngNextDocNumber As Long = 0
    ''' <summary>
    ''' Company option read from bitPCInvAdj in tblCoOpts during LoadTheForm.
    ''' </summary>
    Dim blnAutoCenters As Boolean = False
    ''' <summary>
    ''' Passed to clCentersAlloc and set back to False after every centers call, so it holds True
    ''' for at most one call.
    ''' </summary>
    Dim blnCenterCalledByAuto As Boolean = False
    ''' <summary>
    ''' Last accepted location index; cboLocation_SelectedIndexChanged compares against it to tell
    ''' real changes from reverts. It starts at 999, so the first selection made during loading
    ''' counts as a change unless the list reaches that index.
    ''' </summary>
    Dim intComboLocationIndex As Integer = 999

    Public Sub New()
        InitializeComponent()
        ' Routes both the Record button and the File menu's Record item to the same handler.
        AddHandler btnRecord.Click, AddressOf btnRecord_Click
        AddHandler mnuFileRecord.Click, AddressOf btnRecord_Click
    End Sub

    ''' <summary>
    ''' Asks for confirmation only while the document is unrecorded and at least one grid row holds
    ''' a part number; the first such row decides, and Cancel keeps the form open.
    ''' </summary>
    Private Sub frmInventoryAdjustments_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            Dim i As Integer
            If Me.btnRecord.Enabled = True Then
                ' Row 0 is the grid header, so data rows start at 1.
                For i = 1 To Me.flxAdjustment.Rows.Count - 1
                    If Len(CStr(Me.flxAdjustment(i, 0))) > 0 Then
                        If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                            e.Cancel = True
                            Exit Sub
                        Else
                            Exit For
                        End If
                    End If
                Next
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Brings the main window forward, restoring it first if minimized, without closing this form.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, _
                           ByVal e As System.EventArgs) _
                        Handles btnHome.Click, mnuNavHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub frmInventoryAdjustments_Load(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) _
                               Handles MyBase.Load

        Call LoadTheForm()
    End Sub

    ''' <summary>
    ''' Opens cn if needed, reads the next document number, the location list, the company option
    ''' and the default write-off account, then closes cn in Finally. A failure in the outer block
    ''' shows the error and closes the form.
    ''' </summary>
    Private Sub LoadTheForm()
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'Initialize status bar 
            Me.tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName

            'Format and initialize controls
            Dim clsCmd As SqlClient.SqlCommand

            ' ISNULL turns an empty table's NULL maximum into 0, so the first document becomes
            ' number 1.
            clsCmd = New SqlClient.SqlCommand("SELECT ISNULL(MAX(intAdjDocID), 0) + 1 FROM tblInvAdjDoc", cn)
            Me.lngNextDocNumber = CType(clsCmd.ExecuteScalar, Long)

            ' Only locations with intType 0 are listed, sorted by name; these names are later
            ' matched exactly against saved documents and stock rows.
            clsCmd = New SqlClient.SqlCommand("SELECT strLocName FROM tblInvLoc WHERE intType = 0 ORDER BY strLocName", cn)
            Using clsRead As SqlClient.SqlDataReader = clsCmd.ExecuteReader
                Do While clsRead.Read
                    Me.cboLocation.Items.Add(CType(clsRead.Item(0), String))
                Loop
                clsRead.Close()
            End Using

            ' FindStringExact returns -1 when the user's default location is not in the list,
            ' leaving no selection; flxAdjustment_BeforeEdit then refuses grid edits until a
            ' location is picked.
            Me.cboLocation.SelectedIndex = cboLocation.FindStringExact(mSystemVariables.PL_oCurrentUser.DefaultInvLocation)

            clsCmd = New SqlClient.SqlCommand("SELECT bitPCInvAdj FROM tblCoOpts", cn)
            Me.blnAutoCenters = CBool(clsCmd.ExecuteScalar)

            ' A separate Try so a failure to read the linked accounts only shows an error and
            ' leaves the form open.
            Try
                Dim clsAccounts As New clLinkedAccounts(Settings.mSysVariables.dteSessionDate, Nothing)
                Me.txtAcctNumber.Text = Settings.mSysFunctions.GetAccountNumberForDisplay(clsAccounts.AdjustmentWriteoff)
                Me.txtAcctDesc.Text = clsAccounts.AdjustmentWriteoffDESC
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
            End Try


        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Me.Close()
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' The date limits are applied before ClearForm below sets the picker to the session date,
        ' since a DateTimePicker rejects a value outside its MinDate and MaxDate.
        Me.dtpBuildDate.MinDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteEarliestAllowed
        Me.dtpBuildDate.MaxDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteMaximumAllowed

        Call Me.ClearForm(True)
    End Sub

    ''' <summary>
    ''' Resets the screen to a new, editable document. When ForceClear is False and an unrecorded
    ''' document has any part line, the user is asked first; Cancel returns False and nothing
    ''' changes. Callers such as navigation, Open and the location handler rely on that False to
    ''' abandon their own action.
    ''' </summary>
    Friend Function ClearForm(ByVal ForceClear As Boolean) As Boolean

        If Me.btnRecord.Enabled And Not ForceClear Then
            Dim i As Integer
            For i = 1 To Me.flxAdjustment.Rows.Count - 1
                If Len(CStr(Me.flxAdjustment(i, 0))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                        Return False
                    Else
                        Exit For
                    End If
                End If
            Next
        End If

        Me.txtComment.ReadOnly = False
        Me.txtComment.Clear()

        Me.dtpBuildDate.Enabled = True
        Me.dtpBuildDate.Value = NorreLio.Obberen.Common.Settings.mSysVariables.dteSessionDate
        Me.cboLocation.Enabled = True
        Me.cmdFindAcct.Enabled = True

        ' Dropping to 1 row removes every data row and keeps the header; raising to 2 then adds
        ' one blank entry row.
        Me.flxAdjustment.Rows.Count = 1
        Me.flxAdjustment.Rows.Count = 2
        Me.flxAdjustment.AllowEditing = True

        Me.btnRecord.Enabled = True
        ' Centers allocation needs a recorded journal, so it stays off until LockDownAfterRecord.
        Me.mnuAdjCenters.Enabled = False
        Me.lngJournalID = 0
        Me.flxAdjustment.Select(1, 0, True)
        Call Me.CalcTotals()

        ' Shows the number the new document will get, using the current counter without
        ' incrementing it.
        Me.lblDocNumber.Text = Me.GetNextDocNumber()

        Me.dtpBuildDate.Focus()
        Return True
    End Function

    ''' <summary>
    ''' Puts the form into the recorded, read-only state. btnRecord turning off also disables Record
    ''' and Import through btnRecord_EnabledChanged, and enabling mnuAdjCenters enables btnCenters.
    ''' </summary>
    Private Sub LockDownAfterRecord()
        Me.txtComment.ReadOnly = True
        Me.dtpBuildDate.Enabled = False
        Me.cboLocation.Enabled = False
        Me.cmdFindAcct.Enabled = False
        Me.flxAdjustment.AllowEditing = False
        Me.btnRecord.Enabled = False
        Me.mnuAdjCenters.Enabled = True
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, _
                             ByVal e As System.EventArgs) _
                          Handles btnNew.Click, mnuFileNew.Click

        ' Passing False lets the user keep unrecorded lines by cancelling.
        Call Me.ClearForm(False)
    End Sub

    ''' <summary>
    ''' Builds the display number: the counter plus AddIncrement, left-padded with zeros to 9 digits
    ''' after "IAJ-". For example, 42 gives 7 zeros and "IAJ-000000042". A counter of 9 or more
    ''' digits gets no padding because the loop's upper bound is then below 1.
    ''' </summary>
    Private Function GetNextDocNumber(Optional ByVal AddIncrement As Long = 0) As String
        Me.lngNextDocNumber += AddIncrement

        GetNextDocNumber = ""

        Dim i As Integer
        ' Fixed-width padding also makes string comparison of document IDs follow numeric order,
        ' which the previous and next queries depend on.
        For i = 1 To (9 - Len(CStr(Me.lngNextDocNumber)))
            GetNextDocNumber &= "0"
        Next

        GetNextDocNumber = ("IAJ-" & GetNextDocNumber & Me.lngNextDocNumber)
    End Function

    Private Sub cmdFindAcct_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                           Handles cmdFindAcct.Click

        ' Only an OK result changes the account fields; the picker is disposed either way.
        Dim clsPick As New frmAccountPicker(frmAccountPicker.AcctToFind.ServiceSets, False)

        If clsPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.txtAcctNumber.Text = Settings.mSysFunctions.GetAccountNumberForDisplay(clsPick.intPickedAccount)
            Me.txtAcctDesc.Text = clsPick.strPickedAccountDesc
        End If
        clsPick.Dispose()
    End Sub

    ''' <summary>
    ''' ClearForm runs first, so the picker only opens once the user has agreed to discard
    ''' unrecorded lines.
    ''' </summary>
    Private Sub mnuFileOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click, btnOpen.Click
        If Me.ClearForm(False) Then
            Dim clsPick As New frmInvDocPicker(frmInvDocPicker.DocTypeToFind.Adjustments)
            If clsPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                'Load Transaction
                Me.LoadDocument(clsPick.strPickedDocNumber)
            End If
            clsPick.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Fills the header from tblInvAdjDoc and the lines from tblInvAdjDocDT in intLineNo order,
    ''' then locks the form as recorded. Any failure, including a document number with no header
    ''' row, shows the error and force-clears the form.
    ''' </summary>
    Private Sub LoadDocument(ByVal DocNumber As String)
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Removes all data rows so only the loaded lines plus nothing else remain; no blank
            ' entry row is added because the document is read-only.
            Me.flxAdjustment.Rows.Count = 1

            Dim clsCommand As New SqlClient.SqlCommand("SELECT strAdjDocID, lngJourID, dteJournalDate, strLocName, strComment, intAccount, ISNULL((SELECT strDesc FROM tblAccounts WHERE intGLNumber = tblInvAdjDoc.intAccount),''), decTotal FROM tblInvAdjDoc WHERE strAdjDocID = @SQDocNumber", cn)
            ' Column order here is part, description, quantity, unit cost, amount; the grid below
            ' stores quantity in column 1 and description in column 2.
            Dim clsDtCommand As New SqlClient.SqlCommand("SELECT strPartNumber, (SELECT strDesc FROM tblInv WHERE strPartNumber = tblInvAdjDocDT.strPartNumber), decQty, decUnitCost, decAmount FROM tblInvAdjDocDT WHERE strAdjDocID = @SQDocNumber ORDER BY intLineNo", cn)
            clsCommand.Parameters.AddWithValue("@SQDocNumber", DocNumber)
            clsDtCommand.Parameters.AddWithValue("@SQDocNumber", DocNumber)

            Using clsHdDataReader As SqlClient.SqlDataReader = clsCommand.ExecuteReader
                clsHdDataReader.Read()

                Me.lblDocNumber.Text = CType(clsHdDataReader.Item(0), String)
                Me.lngJournalID = CType(clsHdDataReader.Item(1), Long)
                Me.dtpBuildDate.Value = CType(clsHdDataReader.Item(2), Date)
                ' The index is stored before selecting it, so cboLocation_SelectedIndexChanged
                ' sees no change and does not clear the header just loaded.
                Me.intComboLocationIndex = cboLocation.FindStringExact(CType(clsHdDataReader.Item(3), String))
                Me.cboLocation.SelectedIndex = Me.intComboLocationIndex
                Me.txtComment.Text = CType(clsHdDataReader.Item(4), String)
                Me.txtAcctNumber.Text = Settings.mSysFunctions.GetAccountNumberForDisplay(CType(clsHdDataReader.Item(5), Integer))
                Me.txtAcctDesc.Text = CType(clsHdDataReader.Item(6), String)
                Me.nudTotal.Value = CType(clsHdDataReader.Item(7), Decimal)
                clsHdDataReader.Close()
            End Using

            ' Painting is paused while rows are added and resumed in Finally, even if reading
            ' fails.
            Me.flxAdjustment.Redraw = False

            Using clsDtDataReader As SqlClient.SqlDataReader = clsDtCommand.ExecuteReader
                Do While clsDtDataReader.Read
                    With Me.flxAdjustment.Rows.Add
                        .Item(0) = CType(clsDtDataReader.Item(0), String)
                        .Item(1) = CType(clsDtDataReader.Item(2), Decimal)
                        .Item(2) = CType(clsDtDataReader.Item(1), String)
                        .Item(3) = CType(clsDtDataReader.Item(3), Decimal)
                        .Item(4) = CType(clsDtDataReader.Item(4), Decimal)
                    End With
                Loop
                clsDtDataReader.Close()
            End Using

            Me.LockDownAfterRecord()

            Me.txtComment.Focus()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Me.ClearForm(True)
        Finally
            Me.flxAdjustment.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Finds the largest document ID below the one on screen. With none, MAX returns NULL, the cast
    ''' of DBNull to String throws, and the catch reports that there are no further documents. From
    ''' a new document, whose number is above all saved ones, this jumps to the latest saved
    ''' document.
    ''' </summary>
    Private Sub mnuNavPreviousNumber_Click(ByVal sender As System.Object, _
                                  ByVal e As System.EventArgs) _
                               Handles mnuNavPreviousNumber.Click, btnPrev.Click

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim strDocID As String
            Dim clsCmd As New SqlClient.SqlCommand("SELECT MAX(strAdjDocID) FROM tblInvAdjDoc WHERE strAdjDocID < @SQDocNumber", cn)
            clsCmd.Parameters.AddWithValue("@SQDocNumber", Me.lblDocNumber.Text)

            strDocID = CType(clsCmd.ExecuteScalar, String)

            ' The lookup runs before ClearForm, so a cancelled discard leaves the current document
            ' untouched.
            If Me.ClearForm(False) Then
                Me.LoadDocument(strDocID)
            End If
        Catch
            MessageBox.Show(("No further " & Me.Text & " documents found."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the previous handler with MIN and "&gt;": from a new document no saved ID is
    ''' greater, so the end-of-list message appears.
    ''' </summary>
    Private Sub mnuNavNextNumber_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                            Handles mnuNavNextNumber.Click, btnNext.Click

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim strDocID As String
            Dim clsCmd As New SqlClient.SqlCommand("SELECT MIN(strAdjDocID) FROM tblInvAdjDoc WHERE strAdjDocID > @SQDocNumber", cn)
            clsCmd.Parameters.AddWithValue("@SQDocNumber", Me.lblDocNumber.Text)

            strDocID = CType(clsCmd.ExecuteScalar, String)

            If Me.ClearForm(False) Then
                Me.LoadDocument(strDocID)
            End If
        Catch
            MessageBox.Show(("No further " & Me.Text & " documents found."), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Enter in the part column of a data row commits the edit and opens the part picker as if the
    ''' cell button were clicked; SuppressKeyPress stops the grid from also moving the cursor.
    ''' </summary>
    Private Sub flxAdjustment_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxAdjustment.KeyDown
        Try
            If Me.flxAdjustment.Selection.c1 = 0 And Not Me.flxAdjustment.Selection.ContainsRow(0) Then
                If e.KeyCode = Keys.Return Then
                    e.SuppressKeyPress = True
                    Me.flxAdjustment.FinishEditing(True)

                    Dim clsArg As New C1.Win.C1FlexGrid.RowColEventArgs(Me.flxAdjustment.Selection.r1, Me.flxAdjustment.Selection.c1)
                    Call Me.flxAdjustment_CellButtonClick(Nothing, clsArg)
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Blocks grid edits until a location is chosen, and blocks every column but the part number
    ''' until that row has a part.
    ''' </summary>
    Private Sub flxAdjustment_BeforeEdit(ByVal sender As Object, _
                                  ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
                               Handles flxAdjustment.BeforeEdit
        If e.Row = 0 Then
            Exit Sub
        End If

        If Me.cboLocation.SelectedIndex < 0 Then
            e.Cancel = True
            Exit Sub
        End If

        ' Len of an empty cell is 0, so a new row accepts only column 0.
        If Len(CStr(Me.flxAdjustment(e.Row, 0))) = 0 And e.Col <> 0 Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Keeps each line consistent after a cell changes. Column 0 looks up the part and prices it;
    ''' columns 1, 3 and 4 align signs; then, for any column but 4, amount is set to quantity times
    ''' unit cost rounded to 2 places. Errors show a dialog and reselect the quantity cell, and
    ''' totals are recalculated in every case.
    ''' </summary>
    Private Sub flxAdjustment_AfterEdit(ByVal sender As Object, _
                                  ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) _
                               Handles flxAdjustment.AfterEdit
        Try
            If e.Col = 0 Then
                Dim strPart As String = CType(Me.flxAdjustment(e.Row, 0), String)

                ' Clears any row style left from an earlier failed lookup.
                Me.flxAdjustment.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Style)

                ' Clearing a part number just removes the row from the total; the other cells keep
                ' their values.
                If Len(strPart) = 0 Then
                    Me.CalcTotals()
                    Exit Sub
                End If

                Try
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    Dim decUnitCost As Decimal = 0
                    Dim strPartOut As String = ""

                    ' The typed text is matched against either the part number or the bar code,
                    ' limited to active items of intType 1; the stored part number then replaces
                    ' the typed text.
                    Dim clsCmd As New SqlClient.SqlCommand("SELECT strPartNumber, strDesc, decLastPPUnit, decBuyToStock FROM tblInv WHERE (strPartNumber = @SQPart OR strBarCode = @SQBarCode) AND intType = 1 AND bitInactive = 0", cn)
                    clsCmd.Parameters.AddWithValue("@SQPart", strPart)
                    clsCmd.Parameters.AddWithValue("@SQBarCode", strPart)

                    Using clsRead As SqlClient.SqlDataReader = clsCmd.ExecuteReader(CommandBehavior.SingleRow)
                        If clsRead.HasRows Then
                            clsRead.Read()

                            strPartOut = CType(clsRead.Item(0), String)
                            Me.flxAdjustment(e.Row, 0) = strPartOut
                            ' A newly found part starts at quantity 1.
                            Me.flxAdjustment(e.Row, 1) = 1D
                            Me.flxAdjustment(e.Row, 2) = CType(clsRead.Item(1), String)

                            ' Fallback cost is decLastPPUnit divided by decBuyToStock, rounded to
                            ' 2 places; for example 12.50 / 5 gives 2.50.
                            decUnitCost = Math.Round((CType(clsRead.Item(2), Decimal) / CType(clsRead.Item(3), Decimal)), 2)

                            clsRead.Close()
                        Else
                            clsRead.Close()
                            ' An unknown part beeps and reopens the picker on the same cell; a
                            ' pick re-enters this handler through flxAdjustment_CellButtonClick.
                            Beep()

                            Me.flxAdjustment.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
                            Me.flxAdjustment.Select(e.Row, 0, True)
                            Dim clsArg As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
                            Call Me.flxAdjustment_CellButtonClick(Nothing, clsArg)

                            Exit Sub
                        End If
                    End Using

                    ' Looks up the part's stock value and quantity at the selected location.
                    Dim clsCmd2 As New SqlClient.SqlCommand("SELECT decValue,decOnHand FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn)
                    clsCmd2.Parameters.AddWithValue("@SQPart", strPartOut).SqlDbType = SqlDbType.NVarChar
                    clsCmd2.Parameters.AddWithValue("@SQLoc", Me.cboLocation.Text).SqlDbType = SqlDbType.NVarChar

                    Using clsRead2 As SqlClient.SqlDataReader = clsCmd2.ExecuteReader(CommandBehavior.SingleRow)
                        clsRead2.Read()

                        Dim decCurrOnHand As Decimal = CType(clsRead2.Item(1), Decimal)
                        ' With stock on hand the cost is average value, e.g. 250 / 8 = 31.25; with
                        ' none or negative stock the fallback cost is used so there is no division
                        ' by zero.
                        If decCurrOnHand <= 0 Then
                            Me.flxAdjustment(e.Row, 3) = decUnitCost
                        Else
                            Me.flxAdjustment(e.Row, 3) = Math.Round((CType(clsRead2.Item(0), Decimal) / decCurrOnHand), 2)
                        End If

                        clsRead2.Close()
                    End Using

                    ' With quantity 1 the amount equals the unit cost; the common step at the end
                    ' recomputes it the same way.
                    Me.flxAdjustment(e.Row, 4) = CType(Me.flxAdjustment(e.Row, 3), Decimal)

                    Call Me.ValidateGridAddNewIfNeeded()
                Catch ex As Exception
                    ' Rethrown so the outer handler shows the error, while Finally here still
                    ' closes cn.
                    Throw ex
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End Try
            End If

            ' A zero quantity becomes 1, and the amount's sign is flipped to match the quantity's;
            ' the amount is then recomputed below from quantity times cost anyway.
            If e.Col = 1 Then
                If CType(Me.flxAdjustment(e.Row, 1), Decimal) = 0 Then Me.flxAdjustment(e.Row, 1) = 1D

                Dim decAmt As Decimal = CType(Me.flxAdjustment(e.Row, 4), Decimal)
                decAmt = decAmt * -1

                If CType(Me.flxAdjustment(e.Row, 1), Decimal) < 0 And CType(Me.flxAdjustment(e.Row, 4), Decimal) > 0 Then
                    Me.flxAdjustment(e.Row, 4) = decAmt
                End If

                If CType(Me.flxAdjustment(e.Row, 1), Decimal) > 0 And CType(Me.flxAdjustment(e.Row, 4), Decimal) < 0 Then
                    Me.flxAdjustment(e.Row, 4) = decAmt
                End If

                Me.flxAdjustment(e.Row, 1) = Math.Round(CType(Me.flxAdjustment(e.Row, 1), Decimal), 2)
            End If

            ' Unit cost is kept non-negative by negating it, e.g. -4 becomes 4; the sign of a line
            ' lives in quantity and amount.
            If e.Col = 3 Then
                If CType(Me.flxAdjustment(e.Row, 3), Decimal) <= 0 Then
                    Me.flxAdjustment(e.Row, 3) = CType(Me.flxAdjustment(e.Row, 3), Decimal) * -1
                End If
            End If

            ' Editing the amount drives the other two: quantity takes the amount's sign, then unit
            ' cost becomes amount / quantity to 4 places. For example, amount -10 with quantity 3
            ' gives quantity -3 and cost 3.3333. A zero quantity makes the division throw and the
            ' cost becomes 0.
            If e.Col = 4 Then
                Dim decAmt As Decimal = CType(Me.flxAdjustment(e.Row, 1), Decimal)
                decAmt = decAmt * -1

                If CType(Me.flxAdjustment(e.Row, 1), Decimal) < 0 And CType(Me.flxAdjustment(e.Row, 4), Decimal) > 0 Then
                    Me.flxAdjustment(e.Row, 1) = decAmt
                End If

                If CType(Me.flxAdjustment(e.Row, 1), Decimal) > 0 And CType(Me.flxAdjustment(e.Row, 4), Decimal) < 0 Then
                    Me.flxAdjustment(e.Row, 1) = decAmt
                End If

                Try
                    Me.flxAdjustment(e.Row, 3) = Math.Round(CType(Me.flxAdjustment(e.Row, 4), Decimal) / CType(Me.flxAdjustment(e.Row, 1), Decimal), 4)
                Catch ex As Exception
                    Me.flxAdjustment(e.Row, 3) = 0D
                End Try
            End If

            ' Column 4 is skipped so a typed amount is not overwritten; e.g. quantity -3 at cost
            ' 4.00 gives -12.00.
            If e.Col <> 4 Then
                Me.flxAdjustment(e.Row, 4) = Math.Round(CType(Me.flxAdjustment(e.Row, 1), Decimal) * CType(Me.flxAdjustment(e.Row, 3), Decimal), 2)
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)

            Me.flxAdjustment.Rows(e.Row).Clear(C1.Win.C1FlexGrid.ClearFlags.Style)
            Me.flxAdjustment.Select(e.Row, 1, True)
        Finally
            Me.CalcTotals()
        End Try
    End Sub

    ''' <summary>
    ''' Opens the item picker; on OK the picked part is written into the cell and AfterEdit is
    ''' called directly so the same lookup and pricing run. Cancel leaves the cell as it was.
    ''' </summary>
    Private Sub flxAdjustment_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAdjustment.CellButtonClick
        Dim clsPick As New frmInvPicker(frmInvPicker.InvTypeFind.Item)
        If clsPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'Load Part
            Me.flxAdjustment.FinishEditing(True)

            Me.flxAdjustment(e.Row, e.Col) = clsPick.strPickedPart

            Dim clsArg As New C1.Win.C1FlexGrid.RowColEventArgs(e.Row, e.Col)
            Call Me.flxAdjustment_AfterEdit(Nothing, clsArg)
        End If
        clsPick.Dispose()
    End Sub

    ''' <summary>
    ''' Adds one blank entry row only when every data row has both a part and a quantity, so at most
    ''' one incomplete row exists; ShowCell scrolls the new row into view.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        Dim i As Integer
        For i = 1 To Me.flxAdjustment.Rows.Count - 1
            ' Or rather than OrElse: both checks run, and an empty cell gives Len 0.
            If Len(CType(Me.flxAdjustment(i, 0), String)) = 0 Or Len(CType(Me.flxAdjustment(i, 1), String)) = 0 Then
                Exit Sub
            End If
        Next

        Me.flxAdjustment.Rows.Count += 1
        Me.flxAdjustment.ShowCell(Me.flxAdjustment.Rows.Count - 1, 0)
    End Sub

    ''' <summary>
    ''' Sums amounts only for rows with a part and a nonzero quantity, so the blank entry row and
    ''' zero lines add nothing. A failure shows an error and force-clears the form.
    ''' </summary>
    Private Sub CalcTotals()
        Try
            Dim curTotal As Decimal
            Dim i As Integer

            For i = 1 To Me.flxAdjustment.Rows.Count - 1
                If Len(CType(Me.flxAdjustment(i, 0), String)) > 0 Then
                    If CType(Me.flxAdjustment(i, 1), Decimal) <> 0 Then
                        curTotal = curTotal + CType(Me.flxAdjustment(i, 4), Decimal)
                    End If
                End If
            Next

            Me.nudTotal.Value = curTotal
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Me.ClearForm(True)
        End Try
    End Sub

    ''' <summary>
    ''' Changing location discards the lines, since their costs came from the old location's stock.
    ''' If the user cancels, the old index is restored; that raises this event again, which exits at
    ''' once because the index then matches.
    ''' </summary>
    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        Try
            If Me.cboLocation.SelectedIndex = Me.intComboLocationIndex Then Exit Sub
            If Not Me.ClearForm(False) Then
                Me.cboLocation.SelectedIndex = Me.intComboLocationIndex
            Else
                Me.intComboLocationIndex = Me.cboLocation.SelectedIndex
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Me.ClearForm(True)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the Record and Import menu items in step with the Record button.
    ''' </summary>
    Private Sub btnRecord_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.EnabledChanged
        Me.mnuFileRecord.Enabled = Me.btnRecord.Enabled
        Me.mnuFileImport.Enabled = Me.btnRecord.Enabled
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies each grid data row, in grid order, into the report dataset's tblAdjust table with the
    ''' same five columns.
    ''' </summary>
    Private Function uFillData() As dsInvAdj
        Try
            Dim dsReport As New dsInvAdj

            Dim i As Integer
            For i = 1 To Me.flxAdjustment.Rows.Count - 1
                Dim drNew As DataRow = dsReport.tblAdjust.Rows.Add()
                drNew.Item(0) = CType(Me.flxAdjustment(i, 0), String)
                drNew.Item(1) = CType(Me.flxAdjustment(i, 1), Decimal)
                drNew.Item(2) = CType(Me.flxAdjustment(i, 2), String)
                For j As Integer = 3 To 4
                    drNew.Item(j) = CType(Me.flxAdjustment(i, j), Decimal)
                Next
            Next

            Return dsReport
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' An unrecorded document is recorded first, after confirmation. If btnRecord is still enabled
    ''' afterwards, recording did not finish and nothing prints; otherwise one copy goes to the
    ''' default printer with the current header values as report parameters.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click, bmnuPrintMain.ButtonClick, bmnuPrint.Click
        If Me.btnRecord.Enabled Then
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Me.btnRecord.PerformClick()
            If Me.btnRecord.Enabled Then Exit Sub
        End If

        Dim rptRegister As crInvAdj = Nothing
        Try
            rptRegister = New crInvAdj
            Dim dsReport As dsInvAdj = Me.uFillData

            ' An empty dataset raises NoDataFoundException, shown by the catch instead of sending
            ' a blank report.
            If dsReport.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            rptRegister.SetDataSource(dsReport)

            ' Each ParameterValues is matched by name to a parameter field of crInvAdj.
            Dim p0 As New CrystalDecisions.Shared.ParameterValues
            p0.AddValue(NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName)
            rptRegister.ParameterFields("CoName").CurrentValues = p0

            Dim p1 As New CrystalDecisions.Shared.ParameterValues
            p1.AddValue(Me.cboLocation.Text)
            rptRegister.ParameterFields("Location").CurrentValues = p1

            Dim p2 As New CrystalDecisions.Shared.ParameterValues
            p2.AddValue(Me.txtAcctNumber.Text & " - " & Me.txtAcctDesc.Text)
            rptRegister.ParameterFields("ExpAccount").CurrentValues = p2

            Dim p3 As New CrystalDecisions.Shared.ParameterValues
            p3.AddValue(Me.txtComment.Text)
            rptRegister.ParameterFields("Reference").CurrentValues = p3

            Dim p4 As New CrystalDecisions.Shared.ParameterValues
            p4.AddValue(Me.dtpBuildDate.Value)
            rptRegister.ParameterFields("DocDate").CurrentValues = p4

            Dim p5 As New CrystalDecisions.Shared.ParameterValues
            p5.AddValue(Me.lblDocNumber.Text)
            rptRegister.ParameterFields("DocNumber").CurrentValues = p5

            rptRegister.PrintToPrinter(1, True, 0, 0)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' The report is closed and a collection forced even when printing failed.
                If Not rptRegister Is Nothing Then rptRegister.Close()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Same recording gate and parameters as printing, but shows the report in a modal viewer and
    ''' releases the report and viewer once it closes.
    ''' </summary>
    Private Sub mnuFilePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click
        If Me.btnRecord.Enabled Then
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
            Me.btnRecord.PerformClick()
            If Me.btnRecord.Enabled Then Exit Sub
        End If

        Try
            Dim rptRegister As New crInvAdj
            Dim dsReport As dsInvAdj = Me.uFillData

            If dsReport.Tables(0).Rows.Count = 0 Then Throw New Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")

            rptRegister.SetDataSource(dsReport)

            Dim p0 As New CrystalDecisions.Shared.ParameterValues
            p0.AddValue(NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName)
            rptRegister.ParameterFields("CoName").CurrentValues = p0

            Dim p1 As New CrystalDecisions.Shared.ParameterValues
            p1.AddValue(Me.cboLocation.Text)
            rptRegister.ParameterFields("Location").CurrentValues = p1

            Dim p2 As New CrystalDecisions.Shared.ParameterValues
            p2.AddValue(Me.txtAcctNumber.Text & " - " & Me.txtAcctDesc.Text)
            rptRegister.ParameterFields("ExpAccount").CurrentValues = p2

            Dim p3 As New CrystalDecisions.Shared.ParameterValues
            p3.AddValue(Me.txtComment.Text)
            rptRegister.ParameterFields("Reference").CurrentValues = p3

            Dim p4 As New CrystalDecisions.Shared.ParameterValues
            p4.AddValue(Me.dtpBuildDate.Value)
            rptRegister.ParameterFields("DocDate").CurrentValues = p4

            Dim p5 As New CrystalDecisions.Shared.ParameterValues
            p5.AddValue(Me.lblDocNumber.Text)
            rptRegister.ParameterFields("DocNumber").CurrentValues = p5


            Dim frmView As New frmCrystalViewer
            frmView.Text = Me.Text
            frmView.cvrReportView.ReportSource = rptRegister
            frmView.ShowDialog(Me)

            Try
                If Not rptRegister Is Nothing Then rptRegister.Close()
                frmView.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub mnuAdjCenters_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdjCenters.EnabledChanged
        Me.btnCenters.Enabled = Me.mnuAdjCenters.Enabled
    End Sub

    ''' <summary>
    ''' Runs only for recorded documents, where lngJournalID refers to the saved journal; the
    ''' allocation object is created with the form as owner and does its work on construction.
    ''' </summary>
    Private Sub mnuAdjCenters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuAdjCenters.Click, btnCenters.Click
        If Not Me.btnRecord.Enabled Then
            Try
                Dim clsCenters As New clCentersAlloc(Me.lngJournalID, Me.dtpBuildDate.Value, Me, Me.blnCenterCalledByAuto)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                ' Reset in Finally so the flag applies to one call only.
                Me.blnCenterCalledByAuto = False
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Replaces the grid with a spreadsheet's contents, drops every column past index 4, rewrites
    ''' the headers and checks each line's signs. Any failure shows the error, empties the grid and
    ''' starts a new document through btnNew.
    ''' </summary>
    Private Sub mnuFileImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileImport.Click
        If Me.ofdExcel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                Me.flxAdjustment.LoadExcel(Me.ofdExcel.FileName, C1.Win.C1FlexGrid.FileFlags.None)

                ' Removed from the right so lower indexes stay valid while deleting.
                For i As Integer = Me.flxAdjustment.Cols.Count - 1 To 5 Step -1
                    Me.flxAdjustment.Cols.Remove(i)
                Next

                Me.flxAdjustment(0, 0) = "Number"
                Me.flxAdjustment(0, 1) = "Quantity"
                Me.flxAdjustment(0, 2) = "Description"
                Me.flxAdjustment(0, 3) = "Unit Cost"
                Me.flxAdjustment(0, 4) = "Amount"

                ' Imported lines must obey the sign rules AfterEdit enforces: unit cost not
                ' negative and amount with the same sign as quantity.
                For i As Integer = 1 To Me.flxAdjustment.Rows.Count - 1
                    If CType(Me.flxAdjustment(i, 3), Decimal) < 0 Then
                        Throw New Settings.ImportArgumentException("Unit cost must always be positive. Line: " & CType(i, String))
                    End If
                    If CType(Me.flxAdjustment(i, 1), Decimal) < 0 And CType(Me.flxAdjustment(i, 4), Decimal) > 0 Then
                        Throw New Settings.ImportArgumentException("Quantity is less than zero with positive line amount. Line: " & CType(i, String))
                    End If
                    If CType(Me.flxAdjustment(i, 1), Decimal) > 0 And CType(Me.flxAdjustment(i, 4), Decimal) < 0 Then
                        Throw New Settings.ImportArgumentException("Quantity is greater than zero with negative line amount. Line: " & CType(i, String))
                    End If
                Next

                Call Me.ValidateGridAddNewIfNeeded()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                ' The grid is emptied first so the New click has no lines to ask about.
                Me.flxAdjustment.Rows.Count = 1
                Me.btnNew.PerformClick()
            Finally
                ' Reapplied after every import attempt, since loading a file can replace column
                ' settings; this keeps the part column editable with its picker button.
                CType(Me.flxAdjustment.Cols(0), C1.Win.C1FlexGrid.Column).ComboList = "|..."
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Journal details exist only once recorded, so an unrecorded document gets an error dialog and
    ''' nothing more.
    ''' </summary>
    Private Sub btnJournal_Click(ByVal sender As System.Object, _
                                 ByVal e As System.EventArgs) _
                              Handles btnJournal.Click, mnuReportJournalEntry.Click
        If Me.btnRecord.Enabled Then
            Try
                Throw New Settings.InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                Exit Sub
            End Try
        End If

        Try
            Dim clsReport As New clFormJEReport(Me.lngJournalID, Me.dtpBuildDate.Value, Me, Me.Text)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Reads who recorded the document and when, then shows them. clsFrm is only assigned when the
    ''' row is found; every failure exits in the catch, so ShowDialog is reached only with a form.
    ''' </summary>
    Private Sub btnUserEntered_Click(ByVal sender As System.Object, _
                               ByVal e As System.EventArgs) _
                             Handles btnUserEntered.Click, mnuReportUserEntered.Click
        If Me.btnRecord.Enabled Then
            Try
                Throw New Settings.InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                Exit Sub
            End Try
        End If

        Dim clsFrm As frmUserEntered
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim clsCmd As New SqlClient.SqlCommand()
            clsCmd.Connection = cn
            clsCmd.CommandText = "SELECT dteSystemDate,strUserName FROM tblInvAdjDoc WHERE strAdjDocID = @SQDocID"
            clsCmd.Parameters.AddWithValue("@SQDocID", Me.lblDocNumber.Text)

            Using clsRead As SqlClient.SqlDataReader = clsCmd.ExecuteReader

                ' HasRows is checked before Read so a missing document reports "not found" instead
                ' of failing on the read.
                If Not clsRead.HasRows Then Throw New Settings.NoDataFoundException("User / Document not found.")

                clsRead.Read()

                clsFrm = New frmUserEntered(CType(clsRead.Item(1), String), CType(clsRead.Item(0), Date))
                clsRead.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        clsFrm.ShowDialog(Me)
    End Sub
End Class
