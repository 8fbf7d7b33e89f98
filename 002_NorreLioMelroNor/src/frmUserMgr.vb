' Lists the program's users in two groups, administrators and ordinary users, and lets the
' operator add, edit or delete them through frmUserEditAdmin. RefreshForm rebuilds the list from
' clUsers and counts administrators into intAdminCnt, which btnEdit_Click later reads to stop the
' only administrator from losing that role. btnNew_Click and btnEdit_Click each fill the editor
' from the database and show it in a loop that ends on cancel or on a full save. A full save
' stores the cUser through clUsers, then writes the per-user view rows and GL account rows in one
' transaction. Each database step opens mSystemVariables.cn when it is not open and closes it
' again in a Finally block, so no step relies on it being open beforehand.
Option Explicit On
Imports NorreLio.Obberen.Common.Settings
Public Class frmUserMgr
    ''' <summary>
    ''' Number of administrators counted by the last RefreshForm. It is reset to zero at the start
    ''' of every refresh. btnEdit_Click reads it, and a value of 1 locks the administrator box so
    ''' the only administrator cannot be demoted.
    ''' </summary>
    Dim intAdminCnt As Integer
    Private Sub frmUserMgr_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Nothing is selected when the form loads, so the selection restore at the end of
        ' RefreshForm returns early on this first call.
        RefreshForm()
    End Sub
    ''' <summary>
    ''' Rebuilds the user list and puts the selection back at the same position. If item 5 was
    ''' selected and the rebuild yields only four rows (0 to 3), the selection is clamped to row 3.
    ''' Callers run it after every add, save or delete.
    ''' </summary>
    Private Sub RefreshForm()
        ' -1 means nothing was selected, and the restore step below then returns at once.
        Dim intIndex As Integer = -1
        intAdminCnt = 0
        ' The selection is remembered by position, not by user name. If the rows shift, for
        ' example after a deletion, the selection lands on whichever user now sits at that index.
        If Me.lvwUsers.SelectedItems.Count > 0 Then
            intIndex = Me.lvwUsers.SelectedItems.Item(0).Index
        End If
        Me.lvwUsers.Items.Clear()
        ' Groups are cleared along with the items so that repeated refreshes do not pile up
        ' duplicate group headers.
        Me.lvwUsers.Groups.Clear()
        Dim AdminGroup As ListViewGroup = Me.lvwUsers.Groups.Add("Admn", "Administrators")
        Dim UserGroup As ListViewGroup = Me.lvwUsers.Groups.Add("User", "Users")
        Try
            ' A new clUsers is built on each refresh and read by index from 0 to Count - 1. When
            ' Count is 0 the loop body never runs and both groups stay empty.
            Dim Users As New clUsers
            For intX As Integer = 0 To Users.Count - 1
                ' Both branches add the same three columns: user name, name and last logon as
                ' text. Only the group assignment and the administrator count differ.
                If Users(intX).IsAdmin = True Then
                    Dim UserItem As ListViewItem = Me.lvwUsers.Items.Add(Users(intX).UserName)
                    UserItem.SubItems.Add(Users(intX).Name)
                    UserItem.SubItems.Add(CStr(Users(intX).LastLogon))
                    UserItem.Group = AdminGroup
                    intAdminCnt += 1
                Else
                    Dim UserItem As ListViewItem = Me.lvwUsers.Items.Add(Users(intX).UserName)
                    UserItem.SubItems.Add(Users(intX).Name)
                    UserItem.SubItems.Add(CStr(Users(intX).LastLogon))
                    UserItem.Group = UserGroup
                End If
            Next
        Catch ex As Exception
            ' Any failure clears the rows added so far, so the list is never left showing only
            ' part of the users.
            Me.lvwUsers.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
        ' The restore step has its own Try with an empty Catch, so a failure here leaves the list
        ' without a selection and raises no error.
        Try
            If intIndex = -1 Then Return
            If Me.lvwUsers.Items.Count = 0 Then Return
            ' Clamps a stale index to the last row. Example: with index 7 and 5 items, the index
            ' becomes 4.
            If intIndex > Me.lvwUsers.Items.Count - 1 Then
                intIndex = Me.lvwUsers.Items.Count - 1
            End If
            Me.lvwUsers.Items(intIndex).Selected = True
            ' The list is scrolled to the end first, so the next call scrolls back up to reach the
            ' selected row rather than starting from wherever the rebuild left the view.
            Me.lvwUsers.EnsureVisible(Me.lvwUsers.Items.Count - 1)
            Me.lvwUsers.EnsureVisible(intIndex)
        Catch
        End Try
    End Sub
    Private Sub lvwUsers_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwUsers.ItemActivate
        ' Activating a row routes through the Edit button. PerformClick has no effect when the
        ' button is disabled, so activation follows the same rules as clicking the button.
        Me.btnEdit.PerformClick()
    End Sub
    ''' <summary>
    ''' Prepares a blank editor: every view with its sub-rows, the stock locations and the GL
    ''' accounts. It then shows the editor in a loop until the user cancels or the user and all its
    ''' rows are saved.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim EditUserFrm As New frmUserEditAdmin
        ' An empty list means this is the first user. The administrator box is forced on and
        ' locked, so the first account is always created as an administrator.
        If Me.lvwUsers.Items.Count = 0 Then
            EditUserFrm.chkIsAdministrator.Checked = True
            EditUserFrm.chkIsAdministrator.Enabled = False
        End If
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            ' BeginUpdate pauses redrawing while many rows are added. The matching EndUpdate sits
            ' in the Finally block so redrawing resumes even if loading fails.
            EditUserFrm.lvwBI.BeginUpdate()
            EditUserFrm.lvwBI.Items.Clear()
            ' An empty user name is passed, so the left join lists every view. Only columns 0 to 2
            ' are read below; the availability column plays no part here.
            Dim scmdViews As New SqlClient.SqlCommand("select T1.strViewName, T1.strDesc, T1.bitCustomView, isnull(T2.blnIsAvailable, 0) as blnIsAvailable from tblCubeViews T1 left outer join tblUsersCubes T2 on T1.strViewName = T2.strCubeName and T2.strUserName = @SQstrUserName order by T1.strViewName", mSystemVariables.cn)
            scmdViews.Parameters.AddWithValue("@SQstrUserName", String.Empty)
            Dim dtabViews As New DataTable
            Dim sadaViews As New SqlClient.SqlDataAdapter(scmdViews)
            sadaViews.Fill(dtabViews)
            sadaViews.Dispose()
            ' Each view becomes a top-level row (IndentCount 0) carrying its description. Its
            ' sub-rows from the second query follow straight after it in the same group.
            For Each Viewsx As DataRow In dtabViews.Rows
                Dim UserItem As New ListViewItem
                UserItem.Text = Viewsx(0).ToString
                UserItem.SubItems.Add(Viewsx(1).ToString)
                ' A new user's views start checked exactly when the administrator box is checked
                ' at this point, which includes the forced first-user case above.
                UserItem.Checked = EditUserFrm.chkIsAdministrator.Checked
                ' bitCustomView false goes to Groups(0) and true to Groups(1). The editor's lvwBI
                ' must therefore already define at least two groups.
                If Convert.ToBoolean(Viewsx(2)) = False Then
                    UserItem.Group = EditUserFrm.lvwBI.Groups(0)
                Else
                    UserItem.Group = EditUserFrm.lvwBI.Groups(1)
                End If
                EditUserFrm.lvwBI.Items.Add(UserItem)
                Dim scmd As New SqlClient.SqlCommand("select T1.strCubeName, isnull(T2.blnIsAvailable, 0) as blnIsAvailable from tblCubes T1 left outer join tblUsersCubeViews T2 on T1.strViewName = T2.strViewName and T2.strUserName = @SQstrUserName where T1.strViewName = @SQstrCubeName order by T1.strViewName", mSystemVariables.cn)
                scmd.Parameters.AddWithValue("@SQstrCubeName", Viewsx(0).ToString)
                scmd.Parameters.AddWithValue("@SQstrUserName", String.Empty)
                ' The outer rows were already copied into the DataTable and the adapter disposed.
                ' So while this loop runs, only this one reader is open at a time.
                Using Reader As SqlClient.SqlDataReader = scmd.ExecuteReader
                    Dim SubUserItem As ListViewItem
                    Do While Reader.Read
                        SubUserItem = New ListViewItem
                        SubUserItem.Text = Reader(0).ToString
                        SubUserItem.Checked = EditUserFrm.chkIsAdministrator.Checked
                        ' The Tag keeps the parent view's name. The save step sends it as
                        ' @SQstrCubeName when it inserts this child row.
                        SubUserItem.Tag = Viewsx(0).ToString
                        ' A child row takes its parent view's group, so it stays under that parent
                        ' in the list.
                        If Convert.ToBoolean(Viewsx(2)) = False Then
                            SubUserItem.Group = EditUserFrm.lvwBI.Groups(0)
                        Else
                            SubUserItem.Group = EditUserFrm.lvwBI.Groups(1)
                        End If
                        ' IndentCount 1 marks a child row. The save loop uses it to choose
                        ' tblUsersCubeViews instead of tblUsersCubes.
                        SubUserItem.IndentCount = 1
                        EditUserFrm.lvwBI.Items.Add(SubUserItem)
                    Loop
                    Reader.Close()
                End Using
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' After a load failure the list is emptied so it never shows part of the views. The
            ' editor is still shown further down, just without views.
            EditUserFrm.lvwBI.Items.Clear()
        Finally
            EditUserFrm.lvwBI.EndUpdate()
            ' Closing is wrapped in an empty Try so that a failure to close inside Finally does
            ' not replace an exception already being reported.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            ' Only locations with intType = 0 are listed. A row with bitDefault set becomes the
            ' selection; if several are set, the last one in name order wins, and if none are set
            ' nothing is selected.
            Dim scmdLoc As New SqlClient.SqlCommand("SELECT strLocName, bitDefault FROM tblInvLoc WHERE intType = 0 ORDER BY strLocName", mSystemVariables.cn)
            Using sdrLocs As SqlClient.SqlDataReader = scmdLoc.ExecuteReader
                Do While sdrLocs.Read
                    ' Items.Add returns the index of the new entry, which is what makes selecting
                    ' the default row possible.
                    Dim intIndex As Integer = EditUserFrm.cboLocation.Items.Add(CStr(sdrLocs(0)))
                    If CBool(sdrLocs(1)) Then EditUserFrm.cboLocation.SelectedIndex = intIndex
                Loop
                sdrLocs.Close()
            End Using
            ' Only GL numbers that already appear in tblAccountsSec for some user are offered,
            ' once each thanks to DISTINCT. Descriptions come from tblAccounts through the inner
            ' join.
            Dim scmdAccts As New SqlClient.SqlCommand("SELECT DISTINCT tblAccountsSec.intGLNumber, tblAccounts.strDesc FROM tblAccounts INNER JOIN tblAccountsSec ON tblAccounts.intGLNumber = tblAccountsSec.intGLNumber ORDER BY tblAccountsSec.intGLNumber", mSystemVariables.cn)
            Using sdrAccts As SqlClient.SqlDataReader = scmdAccts.ExecuteReader
                Do While sdrAccts.Read
                    ' The item text holds the GL number as a string. The save step turns it back
                    ' into an integer with CInt.
                    Dim itmList As ListViewItem = EditUserFrm.lvwGLSecurity.Items.Add(CStr(sdrAccts(0)))
                    itmList.SubItems.Add(CStr(sdrAccts(1)))
                Loop
                sdrAccts.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Only the GL list is cleared on failure. Locations already added to cboLocation stay
            ' in place.
            EditUserFrm.lvwGLSecurity.Items.Clear()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
        ' Becomes True once the cUser row has been stored. A later pass of the loop then saves
        ' over that row instead of adding it a second time.
        Dim blnUserAdded As Boolean = False
        ' Each failed save falls through to the next pass, which shows the same editor again with
        ' the values already typed. The loop ends only through Exit Sub on success or cancel.
        Do
            Select Case EditUserFrm.ShowDialog(Me)
                Case DialogResult.OK
                    ' A fresh cUser is filled from the editor on every pass, so corrections made
                    ' after a failed attempt are picked up.
                    Dim User As New cUser
                    With EditUserFrm
                        User.UserName = .txtUserName.Text
                        User.Name = .txtName.Text
                        User.CellNumber = .txtCell.Text
                        User.Email = .txtEmailAddress.Text
                        User.SetPasswordPlainText = .txtPassword.Text
                        User.IsAdmin = .chkIsAdministrator.Checked
                        User.IsLockedOut = .chkAccountLocked.Checked
                        User.IsMustChange = .chkMustChange.Checked
                        ' The combo's text is stored as the default location. It is empty when no
                        ' location is selected.
                        User.DefaultInvLocation = .cboLocation.Text
                        ' Rights are mapped by fixed position from 0 to 50. The editor's
                        ' lvwAccessRights must hold at least 51 rows in exactly this order, the
                        ' same order btnEdit_Click uses to load them.
                        User.CoFileHandling = .lvwAccessRights.Items(0).Checked
                        User.CompanySetup = .lvwAccessRights.Items(1).Checked
                        User.CompanyAdmin = .lvwAccessRights.Items(2).Checked
                        User.MainSummary = .lvwAccessRights.Items(3).Checked
                        User.Top20Items = .lvwAccessRights.Items(4).Checked
                        User.TransactionTabs = .lvwAccessRights.Items(5).Checked
                        User.GLAccounts = .lvwAccessRights.Items(6).Checked
                        User.GLAcctSets = .lvwAccessRights.Items(7).Checked
                        User.GLJourEnt = .lvwAccessRights.Items(8).Checked
                        User.GLBankTrans = .lvwAccessRights.Items(9).Checked
                        User.GLDepositSlips = .lvwAccessRights.Items(10).Checked
                        User.GLRecon = .lvwAccessRights.Items(11).Checked
                        User.Centers = .lvwAccessRights.Items(12).Checked
                        User.Templates = .lvwAccessRights.Items(13).Checked
                        User.GLReports = .lvwAccessRights.Items(14).Checked
                        User.GLRecPayJournal = .lvwAccessRights.Items(15).Checked
                        User.APVendors = .lvwAccessRights.Items(16).Checked
                        User.APPurchaseInvoices = .lvwAccessRights.Items(17).Checked
                        User.APPurchaseOrders = .lvwAccessRights.Items(18).Checked
                        User.APPurchaseRequisitions = .lvwAccessRights.Items(19).Checked
                        User.APPayments = .lvwAccessRights.Items(20).Checked
                        User.APBrowser = .lvwAccessRights.Items(21).Checked
                        User.APPayTaxes = .lvwAccessRights.Items(22).Checked
                        User.APBatches = .lvwAccessRights.Items(23).Checked
                        User.APReports = .lvwAccessRights.Items(24).Checked
                        User.ARCustomers = .lvwAccessRights.Items(25).Checked
                        User.ARCreditControl = .lvwAccessRights.Items(26).Checked
                        User.ARSalesPersons = .lvwAccessRights.Items(27).Checked
                        User.ARSalesInvoices = .lvwAccessRights.Items(28).Checked
                        User.ARSalesOrders = .lvwAccessRights.Items(29).Checked
                        User.ARSalesQuotes = .lvwAccessRights.Items(30).Checked
                        User.ARCycle = .lvwAccessRights.Items(31).Checked
                        User.ARInterest = .lvwAccessRights.Items(32).Checked
                        User.ARCollectionLetters = .lvwAccessRights.Items(33).Checked
                        User.ARReceipts = .lvwAccessRights.Items(34).Checked
                        User.ARBrowser = .lvwAccessRights.Items(35).Checked
                        User.ARBatches = .lvwAccessRights.Items(36).Checked
                        User.AREmail = .lvwAccessRights.Items(37).Checked
                        User.ARReports = .lvwAccessRights.Items(38).Checked
                        User.InvItems = .lvwAccessRights.Items(39).Checked
                        User.InvPricelists = .lvwAccessRights.Items(40).Checked
                        User.InvLocations = .lvwAccessRights.Items(41).Checked
                        User.InvCategories = .lvwAccessRights.Items(42).Checked
                        User.InvAssembly = .lvwAccessRights.Items(43).Checked
                        User.InvAdjustments = .lvwAccessRights.Items(44).Checked
                        User.InvTransfer = .lvwAccessRights.Items(45).Checked
                        User.InvCount = .lvwAccessRights.Items(46).Checked
                        User.InvCountPDT = .lvwAccessRights.Items(47).Checked
                        User.InvReports = .lvwAccessRights.Items(48).Checked
                        User.Cashbook = .lvwAccessRights.Items(49).Checked
                        User.BITab = .lvwAccessRights.Items(50).Checked
                    End With
                    Dim scmdBT As SqlClient.SqlCommand
                    Dim tran As SqlClient.SqlTransaction = Nothing
                    Try
                        Dim Users As New clUsers
                        If blnUserAdded Then
                            ' The row is stored already, so a retry writes over it as an edit
                            ' does; Save skips a user not marked as stored.
                            User.m_IsInDatabase = True
                            Users.Save(User)
                        Else
                            Users.Add(User)
                            blnUserAdded = True
                            ' The stored row is found by its name, so the name stays as added.
                            EditUserFrm.txtUserName.ReadOnly = True
                        End If
                        ' The list is refreshed before the view and GL rows are written. The new
                        ' user therefore appears, and intAdminCnt counts it, even if the writes
                        ' below fail.
                        Me.RefreshForm()
                        If mSystemVariables.cn.State <> ConnectionState.Open Then
                            mSystemVariables.cn.Open()
                        End If
                        ' The transaction covers only the view and GL inserts. The user row was
                        ' written by clUsers before it starts and is not undone by the rollback
                        ' below.
                        tran = mSystemVariables.cn.BeginTransaction()
                        For Each ComboItemAbs As ListViewItem In EditUserFrm.lvwBI.Items
                            Dim strSQL As String
                            ' Top-level rows insert three values into tblUsersCubes, and child
                            ' rows insert four into tblUsersCubeViews. No column list is given, so
                            ' the value order must match each table's column order.
                            If ComboItemAbs.IndentCount = 0 Then
                                strSQL = "insert into tblUsersCubes values (@SQstrUserName, @SQstrName, @SQblnIsAvailable)"
                            Else
                                strSQL = "insert into tblUsersCubeViews values (@SQstrUserName, @SQstrName, @SQstrCubeName, @SQblnIsAvailable)"
                            End If
                            ' Each command is bound to the open transaction, so a failure on any
                            ' row lets the Catch roll back every row written in this pass.
                            scmdBT = New SqlClient.SqlCommand(strSQL, mSystemVariables.cn, tran)
                            scmdBT.Parameters.AddWithValue("@SQblnIsAvailable", ComboItemAbs.Checked)
                            ' The name is read from the text box, which is made read-only after
                            ' the first add. The rows therefore always carry the name the user was
                            ' stored under.
                            scmdBT.Parameters.AddWithValue("@SQstrUserName", EditUserFrm.txtUserName.Text)
                            scmdBT.Parameters.AddWithValue("@SQstrName", ComboItemAbs.Text)
                            If ComboItemAbs.IndentCount = 1 Then
                                scmdBT.Parameters.AddWithValue("@SQstrCubeName", ComboItemAbs.Tag.ToString)
                            End If
                            scmdBT.ExecuteNonQuery()
                        Next
                        ' Only checked GL accounts get a row. A new user with nothing checked gets
                        ' no tblAccountsSec rows at all.
                        For Each ChkI As ListViewItem In EditUserFrm.lvwGLSecurity.CheckedItems
                            scmdBT = New SqlClient.SqlCommand("INSERT INTO tblAccountsSec VALUES (@SQintGLNumber,@SQstrUserName)", mSystemVariables.cn, tran)
                            scmdBT.Parameters.AddWithValue("@SQintGLNumber", CInt(ChkI.Text))
                            scmdBT.Parameters.AddWithValue("@SQstrUserName", EditUserFrm.txtUserName.Text)
                            scmdBT.ExecuteNonQuery()
                        Next
                        ' Commit comes before the other forms are refreshed, so they read the
                        ' finished state; Exit Sub then ends the dialog loop.
                        tran.Commit()
                        mSystemVariables.MainForm.RefreshAllForms()
                        Exit Sub
                    Catch EX As Exception
                        Try
                            If Not tran Is Nothing Then
                                ' Rollback has its own empty Try so that a failure to roll back
                                ' does not hide the error shown next. Example: the add succeeds
                                ' but one GL insert fails. The view rows are rolled back,
                                ' blnUserAdded stays True, and the next OK saves the user instead
                                ' of adding it, then inserts all rows again.
                                tran.Rollback()
                            End If
                        Catch
                        End Try
                        mSystemVariables.ErrorDialog.Show(EX, Me)
                    Finally
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Closed Then
                                mSystemVariables.cn.Close()
                            End If
                        Catch
                        End Try
                    End Try
                Case Else
                    ' Cancel or any other result ends without further writes. A user already added
                    ' in an earlier pass stays stored.
                    Exit Sub
            End Select
        Loop
    End Sub
    ''' <summary>
    ''' Loads the selected user's stored view rows, GL links, this month's activity counts and cUser
    ''' fields into the editor. It then loops on the dialog until the user cancels or everything is
    ''' saved.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnEdit.Click
        If Me.lvwUsers.SelectedItems.Count = 0 Then Exit Sub
        Dim EditUserFrm As New frmUserEditAdmin
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            ' The flag is raised for the whole view load and lowered in the Finally block, so it
            ' is cleared even when loading fails.
            EditUserFrm.blnBusyLoading = True
            EditUserFrm.lvwBI.BeginUpdate()
            EditUserFrm.lvwBI.Items.Clear()
            ' The inner join lists only the views this user already has a tblUsersCubes row for.
            ' Column 3 supplies each row's stored checked state.
            Dim scmdViews As New SqlClient.SqlCommand("select T1.strCubeName, T2.strDesc, T2.bitCustomView, T1.blnIsAvailable from tblUsersCubes T1 inner join tblCubeViews T2 on T2.strViewName = T1.strCubeName WHERE strUserName = @SQstrUserName ORDER BY strCubeName", mSystemVariables.cn)
            scmdViews.Parameters.AddWithValue("@SQstrUserName", Me.lvwUsers.SelectedItems(0).Text)
            Dim dtabViews As New DataTable
            Dim sadaViews As New SqlClient.SqlDataAdapter(scmdViews)
            sadaViews.Fill(dtabViews)
            sadaViews.Dispose()
            For Each Viewsx As DataRow In dtabViews.Rows
                Dim UserItem As New ListViewItem
                UserItem.Text = Viewsx(0).ToString
                UserItem.SubItems.Add(Viewsx(1).ToString)
                UserItem.Checked = Convert.ToBoolean(Viewsx(3))
                If Convert.ToBoolean(Viewsx(2)) = False Then
                    UserItem.Group = EditUserFrm.lvwBI.Groups(0)
                Else
                    UserItem.Group = EditUserFrm.lvwBI.Groups(1)
                End If
                EditUserFrm.lvwBI.Items.Add(UserItem)
                ' SELECT * is read by position: column 1 is the row's name and column 3 its
                ' availability. These positions follow the value order that btnNew_Click inserts,
                ' which is user, name, cube, available.
                Dim scmd As New SqlClient.SqlCommand("SELECT * FROM tblUsersCubeViews WHERE strViewName = @SQstrViewName and strUserName = @SQstrUserName ORDER BY strViewName", mSystemVariables.cn)
                scmd.Parameters.AddWithValue("@SQstrViewName", Viewsx(0).ToString)
                scmd.Parameters.AddWithValue("@SQstrUserName", Me.lvwUsers.SelectedItems(0).Text)
                Using Reader As SqlClient.SqlDataReader = scmd.ExecuteReader
                    Dim SubUserItem As ListViewItem
                    Do While Reader.Read
                        ' No Tag is set here. The update loop on save matches rows by their text
                        ' and does not read the Tag.
                        SubUserItem = New ListViewItem
                        SubUserItem.Text = Reader(1).ToString
                        SubUserItem.Checked = Convert.ToBoolean(Reader(3))
                        If Convert.ToBoolean(Viewsx(2)) = False Then
                            SubUserItem.Group = EditUserFrm.lvwBI.Groups(0)
                        Else
                            SubUserItem.Group = EditUserFrm.lvwBI.Groups(1)
                        End If
                        SubUserItem.IndentCount = 1
                        EditUserFrm.lvwBI.Items.Add(SubUserItem)
                    Loop
                    Reader.Close()
                End Using
            Next
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            EditUserFrm.lvwBI.Items.Clear()
        Finally
            EditUserFrm.lvwBI.EndUpdate()
            EditUserFrm.blnBusyLoading = False
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim scmdLoc As New SqlClient.SqlCommand("SELECT strLocName, bitDefault FROM tblInvLoc WHERE intType = 0 ORDER BY strLocName", mSystemVariables.cn)
            Using sdrLocs As SqlClient.SqlDataReader = scmdLoc.ExecuteReader
                Do While sdrLocs.Read
                    Dim intIndex As Integer = EditUserFrm.cboLocation.Items.Add(CStr(sdrLocs(0)))
                    If CBool(sdrLocs(1)) Then EditUserFrm.cboLocation.SelectedIndex = intIndex
                Loop
                sdrLocs.Close()
            End Using
            Dim scmdAccts As New SqlClient.SqlCommand("SELECT DISTINCT tblAccountsSec.intGLNumber, tblAccounts.strDesc FROM tblAccounts INNER JOIN tblAccountsSec ON tblAccounts.intGLNumber = tblAccountsSec.intGLNumber ORDER BY tblAccountsSec.intGLNumber", mSystemVariables.cn)
            Using sdrAccts As SqlClient.SqlDataReader = scmdAccts.ExecuteReader
                Do While sdrAccts.Read
                    Dim itmList As ListViewItem = EditUserFrm.lvwGLSecurity.Items.Add(CStr(sdrAccts(0)))
                    itmList.SubItems.Add(CStr(sdrAccts(1)))
                Loop
                sdrAccts.Close()
            End Using
            ' Ticks each listed account that the selected user already holds a tblAccountsSec row
            ' for.
            Dim scmdUserAccts As New SqlClient.SqlCommand("SELECT intGLNumber FROM tblAccountsSec WHERE strUserName = @SQUserName", mSystemVariables.cn)
            scmdUserAccts.Parameters.AddWithValue("@SQUserName", Me.lvwUsers.SelectedItems.Item(0).Text)
            Using sdrUserAccts As SqlClient.SqlDataReader = scmdUserAccts.ExecuteReader
                Do While sdrUserAccts.Read
                    Dim intGL As Integer = CInt(sdrUserAccts(0))
                    For Each ListI As ListViewItem In EditUserFrm.lvwGLSecurity.Items
                        ' StrComp turns the integer into text before comparing. GL 4000 therefore
                        ' matches an item whose text is "4000".
                        If StrComp(intGL, ListI.Text, CompareMethod.Text) = 0 Then ListI.Checked = True
                    Next
                Loop
                sdrUserAccts.Close()
            End Using
            ' The window runs from day 1 to the last day of the session date's month. A 30-day
            ' month gives start day 1 and end day 30, with DaysInMonth supplying the end.
            Dim dtmStart As New DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month, 1)
            Dim dtmEnd As New DateTime(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month, DateTime.DaysInMonth(mSysVariables.dteSessionDate.Year, mSysVariables.dteSessionDate.Month))
            ' The query returns 18 single counts as pairs: one for this user, then one for all
            ' users, per table. tblJournal and tblJournalLY are counted separately. The rows are
            ' read by position, so the code relies on them arriving in the order written.
            Dim scmdUserStats As New SqlClient.SqlCommand("SELECT COUNT(lngJourID) FROM tblJournal WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser" & " UNION ALL " & "SELECT COUNT(lngJourID) FROM tblJournalLY WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser" & " UNION ALL " & "SELECT COUNT(lngJourID) FROM tblJournal WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd)" & " UNION ALL " & "SELECT COUNT(lngJourID) FROM tblJournalLY WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd)" & " UNION ALL " & "SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser AND intDocType = 2" & " UNION ALL " & "SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND intDocType = 2" & " UNION ALL " & "SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser AND intDocType = 1" & " UNION ALL " & "SELECT COUNT(strOrdDocID) FROM tblOrderDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND intDocType = 1" & " UNION ALL " & "SELECT COUNT(strInvDocID) FROM tblInvoiceDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser" & " UNION ALL " & "SELECT COUNT(strInvDocID) FROM tblInvoiceDoc WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd)" & " UNION ALL " & "SELECT COUNT(lngCustPayID) FROM tblCustPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser" & " UNION ALL " & "SELECT COUNT(lngCustPayID) FROM tblCustPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd)" & " UNION ALL " & "SELECT COUNT(strOrdPDocID) FROM tblOrderDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser" & " UNION ALL " & "SELECT COUNT(strOrdPDocID) FROM tblOrderDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd)" & " UNION ALL " & "SELECT COUNT(strInvPDocID) FROM tblInvoiceDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser" & " UNION ALL " & "SELECT COUNT(strInvPDocID) FROM tblInvoiceDocP WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd)" & " UNION ALL " & "SELECT COUNT(lngVendPayID) FROM tblVendPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd) AND strUserName = @SQUser" & " UNION ALL " & "SELECT COUNT(lngVendPayID) FROM tblVendPay WHERE (dteSystemDate BETWEEN @SQStart AND @SQEnd)", mSystemVariables.cn)
            scmdUserStats.Parameters.AddWithValue("@SQStart", dtmStart)
            scmdUserStats.Parameters.AddWithValue("@SQEnd", dtmEnd)
            scmdUserStats.Parameters.AddWithValue("@SQUser", lvwUsers.SelectedItems.Item(0).Text)
            ' The array has slots 0 to 18, and the query fills 0 to 17. bytI counts the rows read.
            Dim intArrStats(18) As Integer : Dim bytI As Integer = 0
            Using sdrUserStats As SqlClient.SqlDataReader = scmdUserStats.ExecuteReader
                Do While sdrUserStats.Read
                    ' Each count is converted with CDec and then stored into an Integer slot.
                    intArrStats(bytI) = CDec(sdrUserStats(0))
                    bytI += 1
                Loop
                sdrUserStats.Close()
            End Using
            ' Row 0 adds the current and LY journal counts together: slots 0+1 for the user and
            ' 2+3 for everyone. Rows 1 to 7 take the remaining pairs in query order, from order
            ' documents of type 2 through to tblVendPay.
            EditUserFrm.lvwMyStats.Items(0).SubItems(1).Text = intArrStats(0) + intArrStats(1)
            EditUserFrm.lvwMyStats.Items(0).SubItems(2).Text = intArrStats(2) + intArrStats(3)
            EditUserFrm.lvwMyStats.Items(1).SubItems(1).Text = intArrStats(4)
            EditUserFrm.lvwMyStats.Items(1).SubItems(2).Text = intArrStats(5)
            EditUserFrm.lvwMyStats.Items(2).SubItems(1).Text = intArrStats(6)
            EditUserFrm.lvwMyStats.Items(2).SubItems(2).Text = intArrStats(7)
            EditUserFrm.lvwMyStats.Items(3).SubItems(1).Text = intArrStats(8)
            EditUserFrm.lvwMyStats.Items(3).SubItems(2).Text = intArrStats(9)
            EditUserFrm.lvwMyStats.Items(4).SubItems(1).Text = intArrStats(10)
            EditUserFrm.lvwMyStats.Items(4).SubItems(2).Text = intArrStats(11)
            EditUserFrm.lvwMyStats.Items(5).SubItems(1).Text = intArrStats(12)
            EditUserFrm.lvwMyStats.Items(5).SubItems(2).Text = intArrStats(13)
            EditUserFrm.lvwMyStats.Items(6).SubItems(1).Text = intArrStats(14)
            EditUserFrm.lvwMyStats.Items(6).SubItems(2).Text = intArrStats(15)
            EditUserFrm.lvwMyStats.Items(7).SubItems(1).Text = intArrStats(16)
            EditUserFrm.lvwMyStats.Items(7).SubItems(2).Text = intArrStats(17)
            ' Column 3 shows the user's count as a share of the total. Example: 3 of 12 gives
            ' 0.25, shown as 25.00%. A zero total shows "0.00%" instead of dividing. Any error in
            ' this block is swallowed, leaving the count columns already filled.
            Try
                If (intArrStats(2) + intArrStats(3)) > 0 Then
                    EditUserFrm.lvwMyStats.Items(0).SubItems(3).Text = Format((intArrStats(0) + intArrStats(1)) / (intArrStats(2) + intArrStats(3)), "PERCENT")
                Else
                    EditUserFrm.lvwMyStats.Items(0).SubItems(3).Text = "0.00%"
                End If
                If intArrStats(5) > 0 Then
                    EditUserFrm.lvwMyStats.Items(1).SubItems(3).Text = Format((intArrStats(4) / intArrStats(5)), "PERCENT")
                Else
                    EditUserFrm.lvwMyStats.Items(1).SubItems(3).Text = "0.00%"
                End If
                If intArrStats(7) > 0 Then
                    EditUserFrm.lvwMyStats.Items(2).SubItems(3).Text = Format((intArrStats(6) / intArrStats(7)), "PERCENT")
                Else
                    EditUserFrm.lvwMyStats.Items(2).SubItems(3).Text = "0.00%"
                End If
                If intArrStats(9) > 0 Then
                    EditUserFrm.lvwMyStats.Items(3).SubItems(3).Text = Format((intArrStats(8) / intArrStats(9)), "PERCENT")
                Else
                    EditUserFrm.lvwMyStats.Items(3).SubItems(3).Text = "0.00%"
                End If
                If intArrStats(11) > 0 Then
                    EditUserFrm.lvwMyStats.Items(4).SubItems(3).Text = Format((intArrStats(10) / intArrStats(11)), "PERCENT")
                Else
                    EditUserFrm.lvwMyStats.Items(4).SubItems(3).Text = "0.00%"
                End If
                If intArrStats(13) > 0 Then
                    EditUserFrm.lvwMyStats.Items(5).SubItems(3).Text = Format((intArrStats(12) / intArrStats(13)), "PERCENT")
                Else
                    EditUserFrm.lvwMyStats.Items(5).SubItems(3).Text = "0.00%"
                End If
                If intArrStats(15) > 0 Then
                    EditUserFrm.lvwMyStats.Items(6).SubItems(3).Text = Format((intArrStats(14) / intArrStats(15)), "PERCENT")
                Else
                    EditUserFrm.lvwMyStats.Items(6).SubItems(3).Text = "0.00%"
                End If
                If intArrStats(17) > 0 Then
                    EditUserFrm.lvwMyStats.Items(7).SubItems(3).Text = Format((intArrStats(16) / intArrStats(17)), "PERCENT")
                Else
                    EditUserFrm.lvwMyStats.Items(7).SubItems(3).Text = "0.00%"
                End If
            Catch
            End Try
            ' The header names the session month, the same month the counts above were taken from.
            EditUserFrm.lblStatsHeader.Text = "Statistics for: " & Format(mSysVariables.dteSessionDate, "MMMM yyyy") & ". Actual Entry Date Versus Document Date."
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Only the GL list is cleared on failure. Locations and any statistics already filled
            ' stay in place.
            EditUserFrm.lvwGLSecurity.Items.Clear()
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
        Try
            Dim Users As New clUsers
            ' The user is looked up by the selected row's user name. If this lookup throws, the
            ' outer Catch reports it and the editor is never shown.
            Dim User As cUser = Users(Me.lvwUsers.SelectedItems(0).Text)
            With EditUserFrm
                .txtUserName.Text = User.UserName
                ' The user name is locked because the view, cube and GL rows are matched on it
                ' when saving.
                .txtUserName.ReadOnly = True
                .txtName.Text = User.Name
                .txtCell.Text = User.CellNumber
                .txtEmailAddress.Text = User.Email
                ' Both password boxes start with the stored hash. On save, the text is compared
                ' with that hash and is only set as a new plain-text password if it differs, so an
                ' untouched password is left as stored.
                .txtPassword.Text = User.ReadHashedPassword
                .txtPassAgain.Text = User.ReadHashedPassword
                .chkIsAdministrator.Checked = User.IsAdmin
                .chkAccountLocked.Checked = User.IsLockedOut
                .chkMustChange.Checked = User.IsMustChange
                ' FindStringExact returns -1 when the stored location is no longer listed, which
                ' leaves the combo with no selection.
                .cboLocation.SelectedIndex = .cboLocation.FindStringExact(User.DefaultInvLocation)
                ' Once must-change is set it is locked on, so it cannot be cleared from this
                ' editor.
                If User.IsMustChange Then .chkMustChange.Enabled = False
                .lvwAccessRights.Items(0).Checked = User.CoFileHandling
                .lvwAccessRights.Items(1).Checked = User.CompanySetup
                .lvwAccessRights.Items(2).Checked = User.CompanyAdmin
                .lvwAccessRights.Items(3).Checked = User.MainSummary
                .lvwAccessRights.Items(4).Checked = User.Top20Items
                .lvwAccessRights.Items(5).Checked = User.TransactionTabs
                .lvwAccessRights.Items(6).Checked = User.GLAccounts
                .lvwAccessRights.Items(7).Checked = User.GLAcctSets
                .lvwAccessRights.Items(8).Checked = User.GLJourEnt
                .lvwAccessRights.Items(9).Checked = User.GLBankTrans
                .lvwAccessRights.Items(10).Checked = User.GLDepositSlips
                .lvwAccessRights.Items(11).Checked = User.GLRecon
                .lvwAccessRights.Items(12).Checked = User.Centers
                .lvwAccessRights.Items(13).Checked = User.Templates
                .lvwAccessRights.Items(14).Checked = User.GLReports
                .lvwAccessRights.Items(15).Checked = User.GLRecPayJournal
                .lvwAccessRights.Items(16).Checked = User.APVendors
                .lvwAccessRights.Items(17).Checked = User.APPurchaseInvoices
                .lvwAccessRights.Items(18).Checked = User.APPurchaseOrders
                .lvwAccessRights.Items(19).Checked = User.APPurchaseRequisitions
                .lvwAccessRights.Items(20).Checked = User.APPayments
                .lvwAccessRights.Items(21).Checked = User.APBrowser
                .lvwAccessRights.Items(22).Checked = User.APPayTaxes
                .lvwAccessRights.Items(23).Checked = User.APBatches
                .lvwAccessRights.Items(24).Checked = User.APReports
                .lvwAccessRights.Items(25).Checked = User.ARCustomers
                .lvwAccessRights.Items(26).Checked = User.ARCreditControl
                .lvwAccessRights.Items(27).Checked = User.ARSalesPersons
                .lvwAccessRights.Items(28).Checked = User.ARSalesInvoices
                .lvwAccessRights.Items(29).Checked = User.ARSalesOrders
                .lvwAccessRights.Items(30).Checked = User.ARSalesQuotes
                .lvwAccessRights.Items(31).Checked = User.ARCycle
                .lvwAccessRights.Items(32).Checked = User.ARInterest
                .lvwAccessRights.Items(33).Checked = User.ARCollectionLetters
                .lvwAccessRights.Items(34).Checked = User.ARReceipts
                .lvwAccessRights.Items(35).Checked = User.ARBrowser
                .lvwAccessRights.Items(36).Checked = User.ARBatches
                .lvwAccessRights.Items(37).Checked = User.AREmail
                .lvwAccessRights.Items(38).Checked = User.ARReports
                .lvwAccessRights.Items(39).Checked = User.InvItems
                .lvwAccessRights.Items(40).Checked = User.InvPricelists
                .lvwAccessRights.Items(41).Checked = User.InvLocations
                .lvwAccessRights.Items(42).Checked = User.InvCategories
                .lvwAccessRights.Items(43).Checked = User.InvAssembly
                .lvwAccessRights.Items(44).Checked = User.InvAdjustments
                .lvwAccessRights.Items(45).Checked = User.InvTransfer
                .lvwAccessRights.Items(46).Checked = User.InvCount
                .lvwAccessRights.Items(47).Checked = User.InvCountPDT
                .lvwAccessRights.Items(48).Checked = User.InvReports
                .lvwAccessRights.Items(49).Checked = User.Cashbook
                .lvwAccessRights.Items(50).Checked = User.BITab
            End With
            ' An administrator cannot be locked out, so the lock box is cleared and disabled. The
            ' administrator box is also locked when editing one's own account or when intAdminCnt
            ' is 1. Example: with two administrators, another administrator's box stays enabled.
            If EditUserFrm.chkIsAdministrator.Checked = True Then
                EditUserFrm.chkAccountLocked.Enabled = False
                EditUserFrm.chkAccountLocked.Checked = False
                If StrComp(EditUserFrm.txtUserName.Text, mSystemVariables.PL_oCurrentUser.UserName, CompareMethod.Text) = 0 Or intAdminCnt = 1 Then
                    EditUserFrm.chkIsAdministrator.Enabled = False
                Else
                    EditUserFrm.chkIsAdministrator.Enabled = True
                End If
            End If
            Dim scmdBT As SqlClient.SqlCommand
            Dim tran As SqlClient.SqlTransaction = Nothing
            ' The same editor is shown again after a failed save, with its values kept. Exit Sub
            ' on success or cancel is the only way out.
            Do
                Select Case EditUserFrm.ShowDialog(Me)
                    Case DialogResult.OK
                        With EditUserFrm
                            User.Name = .txtName.Text
                            User.CellNumber = .txtCell.Text
                            User.Email = .txtEmailAddress.Text
                            ' A binary compare means any change to the text, including a change of
                            ' case only, counts as a new password.
                            If StrComp(EditUserFrm.txtPassword.Text, User.ReadHashedPassword, CompareMethod.Binary) <> 0 Then User.SetPasswordPlainText = .txtPassword.Text
                            User.IsAdmin = .chkIsAdministrator.Checked
                            User.IsLockedOut = .chkAccountLocked.Checked
                            User.IsMustChange = .chkMustChange.Checked
                            User.DefaultInvLocation = .cboLocation.Text
                            User.CoFileHandling = .lvwAccessRights.Items(0).Checked
                            User.CompanySetup = .lvwAccessRights.Items(1).Checked
                            User.CompanyAdmin = .lvwAccessRights.Items(2).Checked
                            User.MainSummary = .lvwAccessRights.Items(3).Checked
                            User.Top20Items = .lvwAccessRights.Items(4).Checked
                            User.TransactionTabs = .lvwAccessRights.Items(5).Checked
                            User.GLAccounts = .lvwAccessRights.Items(6).Checked
                            User.GLAcctSets = .lvwAccessRights.Items(7).Checked
                            User.GLJourEnt = .lvwAccessRights.Items(8).Checked
                            User.GLBankTrans = .lvwAccessRights.Items(9).Checked
                            User.GLDepositSlips = .lvwAccessRights.Items(10).Checked
                            User.GLRecon = .lvwAccessRights.Items(11).Checked
                            User.Centers = .lvwAccessRights.Items(12).Checked
                            User.Templates = .lvwAccessRights.Items(13).Checked
                            User.GLReports = .lvwAccessRights.Items(14).Checked
                            User.GLRecPayJournal = .lvwAccessRights.Items(15).Checked
                            User.APVendors = .lvwAccessRights.Items(16).Checked
                            User.APPurchaseInvoices = .lvwAccessRights.Items(17).Checked
                            User.APPurchaseOrders = .lvwAccessRights.Items(18).Checked
                            User.APPurchaseRequisitions = .lvwAccessRights.Items(19).Checked
                            User.APPayments = .lvwAccessRights.Items(20).Checked
                            User.APBrowser = .lvwAccessRights.Items(21).Checked
                            User.APPayTaxes = .lvwAccessRights.Items(22).Checked
                            User.APBatches = .lvwAccessRights.Items(23).Checked
                            User.APReports = .lvwAccessRights.Items(24).Checked
                            User.ARCustomers = .lvwAccessRights.Items(25).Checked
                            User.ARCreditControl = .lvwAccessRights.Items(26).Checked
                            User.ARSalesPersons = .lvwAccessRights.Items(27).Checked
                            User.ARSalesInvoices = .lvwAccessRights.Items(28).Checked
                            User.ARSalesOrders = .lvwAccessRights.Items(29).Checked
                            User.ARSalesQuotes = .lvwAccessRights.Items(30).Checked
                            User.ARCycle = .lvwAccessRights.Items(31).Checked
                            User.ARInterest = .lvwAccessRights.Items(32).Checked
                            User.ARCollectionLetters = .lvwAccessRights.Items(33).Checked
                            User.ARReceipts = .lvwAccessRights.Items(34).Checked
                            User.ARBrowser = .lvwAccessRights.Items(35).Checked
                            User.ARBatches = .lvwAccessRights.Items(36).Checked
                            User.AREmail = .lvwAccessRights.Items(37).Checked
                            User.ARReports = .lvwAccessRights.Items(38).Checked
                            User.InvItems = .lvwAccessRights.Items(39).Checked
                            User.InvPricelists = .lvwAccessRights.Items(40).Checked
                            User.InvLocations = .lvwAccessRights.Items(41).Checked
                            User.InvCategories = .lvwAccessRights.Items(42).Checked
                            User.InvAssembly = .lvwAccessRights.Items(43).Checked
                            User.InvAdjustments = .lvwAccessRights.Items(44).Checked
                            User.InvTransfer = .lvwAccessRights.Items(45).Checked
                            User.InvCount = .lvwAccessRights.Items(46).Checked
                            User.InvCountPDT = .lvwAccessRights.Items(47).Checked
                            User.InvReports = .lvwAccessRights.Items(48).Checked
                            User.Cashbook = .lvwAccessRights.Items(49).Checked
                            User.BITab = .lvwAccessRights.Items(50).Checked
                        End With

                        ' Clearing the variable keeps the Catch from rolling back a transaction
                        ' left over from an earlier failed pass.
                        tran = Nothing
                        Try
                            ' The user row is saved outside the transaction, so a later rollback
                            ' leaves these field changes stored.
                            Users.Save(User)
                            RefreshForm()
                            If mSystemVariables.cn.State <> ConnectionState.Open Then
                                mSystemVariables.cn.Open()
                            End If
                            tran = mSystemVariables.cn.BeginTransaction()
                            ' Only existing rows are updated. A view with no stored row for this
                            ' user is not listed and is not added, and an update that matches
                            ' nothing writes nothing without error.
                            For Each ComboItemAbs As ListViewItem In EditUserFrm.lvwBI.Items
                                Dim strSQL As String
                                If ComboItemAbs.IndentCount = 0 Then
                                    strSQL = "update tblUsersCubes set blnIsAvailable = @SQblnIsAvailable where strUserName = @SQstrUserName and strCubeName = @SQstrName"
                                Else
                                    ' Child rows use the same three parameters as top-level rows
                                    ' and are matched on strCubeName against the row's text.
                                    strSQL = "update tblUsersCubeViews set blnIsAvailable = @SQblnIsAvailable where strUserName = @SQstrUserName and strCubeName = @SQstrName"
                                End If
                                scmdBT = New SqlClient.SqlCommand(strSQL, mSystemVariables.cn, tran)
                                scmdBT.Parameters.AddWithValue("@SQblnIsAvailable", ComboItemAbs.Checked)
                                scmdBT.Parameters.AddWithValue("@SQstrUserName", EditUserFrm.txtUserName.Text)
                                scmdBT.Parameters.AddWithValue("@SQstrName", ComboItemAbs.Text)
                                scmdBT.ExecuteNonQuery()
                            Next
                            ' GL links are replaced wholesale: all of the user's rows are deleted
                            ' and the checked ones inserted again. Both steps share the
                            ' transaction, so a failure restores the old links.
                            scmdBT = New SqlClient.SqlCommand("DELETE FROM tblAccountsSec WHERE strUserName = @SQstrUserName", mSystemVariables.cn, tran)
                            scmdBT.Parameters.AddWithValue("@SQstrUserName", EditUserFrm.txtUserName.Text)
                            scmdBT.ExecuteNonQuery()
                            For Each ChkI As ListViewItem In EditUserFrm.lvwGLSecurity.CheckedItems
                                scmdBT = New SqlClient.SqlCommand("INSERT INTO tblAccountsSec VALUES (@SQintGLNumber,@SQstrUserName)", mSystemVariables.cn, tran)
                                scmdBT.Parameters.AddWithValue("@SQintGLNumber", CInt(ChkI.Text))
                                scmdBT.Parameters.AddWithValue("@SQstrUserName", EditUserFrm.txtUserName.Text)
                                scmdBT.ExecuteNonQuery()
                            Next
                            tran.Commit()
                            mSystemVariables.MainForm.RefreshAllForms()
                            Exit Sub
                        Catch ex As Exception
                            Try
                                If Not tran Is Nothing Then
                                    tran.Rollback()
                                End If
                            Catch
                            End Try
                            ' After the error is shown, the loop shows the editor again for
                            ' another attempt.
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                                    mSystemVariables.cn.Close()
                                End If
                            Catch
                            End Try
                        End Try
                    Case Else
                        ' Cancel ends without writing anything further. Changes saved in an
                        ' earlier failed pass stay stored.
                        Exit Sub
                End Select
            Loop
        Catch ex As Exception
            ' Catches failures while loading the cUser into the editor, as well as anything thrown
            ' by the dialog loop outside its own Try.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the selected user through clUsers without asking. Only the Delete-key path below
    ''' asks for confirmation first.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles btnDelete.Click
        If Me.lvwUsers.SelectedItems.Count = 0 Then Exit Sub
        Try
            Dim Users As New clUsers
            Dim User As cUser = Users(Me.lvwUsers.SelectedItems.Item(0).Text)
            Users.Delete(User)
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' The list is refreshed whether the delete succeeded or failed, so it always matches
            ' what clUsers now returns.
            Me.RefreshForm()
        End Try
    End Sub
    Private Sub lvwUsers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwUsers.KeyDown
        ' The Delete key works only while the Delete button is enabled, so the key obeys the same
        ' restriction as the button.
        If e.KeyCode = Keys.Delete And Me.btnDelete.Enabled = True Then
            If Me.lvwUsers.SelectedItems.Count = 0 Then Exit Sub
            ' Only Cancel stops the deletion; OK goes on to the button's handler.
            If MessageBox.Show("Are you sure you want to remove this user?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
            ' Runs the same handler as a button click, so key and button share one delete path.
            btnDelete.PerformClick()
        End If
    End Sub
End Class
