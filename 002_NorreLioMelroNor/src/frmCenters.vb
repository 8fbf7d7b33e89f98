' Manages a tree of centers stored in tblCenters, where each row holds up to five name columns,
' strLvl1 to strLvl5, and the first NULL column marks how deep the row sits. RefreshForm rebuilds
' trvCenters from the table in one ordered pass. It keys each node by its name, keeps the row's
' uidCenterID in the node's Tag, and then tries to reselect the node that was selected before. The
' New, New Sub, Edit and Delete handlers take names from the tree and values from a frmCenter
' dialog, write to tblCenters, and then call MainForm.RefreshAllForms. Every database step opens
' the shared connection cn only if it is not already open, and closes it again in a Finally block
' that swallows errors from the close.
Imports System.Data.SqlClient

Public Class frmCenters

    Private Sub frmCenters_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Shows the current company name from the shared settings in the status strip, then fills the
    ''' tree through RefreshForm so the form opens populated.
    ''' </summary>
    Private Sub frmCenters_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '----------Display Company Name in Status
        tslCoName.Text = NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName

        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree on each call rather than patching it, so rows added, renamed or
    ''' removed by the handlers below all show up. The selected path is captured first because
    ''' Nodes.Clear drops the selection along with the nodes.
    ''' </summary>
    Sub RefreshForm()

        ' An empty selPath means nothing was selected, and the restore step at the end is skipped.
        Dim selPath As String = ""
        If Not trvCenters.SelectedNode Is Nothing Then
            ' FullPath joins the node texts with the tree's path separator, a backslash by
            ' default; the restore step below splits on a backslash to walk back down level by
            ' level.
            selPath = trvCenters.SelectedNode.FullPath
        End If

        ' Clearing before the query means the tree stays empty if the read fails.
        trvCenters.Nodes.Clear()

        Try
            'Open database connection
            If cn.State <> ConnectionState.Open Then
                ' cn is shared by every handler in this class; it is opened only when not already
                ' open, and the Finally block below closes it again.
                cn.Open()
            End If

            ' The ORDER BY is what makes a single pass work. SQL Server sorts NULLs before other
            ' values, so a parent row such as (Sales, NULL, ...) comes before its children (Sales,
            ' North, ...), and its node already exists when a child looks for it. Column 5 is read
            ' only to go into each node's Tag.
            Dim cmdCenters As New SqlCommand("SELECT strLvl1, strLvl2, strLvl3, strLvl4, strLvl5, uidCenterID FROM tblCenters ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5", cn)
            Using drCenters As SqlDataReader = cmdCenters.ExecuteReader
                ' One row per center; the If chain below picks its depth from the first NULL among
                ' strLvl2 to strLvl5.
                While drCenters.Read

                    '-----If 2nd column is empty, create root node
                    If drCenters.IsDBNull(1) Then
                        ' A row with NULL strLvl2 is a top-level center. Its name is both the key
                        ' and the text, and Tag gets its uidCenterID, which the Edit and Delete
                        ' handlers later send back as the row identifier.
                        trvCenters.Nodes.Add(CStr(drCenters(0)), CStr(drCenters(0)), 0, 0).Tag = drCenters(5)

                        '-----If 3rd column is empty, create child node
                    ElseIf drCenters.IsDBNull(2) Then
                        ' Second-level row: scans the roots for one whose key equals strLvl1,
                        ' ignoring case, and adds the child there. If no root matches, the loop
                        ' ends and the row is not shown.
                        For x As Integer = 0 To trvCenters.Nodes.Count - 1
                            If StrComp(CStr(drCenters(0)), trvCenters.Nodes(x).Name, CompareMethod.Text) = 0 Then
                                trvCenters.Nodes(x).Nodes.Add(CStr(drCenters(1)), CStr(drCenters(1)), 0, 0).Tag = drCenters(5)
                                Exit For
                            End If
                        Next

                        '-----If 4th column is empty, create child node
                    ElseIf drCenters.IsDBNull(3) Then
                        ' Deeper rows look up the root through the collection's key indexer, which
                        ' also ignores case. If no root has that key, the With target is Nothing,
                        ' the next member access throws, and the Catch below empties the tree.
                        With trvCenters.Nodes(CStr(drCenters(0)))
                            For x As Integer = 0 To .Nodes.Count - 1
                                ' Matches strLvl2 only among the children of that root, so the
                                ' same name under another root is never confused with it.
                                If StrComp(CStr(drCenters(1)), .Nodes(x).Name, CompareMethod.Text) = 0 Then
                                    .Nodes(x).Nodes.Add(CStr(drCenters(2)), CStr(drCenters(2)), 0, 0).Tag = drCenters(5)
                                    Exit For
                                End If
                            Next
                        End With

                        '-----If 5th column is empty, create child node
                    ElseIf drCenters.IsDBNull(4) Then
                        ' Fourth-level row: walks down by name from the root to the second level
                        ' and then to the third, and adds strLvl4 under the match. Exit For leaves
                        ' only the innermost loop.
                        With trvCenters.Nodes(CStr(drCenters(0)))
                            For x As Integer = 0 To .Nodes.Count - 1
                                If StrComp(CStr(drCenters(1)), .Nodes(x).Name, CompareMethod.Text) = 0 Then
                                    For y As Integer = 0 To .Nodes(x).Nodes.Count - 1
                                        If StrComp(CStr(drCenters(2)), .Nodes(x).Nodes(y).Name, CompareMethod.Text) = 0 Then
                                            .Nodes(x).Nodes(y).Nodes.Add(CStr(drCenters(3)), CStr(drCenters(3)), 0, 0).Tag = drCenters(5)
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                        End With

                        '-----Add child node at 5th level
                    Else
                        ' Rows with all five names filled go through the same walk one level
                        ' deeper and become leaves. Example: (Sales, North, Retail, Shop, Till)
                        ' finds root Sales, then North, then Retail, then Shop, and adds Till.
                        ' This is the deepest level, matching the Level 4 check in
                        ' btnNewSub_Click.
                        With trvCenters.Nodes(CStr(drCenters(0)))
                            For x As Integer = 0 To .Nodes.Count - 1
                                If StrComp(CStr(drCenters(1)), .Nodes(x).Name, CompareMethod.Text) = 0 Then
                                    For y As Integer = 0 To .Nodes(x).Nodes.Count - 1
                                        If StrComp(CStr(drCenters(2)), .Nodes(x).Nodes(y).Name, CompareMethod.Text) = 0 Then
                                            For z As Integer = 0 To .Nodes(x).Nodes(y).Nodes.Count - 1
                                                If StrComp(CStr(drCenters(3)), .Nodes(x).Nodes(y).Nodes(z).Name, CompareMethod.Text) = 0 Then
                                                    .Nodes(x).Nodes(y).Nodes(z).Nodes.Add(CStr(drCenters(4)), CStr(drCenters(4)), 0, 0).Tag = drCenters(5)
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End With

                    End If

                End While

                'Close the reader
                drCenters.Close()
            End Using

        Catch ex As Exception
            ' On any failure the error is shown and the partly built tree is cleared, so no
            ' half-loaded hierarchy stays on screen. Exit Sub skips the expand and reselect step,
            ' but the Finally block still closes the connection.
            ErrorDialog.Show(ex, Me)
            trvCenters.Nodes.Clear()
            Exit Sub
        Finally
            ' Errors from closing are swallowed so they cannot replace the original error or stop
            ' the method.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try


        '----------Expand All Branches except maybe selected
        Try
            ' Only the top-level nodes are expanded, which shows the second level; deeper branches
            ' stay collapsed unless they lie on the restored path.
            For Each Node As TreeNode In trvCenters.Nodes
                Node.Expand()
            Next


            If Len(selPath) > 0 Then

                ' Example: a saved path of Sales\North\Retail splits into three names, so the
                ' three-level branch below selects Sales, then North, then Retail, expanding each
                ' one.
                Dim s() As String = Split(selPath, "\")

                ' Each branch walks down by key from the root. Selecting every level in turn ends
                ' with the deepest node selected, and EnsureVisible scrolls it into view. If a
                ' name no longer exists, for instance after a rename or delete, a lookup returns
                ' Nothing, the next call throws, and the empty Catch leaves the selection as it
                ' is.
                If s.Length = 1 Then
                    '---One item select that
                    trvCenters.SelectedNode = trvCenters.Nodes(s(0))
                    trvCenters.Nodes(s(0)).Expand()
                    trvCenters.Nodes(s(0)).EnsureVisible()

                ElseIf s.Length = 2 Then
                    '---Two items in selected node, select and open each level
                    Dim node0 As TreeNode = trvCenters.Nodes(s(0))
                    trvCenters.SelectedNode = node0
                    node0.Expand()
                    node0.EnsureVisible()
                    ' Child lookups use the parent node's own collection, so each name is matched
                    ' only among the siblings under the node found just before.
                    Dim node1 As TreeNode = node0.Nodes(s(1))
                    trvCenters.SelectedNode = node1
                    node1.Expand()
                    node1.EnsureVisible()

                ElseIf s.Length = 3 Then
                    '---Three items in selected node, select and open each level
                    Dim node0 As TreeNode = trvCenters.Nodes(s(0))
                    trvCenters.SelectedNode = node0
                    node0.Expand()
                    node0.EnsureVisible()
                    Dim node1 As TreeNode = node0.Nodes(s(1))
                    trvCenters.SelectedNode = node1
                    node1.Expand()
                    node1.EnsureVisible()
                    Dim node2 As TreeNode = node1.Nodes(s(2))
                    trvCenters.SelectedNode = node2
                    node2.Expand()
                    node2.EnsureVisible()
                ElseIf s.Length = 4 Then
                    '---Four items in selected node, select and open each level
                    Dim node0 As TreeNode = trvCenters.Nodes(s(0))
                    trvCenters.SelectedNode = node0
                    node0.Expand()
                    node0.EnsureVisible()
                    Dim node1 As TreeNode = node0.Nodes(s(1))
                    trvCenters.SelectedNode = node1
                    node1.Expand()
                    node1.EnsureVisible()
                    Dim node2 As TreeNode = node1.Nodes(s(2))
                    trvCenters.SelectedNode = node2
                    node2.Expand()
                    node2.EnsureVisible()
                    Dim node3 As TreeNode = node2.Nodes(s(3))
                    trvCenters.SelectedNode = node3
                    node3.Expand()
                    node3.EnsureVisible()
                ElseIf s.Length = 5 Then
                    '---Five items in selected node, select and open each level
                    Dim node0 As TreeNode = trvCenters.Nodes(s(0))
                    trvCenters.SelectedNode = node0
                    node0.Expand()
                    node0.EnsureVisible()
                    Dim node1 As TreeNode = node0.Nodes(s(1))
                    trvCenters.SelectedNode = node1
                    node1.Expand()
                    node1.EnsureVisible()
                    Dim node2 As TreeNode = node1.Nodes(s(2))
                    trvCenters.SelectedNode = node2
                    node2.Expand()
                    node2.EnsureVisible()
                    Dim node3 As TreeNode = node2.Nodes(s(3))
                    trvCenters.SelectedNode = node3
                    node3.Expand()
                    node3.EnsureVisible()
                    Dim node4 As TreeNode = node3.Nodes(s(4))
                    trvCenters.SelectedNode = node4
                    node4.Expand()
                    node4.EnsureVisible()
                End If

                For x As Integer = 0 To s.Length - 1
                    trvCenters.Nodes(s(x)).Expand()
                Next


            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Delete acts only while btnDelete is enabled, so the key cannot reach the delete handler when
    ''' the button is disabled. The confirmation is asked here, while a click on the button itself
    ''' deletes without asking.
    ''' </summary>
    Private Sub trvCenters_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles trvCenters.KeyDown
        '--------------Allow press of Delete Key to delete Centers
        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If trvCenters.SelectedNode IsNot Nothing Then
                If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub
                btnDelete.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Double-clicking reuses the Edit button's handler, which works on trvCenters.SelectedNode
    ''' rather than on e.Node.
    ''' </summary>
    Private Sub trvCenters_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvCenters.NodeMouseDoubleClick
        '----------Double click on a node will open it for editing
        btnEdit.PerformClick()
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' The main window is restored first because bringing a minimized window to the front would
        ' leave it minimized.
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Adds a top-level center. The dialog instance is kept across passes of the loop, so after a
    ''' failed insert the same dialog reopens with the user's entries still filled in. The loop ends
    ''' on Cancel or after a successful insert.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        '-----Create new instance of the form
        Dim tmpFrm As New frmCenter
        ' The location box shows a placeholder because a root has no parent path.
        tmpFrm.txtLocation.Text = "<< New Center Location >>"

        '-----View form to user until user clicks cancel or fills in field OK
100:    While tmpFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK

            '-----User clicked ok, Validate fields and add Center to database using information on tmpFrm
            Try
                'Open database connection
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' The column list must stay in step with the parameter names below. btnEdit_Click
                ' reads these columns back by ordinals 7 to 34 from SELECT *, in this same order.
                Dim cmdCenter As New SqlCommand("INSERT INTO tblCenters (strLvl1,strLvl2,strLvl3,strLvl4,strLvl5,decOpenBalanceR,decOpenBalanceE,decBudProfit,bitBudgetR,decPeriod1R,decPeriod2R,decPeriod3R,decPeriod4R,decPeriod5R,decPeriod6R,decPeriod7R,decPeriod8R,decPeriod9R,decPeriod10R,decPeriod11R,decPeriod12R,bitBudgetE,decPeriod1E,decPeriod2E,decPeriod3E,decPeriod4E,decPeriod5E,decPeriod6E,decPeriod7E,decPeriod8E,decPeriod9E,decPeriod10E,decPeriod11E,decPeriod12E,bitInactive) VALUES (@SQstrLvl1,@SQstrLvl2,@SQstrLvl3,@SQstrLvl4,@SQstrLvl5,@SQdecOpenBalanceR,@SQdecOpenBalanceE,@SQdecBudProfit,@SQbitBudgetR,@SQdecPeriod1R,@SQdecPeriod2R,@SQdecPeriod3R,@SQdecPeriod4R,@SQdecPeriod5R,@SQdecPeriod6R,@SQdecPeriod7R,@SQdecPeriod8R,@SQdecPeriod9R,@SQdecPeriod10R,@SQdecPeriod11R,@SQdecPeriod12R,@SQbitBudgetE,@SQdecPeriod1E,@SQdecPeriod2E,@SQdecPeriod3E,@SQdecPeriod4E,@SQdecPeriod5E,@SQdecPeriod6E,@SQdecPeriod7E,@SQdecPeriod8E,@SQdecPeriod9E,@SQdecPeriod10E,@SQdecPeriod11E,@SQdecPeriod12E,@SQbitInactive)", cn)

                ' Only strLvl1 is set and levels 2 to 5 are NULL, which is exactly the row shape
                ' RefreshForm treats as a root.
                cmdCenter.Parameters.AddWithValue("@SQstrLvl1", tmpFrm.txtName.Text)
                cmdCenter.Parameters.AddWithValue("@SQstrLvl2", DBNull.Value)
                cmdCenter.Parameters.AddWithValue("@SQstrLvl3", DBNull.Value)
                cmdCenter.Parameters.AddWithValue("@SQstrLvl4", DBNull.Value)
                cmdCenter.Parameters.AddWithValue("@SQstrLvl5", DBNull.Value)

                With tmpFrm
                    ' Opening balances always start at zero here; no dialog field feeds them, and
                    ' the edit handler's UPDATE does not include them.
                    cmdCenter.Parameters.AddWithValue("@SQdecOpenBalanceR", 0D)
                    cmdCenter.Parameters.AddWithValue("@SQdecOpenBalanceE", 0D)
                    ' nudBudget1R to nudBudget12R feed the twelve R period columns, and
                    ' nudBudget1E to nudBudget12E feed the twelve E period columns.
                    cmdCenter.Parameters.AddWithValue("@SQdecBudProfit", .nudBudgetProfit.Value)
                    cmdCenter.Parameters.AddWithValue("@SQbitBudgetR", .chkBudgetR.Checked)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod1R", .nudBudget1R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod2R", .nudBudget2R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod3R", .nudBudget3R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod4R", .nudBudget4R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod5R", .nudBudget5R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod6R", .nudBudget6R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod7R", .nudBudget7R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod8R", .nudBudget8R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod9R", .nudBudget9R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod10R", .nudBudget10R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod11R", .nudBudget11R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod12R", .nudBudget12R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQbitBudgetE", .chkBudgetE.Checked)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod1E", .nudBudget1E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod2E", .nudBudget2E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod3E", .nudBudget3E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod4E", .nudBudget4E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod5E", .nudBudget5E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod6E", .nudBudget6E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod7E", .nudBudget7E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod8E", .nudBudget8E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod9E", .nudBudget9E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod10E", .nudBudget10E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod11E", .nudBudget11E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod12E", .nudBudget12E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQbitInactive", .chkInactive.Checked)
                End With

                cmdCenter.ExecuteNonQuery()

                '--------Update forms
                MainForm.RefreshAllForms()

                ' Reached only after ExecuteNonQuery and the refresh return without an exception.
                Exit While
            Catch ex As Exception
                ' After the error is shown, the Finally block closes the connection and the While
                ' condition reopens the dialog for another try.
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try

        End While
    End Sub

    ''' <summary>
    ''' Adds a child under the selected center. The new row copies the ancestors' names from the
    ''' selected node's path and puts the dialog's name in the next empty level column.
    ''' </summary>
    Private Sub btnNewSub_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNewSub.Click
        '-----------Create Child Center

        '----------Check a node is selected
        If trvCenters.SelectedNode Is Nothing Then
            MessageBox.Show("Please select a center to add to.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If


        Dim tmpFrm As New frmCenter

        '----------Set Parent Location
        If trvCenters.SelectedNode.Level = 4 Then
            ' Level is zero-based, so 4 is the fifth and last name column. A child of it would
            ' need a sixth column, so the request is refused before the dialog opens.
            ErrorDialog.Show(New NorreLio.Obberen.Common.Settings.InvalidUserOperationException("A maxium of 5 levels is supported. Please chose another level above this one to add to."), Me)
            Exit Sub
        End If
        ' The dialog shows the parent's full path as its location. The parent is read again from
        ' SelectedNode on each pass of the loop below.
        tmpFrm.txtLocation.Text = trvCenters.SelectedNode.FullPath

        '-----View form to user until user clicks cancel or fills in field OK
100:    While tmpFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK

            '-----User clicked ok, Validate fields and add under to database using information on tmpFrm
            Try
                'Open database connection
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Same statement as in btnNew_Click; only the values of the level parameters
                ' differ.
                Dim cmdCenter As New SqlCommand("INSERT INTO tblCenters (strLvl1,strLvl2,strLvl3,strLvl4,strLvl5,decOpenBalanceR,decOpenBalanceE,decBudProfit,bitBudgetR,decPeriod1R,decPeriod2R,decPeriod3R,decPeriod4R,decPeriod5R,decPeriod6R,decPeriod7R,decPeriod8R,decPeriod9R,decPeriod10R,decPeriod11R,decPeriod12R,bitBudgetE,decPeriod1E,decPeriod2E,decPeriod3E,decPeriod4E,decPeriod5E,decPeriod6E,decPeriod7E,decPeriod8E,decPeriod9E,decPeriod10E,decPeriod11E,decPeriod12E,bitInactive) VALUES (@SQstrLvl1,@SQstrLvl2,@SQstrLvl3,@SQstrLvl4,@SQstrLvl5,@SQdecOpenBalanceR,@SQdecOpenBalanceE,@SQdecBudProfit,@SQbitBudgetR,@SQdecPeriod1R,@SQdecPeriod2R,@SQdecPeriod3R,@SQdecPeriod4R,@SQdecPeriod5R,@SQdecPeriod6R,@SQdecPeriod7R,@SQdecPeriod8R,@SQdecPeriod9R,@SQdecPeriod10R,@SQdecPeriod11R,@SQdecPeriod12R,@SQbitBudgetE,@SQdecPeriod1E,@SQdecPeriod2E,@SQdecPeriod3E,@SQdecPeriod4E,@SQdecPeriod5E,@SQdecPeriod6E,@SQdecPeriod7E,@SQdecPeriod8E,@SQdecPeriod9E,@SQdecPeriod10E,@SQdecPeriod11E,@SQdecPeriod12E,@SQbitInactive)", cn)

                If trvCenters.SelectedNode.Level = 0 Then
                    ' Level 0: the parent is a root, so its Text is strLvl1 and the new name goes
                    ' in strLvl2.
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl1", trvCenters.SelectedNode.Text)
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl2", tmpFrm.txtName.Text)
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl3", DBNull.Value)
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl4", DBNull.Value)
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl5", DBNull.Value)

                ElseIf trvCenters.SelectedNode.Level = 1 Then
                    ' Deeper parents: splitting FullPath on the backslash gives one name per
                    ' level, and the new name fills the column right after them. Example: parent
                    ' Sales\North at Level 1 with new name Retail inserts (Sales, North, Retail,
                    ' NULL, NULL), which RefreshForm places under North.
                    Dim tmpsString() As String = Split(trvCenters.SelectedNode.FullPath, "\")
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl1", tmpsString(0))
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl2", tmpsString(1))
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl3", tmpFrm.txtName.Text)
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl4", DBNull.Value)
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl5", DBNull.Value)

                ElseIf trvCenters.SelectedNode.Level = 2 Then
                    Dim tmpsString() As String = Split(trvCenters.SelectedNode.FullPath, "\")
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl1", tmpsString(0))
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl2", tmpsString(1))
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl3", tmpsString(2))
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl4", tmpFrm.txtName.Text)
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl5", DBNull.Value)

                ElseIf trvCenters.SelectedNode.Level = 3 Then
                    Dim tmpsString() As String = Split(trvCenters.SelectedNode.FullPath, "\")
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl1", tmpsString(0))
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl2", tmpsString(1))
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl3", tmpsString(2))
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl4", tmpsString(3))
                    cmdCenter.Parameters.AddWithValue("@SQstrLvl5", tmpFrm.txtName.Text)

                Else
                    Throw New ArgumentException("Root levels exceeded. Only 5 are allowed.")
                End If
                With tmpFrm
                    ' Same value block as in btnNew_Click. Both copies have to change together if
                    ' the table gains or loses a column.
                    cmdCenter.Parameters.AddWithValue("@SQdecOpenBalanceR", 0D)
                    cmdCenter.Parameters.AddWithValue("@SQdecOpenBalanceE", 0D)
                    cmdCenter.Parameters.AddWithValue("@SQdecBudProfit", .nudBudgetProfit.Value)
                    cmdCenter.Parameters.AddWithValue("@SQbitBudgetR", .chkBudgetR.Checked)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod1R", .nudBudget1R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod2R", .nudBudget2R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod3R", .nudBudget3R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod4R", .nudBudget4R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod5R", .nudBudget5R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod6R", .nudBudget6R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod7R", .nudBudget7R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod8R", .nudBudget8R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod9R", .nudBudget9R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod10R", .nudBudget10R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod11R", .nudBudget11R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod12R", .nudBudget12R.Value)
                    cmdCenter.Parameters.AddWithValue("@SQbitBudgetE", .chkBudgetE.Checked)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod1E", .nudBudget1E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod2E", .nudBudget2E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod3E", .nudBudget3E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod4E", .nudBudget4E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod5E", .nudBudget5E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod6E", .nudBudget6E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod7E", .nudBudget7E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod8E", .nudBudget8E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod9E", .nudBudget9E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod10E", .nudBudget10E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod11E", .nudBudget11E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQdecPeriod12E", .nudBudget12E.Value)
                    cmdCenter.Parameters.AddWithValue("@SQbitInactive", .chkInactive.Checked)
                End With

                cmdCenter.ExecuteNonQuery()

                '--------Update forms
                MainForm.RefreshAllForms()

                ' Leaves the loop only once the insert and the refresh have succeeded.
                Exit While


            Catch ex As Exception
                ' The Finally block closes the connection, then the dialog is offered again with
                ' the user's entries kept.
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Loads the selected row into a dialog, then saves the budget fields by uidCenterID and
    ''' applies the name to its branch. Unlike the add handlers, the dialog is shown once, and a
    ''' failed save is not offered again.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        '-----------Edit Currently Selected Center
        If trvCenters.SelectedNode IsNot Nothing Then
            '-----Create new instance of the form
            Dim tmpFrm As New frmCenter

            '----------Fill form with Selected Center info
            Try
                'Open database connection
                If cn.State <> ConnectionState.Open Then
                    ' Opened here for the read only; it is closed in the Finally block before the
                    ' dialog is shown, and opened again for the save.
                    cn.Open()
                End If

                ' SELECT * ties the ordinals read below to the table's column order. They assume
                ' the order of the INSERT list in btnNew_Click, where decBudProfit is column 7 and
                ' bitInactive is column 34.
                Dim cmdCatagory As New SqlCommand("SELECT * FROM tblCenters WHERE uidCenterID = @SQCenterID", cn)
                ' The Tag holds the uidCenterID that RefreshForm stored, sent typed as a
                ' uniqueidentifier.
                cmdCatagory.Parameters.AddWithValue("@SQCenterID", trvCenters.SelectedNode.Tag).SqlDbType = SqlDbType.UniqueIdentifier
                Using drCatagory As SqlDataReader = cmdCatagory.ExecuteReader
                    ' If no row matches, Read returns False and the first ordinal read throws, so
                    ' the Catch shows the error and the dialog is never opened.
                    drCatagory.Read()

                    '-----Fill form with info off database
                    With tmpFrm
                        ' Location and name come from the tree, not from the row, so the dialog
                        ' shows the same path the user sees.
                        .txtLocation.Text = trvCenters.SelectedNode.FullPath
                        .txtName.Text = trvCenters.SelectedNode.Text
                        ' CDec on a NULL column, or a value outside a control's Minimum and
                        ' Maximum, throws here and ends in the same Catch.
                        .nudBudgetProfit.Value = CDec(drCatagory(7))
                        .chkBudgetR.Checked = CBool(drCatagory(8))
                        .nudBudget1R.Value = CDec(drCatagory(9))
                        .nudBudget2R.Value = CDec(drCatagory(10))
                        .nudBudget3R.Value = CDec(drCatagory(11))
                        .nudBudget4R.Value = CDec(drCatagory(12))
                        .nudBudget5R.Value = CDec(drCatagory(13))
                        .nudBudget6R.Value = CDec(drCatagory(14))
                        .nudBudget7R.Value = CDec(drCatagory(15))
                        .nudBudget8R.Value = CDec(drCatagory(16))
                        .nudBudget9R.Value = CDec(drCatagory(17))
                        .nudBudget10R.Value = CDec(drCatagory(18))
                        .nudBudget11R.Value = CDec(drCatagory(19))
                        .nudBudget12R.Value = CDec(drCatagory(20))
                        .chkBudgetE.Checked = CBool(drCatagory(21))
                        .nudBudget1E.Value = CDec(drCatagory(22))
                        .nudBudget2E.Value = CDec(drCatagory(23))
                        .nudBudget3E.Value = CDec(drCatagory(24))
                        .nudBudget4E.Value = CDec(drCatagory(25))
                        .nudBudget5E.Value = CDec(drCatagory(26))
                        .nudBudget6E.Value = CDec(drCatagory(27))
                        .nudBudget7E.Value = CDec(drCatagory(28))
                        .nudBudget8E.Value = CDec(drCatagory(29))
                        .nudBudget9E.Value = CDec(drCatagory(30))
                        .nudBudget10E.Value = CDec(drCatagory(31))
                        .nudBudget11E.Value = CDec(drCatagory(32))
                        .nudBudget12E.Value = CDec(drCatagory(33))
                        .chkInactive.Checked = CBool(drCatagory(34))
                    End With

                    'Close the reader
                    drCatagory.Close()
                End Using

            Catch ex As Exception
                ' Exit Sub skips the dialog when loading fails; the Finally block still closes the
                ' connection.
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


            '-----View form to user until user clicks cancel or fills in field OK
            If tmpFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

                '-----User clicked ok, Validate fields and Update database using information on tmpFrm
                Dim myTrans As SqlTransaction = Nothing
                Try
                    'Open database connection
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    ' The budget update and the rename share one transaction, so if either fails,
                    ' the Rollback in the Catch leaves the table as it was.
                    myTrans = cn.BeginTransaction

                    ' The name columns are left out here. The name change is applied by the
                    ' updates below, which touch only rows under the same parent names and run
                    ' even when the name is unchanged.
                    Dim cmdCenter As New SqlCommand("UPDATE tblCenters SET decBudProfit = @SQdecBudProfit,bitBudgetR = @SQbitBudgetR,decPeriod1R = @SQdecPeriod1R,decPeriod2R = @SQdecPeriod2R,decPeriod3R = @SQdecPeriod3R,decPeriod4R = @SQdecPeriod4R,decPeriod5R = @SQdecPeriod5R,decPeriod6R = @SQdecPeriod6R,decPeriod7R = @SQdecPeriod7R,decPeriod8R = @SQdecPeriod8R,decPeriod9R = @SQdecPeriod9R,decPeriod10R = @SQdecPeriod10R,decPeriod11R = @SQdecPeriod11R,decPeriod12R = @SQdecPeriod12R,bitBudgetE = @SQbitBudgetE,decPeriod1E = @SQdecPeriod1E,decPeriod2E = @SQdecPeriod2E,decPeriod3E = @SQdecPeriod3E,decPeriod4E = @SQdecPeriod4E,decPeriod5E = @SQdecPeriod5E,decPeriod6E = @SQdecPeriod6E,decPeriod7E = @SQdecPeriod7E,decPeriod8E = @SQdecPeriod8E,decPeriod9E = @SQdecPeriod9E,decPeriod10E = @SQdecPeriod10E,decPeriod11E = @SQdecPeriod11E,decPeriod12E = @SQdecPeriod12E,bitInactive = @SQbitInactive WHERE uidCenterID = @SQuidCenterID", cn, myTrans)
                    ' The parameters are read back from the same controls filled above, so fields
                    ' the user did not touch are written back with their loaded values.
                    With tmpFrm
                        cmdCenter.Parameters.AddWithValue("@SQdecBudProfit", .nudBudgetProfit.Value)
                        cmdCenter.Parameters.AddWithValue("@SQbitBudgetR", .chkBudgetR.Checked)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod1R", .nudBudget1R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod2R", .nudBudget2R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod3R", .nudBudget3R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod4R", .nudBudget4R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod5R", .nudBudget5R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod6R", .nudBudget6R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod7R", .nudBudget7R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod8R", .nudBudget8R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod9R", .nudBudget9R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod10R", .nudBudget10R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod11R", .nudBudget11R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod12R", .nudBudget12R.Value)
                        cmdCenter.Parameters.AddWithValue("@SQbitBudgetE", .chkBudgetE.Checked)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod1E", .nudBudget1E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod2E", .nudBudget2E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod3E", .nudBudget3E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod4E", .nudBudget4E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod5E", .nudBudget5E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod6E", .nudBudget6E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod7E", .nudBudget7E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod8E", .nudBudget8E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod9E", .nudBudget9E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod10E", .nudBudget10E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod11E", .nudBudget11E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQdecPeriod12E", .nudBudget12E.Value)
                        cmdCenter.Parameters.AddWithValue("@SQbitInactive", .chkInactive.Checked)
                    End With
                    ' Identifies the single row being edited. The rename commands below match by
                    ' name instead, so they also reach its descendants.
                    cmdCenter.Parameters.AddWithValue("@SQuidCenterID", trvCenters.SelectedNode.Tag)
                    cmdCenter.ExecuteNonQuery()

                    '-----Update Parent and Children
                    Dim cmdParentTrx1 As New SqlCommand("UPDATE tblCenters SET strLvl1 = @SQNewName WHERE strLvl1 = @SQOldName", cn, myTrans)
                    Dim cmdParentTrx2 As New SqlCommand("UPDATE tblCenters SET strLvl2 = @SQNewName WHERE strLvl2 = @SQOldName AND strLvl1 = @SQLvl1", cn, myTrans)
                    Dim cmdParentTrx3 As New SqlCommand("UPDATE tblCenters SET strLvl3 = @SQNewName WHERE strLvl3 = @SQOldName AND strLvl1 = @SQLvl1 AND strLvl2 = @SQLvl2", cn, myTrans)
                    Dim cmdParentTrx4 As New SqlCommand("UPDATE tblCenters SET strLvl4 = @SQNewName WHERE strLvl4 = @SQOldName AND strLvl1 = @SQLvl1 AND strLvl2 = @SQLvl2 AND strLvl3 = @SQLvl3", cn, myTrans)
                    Dim cmdParentTrx5 As New SqlCommand("UPDATE tblCenters SET strLvl5 = @SQNewName WHERE strLvl5 = @SQOldName AND strLvl1 = @SQLvl1 AND strLvl2 = @SQLvl2 AND strLvl3 = @SQLvl3 AND strLvl4 = @SQLvl4", cn, myTrans)

                    '-----Get System Generated Path To Define Each Level
                    Dim tmpPath() As String = Split(trvCenters.SelectedNode.FullPath, "\")
                    Dim tmpOldName As String = ""
                    ' The node's Level picks which command runs. The path parts give the old name
                    ' and the ancestor names, taken from the tree as it was before the edit.
                    Select Case trvCenters.SelectedNode.Level
                        Case 0
                            tmpOldName = tmpPath(0)
                            cmdParentTrx1.Parameters.AddWithValue("@SQNewName", tmpFrm.txtName.Text)
                            cmdParentTrx1.Parameters.AddWithValue("@SQOldName", tmpOldName)
                            cmdParentTrx1.ExecuteNonQuery()
                        Case 1
                            tmpOldName = tmpPath(1)
                            cmdParentTrx2.Parameters.AddWithValue("@SQNewName", tmpFrm.txtName.Text)
                            cmdParentTrx2.Parameters.AddWithValue("@SQOldName", tmpOldName)
                            cmdParentTrx2.Parameters.AddWithValue("@SQLvl1", tmpPath(0))
                            cmdParentTrx2.ExecuteNonQuery()
                        Case 2
                            tmpOldName = tmpPath(2)
                            cmdParentTrx3.Parameters.AddWithValue("@SQNewName", tmpFrm.txtName.Text)
                            cmdParentTrx3.Parameters.AddWithValue("@SQOldName", tmpOldName)
                            cmdParentTrx3.Parameters.AddWithValue("@SQLvl1", tmpPath(0))
                            cmdParentTrx3.Parameters.AddWithValue("@SQLvl2", tmpPath(1))
                            cmdParentTrx3.ExecuteNonQuery()
                        Case 3
                            tmpOldName = tmpPath(3)
                            cmdParentTrx4.Parameters.AddWithValue("@SQNewName", tmpFrm.txtName.Text)
                            cmdParentTrx4.Parameters.AddWithValue("@SQOldName", tmpOldName)
                            cmdParentTrx4.Parameters.AddWithValue("@SQLvl1", tmpPath(0))
                            cmdParentTrx4.Parameters.AddWithValue("@SQLvl2", tmpPath(1))
                            cmdParentTrx4.Parameters.AddWithValue("@SQLvl3", tmpPath(2))
                            cmdParentTrx4.ExecuteNonQuery()
                        Case 4
                            tmpOldName = tmpPath(4)
                            cmdParentTrx5.Parameters.AddWithValue("@SQNewName", tmpFrm.txtName.Text)
                            cmdParentTrx5.Parameters.AddWithValue("@SQOldName", tmpOldName)
                            cmdParentTrx5.Parameters.AddWithValue("@SQLvl1", tmpPath(0))
                            cmdParentTrx5.Parameters.AddWithValue("@SQLvl2", tmpPath(1))
                            cmdParentTrx5.Parameters.AddWithValue("@SQLvl3", tmpPath(2))
                            cmdParentTrx5.Parameters.AddWithValue("@SQLvl4", tmpPath(3))
                            cmdParentTrx5.ExecuteNonQuery()
                    End Select

                    ' Commits only after the budget update and the rename have both run; any
                    ' exception before this point reaches the Rollback in the Catch.
                    myTrans.Commit()

                    '--------Update forms
                    MainForm.RefreshAllForms()

                Catch ex As Exception
                    ' Rollback errors are swallowed so that the original exception is the one
                    ' shown.
                    Try
                        If myTrans IsNot Nothing Then
                            myTrans.Rollback()
                        End If
                    Catch
                    End Try
                    ' The message appears after the rollback, so the table is already back in its
                    ' earlier state when the user sees it.
                    ErrorDialog.Show(ex, Me)

                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch
                    End Try
                End Try

            End If

        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected row by its uidCenterID. No confirmation is asked here; the Delete-key
    ''' path in trvCenters_KeyDown asks before it calls this handler.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        '---------Delete Currently Selected Center
        If trvCenters.SelectedNode IsNot Nothing Then

            '-------Centers with children cannot be removed
            If trvCenters.SelectedNode.Nodes.Count > 0 Then
                ' Without this check, child rows would remain whose parent row is gone, and
                ' RefreshForm could not place them under any node. The check counts only the
                ' children RefreshForm attached to the node.
                ErrorDialog.Show(New NorreLio.Obberen.Common.Settings.InvalidUserOperationException("You cannot remove this center until all Centers below this one have been removed."), Me)
                Exit Sub
            End If

            Try
                Dim cmdDelTrx As New SqlCommand("DELETE FROM tblCenters WHERE uidCenterID = @SQCenterID", cn)
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Same typed uidCenterID from the node's Tag as in the edit handler.
                cmdDelTrx.Parameters.AddWithValue("@SQCenterID", trvCenters.SelectedNode.Tag).SqlDbType = SqlDbType.UniqueIdentifier

                ' If no row matches, nothing is deleted and no error is raised; the refresh then
                ' redraws the tree from the table.
                cmdDelTrx.ExecuteNonQuery()

                '--------Update forms
                MainForm.RefreshAllForms()

            Catch ex As Exception
                ' No refresh runs after a failure, so the tree keeps showing the center that could
                ' not be deleted.
                ErrorDialog.Show(ex, Me)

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

End Class
