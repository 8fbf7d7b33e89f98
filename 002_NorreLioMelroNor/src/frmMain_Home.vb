Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common

Partial Public Class frmMain_Home

    'Generic Forms Code

    Private customIndexStart As Integer = 2

    ''' <summary>
    ''' Runs once when the form loads. LoadTheForm prunes the menu and sets the session-date limits
    ''' first. RefreshForm then fills the files, views, tasks and bulletin. At that point cboTasks
    ''' may still have no selection, and the task query falls back to its Case Else filter. Setting
    ''' cboTasks.SelectedIndex to 0 afterwards raises SelectedIndexChanged whenever the index
    ''' actually changes, which runs RefreshForm a second time with the default filter.
    ''' </summary>
    Private Sub frmMain_Process_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Popluate Me
        LoadTheForm()

        'Update Forms Data
        RefreshForm()

        ' Users whose HasBI is False lose the tab at position 4 of C1DockingTab1. The removal is
        ' by index, so reordering the designer's tab pages changes which page disappears.
        ' RefreshForm has already run LoadSQLViews by this point, so the views list is still
        ' filled for these users.
        If mSystemVariables.PL_oCurrentUser.HasBI = False Then
            C1DockingTab1.TabPages.RemoveAt(4)
        End If

        'Set Defaults
        cboTasks.SelectedIndex = 0
    End Sub


    'Form Load Code
    Private Sub LoadTheForm()
        ' Prepares the static parts of the form. It opens the shared connection
        ' mSystemVariables.cn only if it is not already open, and closes it in the Finally. Every
        ' database method in this class follows the same pattern.
        Try

            'Open Connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' The history toggle item stays in the menu only while the main form is in dealer
            ' tools mode. FindItemByTag locates the item by its Tag, not by its caption.
            If mSystemVariables.MainForm.blnDealerToolsMode = False Then
                lvwMenu.Items.Remove(FindItemByTag("DealerToolsToggleHistory"))
            End If

            'Processing Items
            If mSystemVariables.PL_oCurrentUser.Cashbook = False Then lvwMenu.Items.Remove(FindItemByTag("CashBook"))
            ' Each permission flag that is False removes the matching menu item.
            ' lvwMenu_ItemActivate therefore only ever receives tags for modules the current user
            ' may open. The tag strings here must match the Case labels in lvwMenu_ItemActivate.
            If mSystemVariables.PL_oCurrentUser.GLRecPayJournal = False Then lvwMenu.Items.Remove(FindItemByTag("CashBookBatch"))
            If mSystemVariables.PL_oCurrentUser.GLJourEnt = False Then lvwMenu.Items.Remove(FindItemByTag("JournalEntry"))
            If mSystemVariables.PL_oCurrentUser.APPurchaseInvoices = False Then lvwMenu.Items.Remove(FindItemByTag("Purchases"))
            If mSystemVariables.PL_oCurrentUser.APPayments = False Then lvwMenu.Items.Remove(FindItemByTag("Payments"))
            If mSystemVariables.PL_oCurrentUser.ARSalesInvoices = False Then lvwMenu.Items.Remove(FindItemByTag("Sales"))
            If mSystemVariables.PL_oCurrentUser.ARReceipts = False Then lvwMenu.Items.Remove(FindItemByTag("Receipts"))

            ' MinDate is assigned before Value. The picker rejects a Value that lies outside its
            ' MinDate–MaxDate range, so the lower bound has to be in place first.
            dtpSessionDate.MinDate = Settings.mSysVariables.dteEarliestAllowed
            dtpSessionDate.Value = Settings.mSysVariables.dteSessionDate

            'check if date switch is on
            Dim cmd1 As New SqlCommand("SELECT bitSessionFuture FROM tblCoOpts", mSystemVariables.cn)

            ' ExecuteScalar returns the first column of the first tblCoOpts row. If the table has
            ' no rows it returns Nothing, and CBool(Nothing) is False, so the picker is capped at
            ' the session date. A DBNull value makes CBool throw, and the error dialog is shown
            ' instead.
            If CBool(cmd1.ExecuteScalar()) = False Then
                'not on
                'set max date to session date
                dtpSessionDate.MaxDate = Settings.mSysVariables.dteSessionDate
            Else
                'is on
                'set max date to last day of financial year.
                dtpSessionDate.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            End If

        Catch ex As Exception
            ' Failures while preparing the form are reported but not rethrown. The form still
            ' opens, possibly with menu items or date limits left unset.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' The close is wrapped in its own Try with an empty Catch. An error while closing the
            ' connection therefore never replaces the exception already reported above.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Returns the first item whose Tag matches TagString, ignoring case because of
    ''' CompareMethod.Text. CStr of a missing Tag gives Nothing, which StrComp treats as an empty
    ''' string, so untagged items never match a non-empty tag. The function returns Nothing when no
    ''' item matches.
    ''' </summary>
    Private Function FindItemByTag(ByVal TagString As String) As ListViewItem
        For Each lvItem As ListViewItem In lvwMenu.Items
            If StrComp(CStr(lvItem.Tag), TagString, CompareMethod.Text) = 0 Then
                Return lvItem
            End If
        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Rebuilds the views list from tblCubeViews. The column ordinals read below are 0 = display
    ''' name, 1 = SQL view name (kept in Tag), 2 = description, 3 = custom-view flag, 4 =
    ''' availability. ORDER BY bitCustomView places all standard views before all custom ones.
    ''' </summary>
    Private Sub LoadSQLViews()
        Try
            'Clear List
            lvwBusinessIntelligence.Items.Clear()

            'Open Connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim blnStandard As Boolean = True

            Dim cmd As SqlCommand
            ' Only the account named "Administrator" that also has IsAdmin set gets the unfiltered
            ' query, in which every view is reported as available. Both conditions are evaluated
            ' because the operator is And rather than AndAlso.
            If mSystemVariables.PL_oCurrentUser.UserName = "Administrator" And mSystemVariables.PL_oCurrentUser.IsAdmin = True Then
                cmd = New SqlCommand("SELECT T1.strViewName, T1.strSQLViewName, T1.strDesc, T1.bitCustomView, 1 as blnIsAvailable FROM tblCubeViews T1 ORDER BY bitCustomView, strViewName", mSystemVariables.cn)
            Else
                ' The left outer join keeps every view in the result. When tblUsersCubes has no
                ' row for this user and view, isnull turns the missing availability into 0, so the
                ' view is listed but marked as not permitted. The user name is passed as a
                ' parameter rather than concatenated into the SQL.
                cmd = New SqlCommand("SELECT T1.strViewName, T1.strSQLViewName, T1.strDesc, T1.bitCustomView, isnull(T2.blnIsAvailable, 0) as blnIsAvailable FROM tblCubeViews T1 left outer join tblUsersCubes T2 on T1.strViewName = T2.strCubeName and T2.strUserName = @SQstrUserName ORDER BY bitCustomView, strViewName", mSystemVariables.cn)
                cmd.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    Dim lvItem As New ListViewItem
                    ' CStr throws on a NULL name or description. That ends the loop and goes to
                    ' the error dialog, and the rows already added remain in the list.
                    lvItem.Text = CStr(dr(0))
                    lvItem.SubItems.Add(CStr(dr(2)))
                    ' Tag keeps the SQL view name. lvBI_ItemActivate later passes it to LoadCubes
                    ' and also matches it against NEW and REFRESH.
                    lvItem.Tag = dr(1)
                    ' A non-empty ToolTipText is the only marker of a view the user may not open.
                    ' lvBI_ItemActivate tests the tooltip's length rather than re-querying
                    ' permissions, so any other tooltip text set on an item would also block it.
                    If CBool(dr(4)) = False Then
                        lvItem.ToolTipText = "You Don’t Have Sufficient Permissions To Access This Cube."
                    End If

                    ' The item is added to the list before its group is assigned, so lvItem.Index
                    ' is already valid when the group branches below read it.
                    lvwBusinessIntelligence.Items.Add(lvItem)

                    'Set Group and Icon
                    If CBool(dr(3)) = False Then
                        'Std Views
                        lvItem.ImageIndex = 0
                        ' Groups are looked up by the key names "lvgStandardViews" and
                        ' "lvgCustomViews". Renaming a group key in the designer breaks this
                        ' assignment.
                        lvItem.Group = lvwBusinessIntelligence.Groups("lvgStandardViews")

                        'Set Which Group is Last
                        If blnStandard = False Then
                            customIndexStart = lvItem.Index + 1
                        End If
                    Else
                        'Cust Views
                        lvItem.ImageIndex = 1
                        lvItem.Group = lvwBusinessIntelligence.Groups("lvgCustomViews")

                        'Set Which Group is Last
                        If blnStandard = False Then
                            customIndexStart = lvItem.Index
                            blnStandard = True
                        End If
                    End If
                End While
                'Close DR
                dr.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Opens the activated view in a new frmBusinessIntelligence window. Two tag values are treated
    ''' specially and compared without regard to case: NEW does nothing, and REFRESH reloads the
    ''' list through LoadSQLViews. If no item is selected, SelectedItems(0) throws and the error
    ''' dialog is shown.
    ''' </summary>
    Private Sub lvBI_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwBusinessIntelligence.ItemActivate
        Try
            'Check Which Item is Selected
            Dim strViewName As String = CStr(lvwBusinessIntelligence.SelectedItems(0).Tag)
            ' The item's display text becomes the cube title shown by the new window. The Tag
            ' supplies the view name that is actually loaded.
            Dim strCubeTitle As String = lvwBusinessIntelligence.SelectedItems(0).Text
            Select Case strViewName.ToUpper
                Case "NEW"
                Case "REFRESH"
                    LoadSQLViews()
                Case Else
                    'Exit if Insufficient Permissions
                    If Len(lvwBusinessIntelligence.SelectedItems(0).ToolTipText) > 0 Then
                        ' A view marked by LoadSQLViews as not permitted is silently ignored. Its
                        ' tooltip already tells the user why.
                        Return
                    End If

                    'Load Cube View
                    Dim objNewView As New frmBusinessIntelligence
                    ' Each activation creates a separate, non-modal window placed at the main
                    ' form's location. Opening the same view twice therefore gives two independent
                    ' windows.
                    objNewView.Location = mSystemVariables.MainForm.Location
                    objNewView.LoadCubes(strViewName, strCubeTitle, True, "")
                    objNewView.Show()
            End Select
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub

#Region " Menu "
    ''' <summary>
    ''' Dispatches a menu item by its Tag. Tags are compared as written in each Case, so they must
    ''' match both the designer's item tags and the tags used in LoadTheForm.
    ''' </summary>
    Private Sub lvwMenu_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.ItemActivate
        If lvwMenu.SelectedItems.Count = 0 Then
            Return
        End If

        Try
            'Move Focus To Remove Selection
            txtFocus.Focus()

            ' Tag is kept as Object. Select Case compares it directly against the string Case
            ' labels, and an item whose tag matches no label is ignored.
            Dim sModule As Object = lvwMenu.SelectedItems(0).Tag

            Select Case sModule
                Case "DealerToolsToggleHistory"

                    ' When PL_HistoryOn is False, the history flag is switched on in the database
                    ' and then read back into PL_HistoryOn. When it is already True, the
                    ' frmHistoryClose dialog opens instead. The menu item therefore both opens
                    ' history and leads to closing it.
                    If Not mSystemVariables.PL_HistoryOn Then
                        Dim cmd As SqlCommand

                        Try
                            'Open Connection
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                            'Update Flag
                            cmd = New SqlCommand("UPDATE tblHistoryOn SET blnHistoryOn = 1", mSystemVariables.cn)
                            ' The UPDATE has no WHERE clause, so it sets blnHistoryOn on every row
                            ' of tblHistoryOn.
                            cmd.ExecuteNonQuery()

                            'Retrieve Flag
                            Try
                                ' PL_HistoryOn is taken from what the database now holds, not
                                ' simply assumed to be True. Any failure in this block, including
                                ' a missing table, leaves the flag False.
                                cmd = New SqlCommand("SELECT blnHistoryOn FROM tblHistoryOn", mSystemVariables.cn)
                                Using dr As SqlDataReader = cmd.ExecuteReader
                                    ' The return value of Read is ignored. When tblHistoryOn has
                                    ' no rows, dr(0) throws, and the inner Catch sets PL_HistoryOn
                                    ' to False.
                                    dr.Read()
                                    mSystemVariables.PL_HistoryOn = CBool(dr(0))
                                    dr.Close()
                                End Using
                            Catch ex2 As Exception
                                'If the table doesn't exist we default to false
                                mSystemVariables.PL_HistoryOn = False
                            End Try

                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            ' Return skips the rest of the handler, but the Finally below still
                            ' runs and closes the shared connection.
                            Return
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch exFinally As Exception
                            End Try
                        End Try
                    Else
                        'Close History
                        Dim objHistory As New frmHistoryClose
                        ' The dialog is modal and owned by this form, so the menu cannot be used
                        ' again until frmHistoryClose is closed.
                        objHistory.ShowDialog(Me)
                    End If

                    'Processing Items
                Case "CashBook"
                    ' Each processing item opens a new, non-modal instance of its form. Activating
                    ' the same item twice gives two separate windows.
                    Dim objNewCashbook As New frmCashBook
                    objNewCashbook.Show()
                Case "CashBookBatch"
                    Dim objNewCashbook As New frmCashBookBatch
                    objNewCashbook.Show()
                Case "JournalEntry"
                    Dim objNewJournalEntry As New frmJournalEntry
                    objNewJournalEntry.Show()
                Case "Purchases"
                    ' frmPurchases is constructed for purchase invoices specifically. frmSales
                    ' below is likewise constructed with SalesType.Invoice.
                    Dim objNewPurchases As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice)
                    objNewPurchases.Show()
                Case "Payments"
                    Dim objNewPayments As New frmPayments
                    objNewPayments.Show()
                Case "Sales"
                    Dim objNewSales As New frmSales(frmSales.SalesType.Invoice)
                    objNewSales.Show()
                Case "Receipts"
                    Dim objNewReceipts As New frmReceipts
                    objNewReceipts.Show()

            End Select
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub
#End Region

#Region " Refresh "
    ''' <summary>
    ''' Refreshes the form in three phases. First it reloads the views and the stored-files list.
    ''' Second it reloads the task list, the open-task count and the bulletin. Third it restores the
    ''' previously selected task. A failure in the files phase returns early, so tasks and bulletin
    ''' keep their old contents. The other phases report errors and carry on.
    ''' </summary>
    Public Sub RefreshForm()
        Dim intSelected As Integer
        Dim lvwItem As ListViewItem
        Dim lngSize As Long

        'Files
        Try
            ' LoadSQLViews opens and then closes the shared connection itself. The connection is
            ' therefore reopened below before tblFiles is read.
            LoadSQLViews()

            ' BeginUpdate suspends redrawing while the list is rebuilt. The matching EndUpdate
            ' sits in the Finally, so it runs even when the Catch returns early.
            lvwFiles.BeginUpdate()
            lvwFiles.Items.Clear()

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Column ordinals read below are 0 = name, 1 = modified, 2 = type, 3 = size in bytes,
            ' 4 = user, 5 = encrypted flag. The rows are sorted by file name, which DoSearch's
            ' first-match prefix search relies on.
            Dim cmdFiles As New SqlClient.SqlCommand("SELECT strFileName, dteModified, strType, intSize, strUserName, bitEnc FROM tblFiles ORDER BY strFileName", mSystemVariables.cn)
            Using dr As SqlClient.SqlDataReader = cmdFiles.ExecuteReader
                While dr.Read
                    lvwItem = lvwFiles.Items.Add(CStr(dr(0)))
                    lvwItem.SubItems.Add(Format(CDate(dr(1)), "GENERAL DATE"))
                    lvwItem.SubItems.Add(CStr(dr(2)))
                    ' The byte count is divided by 1024 and converted with CLng, which rounds
                    ' halves to the nearest even number. For example, 1,572,864 bytes becomes 1536
                    ' and is shown as "1,536 KB". 2,560 bytes gives 2.5 and shows "2 KB". Anything
                    ' under 512 bytes shows "0 KB".
                    lngSize = CLng(dr(3))
                    lngSize = CLng(lngSize / 1024)
                    lvwItem.SubItems.Add(Format(lngSize, "#,##0") & " KB")
                    lvwItem.SubItems.Add(CStr(dr(4)))
                    ' Image 0 marks a plain stored file and image 1 an encrypted one, based on
                    ' bitEnc.
                    If CBool(dr(5)) = False Then
                        lvwItem.ImageIndex = 0
                    Else
                        lvwItem.ImageIndex = 1
                    End If
                End While
                dr.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Return
        Finally
            lvwFiles.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try

        'Remember Selected Task
        intSelected = -1
        ' Only the index of the selected task is remembered, not its ID. After the reload,
        ' whichever row now sits at that position gets selected.
        If lvwToDoList.SelectedItems.Count > 0 Then
            intSelected = lvwToDoList.SelectedItems(0).Index
        End If

        'Tasks and Bulletins
        Try
            lvwToDoList.BeginUpdate()
            lvwToDoList.Items.Clear()

            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = mSystemVariables.cn
            ' Admins see every task. Everyone else sees tasks they are assigned to or created.
            ' Both base texts end in WHERE or AND, so the status filter below must always be
            ' appended. The Case Else branch guarantees that, even while cboTasks has no
            ' selection.
            If mSystemVariables.PL_oCurrentUser.IsAdmin Then
                cmd.CommandText = "SELECT strAssUser,dteDateDue,strEntUser,dteEntered,strModule,intStatus,strTitle,lngID FROM tblToDo WHERE"
            Else
                cmd.CommandText = "SELECT strAssUser,dteDateDue,strEntUser,dteEntered,strModule,intStatus,strTitle,lngID FROM tblToDo WHERE (strAssUser = @SQAssigned OR strEntUser = @SQEntered) AND"
                cmd.Parameters.AddWithValue("@SQAssigned", mSystemVariables.PL_oCurrentUser.UserName)
                cmd.Parameters.AddWithValue("@SQEntered", mSystemVariables.PL_oCurrentUser.UserName)
            End If

            Dim cmdCount As SqlClient.SqlCommand
            Dim intCount As Integer

            ' The status codes are those written by the buttons below: 0 by btnToDoAssign, 1 by
            ' btnToDoInProgress, 2 by btnToDoCompleted. Index 0 shows statuses 0 and 1, index 1
            ' shows 0, index 2 shows 1, and index 3 shows 2. A non-admin choosing index 3 ends up
            ' with "... WHERE (strAssUser = @SQAssigned OR strEntUser = @SQEntered) AND (intStatus
            ' = 2) ORDER BY dteDateDue".
            Select Case cboTasks.SelectedIndex
                Case 0
                    cmd.CommandText &= " (intStatus = 0 OR intStatus = 1)"
                Case 1
                    cmd.CommandText &= " (intStatus = 0)"
                Case 2
                    cmd.CommandText &= " (intStatus = 1)"
                Case 3
                    cmd.CommandText &= " (intStatus = 2)"
                Case Else
                    cmd.CommandText &= " (intStatus = 0 OR intStatus = 1)"
            End Select
            cmd.CommandText &= " ORDER BY dteDateDue"

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' intStatus doubles as the item's image index, so the task image list needs an
                    ' image at positions 0, 1 and 2. The resulting sub-item layout is 0 = assigned
                    ' user, 1 = due, 2 = creator, 3 = entered, 4 = module, 5 = title, 6 = ID.
                    Dim lvwTask As ListViewItem = lvwToDoList.Items.Add(CStr(dr(0)), CInt(dr(5)))
                    lvwTask.SubItems.Add(Format(CDate(dr(1)), "SHORT DATE"))
                    lvwTask.SubItems.Add(CStr(dr(2)))
                    lvwTask.SubItems.Add(Format(CDate(dr(3)), "GENERAL DATE"))
                    lvwTask.SubItems.Add(CStr(dr(4)))
                    lvwTask.SubItems.Add(CStr(dr(6)))
                    ' The ID is stored as text in sub-item 6. The edit, status and delete handlers
                    ' all read it back with CLng(SubItems(6).Text), so this column position must
                    ' not move.
                    lvwTask.SubItems.Add(CStr(dr(7)))
                End While
                dr.Close()
            End Using

            'Open Task Count
            cmdCount = New SqlClient.SqlCommand
            ' The count ignores the cboTasks filter and always counts open tasks (status 0 or 1),
            ' using the same visibility rule as the list. The tab caption therefore keeps showing
            ' open work even while completed tasks are listed.
            cmdCount.Connection = mSystemVariables.cn
            If mSystemVariables.PL_oCurrentUser.IsAdmin Then
                cmdCount.CommandText = "SELECT COUNT(strAssUser) FROM tblToDo WHERE (intStatus = 0 OR intStatus = 1)"
            Else
                cmdCount.CommandText = "SELECT COUNT(strAssUser) FROM tblToDo WHERE (intStatus = 0 OR intStatus = 1) AND (strAssUser = @SQAssigned OR strEntUser = @SQEntered)"
                cmdCount.Parameters.AddWithValue("@SQAssigned", mSystemVariables.PL_oCurrentUser.UserName)
                cmdCount.Parameters.AddWithValue("@SQEntered", mSystemVariables.PL_oCurrentUser.UserName)
            End If
            ' COUNT always returns exactly one row, so ExecuteScalar never returns Nothing here.
            intCount = CInt(cmdCount.ExecuteScalar())

            If intCount > 0 Then
                ' With three open tasks the caption reads "Task List (3)" and the link turns red.
                tpgTaskList.Text = "Task List (" & CStr(intCount) & ")"
                lnkTasks.LinkColor = Color.Red
            Else
                tpgTaskList.Text = "Task List"
                ' lnkMyAccount's colour serves as the default link colour, restoring the normal
                ' look once no tasks are open.
                lnkTasks.LinkColor = lnkMyAccount.LinkColor
            End If

            'Bulletin
            Dim cmdBulletin As New SqlClient.SqlCommand("SELECT * FROM tblBulletin", mSystemVariables.cn)
            ' Column 0 of each bulletin row is loaded as RTF, and the last row read wins. When the
            ' table is empty, rtbBulletin keeps whatever it held before. BulletinDelete clears the
            ' box itself for that reason.
            Using dr As SqlClient.SqlDataReader = cmdBulletin.ExecuteReader
                While dr.Read
                    rtbBulletin.Rtf = CStr(dr(0))
                End While
                dr.Close()
            End Using

            ' The bulletin link is highlighted red whenever the loaded bulletin has any plain
            ' text.
            If Len(rtbBulletin.Text) > 0 Then
                lnkBulletins.LinkColor = Color.Red
            Else
                lnkBulletins.LinkColor = lnkMyAccount.LinkColor
            End If

        Catch ex As Exception
            ' On failure the task list is emptied, so a half-loaded list is never shown. That also
            ' makes the selection restore below return early.
            lvwToDoList.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            lvwToDoList.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try

        'Restore Selected Task
        Try
            ' -1 means nothing was selected before the refresh, so nothing is selected now.
            If intSelected = -1 Then
                Return
            End If

            If lvwToDoList.Items.Count = 0 Then
                Return
            End If

            ' The old index is clamped to the last row. For example, if the fifth row (index 4)
            ' was selected and only three rows remain, row index 2 is selected.
            If intSelected > lvwToDoList.Items.Count - 1 Then
                intSelected = lvwToDoList.Items.Count - 1
            End If

            lvwToDoList.Items(intSelected).Selected = True
            ' The list first scrolls to its last row and then back to the chosen row. Coming from
            ' below places the chosen row near the top of the visible area instead of at the
            ' bottom edge. Errors while restoring are ignored.
            lvwToDoList.EnsureVisible(lvwToDoList.Items.Count - 1)
            lvwToDoList.EnsureVisible(intSelected)
        Catch
        End Try
    End Sub
#End Region

#Region " Files "
#Region " Searching "
    ''' <summary>
    ''' Both the button and every keystroke run the same search.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub
    ''' <summary>
    ''' Selects the first file whose name begins with the search text, ignoring case. Mid$ takes as
    ''' many leading characters of each name as the search text has. For example, "rep" matches
    ''' "Report.pdf". Because the list is sorted by name, the match is the alphabetically first one.
    ''' SearchText, when supplied, takes precedence over txtSearch.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        ' An empty search returns without changing the current selection.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then
            Return
        End If

        Dim sSearchFor As String = ""

        If Len(SearchText) > 0 Then
            sSearchFor = SearchText
        Else
            sSearchFor = txtSearch.Text
        End If

        Try
            Dim lvwItem As ListViewItem
            Dim iLoop As Integer
            For iLoop = 0 To lvwFiles.Items.Count - 1
                lvwItem = lvwFiles.Items.Item(iLoop)
                If StrComp(sSearchFor, Mid$(lvwItem.Text, 1, Len(sSearchFor)), CompareMethod.Text) = 0 Then
                    lvwItem.Selected = True
                    ' This is the same scroll-to-end-then-back step as in RefreshForm, which
                    ' places the match near the top of the visible area.
                    lvwFiles.EnsureVisible(lvwFiles.Items.Count - 1)
                    lvwItem.EnsureVisible()
                    Return
                End If
            Next
        Catch
        End Try
    End Sub
#End Region
#Region " Encryption "
    ''' <summary>
    ''' The password box is shown only while encryption is toggled on. Unchecking it also clears the
    ''' password, and ExtractFile decrypts only when the password is non-empty.
    ''' </summary>
    Private Sub btnFEncryption_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFEncryption.CheckedChanged
        If btnFEncryption.Checked Then
            lblFPassword.Visible = True
            txtFPassword.Visible = True
        Else
            lblFPassword.Visible = False
            txtFPassword.Visible = False
            txtFPassword.Clear()
        End If
    End Sub
#End Region
#Region " Drag & Drop "
    ''' <summary>
    ''' Drops are accepted only for Explorer-style file lists. Anything else gets
    ''' DragDropEffects.None, which lvwFiles_DragDrop then ignores.
    ''' </summary>
    Private Sub lvwFiles_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragEnter
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub
    Private Sub lvwFiles_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragDrop
        If e.Effect = DragDropEffects.None Then
            Return
        End If

        Try
            ' With encryption on, a password is required before anything is stored. The add and
            ' extract paths perform the same check.
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New Settings.InvalidUserOperationException("Please Enter Password for Encryption.")
            End If

            Dim sFileArray As String()
            sFileArray = e.Data.GetData(DataFormats.FileDrop)

            ' Every dropped path is checked just before it is added. A folder or an unreadable
            ' path throws, which stops the loop. Files earlier in the drop have already been
            ' added, and the Finally refresh shows them.
            For i = 0 To sFileArray.Length - 1
                If Not IO.File.Exists(sFileArray(i)) Then
                    If IO.Directory.Exists(sFileArray(i)) Then
                        Throw New Settings.InvalidUserOperationException("Folders are not allowed to be stored in Obberen. Please use a zip program to compress the folder into a single file and try again.")
                    Else
                        Throw New Settings.InvalidUserOperationException("Unable to operate on this file.")
                    End If
                End If

                ' AddFile is called once per dropped file, in the order the drop lists them.
                AddFile(sFileArray(i))
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            RefreshForm()
        End Try
    End Sub
#End Region
#Region " Add, Delete, Extract "

    ''' <summary>
    ''' Runs the encryption-password check before the file dialog opens, so no dialog appears when
    ''' the password is missing. Every file chosen in OpenFileDialog1 is passed to AddFile, and the
    ''' list is refreshed once at the end.
    ''' </summary>
    Private Sub btnFAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFAdd.Click
        Try
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New Settings.InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Return
        End Try

        If OpenFileDialog1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If

        For Each strFilePath As String In OpenFileDialog1.FileNames
            AddFile(strFilePath)
        Next

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Writes each selected stored file into the folder chosen in fbdFolders, keeping the rows in
    ''' tblFiles. ExtractFile resolves the target path from fbdFolders.SelectedPath and the stored
    ''' file name.
    ''' </summary>
    Private Sub btnFExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFExtract.Click
        If lvwFiles.SelectedItems.Count = 0 Then
            Return
        End If

        Try
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New Settings.InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Return
        End Try

        If fbdFolders.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If

        'Select Path
        Dim strPathAndFileName As String = ""

        'Extract Files
        For Each lvwItem As ListViewItem In lvwFiles.SelectedItems
            strPathAndFileName = fbdFolders.SelectedPath & "\" & lvwItem.Text
            ExtractFile(lvwItem.Text, strPathAndFileName)
        Next

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Extracts the selected files the same way as btnFExtract, but with WithEject set. Each
    ''' database row is removed only after its file has been written.
    ''' </summary>
    Private Sub btnFEject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFEject.Click
        If lvwFiles.SelectedItems.Count = 0 Then
            Return
        End If

        Try
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New Settings.InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Return
        End Try

        If fbdFolders.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If

        'Select Path
        Dim strPathAndFileName As String = ""

        'Extract Files
        For Each lvwItem As ListViewItem In lvwFiles.SelectedItems
            strPathAndFileName = fbdFolders.SelectedPath & "\" & lvwItem.Text
            ExtractFile(lvwItem.Text, strPathAndFileName, True)
        Next

        'Refresh Form If Eject
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Deletes the selected rows from tblFiles without asking for confirmation. Only the Delete key
    ''' path in lvwFiles_KeyDown asks first.
    ''' </summary>
    Private Sub btnFDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFDelete.Click
        If lvwFiles.SelectedItems.Count = 0 Then
            Return
        End If

        For Each lvwItem As ListViewItem In lvwFiles.SelectedItems
            DeleteFile(lvwItem.Text)
        Next

        RefreshForm()
    End Sub

    ''' <summary>
    ''' The Delete key removes the selected stored files after an OK/Cancel prompt. Any other key is
    ''' ignored.
    ''' </summary>
    Private Sub lvwFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwFiles.KeyDown
        If lvwFiles.SelectedItems.Count = 0 Then
            Return
        End If

        If e.KeyCode = Keys.Delete Then
            If MessageBox.Show("Delete Selected Files?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                Return
            End If

            For Each lvwItem As ListViewItem In lvwFiles.SelectedItems
                DeleteFile(lvwItem.Text)
            Next

            RefreshForm()
        End If
    End Sub

    'Functions
    Private Sub ExtractFile(ByVal FileName As String, ByVal PathAndName As String, Optional ByVal WithEject As Boolean = False)
        ' Reads the stored bytes and the encryption flag for FileName, decrypting when possible.
        ' It writes the bytes into the chosen folder and, when WithEject is True, then deletes the
        ' database row. Errors are reported per file, so callers move on to the next selected
        ' file.
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT imgFile, bitEnc FROM tblFiles WHERE strFileName = @SQFile", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQFile", FileName)
            Dim arrImage() As Byte = Nothing
            Dim blnEnc As Boolean
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' The single-line If covers both assignments after Then. When no row matches,
                ' arrImage stays Nothing, and UBound below fails into the error dialog.
                If dr.Read Then arrImage = dr(0) : blnEnc = CBool(dr(1))
            End Using

            ' Decryption happens only when the row is flagged encrypted and a password is entered.
            ' An encrypted file extracted with an empty password is written exactly as stored.
            If blnEnc And Len(txtFPassword.Text) > 0 Then
                'Decrypt Bytes
                Dim cEncryption As New clEncryption2
                arrImage = cEncryption.EncryptOrDecrypt(arrImage, txtFPassword.Text, clEncryption2.CryptoAction.ActionDecrypt)
            End If

            ' UBound gives the last index, so adding 1 yields the length. A 10-byte array has
            ' UBound 9 and gives 10.
            Dim lngFileSize As Long = UBound(arrImage) + 1
            ' The target must lie strictly inside the chosen folder. The base is normalised with a
            ' trailing separator, and the combined path is normalised too. With base C:\Out\, a
            ' name of ..\x.txt resolves to C:\x.txt, which does not start with the base and is
            ' rejected. An empty name resolves to the base itself, which the length test rejects.
            Dim strBase As String = IO.Path.GetFullPath(fbdFolders.SelectedPath)
            If Not strBase.EndsWith(IO.Path.DirectorySeparatorChar.ToString()) Then
                strBase &= IO.Path.DirectorySeparatorChar
            End If
            Dim strFile As String = IO.Path.GetFullPath(IO.Path.Combine(strBase, FileName))
            If Not strFile.StartsWith(strBase, StringComparison.OrdinalIgnoreCase) OrElse strFile.Length = strBase.Length Then
                Throw New Settings.InvalidUserOperationException("Unable to operate on this file.")
            End If
            ' FileMode.Create overwrites an existing file of the same name without asking.
            Using fs As New IO.FileStream(strFile, IO.FileMode.Create, IO.FileAccess.Write)
                fs.Write(arrImage, 0, CInt(lngFileSize))
            End Using

            ' The row is deleted only after the write has completed, because any earlier exception
            ' jumps to the Catch. DeleteFile closes the shared connection itself. The Finally
            ' below then finds it already closed.
            If WithEject = True Then
                DeleteFile(FileName)
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Deletes every tblFiles row with this name. Errors are shown here rather than rethrown, so
    ''' loops over several selected files continue.
    ''' </summary>
    Private Sub DeleteFile(ByVal FileName As String)
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdD As New SqlClient.SqlCommand("DELETE FROM tblFiles WHERE strFileName = @SQFile", mSystemVariables.cn)
            cmdD.Parameters.AddWithValue("@SQFile", FileName)
            cmdD.ExecuteNonQuery()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub
#End Region
#End Region

#Region " To Do List Task "
    ''' <summary>
    ''' Creates a task. The due date defaults to the session date, which is also set as the earliest
    ''' allowed due date. The assignee list comes from tblUsers. The new row is inserted with status
    ''' 0 and the server's GetDate() as the entered time, and other forms are then asked to refresh.
    ''' </summary>
    Private Sub btnToDoNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToDoNew.Click
        Dim objTaskItem As New frmTaskItem
        objTaskItem.dtpDueDate.Value = Settings.mSysVariables.dteSessionDate
        objTaskItem.dtpDueDate.MinDate = Settings.mSysVariables.dteSessionDate
        objTaskItem.cboModule.SelectedIndex = 0

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT strUserName FROM tblUsers ORDER BY strUserName", mSystemVariables.cn)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    objTaskItem.cboAssigned.Items.Add(CStr(dr(0)))
                End While
                dr.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Return
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try

        ' If tblUsers returned no names, the current user is offered as the only assignee, so
        ' SelectedIndex 0 below always has an item.
        If objTaskItem.cboAssigned.Items.Count = 0 Then
            objTaskItem.cboAssigned.Items.Add(mSystemVariables.PL_oCurrentUser.UserName)
        End If

        ' The alphabetically first user is preselected, not the current user.
        objTaskItem.cboAssigned.SelectedIndex = 0

        If objTaskItem.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cmd As New SqlClient.SqlCommand("INSERT INTO tblToDo (strAssUser,dteDateDue,strEntUser,dteEntered,strModule,intStatus,strTitle,strBody) VALUES (@SQstrAssUser,@SQdteDateDue,@SQstrEntUser,GetDate(),@SQstrModule,0,@SQstrTitle,@SQstrBody)", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQstrAssUser", objTaskItem.cboAssigned.Text)
            cmd.Parameters.AddWithValue("@SQdteDateDue", objTaskItem.dtpDueDate.Value)
            cmd.Parameters.AddWithValue("@SQstrEntUser", mSystemVariables.PL_oCurrentUser.UserName)
            cmd.Parameters.AddWithValue("@SQstrModule", objTaskItem.cboModule.Text)
            cmd.Parameters.AddWithValue("@SQstrTitle", objTaskItem.txtTitle.Text)
            cmd.Parameters.AddWithValue("@SQstrBody", objTaskItem.txtBody.Text)
            cmd.ExecuteNonQuery()

            'Update Statistics
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Opens the selected task for editing. Only admins and the task's creator get editable fields.
    ''' The UPDATE changes the due date, module, title and body. The assignee and status stay as
    ''' they were.
    ''' </summary>
    Private Sub btnToDoEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToDoEdit.Click
        If lvwToDoList.SelectedItems.Count = 0 Then
            Return
        End If

        Dim strItemAssignedBy As String = ""

        Dim objTaskItem As New frmTaskItem
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' SELECT * is read by ordinal, so these reads depend on tblToDo's physical column
            ' order: 0 = assigned user, 1 = due, 2 = creator, 4 = module, 6 = title, 7 = body.
            ' Adding or reordering columns shifts every value below.
            Dim cmd As New SqlClient.SqlCommand("SELECT * FROM tblToDo WHERE lngId = @SQTDID", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQTDID", CLng(lvwToDoList.SelectedItems(0).SubItems(6).Text))
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                dr.Read()
                With objTaskItem
                    ' Items.Add returns the new item's index, which is used directly as
                    ' SelectedIndex. The assignee is then locked because the UPDATE never writes
                    ' it.
                    .cboAssigned.SelectedIndex = .cboAssigned.Items.Add(CStr(dr(0)))
                    .cboAssigned.Enabled = False
                    ' Value is set before MinDate, both to the stored due date, so an edit cannot
                    ' move the due date earlier than it already is.
                    .dtpDueDate.Value = dr(1)
                    .dtpDueDate.MinDate = dr(1)
                    strItemAssignedBy = dr(2)
                    ' FindStringExact returns -1 when the stored module is not among the combo's
                    ' entries, which leaves the module unselected.
                    .cboModule.SelectedIndex = .cboModule.FindStringExact(dr(4))
                    .txtTitle.Text = dr(6)
                    .txtBody.Text = dr(7)
                End With
                dr.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Return
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try

        ' A user who is neither admin nor the creator, compared case-insensitively, gets a
        ' read-only dialog. The OK button is hidden and Cancel is relabelled Done.
        If mSystemVariables.PL_oCurrentUser.IsAdmin = False And StrComp(mSystemVariables.PL_oCurrentUser.UserName, strItemAssignedBy, CompareMethod.Text) <> 0 Then
            objTaskItem.dtpDueDate.Enabled = False
            objTaskItem.cboModule.Enabled = False
            objTaskItem.txtTitle.ReadOnly = True
            objTaskItem.txtBody.ReadOnly = True
            objTaskItem.OK_Button.Visible = False
            objTaskItem.Cancel_Button.Text = "Done"
        End If

        objTaskItem.lblHelp.Text = "Only Administrator and assigned by users (creators) can edit this item."

        If objTaskItem.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Return
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' The row is identified by the ID that is selected when the dialog closes.
            Dim cmd As New SqlClient.SqlCommand("UPDATE tblToDo SET dteDateDue = @SQdteDateDue,strModule = @SQstrModule,strTitle = @SQstrTitle,strBody = @SQstrBody WHERE lngId = @SQDBID", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQdteDateDue", objTaskItem.dtpDueDate.Value)
            cmd.Parameters.AddWithValue("@SQstrModule", objTaskItem.cboModule.Text)
            cmd.Parameters.AddWithValue("@SQstrTitle", objTaskItem.txtTitle.Text)
            cmd.Parameters.AddWithValue("@SQstrBody", objTaskItem.txtBody.Text)
            cmd.Parameters.AddWithValue("@SQDBID", CLng(lvwToDoList.SelectedItems(0).SubItems(6).Text))
            cmd.ExecuteNonQuery()

            'Update Statistics
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Activating a task (double-click or Enter) behaves exactly like pressing the Edit button.
    ''' </summary>
    Private Sub lvwToDoList_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwToDoList.ItemActivate
        btnToDoEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Sets the selected task's status to 0, one of the two statuses the default filter and the
    ''' open-task count treat as open. No admin or creator check is made here.
    ''' </summary>
    Private Sub btnToDoAssign_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToDoAssign.Click
        If lvwToDoList.SelectedItems.Count = 0 Then
            Return
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand("UPDATE tblToDo SET intStatus = 0 WHERE lngId = @SQDBID", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQDBID", CLng(lvwToDoList.SelectedItems(0).SubItems(6).Text))
            cmd.ExecuteNonQuery()

            'Update Statistics
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Sets the selected task's status to 1, which the open-task count still includes.
    ''' </summary>
    Private Sub btnToDoInProgress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToDoInProgress.Click
        If lvwToDoList.SelectedItems.Count = 0 Then
            Return
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand("UPDATE tblToDo SET intStatus = 1 WHERE lngId = @SQDBID", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQDBID", CLng(lvwToDoList.SelectedItems(0).SubItems(6).Text))
            cmd.ExecuteNonQuery()

            'Update Statistics
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Sets status 2. The task drops out of the open count and is listed only under filter index 3.
    ''' </summary>
    Private Sub btnToDoCompleted_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToDoCompleted.Click
        If lvwToDoList.SelectedItems.Count = 0 Then
            Return
        End If

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand("UPDATE tblToDo SET intStatus = 2 WHERE lngId = @SQDBID", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQDBID", CLng(lvwToDoList.SelectedItems(0).SubItems(6).Text))
            cmd.ExecuteNonQuery()

            'Update Statistics
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' The Delete key asks for confirmation and then reuses the delete button's handler, so the
    ''' same creator check applies. The key is ignored while the button is disabled or nothing is
    ''' selected.
    ''' </summary>
    Private Sub lvwToDoList_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwToDoList.KeyDown
        If e.KeyCode = Keys.Delete And btnToDoDelete.Enabled = True AndAlso lvwToDoList.SelectedItems.Count <> 0 Then
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                Return
            End If
            btnToDoDelete.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Removes the selected task. Only admins or the task's creator may do this; the creator is
    ''' taken from sub-item 2 of the list row and compared case-insensitively. Any other user gets
    ''' an InvalidUserOperationException, which the error dialog shows.
    ''' </summary>
    Private Sub btnToDoDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnToDoDelete.Click
        If lvwToDoList.SelectedItems.Count = 0 Then
            Return
        End If

        Try
            Dim strItemAssignedTo As String
            strItemAssignedTo = lvwToDoList.SelectedItems(0).SubItems(2).Text

            'Validation
            If mSystemVariables.PL_oCurrentUser.IsAdmin = False And StrComp(mSystemVariables.PL_oCurrentUser.UserName, strItemAssignedTo, CompareMethod.Text) <> 0 Then
                Throw New Settings.InvalidUserOperationException("Only Administrator and assigned by users (creators) can remove task items.")
            End If

            'Update Table
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand("DELETE FROM tblToDo WHERE lngId = @SQDBID", mSystemVariables.cn)
            cmd.Parameters.AddWithValue("@SQDBID", CLng(lvwToDoList.SelectedItems(0).SubItems(6).Text))
            cmd.ExecuteNonQuery()

            'Update Statistics
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Changing the filter reloads the whole form, including the files list, not just the tasks.
    ''' </summary>
    Private Sub cboTasks_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTasks.SelectedIndexChanged
        RefreshForm()
    End Sub

#End Region

#Region " Bulletins "
    ''' <summary>
    ''' Replaces the bulletin inside one transaction: it deletes every row, then inserts the RTF
    ''' when the box has plain text. If anything fails, the transaction is rolled back, so the old
    ''' bulletin survives. The exception is rethrown for the caller's error dialog, and rollback
    ''' errors are ignored.
    ''' </summary>
    Private Sub BulletinSave()
        Dim trn As SqlTransaction = Nothing
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            trn = mSystemVariables.cn.BeginTransaction()

            ' The command is bound to the transaction. SqlClient rejects commands on a connection
            ' with a pending local transaction unless the transaction is assigned. The insert
            ' reuses this command and therefore stays in the same transaction.
            Dim cmd As New SqlClient.SqlCommand("DELETE FROM tblBulletin", mSystemVariables.cn, trn)
            cmd.ExecuteNonQuery()

            'Now Insert
            If Len(rtbBulletin.Text) > 0 Then
                ' The RTF, not the plain text, is stored, and RefreshForm loads it back through
                ' rtbBulletin.Rtf.
                cmd.CommandText = "INSERT INTO tblBulletin VALUES (@SQBTN)"
                cmd.Parameters.AddWithValue("@SQBTN", rtbBulletin.Rtf)
                cmd.ExecuteNonQuery()
            End If

            ' RefreshAllForms runs only after the commit, so refreshed forms never read the
            ' half-replaced bulletin.
            trn.Commit()

            'Update Statistics
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            Try
                If trn IsNot Nothing Then
                    trn.Rollback()
                End If
            Catch
            End Try
            Throw ex
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Deletes every bulletin row without a transaction and then clears the editor. RefreshForm
    ''' does not clear the box when the table is empty, so that has to happen here. Errors go back
    ''' to the caller.
    ''' </summary>
    Private Sub BulletinDelete()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand("DELETE FROM tblBulletin", mSystemVariables.cn)
            cmd.ExecuteNonQuery()

            rtbBulletin.Clear()

            'Update Statistics
            mSystemVariables.MainForm.RefreshAllForms()


        Catch ex As Exception
            Throw ex
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Save does nothing while the editor is empty, so an empty bulletin is never written through
    ''' this button.
    ''' </summary>
    Private Sub btnBulletinSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBulletinSave.Click
        Try
            If rtbBulletin.TextLength > 0 Then
                BulletinSave()
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Delete also requires text in the editor. A bulletin that exists in the database but is not
    ''' loaded in the box cannot be removed from here.
    ''' </summary>
    Private Sub btnBulletineDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBulletineDelete.Click
        Try
            If rtbBulletin.TextLength > 0 Then
                BulletinDelete()
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub
#End Region

#Region " My Obberen "
    ''' <summary>
    ''' Lets the current user edit their own name, cell number, email and password. The default user
    ''' is refused. Changes are applied both to a freshly loaded cUser, which SaveShort persists,
    ''' and to the in-memory PL_oCurrentUser. The session's copy is changed before SaveShort runs,
    ''' and a failed save does not revert it.
    ''' </summary>
    Private Sub lnkMyAccount_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMyAccount.LinkClicked
        Try
            If mSystemVariables.PL_oCurrentUser.IsDefaultUser Then
                Throw New Settings.InvalidUserOperationException("You cannot change parameters on default Admin user.")
            End If

            Dim objEditUser As New frmUserEdit

            objEditUser.txtUserName.Text = mSystemVariables.PL_oCurrentUser.UserName
            objEditUser.txtUserName.ReadOnly = True
            objEditUser.txtName.Text = mSystemVariables.PL_oCurrentUser.Name
            ' Len treats Nothing as length 0, so a missing cell number is shown as an empty box.
            If Len(mSystemVariables.PL_oCurrentUser.CellNumber) = 0 Then
                objEditUser.txtCell.Text = ""
            Else
                objEditUser.txtCell.Text = mSystemVariables.PL_oCurrentUser.CellNumber
            End If
            objEditUser.txtEmailAddress.Text = mSystemVariables.PL_oCurrentUser.Email

            If objEditUser.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Return
            End If

            'Update
            Try
                Dim cnSettings As New clUsers
                Dim cUserTemp As cUser
                ' The clUsers default indexer loads the stored record by user name. That record,
                ' not PL_oCurrentUser, is the one saved.
                cUserTemp = cnSettings(mSystemVariables.PL_oCurrentUser.UserName)
                cUserTemp.Name = objEditUser.txtName.Text
                mSystemVariables.PL_oCurrentUser.Name = objEditUser.txtName.Text
                cUserTemp.CellNumber = objEditUser.txtCell.Text
                mSystemVariables.PL_oCurrentUser.CellNumber = objEditUser.txtCell.Text
                cUserTemp.Email = objEditUser.txtEmailAddress.Text
                mSystemVariables.PL_oCurrentUser.Email = objEditUser.txtEmailAddress.Text

                'Set Password if One was entered
                If String.IsNullOrWhiteSpace(objEditUser.txtCurrentPassword.Text) And String.IsNullOrWhiteSpace(objEditUser.txtPassword.Text) And String.IsNullOrWhiteSpace(objEditUser.txtPassAgain.Text) Then
                    'No Change
                Else
                    ' Filling any of the three password boxes requests a change. The new password
                    ' is applied unless it equals the value ReadHashedPassword returns, compared
                    ' case-sensitively. The current-password and repeat boxes are not checked in
                    ' this method.
                    If StrComp(objEditUser.txtPassword.Text, mSystemVariables.PL_oCurrentUser.ReadHashedPassword) <> 0 Then
                        cUserTemp.SetPasswordPlainText = objEditUser.txtPassword.Text
                        mSystemVariables.PL_oCurrentUser.SetPasswordPlainText = objEditUser.txtPassword.Text
                    End If
                End If

                ' SaveShort persists the edited record. An error here or in the steps above is
                ' reported by the inner Catch, and the dialog's edits are then dropped.
                cnSettings.SaveShort(cUserTemp)

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
            End Try

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Opens the statistics dialog modally, owned by this form.
    ''' </summary>
    Private Sub lnkMyStatistics_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkMyStatistics.LinkClicked
        Try
            Dim objUserStats As New frmUserStats
            objUserStats.ShowDialog(Me)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Both links switch to their tab. They are coloured red by RefreshForm when there is a
    ''' bulletin or open tasks.
    ''' </summary>
    Private Sub lnkBulletins_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkBulletins.LinkClicked
        Me.C1DockingTab1.SelectedTab = Me.tpgBulletins
    End Sub
    Private Sub lnkTasks_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkTasks.LinkClicked
        Me.C1DockingTab1.SelectedTab = Me.tpgTaskList
    End Sub

    ''' <summary>
    ''' Commits the picker's date as the shared session date only when it differs, then refreshes
    ''' all forms. Other code reads Settings.mSysVariables.dteSessionDate, such as the default due
    ''' date for new tasks.
    ''' </summary>
    Private Sub cmdChange_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdChange.Click
        Try
            If Settings.mSysVariables.dteSessionDate <> dtpSessionDate.Value Then
                'Set Session Date
                Settings.mSysVariables.dteSessionDate = dtpSessionDate.Value

                'Update Statistics
                mSystemVariables.MainForm.RefreshAllForms()

                MessageBox.Show("Session date has been changed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Switching tabs moves focus to txtFocus, the same control lvwMenu_ItemActivate focuses to
    ''' drop its selection.
    ''' </summary>
    Private Sub C1DockingTab1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles C1DockingTab1.SelectedIndexChanged
        txtFocus.Focus()
    End Sub

    ''' <summary>
    ''' Recomputes the upper limit every time the picker gains focus. With future session dates off,
    ''' the limit is the later of today and the current session date. For example, if the session
    ''' date is three days before today, the user may move it up to today. LoadTheForm only allowed
    ''' up to the session date itself.
    ''' </summary>
    Private Sub dtpSessionDate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpSessionDate.Enter
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'check if date switch is on
            Dim cmd1 As New SqlCommand("SELECT bitSessionFuture FROM tblCoOpts", mSystemVariables.cn)

            ' The switch is read exactly as in LoadTheForm. No row counts as off, and a NULL value
            ' fails into the error dialog.
            If CBool(cmd1.ExecuteScalar()) = False Then
                'not on
                'set max date to the later of today and the session date
                If DateTime.Today() > Settings.mSysVariables.dteSessionDate Then
                    dtpSessionDate.MaxDate = DateTime.Today()
                Else
                    dtpSessionDate.MaxDate = Settings.mSysVariables.dteSessionDate
                End If

            Else
                'is on
                'set max date to last day of financial year.
                dtpSessionDate.MaxDate = Settings.mSysVariables.dteCurrentYearEnds
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch exFinally As Exception
            End Try
        End Try
    End Sub
End Class
