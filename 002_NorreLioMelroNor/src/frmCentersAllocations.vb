' Lets the user split the revenue and expense lines of one journal entry (GL numbers of 40000000
' and up) across centers, reading from the current-year tables or, when blnUseLastYear is set,
' from the LY tables. LoadTheForm fills the list view and the oCenters model, one clCenterLines
' per journal line holding its clCenterLine allocations. If allocations are already saved, the
' form opens read-only with Adjust and Remove; otherwise Record is offered. Selecting a list row
' copies that line's allocations into flxAllocations, every grid edit is written back through
' SaveFormToObject, and CalcForm recolours the totals. btnRecord_Click validates, then deletes and
' inserts the center rows in one transaction.
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Friend Class frmCentersAllocations

    ''' <summary>
    ''' Picker created on the first cell-button click and kept for the life of this form; later
    ''' clicks only expand its top-level nodes before showing it again.
    ''' </summary>
    Private myForm As frmCentersPicker
    Private lngJournalEntry As Long
    ''' <summary>
    ''' Chooses the LY-suffixed tables in every select, delete and insert on this form.
    ''' </summary>
    Private blnUseLastYear As Boolean
    ''' <summary>
    ''' Model behind the grid: one clCenterLines per journal line, found by line number through
    ''' LineByJournal. The grid shows only the selected line's allocations, while recording walks
    ''' all of oCenters.
    ''' </summary>
    Private oCenters As clCenters
    ''' <summary>
    ''' Set only by btnAdjust_Click; when True, Record deletes the saved center rows inside its
    ''' transaction first, so the inserts replace them rather than add to them.
    ''' </summary>
    Private blnAdjusting As Boolean = False

    ''' <summary>
    ''' Only stores the arguments; nothing is read from the database until the Load event.
    ''' </summary>
    Public Sub New(ByVal JournalEntry As Long, ByVal UseLastYear As Boolean)
        InitializeComponent()
        lngJournalEntry = JournalEntry
        blnUseLastYear = UseLastYear
    End Sub

    Private Sub frmCentersAllocations_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' oCenters must exist before LoadTheForm, because its first reader loop adds one entry per
        ' journal line.
        oCenters = New clCenters
        LoadTheForm()
    End Sub

    Private Sub LoadTheForm()
        lblJournal.Text = lngJournalEntry
        Dim dr As SqlDataReader
        Try
            ' cn is opened here only if needed, and the Finally below closes it on every path,
            ' including the early Exit Sub.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            'GET ALL REVENUE AND EXPENSE ACCOUNTS WITH AMOUNTS
            Dim DRCentersInit As SqlCommand = New SqlCommand
            DRCentersInit.Connection = cn
            ' The two queries differ only in table names.
            If blnUseLastYear = False Then
                DRCentersInit.CommandText = "SELECT " & _
                                            "a.intLineNum,a.intGLNumber," & _
                                            "b.strDesc,b.intAccType,a.decAmount " & _
                                            "FROM tblJournalEnt as a INNER JOIN tblAccounts as b " & _
                                            "ON a.intGLNumber = b.intGLNumber " & _
                                            "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber >= 40000000)"
            Else
                DRCentersInit.CommandText = "SELECT " & _
                                            "a.intLineNum,a.intGLNumber," & _
                                            "b.strDesc,b.intAccType,a.decAmount " & _
                                            "FROM tblJournalEntLY as a INNER JOIN tblAccountsLY as b " & _
                                            "ON a.intGLNumber = b.intGLNumber " & _
                                            "WHERE (a.lngJourID = @SQJournal) AND (a.intGLNumber >= 40000000)"

            End If
            DRCentersInit.Parameters.AddWithValue("@SQJournal", lngJournalEntry)

            Using objDR As SqlDataReader = DRCentersInit.ExecuteReader
                dr = objDR
                ' No qualifying lines: the exception reaches the outer Catch, which shows it and
                ' closes the form.
                If dr.HasRows = False Then
                    objDR.Close()
                    Throw New CentersAllocationException("No revenue or expense amounts were generated from this transaction and therefore cannot be allocated to a profit center.")
                End If
                ' Each row becomes one list item and one clCenterLines. List columns are 0 line
                ' number, 1 GL number, 2 description, 3 revenue text, 4 expense text, 5 account
                ' type; later handlers read SubItems 3, 4 and 5 by position, so this order must be
                ' kept.
                While dr.Read
                    Dim oCenterLine As New clCenterLines
                    oCenterLine.JournalLineNo = CLng(dr.Item(0))
                    oCenterLine.AcctNumber = CInt(dr.Item(1))
                    oCenterLine.AcctDescription = CStr(dr.Item(2))
                    oCenterLine.AccountType = CInt(dr.Item(3))
                    With lvwJournals.Items.Add(CStr(dr.Item(0)))
                        .SubItems.Add(CStr(dr.Item(1)))
                        .SubItems.Add(CStr(dr.Item(2)))
                        ' Type 4 fills the revenue column and Revenue, and type 5 fills the
                        ' expense column and Expense. For example, a type 5 amount of 1234.5 shows
                        ' "0.00" and "1,234.50". Any other type aborts the whole load.
                        Select Case CInt(dr.Item(3))
                            Case 4
                                .SubItems.Add(Format(CDec(dr.Item(4)), "#,##0.00"))
                                .SubItems.Add("0.00")

                                oCenterLine.Revenue = CDec(dr.Item(4))
                                oCenterLine.Expense = CDec(0)
                            Case 5
                                .SubItems.Add("0.00")
                                .SubItems.Add(Format(CDec(dr.Item(4)), "#,##0.00"))

                                oCenterLine.Revenue = CDec(0)
                                oCenterLine.Expense = CDec(dr.Item(4))
                            Case Else
                                Throw New ArgumentException("Account Type Invalid for Centers")
                        End Select
                        ' The type text stored here is parsed with CInt by AfterEdit,
                        ' CellButtonClick and CalcForm to pick the revenue or expense column.
                        .SubItems.Add(CStr(dr.Item(3)))
                        ' Added only after the Select Case, so a row with a rejected type never
                        ' reaches oCenters.
                        oCenters.Add(oCenterLine)
                    End With
                End While
                dr.Close()
            End Using

            'GET ALL CENTER TRANSACTIONS WITH AMOUNTS
            Dim DRCenterAccounts As SqlCommand = New SqlCommand
            DRCenterAccounts.Connection = cn

            ' The second query reads allocations already saved for this journal, joined to the
            ' centers table for their level names.
            If blnUseLastYear = False Then
                DRCenterAccounts.CommandText = "SELECT tblCenterEnt.intLineNum, " & _
                                        "tblCenters.strLvl1, " & _
                                        "tblCenters.strLvl2, " & _
                                        "tblCenters.strLvl3, " & _
                                        "tblCenters.strLvl4, " & _
                                        "tblCenters.strLvl5, " & _
                                        "tblCenterEnt.decAmount AS Expr1, " & _
                                        "tblCenterEnt.uidCenterID " & _
                                        "FROM tblCenterEnt INNER JOIN tblCenters " & _
                                        "ON tblCenterEnt.uidCenterID = tblCenters.uidCenterID " & _
                                        "WHERE (tblCenterEnt.lngJourID = @SQJournal)"
            Else
                DRCenterAccounts.CommandText = "SELECT tblCenterEntLY.intLineNum, " & _
                                        "tblCentersLY.strLvl1, " & _
                                        "tblCentersLY.strLvl2, " & _
                                        "tblCentersLY.strLvl3, " & _
                                        "tblCentersLY.strLvl4, " & _
                                        "tblCentersLY.strLvl5, " & _
                                        "tblCenterEntLY.decAmount AS Expr1, " & _
                                        "tblCenterEntLY.uidCenterID " & _
                                        "FROM tblCenterEntLY INNER JOIN tblCentersLY " & _
                                        "ON tblCenterEntLY.uidCenterID = tblCentersLY.uidCenterID " & _
                                        "WHERE (tblCenterEntLY.lngJourID = @SQJournal)"
            End If

            DRCenterAccounts.Parameters.AddWithValue("@SQJournal", lngJournalEntry)

            Using objdr As SqlDataReader = DRCenterAccounts.ExecuteReader
                dr = objdr
                ' Nothing saved yet: the form stays in entry mode with Record visible and Adjust
                ' and Remove hidden.
                If dr.HasRows = False Then
                    objdr.Close()
                    btnAdjust.Visible = False
                    btnAdjustSeperator.Visible = False
                    btnRemove.Visible = False
                    'LOAD THE GRID THE FIRST TIME
                    If lvwJournals.Items.Count > 0 Then
                        ' Setting the index raises cboAllocateMethod_SelectedIndexChanged, and
                        ' selecting item 0 raises lvwItems_SelectedIndexChanged, which fills the
                        ' grid.
                        Me.cboAllocateMethod.SelectedIndex = 1
                        Me.lvwJournals.Items(0).Selected = True
                    End If
                    Exit Sub
                End If
                While dr.Read
                    ' intLineNum links each saved allocation to the JournalLineNo loaded by the
                    ' first query.
                    Dim lngJournalNumber As Long = CLng(dr.Item(0))  'this is our key to link centers detail items to this journal number
                    Dim oCenterLine As New clCenterLine

                    ' The center path is level 1 plus each non-null later level, each joined by a
                    ' backslash: levels "North", "Sales", null, null, null give "North\Sales".
                    Dim strCenter As String = CStr(dr.Item(1))
                    If dr.IsDBNull(2) = False Then strCenter = strCenter & "\" & CStr(dr.Item(2))
                    If dr.IsDBNull(3) = False Then strCenter = strCenter & "\" & CStr(dr.Item(3))
                    If dr.IsDBNull(4) = False Then strCenter = strCenter & "\" & CStr(dr.Item(4))
                    If dr.IsDBNull(5) = False Then strCenter = strCenter & "\" & CStr(dr.Item(5))
                    oCenterLine.CenterDesc = strCenter

                    oCenterLine.Amount = CDec(dr.Item(6))

                    Dim decAcctTotal As Decimal
                    decAcctTotal = 0D

                    ' Picks the line's Revenue or Expense by account type, since only one of the
                    ' two was filled above.
                    If oCenters.LineByJournal(lngJournalNumber).AccountType = 4 Then
                        decAcctTotal = oCenters.LineByJournal(lngJournalNumber).Revenue
                    Else
                        decAcctTotal = oCenters.LineByJournal(lngJournalNumber).Expense
                    End If
                    ' The share of the line's total, rounded to 2 places: 250 of 1000 gives 25.00.
                    oCenterLine.Percent = Math.Round((oCenterLine.Amount / decAcctTotal) * 100, 2)

                    oCenterLine.CenterID = dr.Item(7)

                    oCenters.LineByJournal(lngJournalNumber).Add(oCenterLine)

                End While
                dr.Close()
                ' Saved allocations open read-only. btnRecord.Visible acts as the form's editable
                ' flag throughout this file.
                btnRecord.Visible = False
                btnRecordSeperator.Visible = False
                btnAdjust.Visible = True
                btnAdjustSeperator.Visible = True
                btnRemove.Visible = True

                flxAllocations.AllowDelete = False
                flxAllocations.AllowEditing = False

                'LOAD THE GRID THE FIRST TIME
                cboAllocateMethod.SelectedIndex = 1
                lvwJournals.Items(0).Selected = True

            End Using


        Catch ex As Exception
            ' Any failure while loading shows the error and closes the form.
            ErrorDialog.Show(ex, Me)
            Me.Close()
        Finally
            ' Errors while closing are swallowed, so they cannot replace an error already
            ' reported.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Index 0 allocates by transaction (one grid for all lines, so the list is disabled) and index
    ''' 1 by account. The combo is disabled after any change, so the first selection fixes the mode.
    ''' </summary>
    Private Sub cboAllocateMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAllocateMethod.SelectedIndexChanged
        'adjust grid
        If cboAllocateMethod.SelectedIndex = 0 Then 'by transaction 
            lvwJournals.Enabled = False
            flxAllocations.AllowEditing = True
            flxAllocations.AllowDelete = True
            Me.nudTotal.Visible = False
        Else
            lvwJournals.Enabled = True
        End If

        ' Whatever the mode, the final permissions follow btnRecord.Visible and override the
        ' by-transaction settings above.
        flxAllocations.AllowDelete = Me.btnRecord.Visible
        flxAllocations.AllowEditing = Me.btnRecord.Visible
        Me.cboAllocateMethod.Enabled = False
    End Sub

    ''' <summary>
    ''' Re-syncs the model so the deleted row also disappears from oCenters.
    ''' </summary>
    Private Sub flxAllocations_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAllocations.AfterDeleteRow
        SaveFormToObject()
    End Sub

    ''' <summary>
    ''' Column 2 is the amount and column 3 the percent. In by-account mode an edit to either
    ''' recomputes the other from the selected line's balance before saving.
    ''' </summary>
    Private Sub flxAllocations_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAllocations.AfterEdit
        'values in amount and percent columns must be same sign as the balance for the account number

        If e.Col = 2 And cboAllocateMethod.SelectedIndex = 1 Then   'allocate by account
            'make sure the amount in column 2 is the same sign as the string in the account type
            Dim decBalance As Decimal = 0D
            ' The balance is parsed back from the list text, which was formatted with thousands
            ' separators.
            Select Case CInt(lvwJournals.SelectedItems(0).SubItems(5).Text)
                Case 4
                    decBalance = CDec(lvwJournals.SelectedItems(0).SubItems(3).Text)
                Case 5
                    decBalance = CDec(lvwJournals.SelectedItems(0).SubItems(4).Text)
            End Select
            ' A zero balance leaves before SaveFormToObject, so this edit is not written to
            ' oCenters.
            If decBalance = 0 Then Exit Sub

            ' Forces the amount to the balance's sign, then sets the percent to 10 places: for a
            ' balance of 1000, an entry of -250 becomes 250 and 25.
            If decBalance > 0 And CDec(flxAllocations.Item(e.Row, 2)) < 0 Then
                flxAllocations.Item(e.Row, 2) = CDec(flxAllocations.Item(e.Row, 2)) * -1
            ElseIf decBalance < 0 And CDec(flxAllocations.Item(e.Row, 2)) > 0 Then
                flxAllocations.Item(e.Row, 2) = CDec(flxAllocations.Item(e.Row, 2)) * -1
            End If
            flxAllocations.Item(e.Row, 3) = Math.Round((CDec(flxAllocations.Item(e.Row, 2)) / decBalance) * 100, 10)
        End If

        If e.Col = 3 Then 'percent clumn
            ' Percent is clamped to 0..100 before any amount is derived from it.
            If flxAllocations.Item(e.Row, 3) < 0 Then
                flxAllocations.Item(e.Row, 3) = 0
            ElseIf flxAllocations.Item(e.Row, 3) > 100 Then
                flxAllocations.Item(e.Row, 3) = 100
            End If

            If cboAllocateMethod.SelectedIndex = 1 Then   'allocate by account
                'calc the amount from the percent in column 3
                Dim decBalance As Decimal = 0D
                Select Case CInt(lvwJournals.SelectedItems(0).SubItems(5).Text)
                    Case 4
                        decBalance = CDec(lvwJournals.SelectedItems(0).SubItems(3).Text)
                    Case 5
                        decBalance = CDec(lvwJournals.SelectedItems(0).SubItems(4).Text)
                End Select
                If decBalance = 0 Then Exit Sub

                ' Amount from percent, rounded to 2 places: for a balance of 1000, 33.333 percent
                ' gives 333.33.
                Dim decAmount As Decimal = decBalance * (CDec(flxAllocations.Item(e.Row, 3)) / 100)
                decAmount = Math.Round(decAmount, 2)
                flxAllocations.Item(e.Row, 2) = decAmount
            End If
        End If
        ' Saves, then appends a blank row if every row is now complete.
        SaveFormToObject()
        ValidateGridAddNewIfNeeded()
    End Sub

    Private Sub flxAllocations_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAllocations.BeforeEdit
        ' Row 0 is the header row.
        If e.Row = 0 Then Exit Sub
        ' In by-transaction mode amounts are not entered; Record stores them as 0 and then calls
        ' CalcAmountsInEachObject.
        If e.Col = 2 And cboAllocateMethod.SelectedIndex = 0 Then 'by transaction
            e.Cancel = True
        End If
        ' By-account edits need a selected line, because both conversions read its balance.
        If lvwJournals.SelectedItems.Count = 0 And cboAllocateMethod.SelectedIndex = 1 Then
            e.Cancel = True
        End If
    End Sub

    Private Sub flxAllocations_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAllocations.CellButtonClick
        Dim strCurrent As String
        ' The picker is built and loaded only once; reopening reuses its tree and just expands the
        ' top-level nodes.
        If myForm Is Nothing Then
            myForm = New frmCentersPicker(blnUseLastYear)
            myForm.LoadTheForm()
        Else
            For Each oNode As Windows.Forms.TreeNode In myForm.trvCenters.Nodes
                oNode.Expand()
            Next
        End If
        If myForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Nothing changes if the picker returns OK without a node.
            If myForm.nodPicked Is Nothing = False Then
                strCurrent = myForm.nodPicked.FullPath
                For intRow As Integer = 1 To flxAllocations.Rows.Count - 1
                    ' Path comparison ignores case. A center already on the grid is not added
                    ' twice; the cursor moves to that row's percent instead.
                    If StrComp(strCurrent, CStr(flxAllocations.Item(intRow, 1)), CompareMethod.Text) = 0 Then
                        flxAllocations.Select(intRow, 3) 'go to percent column
                        Exit Sub
                    End If
                Next

                flxAllocations.Item(e.Row, 1) = myForm.nodPicked.FullPath
                ' Column 4 holds the node's Tag, which SaveFormToObject and Record store as
                ' CenterID.
                flxAllocations.Item(e.Row, 4) = myForm.nodPicked.Tag

                'clean out blank lines
                For i As Integer = flxAllocations.Rows.Count - 1 To 1 Step -1
                    If Len(CStr(flxAllocations.Item(i, 1))) = 0 Then
                        flxAllocations.Rows.Remove(i)
                    End If
                Next

                Dim intLines As Integer = flxAllocations.Rows.Count - 1
                Dim decFirstPercent, decAmount As Decimal

                ' Each pick resets every row to an even split, discarding percents and amounts
                ' entered before.
                If intLines > 0 Then
                    ' The last row absorbs the rounding: 3 rows give 33.33 each, then row 3 gets
                    ' 100 - 66.66 = 33.34. Because row 0 is the header, intLines is also the last
                    ' row's index.
                    decFirstPercent = 100 / intLines

                    decFirstPercent = Math.Round(decFirstPercent, 2)

                    For i As Integer = 1 To flxAllocations.Rows.Count - 1
                        flxAllocations.Item(i, 3) = decFirstPercent
                    Next

                    decAmount = Math.Round(decFirstPercent * (intLines - 1), 2)
                    decAmount = 100 - decAmount
                    flxAllocations.Item(intLines, 3) = decAmount

                    'by account calc the AMOUNT from the percent
                    If cboAllocateMethod.SelectedIndex = 1 Then
                        If lvwJournals.SelectedItems.Count > 0 Then
                            Dim decTotal As Decimal
                            Select Case CInt(lvwJournals.SelectedItems(0).SubItems(5).Text)
                                Case 4
                                    decTotal = CDec(lvwJournals.SelectedItems(0).SubItems(3).Text)
                                Case 5
                                    decTotal = CDec(lvwJournals.SelectedItems(0).SubItems(4).Text)
                            End Select

                            ' Amounts follow the same rule: a balance of 100.00 over 3 rows gives
                            ' 33.33, 33.33 and 33.34.
                            Dim decFirstAmount As Decimal = decTotal / intLines
                            decFirstAmount = Math.Round(decFirstAmount, 2)
                            For i As Integer = 1 To flxAllocations.Rows.Count - 1
                                flxAllocations.Item(i, 2) = decFirstAmount
                            Next
                            Dim decLastAmount As Decimal
                            decLastAmount = Math.Round(decFirstAmount * (intLines - 1), 2)
                            decLastAmount = decTotal - decLastAmount
                            flxAllocations.Item(intLines, 2) = decLastAmount
                        End If
                    End If

                End If
                ' Saves before moving the cursor, so the model matches the rebuilt rows.
                SaveFormToObject()
                flxAllocations.Select(e.Row, 3) 'go to percent column
                ValidateGridAddNewIfNeeded()
            End If
        End If
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJournals.SelectedIndexChanged
        ' With no selection, the grid is cut back to its header and locked.
        If lvwJournals.SelectedItems.Count = 0 Then
            flxAllocations.AllowEditing = False
            flxAllocations.AllowDelete = False
            flxAllocations.Rows.Count = 1
            Exit Sub
        End If

        flxAllocations.AllowEditing = btnRecord.Visible
        flxAllocations.AllowDelete = btnRecord.Visible

        ' Rebuilds the grid from oCenters. Nothing is lost when switching lines, because every
        ' edit was already saved there by SaveFormToObject.
        flxAllocations.Rows.Count = 1
        Dim lngJournalNumber As Long = CLng(lvwJournals.SelectedItems(0).Text)

        For Each oCenterLine As clCenterLine In oCenters.LineByJournal(lngJournalNumber)
            With flxAllocations.Rows.Add
                .Item(1) = oCenterLine.CenterDesc
                .Item(2) = oCenterLine.Amount
                .Item(3) = oCenterLine.Percent
                .Item(4) = oCenterLine.CenterID
            End With
        Next
        ' Adds the trailing blank row when the line's allocations are all complete.
        ValidateGridAddNewIfNeeded()
    End Sub

    ''' <summary>
    ''' Any grid change, including rows added or removed by code, refreshes the totals.
    ''' </summary>
    Private Sub flxAllocations_GridChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.GridChangedEventArgs) Handles flxAllocations.GridChanged
        CalcForm()
    End Sub

    ''' <summary>
    ''' Works only in by-account mode. It replaces the selected line's allocations with the grid's
    ''' rows that have a center name; clearing first makes deleted rows vanish too.
    ''' </summary>
    Private Sub SaveFormToObject()
        If cboAllocateMethod.SelectedIndex <> 1 Then Exit Sub
        If lvwJournals.SelectedItems.Count = 0 Then Exit Sub

        Dim lngJournalNumber As Long = CLng(lvwJournals.SelectedItems(0).Text)

        oCenters.LineByJournal(lngJournalNumber).Clear()

        For i As Integer = 1 To flxAllocations.Rows.Count - 1
            If Len(CStr(flxAllocations.Item(i, 1))) > 0 Then
                'If the center name on this line is empty, skip, don't save it
                Dim oCenterLine As New clCenterLine
                oCenterLine.CenterDesc = CStr(flxAllocations.Item(i, 1))
                oCenterLine.Amount = CDec(flxAllocations.Item(i, 2))
                oCenterLine.Percent = CDec(flxAllocations.Item(i, 3))
                oCenterLine.CenterID = flxAllocations.Item(i, 4)

                oCenters.LineByJournal(lngJournalNumber).Add(oCenterLine)
            End If
        Next

    End Sub

    ''' <summary>
    ''' Sums amounts (column 2) and percents (column 3) over all data rows. The red or black colour
    ''' of lblTotal is what Record checks in by-transaction mode.
    ''' </summary>
    Private Sub CalcForm()

        Dim decPercent As Decimal = 0D
        Dim decAmount As Decimal = 0D
        For i As Integer = 1 To flxAllocations.Rows.Count - 1
            decAmount = decAmount + CDec(flxAllocations.Item(i, 2))
            decPercent = decPercent + CDec(flxAllocations.Item(i, 3))
        Next

        ' In by-account mode the amount total is compared exactly with the selected line's
        ' balance.
        If cboAllocateMethod.SelectedIndex = 1 And lvwJournals.SelectedItems.Count > 0 Then
            Dim decTotal As Decimal = 0

            Select Case CInt(lvwJournals.SelectedItems(0).SubItems(5).Text)
                Case 4
                    decTotal = CDec(lvwJournals.SelectedItems(0).SubItems(3).Text)
                Case 5
                    decTotal = CDec(lvwJournals.SelectedItems(0).SubItems(4).Text)
            End Select

            ' A zero balance leaves both totals as they were.
            If decTotal = 0 Then
                Exit Sub
            End If
            nudTotal.Value = decAmount
            If decAmount <> decTotal Then
                nudTotal.ForeColor = Drawing.Color.Red
            Else
                nudTotal.ForeColor = Drawing.Color.Black
            End If
            ' Matching amounts force 100 percent. A balance of 300 split 100, 100, 100 gives
            ' percents of 33.3333333333 each, summing to 99.9999999999, which would otherwise stay
            ' red.
            If decAmount = decTotal Then decPercent = 100
            lblTotal.Text = Format(decPercent, "0.00") & "%"
            If decPercent = 100 Then
                lblTotal.ForeColor = Drawing.Color.Black
            Else
                lblTotal.ForeColor = Drawing.Color.Red
            End If
        Else
            lblTotal.Text = Format(decPercent, "0.00") & "%"
            If decPercent = 100 Then
                lblTotal.ForeColor = Drawing.Color.Black
            Else
                lblTotal.ForeColor = Drawing.Color.Red
            End If
        End If

    End Sub

    ''' <summary>
    ''' Runs only while editable. It appends one empty row only when every data row has a center and
    ''' a non-zero percent, and also a non-zero amount in by-account mode, so at most one incomplete
    ''' row trails. A grid with only the header gets one row.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeeded()
        If btnRecord.Visible = False Then Exit Sub
        For intRow As Integer = 1 To flxAllocations.Rows.Count - 1
            If Len(CStr(flxAllocations.Item(intRow, 1))) = 0 _
            Or CDec(flxAllocations.Item(intRow, 3)) = 0 _
            OrElse (cboAllocateMethod.SelectedIndex = 1 And CDec(flxAllocations.Item(intRow, 2)) = 0) Then
                Exit Sub
            End If
        Next
        flxAllocations.Rows.Count += 1
        ' Scrolls the new row into view.
        flxAllocations.ShowCell(flxAllocations.Rows.Count - 1, 0)
    End Sub

    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        ' Commits a pending cell edit first, so AfterEdit and SaveFormToObject run before
        ' validation.
        flxAllocations.FinishEditing()
        If cboAllocateMethod.SelectedIndex < 0 Then Exit Sub
        'VALIDATE the data in the grid
        Try
            If cboAllocateMethod.SelectedIndex = 1 Then
                Try
                    ' In by-account mode validation is left to oCenters; its error is shown and
                    ' the form stays open.
                    oCenters.CheckGoodToGoUNSAFE()
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me)
                    Exit Sub
                End Try
            Else
                'BY TRANSACTION
                If Me.lblTotal.ForeColor = Color.Red Then
                    Throw New InvalidUserOperationException("Please allocate all items to 100%.")
                End If
            End If
            'COLLECT INFO FROM FORM
            If cboAllocateMethod.SelectedIndex = 0 Then
                ' Rebuilds the model from the list view, giving every journal line the same grid
                ' percents with Amount 0, then has CalcAmountsInEachObject work on the whole
                ' model.
                oCenters.Clear()
                For Each item As ListViewItem In lvwJournals.Items
                    'Add the journal line
                    Dim lngJournalNumber As Long = CLng(item.Text)

                    Dim oCenterLine As New clCenterLines
                    oCenterLine.JournalLineNo = lngJournalNumber
                    oCenterLine.AcctNumber = CInt(item.SubItems(1).Text)
                    oCenterLine.AcctDescription = item.SubItems(2).Text
                    ' Revenue and expense are parsed back from their formatted list text.
                    oCenterLine.Revenue = CDec(item.SubItems(3).Text)
                    oCenterLine.Expense = CDec(item.SubItems(4).Text)
                    oCenterLine.AccountType = CInt(item.SubItems(5).Text)

                    oCenters.Add(oCenterLine)

                    'Add all lines from grid
                    For i As Integer = 1 To flxAllocations.Rows.Count - 1
                        If Len(CStr(flxAllocations.Item(i, 1))) > 0 Then
                            'If the center name on this line is empty, skip, don't save it
                            Dim oCenterLineLine As New clCenterLine
                            oCenterLineLine.CenterDesc = CStr(flxAllocations.Item(i, 1))
                            oCenterLineLine.Amount = CDec(0)
                            oCenterLineLine.Percent = CDec(flxAllocations.Item(i, 3))
                            oCenterLineLine.CenterID = flxAllocations.Item(i, 4)

                            oCenters.LineByJournal(lngJournalNumber).Add(oCenterLineLine)
                        End If
                    Next


                Next
                oCenters.CalcAmountsInEachObject()
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        'Record valid information on the form
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' The delete and every insert commit together or not at all.
            sqlTrans = cn.BeginTransaction()
            ' When adjusting, the journal's existing center rows are removed before the new ones
            ' go in.
            If blnAdjusting Then
                If blnUseLastYear = False Then
                    Dim DelCenterT As SqlCommand = New SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn, sqlTrans)
                    DelCenterT.Parameters.AddWithValue("@SQJournal", lngJournalEntry)
                    DelCenterT.ExecuteNonQuery()
                Else
                    Dim DelCenterT As SqlCommand = New SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", cn, sqlTrans)
                    DelCenterT.Parameters.AddWithValue("@SQJournal", lngJournalEntry)
                    DelCenterT.ExecuteNonQuery()
                End If
            End If
            Dim InsCenterT As SqlCommand = New SqlCommand
            InsCenterT.Connection = cn
            InsCenterT.Transaction = sqlTrans
            If blnUseLastYear = False Then
                InsCenterT.CommandText = "INSERT INTO tblCenterEnt " & _
                                                        "(uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
                                                        "VALUES " & _
                                                        "(@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
            Else
                InsCenterT.CommandText = "INSERT INTO tblCenterEntLY " & _
                                                        "(uidCenterID,lngJourID,intLineNum,decAmount,decDebits,decCredits,strComment) " & _
                                                        "VALUES " & _
                                                        "(@SQuidCenterID,@SQlngJourID,@SQintLineNum,@SQdecAmount,@SQdecDebits,@SQdecCredits,@SQstrComment)"
            End If

            'LOOP THROU THE ACCOUNTS
            For Each oAccts As clCenterLines In oCenters
                'LOOP THROUGH THE CENTER LINES
                For Each oCenterLine As clCenterLine In oAccts
                    ' One command is reused, so its parameters are cleared for each allocation.
                    InsCenterT.Parameters.Clear()
                    InsCenterT.Parameters.AddWithValue("@SQuidCenterID", oCenterLine.CenterID)
                    InsCenterT.Parameters.AddWithValue("@SQlngJourID", lngJournalEntry)
                    InsCenterT.Parameters.AddWithValue("@SQintLineNum", oAccts.JournalLineNo)
                    ' decAmount keeps its sign; the debit and credit columns below always hold the
                    ' absolute value.
                    InsCenterT.Parameters.AddWithValue("@SQdecAmount", oCenterLine.Amount)
                    ' Type 4 (revenue): positive goes to credits, negative to debits. Type 5
                    ' (expense): positive goes to debits, negative to credits. An expense of -50
                    ' stores debits 0 and credits 50. A zero amount or any other type throws,
                    ' which rolls back everything.
                    If oAccts.AccountType = 4 Then
                        Dim amt As Decimal = oCenterLine.Amount
                        If amt > 0D Then
                            InsCenterT.Parameters.AddWithValue("@SQdecDebits", 0D)
                            InsCenterT.Parameters.AddWithValue("@SQdecCredits", amt)
                        ElseIf amt < 0D Then
                            amt = amt * -1D
                            InsCenterT.Parameters.AddWithValue("@SQdecDebits", amt)
                            InsCenterT.Parameters.AddWithValue("@SQdecCredits", 0D)
                        Else
                            Throw New ArgumentException("Amount can't be zero in allocations.")
                        End If

                    ElseIf oAccts.AccountType = 5 Then
                        Dim amt As Decimal = oCenterLine.Amount
                        If amt > 0D Then
                            InsCenterT.Parameters.AddWithValue("@SQdecDebits", amt)
                            InsCenterT.Parameters.AddWithValue("@SQdecCredits", 0D)
                        ElseIf amt < 0D Then
                            amt = amt * -1D
                            InsCenterT.Parameters.AddWithValue("@SQdecDebits", 0D)
                            InsCenterT.Parameters.AddWithValue("@SQdecCredits", amt)
                        Else
                            Throw New ArgumentException("Amount can't be zero in allocations.")
                        End If
                    Else
                        Throw New ArgumentException("Account Type not Revenue or Expense.")
                    End If

                    ' The comment is the user name, " - " and today's short date, cut to its first
                    ' 50 characters.
                    Dim sbComment As String = PL_oCurrentUser.UserName & " - "
                    sbComment = sbComment & Format(Date.Today, "SHORT DATE")
                    sbComment = Mid(sbComment, 1, 50)
                    InsCenterT.Parameters.AddWithValue("@SQstrComment", sbComment)

                    InsCenterT.ExecuteNonQuery()
                Next
            Next
            ' The form closes only after a successful commit.
            sqlTrans.Commit()
            Me.Close()
        Catch ex As Exception
            Try
                ' Rollback errors are swallowed so the original error is the one shown.
                If Not sqlTrans Is Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Acts only in read-only mode. The delete runs in one statement without a transaction, then
    ''' the form closes.
    ''' </summary>
    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        If btnRecord.Visible = True Then Exit Sub
        If MessageBox.Show("Entire Allocation will be Removed. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                If blnUseLastYear = False Then
                    Dim DelCenterT As SqlCommand = New SqlCommand("DELETE FROM tblCenterEnt WHERE lngJourID = @SQJournal", cn)
                    DelCenterT.Parameters.AddWithValue("@SQJournal", lngJournalEntry)
                    DelCenterT.ExecuteNonQuery()
                Else
                    Dim DelCenterT As SqlCommand = New SqlCommand("DELETE FROM tblCenterEntLY WHERE lngJourID = @SQJournal", cn)
                    DelCenterT.Parameters.AddWithValue("@SQJournal", lngJournalEntry)
                    DelCenterT.ExecuteNonQuery()
                End If

                'Close the form
                Me.Close()
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                Exit Sub
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Switches a saved allocation into edit mode. The same grid becomes editable, and blnAdjusting
    ''' makes Record replace the saved rows instead of adding to them.
    ''' </summary>
    Private Sub btnAdjust_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdjust.Click
        btnAdjust.Visible = False
        btnAdjustSeperator.Visible = False
        btnRemove.Visible = False
        btnRecord.Visible = True
        btnRecordSeperator.Visible = True
        flxAllocations.AllowDelete = True
        flxAllocations.AllowEditing = True

        blnAdjusting = True

        ' Adds a blank row so another center can be picked straight away.
        ValidateGridAddNewIfNeeded()
    End Sub
End Class
