' Lets the user pick an active center from a tree of up to five levels, read from either the
' current-year or the last-year centers table. The constructor only records which table to use,
' and LoadTheForm must then be called to fill the tree before the dialog is shown. OK stores the
' selected node in nodPicked and closes with DialogResult.OK, and a double-click on a node takes
' the same path. Each node keeps the center's uidCenterID in its Tag and uses its depth, 0 to 4,
' as its image index.
Imports NorreLio.MelroNor.mSystemVariables

Public Class frmCentersPicker
    ''' <summary>
    ''' Set once by the constructor and read only in LoadTheForm, where True makes it query
    ''' tblCentersLY instead of tblCenters.
    ''' </summary>
    Dim blnUseLastYear As Boolean
    ''' <summary>
    ''' The node picked on OK; under Mono the tree answers SelectedNode with its first selection
    ''' once the dialog has closed.
    ''' </summary>
    Friend nodPicked As TreeNode
    '
    Public Sub New(ByVal UseLastYear As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        '
        blnUseLastYear = UseLastYear
    End Sub
    '
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Read before Close so the caller can take the choice from nodPicked after the dialog
        ' returns.
        nodPicked = trvCenters.SelectedNode
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    '
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    '
    Friend Sub LoadTheForm()
        Try
            ' Opened only if not already open; the Finally block below closes it again on success,
            ' failure or early exit.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cm As New SqlClient.SqlCommand
            cm.Connection = cn
            If blnUseLastYear = False Then
                ' The ORDER BY lets one pass build the tree: SQL Server sorts NULLs first, so each
                ' parent row arrives before the rows beneath it.
                cm.CommandText = "SELECT strLvl1, strLvl2, strLvl3, strLvl4, strLvl5, uidCenterID FROM tblCenters WHERE bitInactive = 0 ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5"
            Else
                cm.CommandText = "SELECT strLvl1, strLvl2, strLvl3, strLvl4, strLvl5, uidCenterID FROM tblCentersLY WHERE bitInactive = 0 ORDER BY strLvl1, strLvl2, strLvl3, strLvl4, strLvl5"
            End If
            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                Dim ti As Integer
                Dim ti2 As Integer
                Dim ti3 As Integer
                Do While dr.Read
                    ' The row's depth is the position of its first NULL level column: NULL in
                    ' strLvl2 makes a root, NULL in strLvl3 a child of a root, and all five filled
                    ' makes a fifth-level node. For example ("North","East",NULL,NULL,NULL)
                    ' becomes node "East" under root "North" with image index 1.
                    If dr.IsDBNull(1) = True Then
                        ' Key and text are both strLvl1; the key lets deeper rows reach the root
                        ' through ContainsKey and Item.
                        trvCenters.Nodes.Add(dr.Item(0), dr.Item(0), 0, 0).Tag = dr.Item(5)
                    ElseIf dr.IsDBNull(2) = True Then
                        'find the node on the parent
                        For ti = 0 To trvCenters.Nodes.Count - 1
                            ' Parents are matched by Name with a case-insensitive text comparison;
                            ' if no root matches, the row is dropped without notice, and its
                            ' descendants are dropped too, since they search beneath it in the
                            ' same way.
                            If StrComp(dr.Item(0), trvCenters.Nodes(ti).Name, CompareMethod.Text) = 0 Then
                                trvCenters.Nodes(ti).Nodes.Add(dr.Item(1), dr.Item(1), 1, 1).Tag = dr.Item(5)
                                Exit For
                            End If
                        Next
                    ElseIf Not trvCenters.Nodes.ContainsKey(CStr(dr.Item(0))) Then
                        ' No root for this row, so it is not added, as for second-level rows.
                    ElseIf dr.IsDBNull(3) = True Then
                        'find the node on the parent
                        With trvCenters.Nodes.Item(CStr(dr.Item(0)))
                            ' The root is looked up by key. Rows whose root key is missing are
                            ' skipped above.
                            For ti = 0 To .Nodes.Count - 1
                                ' Adds under the first matching child and stops scanning, so a
                                ' later sibling with the same name never receives children here.
                                If StrComp(dr.Item(1), .Nodes(ti).Name, CompareMethod.Text) = 0 Then
                                    .Nodes(ti).Nodes.Add(dr.Item(2), dr.Item(2), 2, 2).Tag = dr.Item(5)
                                    Exit For
                                End If
                            Next
                        End With
                    ElseIf dr.IsDBNull(4) = True Then
                        'find the node on the parent
                        With trvCenters.Nodes.Item(CStr(dr.Item(0)))
                            For ti = 0 To .Nodes.Count - 1
                                If StrComp(dr.Item(1), .Nodes(ti).Name, CompareMethod.Text) = 0 Then
                                    For ti2 = 0 To .Nodes(ti).Nodes.Count - 1
                                        If StrComp(dr.Item(2), .Nodes(ti).Nodes(ti2).Name, CompareMethod.Text) = 0 Then
                                            .Nodes(ti).Nodes(ti2).Nodes.Add(dr.Item(3), dr.Item(3), 3, 3).Tag = dr.Item(5)
                                            Exit For
                                        End If
                                    Next
                                End If
                            Next
                        End With
                    Else
                        'find the node on the parent
                        With trvCenters.Nodes.Item(CStr(dr.Item(0)))
                            For ti = 0 To .Nodes.Count - 1
                                If StrComp(dr.Item(1), .Nodes(ti).Name, CompareMethod.Text) = 0 Then
                                    For ti2 = 0 To .Nodes(ti).Nodes.Count - 1
                                        If StrComp(dr.Item(2), .Nodes(ti).Nodes(ti2).Name, CompareMethod.Text) = 0 Then
                                            For ti3 = 0 To .Nodes(ti).Nodes(ti2).Nodes.Count - 1
                                                If StrComp(dr.Item(3), .Nodes(ti).Nodes(ti2).Nodes(ti3).Name, CompareMethod.Text) = 0 Then
                                                    ' The deepest level; nothing below it is built.
                                                    .Nodes(ti).Nodes(ti2).Nodes(ti3).Nodes.Add(dr.Item(4), dr.Item(4), 4, 4).Tag = dr.Item(5)
                                                    Exit For
                                                End If
                                            Next
                                        End If
                                    Next
                                End If
                            Next
                        End With
                    End If
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            ' On any failure the partial tree is cleared and OK disabled, so the user can only
            ' cancel; Exit Sub still runs the Finally block.
            ErrorDialog.Show(ex, Me)
            trvCenters.Nodes.Clear()
            OK_Button.Enabled = False
            Exit Sub
        Finally
            Try
                ' Errors while closing are swallowed so they cannot replace the error already
                ' shown or undo a loaded tree.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        '
        Try
            ' An empty result leaves OK disabled; otherwise the first root is preselected so OK
            ' works without a click, and only roots are expanded, leaving deeper levels collapsed.
            If trvCenters.Nodes.Count = 0 Then
                OK_Button.Enabled = False
            Else
                trvCenters.SelectedNode = trvCenters.Nodes(0)
            End If
            For Each N As TreeNode In trvCenters.Nodes
                N.Expand()
            Next
        Catch
        End Try
    End Sub
    '
    Private Sub trvCenters_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles trvCenters.NodeMouseDoubleClick
        ' Routes the double-click through OK_Button_Click, so nodPicked and DialogResult are set
        ' exactly as for OK.
        OK_Button.PerformClick()
    End Sub
End Class
