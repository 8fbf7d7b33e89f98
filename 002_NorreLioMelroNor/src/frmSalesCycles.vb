' Lists the sales cycles in tblCycles and lets the user create, edit, delete, search and run them.
' New and Edit open a frmSalesCycle dialog, then save the cycle's header row, its customer rows
' (tblCyclesC) and its item rows (tblCyclesI) in one transaction on the shared connection cn. Each
' handler opens cn itself and closes it in a Finally block. After a successful save, the app-wide
' refresh runs and DoSearch reselects the saved cycle by name. If a save fails, it is rolled back,
' the error is shown and the same dialog reopens with the user's entries kept.
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common

Public Class frmSalesCycles

#Region "    CONTROL FORM EVENTS"

    Private Sub frmSalesCycle_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

    End Sub

    ''' <summary>
    ''' The main form is restored before BringToFront, because bringing a minimized window forward
    ''' would leave it minimized.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = System.Windows.Forms.FormWindowState.Minimized Then
            MainForm.WindowState = System.Windows.Forms.FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the current company name, then fills the list.
    ''' </summary>
    Private Sub frmSalesCycle_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads every cycle from the database and tries to reselect the row at the same index that
    ''' was selected before the reload.
    ''' </summary>
    Public Sub RefreshForm()
        ' -1 means nothing was selected, so the reselect block below does nothing.
        Dim i As Integer = -1
        If lvwCycles.SelectedItems.Count > 0 Then
            i = lvwCycles.SelectedItems(0).Index
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate stops redrawing while the list is cleared and refilled. EndUpdate is in
            ' the Finally block, so the pair is always closed, even when the query fails.
            lvwCycles.BeginUpdate()
            lvwCycles.Items.Clear()
            Dim cmd As New SqlCommand("SELECT * FROM tblCycles ORDER BY strCycName", cn)
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    ' Columns are read by position: 0 is the cycle name (the item text, image 0),
                    ' 1 is the reference and 2 is the nullable last processing date. A null date
                    ' is shown as " --- ".
                    Dim lvw As ListViewItem = lvwCycles.Items.Add(CStr(dr(0)), 0)
                    lvw.SubItems.Add(CStr(dr(1)))
                    If Not dr.IsDBNull(2) Then
                        lvw.SubItems.Add(Format(CDate(dr(2)), "GENERAL DATE"))
                    Else
                        lvw.SubItems.Add(" --- ")
                    End If
                Loop
                dr.Close()
            End Using
        Catch ex As System.Exception
            ' On a failure the partly filled list is cleared, so no half-loaded rows are left on
            ' screen.
            lvwCycles.Items.Clear()
            ErrorDialog.Show(ex, Me)
        Finally
            lvwCycles.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

        Try
            If i = -1 Then Exit Try
            If lvwCycles.Items.Count = 0 Then Exit Try
            ' If rows were removed, the old index is clamped to the last row. For example, if
            ' index 5 was selected and only 3 rows remain, index 2 is selected.
            If i > lvwCycles.Items.Count - 1 Then i = lvwCycles.Items.Count - 1
            lvwCycles.Items(i).Selected = True
            ' Scrolling to the last row first and then to row i makes the list scroll up to i, so
            ' the selection lands near the top of the visible area.
            Call lvwCycles.EnsureVisible(lvwCycles.Items.Count - 1)
            Call lvwCycles.EnsureVisible(i)
        Catch : End Try

    End Sub

#End Region

#Region "    MANAGE BILL CYCLES"

    ''' <summary>
    ''' Opens an empty cycle dialog and inserts the result. The label 100 makes a retry loop: it
    ''' ends when the user cancels or the save commits.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Using frm As New frmSalesCycle
100:
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim cmd As SqlCommand
            Dim t As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                t = cn.BeginTransaction
                cmd = New SqlCommand("INSERT INTO tblCycles VALUES (@SQstrCycName,@SQstrReference,@SQdteLastProcDate)", cn, t)
                cmd.Parameters.AddWithValue("@SQstrCycName", frm.txtCycName.Text)
                cmd.Parameters.AddWithValue("@SQstrReference", frm.txtReference.Text)
                ' A new cycle has never been run, so its last processing date is stored as null.
                ' The list then shows it as " --- ".
                cmd.Parameters.AddWithValue("@SQdteLastProcDate", DBNull.Value)
                cmd.ExecuteNonQuery()

                ' One tblCyclesC row is written per customer in the dialog's list, keyed by the
                ' cycle name typed in the dialog.
                For Each lvw As ListViewItem In frm.lvwCustomers.Items
                    cmd = New SqlCommand("INSERT INTO tblCyclesC VALUES (@SQstrCycName,@SQstrCustName)", cn, t)
                    cmd.Parameters.AddWithValue("@SQstrCycName", frm.txtCycName.Text)
                    cmd.Parameters.AddWithValue("@SQstrCustName", lvw.Text)
                    cmd.ExecuteNonQuery()
                Next
                Dim i As Integer
                With frm.flxSales
                    ' Row 0 of the grid is skipped. Rows with an empty column 1 (part number) are
                    ' not saved. Quantity and price go through CDec, so a value that cannot be
                    ' converted throws, and the whole transaction is rolled back.
                    For i = 1 To .Rows.Count - 1
                        If Len(CStr(.Item(i, 1))) > 0 Then
                            With .Rows(i)
                                cmd = New SqlCommand("INSERT INTO tblCyclesI VALUES (@SQstrCycName,@SQstrPartNumber,@SQstrDesc,@SQdecQty,@SQdecPrice)", cn, t)
                                cmd.Parameters.AddWithValue("@SQstrCycName", frm.txtCycName.Text)
                                cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(.Item(1)))
                                cmd.Parameters.AddWithValue("@SQstrDesc", CStr(.Item(2)))
                                cmd.Parameters.AddWithValue("@SQdecQty", CDec(.Item(3)))
                                cmd.Parameters.AddWithValue("@SQdecPrice", CDec(.Item(4)))
                                cmd.ExecuteNonQuery()
                            End With
                        End If
                    Next i
                End With
                ' The commit runs only after the header, customer and item inserts have all
                ' succeeded. Any failure before this point leaves nothing saved.
                t.Commit()
                MainForm.RefreshAllForms()
                ' Selects the cycle just saved by looking up its name in the list.
                DoSearch(frm.txtCycName.Text)
            Catch ex As Exception
                Try
                    ' t is still Nothing if opening the connection or starting the transaction
                    ' failed, so the rollback is guarded. Errors from the rollback itself are
                    ' ignored, so the original error is the one shown.
                    If Not t Is Nothing Then t.Rollback()
                Catch : End Try
                ErrorDialog.Show(ex, Me)
                ' Leaving the Catch block runs the Finally block first, which closes cn. The same
                ' dialog, still holding the user's input, is then shown again.
                GoTo 100
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try
        End If
        End Using
    End Sub

    ''' <summary>
    ''' Loads the selected cycle, its customers and its items into the dialog, then saves with the
    ''' same retry loop as New.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwCycles.SelectedItems.Count = 0 Then Exit Sub

        Using frm As New frmSalesCycle
        ' Holds the stored last processing date, so the delete and re-insert below do not lose it.
        ' It stays DBNull if the load fails before the date is read.
        Dim objLastProcDate As Object = DBNull.Value
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT * FROM tblCycles WHERE strCycName = @SQCycName", cn)
            cmd.Parameters.AddWithValue("@SQCycName", lvwCycles.SelectedItems(0).Text)
            Using dr As SqlDataReader = cmd.ExecuteReader
                ' The return value of Read is not checked. If the cycle row no longer exists,
                ' dr(0) throws and the error dialog appears instead of the editor.
                dr.Read()
                With frm
                    .txtCycName.Text = CStr(dr(0))
                    .txtReference.Text = CStr(dr(1))
                End With
                objLastProcDate = dr(2)
                dr.Close()
            End Using

            cmd = New SqlCommand("SELECT strCustName FROM tblCyclesC WHERE strCycName = @SQCycName ORDER BY strCustName", cn)
            cmd.Parameters.AddWithValue("@SQCycName", lvwCycles.SelectedItems(0).Text)
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    frm.lvwCustomers.Items.Add(CStr(dr(0)))
                Loop
                dr.Close()
            End Using

            ' Setting Rows.Count to 1 keeps only row 0, so the loaded items start at row 1,
            ' matching the save loop.
            frm.flxSales.Rows.Count = 1
            cmd = New SqlCommand("SELECT * FROM tblCyclesI WHERE strCycName = @SQCycName ORDER BY strPartNumber", cn)
            cmd.Parameters.AddWithValue("@SQCycName", lvwCycles.SelectedItems(0).Text)
            Using dr As SqlDataReader = cmd.ExecuteReader
                Do While dr.Read
                    With frm.flxSales.Rows.Add()
                        .Item(1) = CStr(dr(1))
                        .Item(2) = CStr(dr(2))
                        .Item(3) = CDec(dr(3))
                        .Item(4) = CDec(dr(4))
                    End With
                Loop
                dr.Close()
            End Using
            Call frm.ValidateGridAddNewIfNeeded()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Exit Sub inside the Catch block still runs the Finally block, which closes cn, and
            ' the Using block, which disposes the dialog, so the editor is never shown after a
            ' failed load.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try

100:
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim cmd As SqlCommand
            Dim t As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                t = cn.BeginTransaction
                ' The save is a delete followed by a re-insert in one transaction. Deleting by the
                ' old name and inserting by the new one lets a rename go through, and the last run
                ' date read when the dialog was loaded is written back.
                cmd = New SqlCommand("DELETE FROM tblCycles WHERE strCycName = @SQCycName", cn, t)
                ' The selected list item still holds the name as it was before editing. Deleting
                ' by that name removes the old row, even if the user renamed the cycle.
                cmd.Parameters.AddWithValue("@SQCycName", lvwCycles.SelectedItems(0).Text)
                cmd.ExecuteNonQuery()

                cmd = New SqlCommand("INSERT INTO tblCycles VALUES (@SQstrCycName,@SQstrReference,@SQdteLastProcDate)", cn, t)
                cmd.Parameters.AddWithValue("@SQstrCycName", frm.txtCycName.Text)
                cmd.Parameters.AddWithValue("@SQstrReference", frm.txtReference.Text)
                cmd.Parameters.AddWithValue("@SQdteLastProcDate", objLastProcDate)
                cmd.ExecuteNonQuery()

                For Each lvw As ListViewItem In frm.lvwCustomers.Items
                    cmd = New SqlCommand("INSERT INTO tblCyclesC VALUES (@SQstrCycName,@SQstrCustName)", cn, t)
                    cmd.Parameters.AddWithValue("@SQstrCycName", frm.txtCycName.Text)
                    cmd.Parameters.AddWithValue("@SQstrCustName", lvw.Text)
                    cmd.ExecuteNonQuery()
                Next
                Dim i As Integer
                With frm.flxSales
                    For i = 1 To .Rows.Count - 1
                        If Len(CStr(.Item(i, 1))) > 0 Then
                            With .Rows(i)
                                cmd = New SqlCommand("INSERT INTO tblCyclesI VALUES (@SQstrCycName,@SQstrPartNumber,@SQstrDesc,@SQdecQty,@SQdecPrice)", cn, t)
                                cmd.Parameters.AddWithValue("@SQstrCycName", frm.txtCycName.Text)
                                cmd.Parameters.AddWithValue("@SQstrPartNumber", CStr(.Item(1)))
                                cmd.Parameters.AddWithValue("@SQstrDesc", CStr(.Item(2)))
                                cmd.Parameters.AddWithValue("@SQdecQty", CDec(.Item(3)))
                                cmd.Parameters.AddWithValue("@SQdecPrice", CDec(.Item(4)))
                                cmd.ExecuteNonQuery()
                            End With
                        End If
                    Next i
                End With
                t.Commit()
                MainForm.RefreshAllForms()
                DoSearch(frm.txtCycName.Text)
            Catch ex As Exception
                Try
                    If Not t Is Nothing Then t.Rollback()
                Catch : End Try
                ErrorDialog.Show(ex, Me)
                GoTo 100
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try
            End Try
        End If
        End Using

    End Sub

    ''' <summary>
    ''' Activating a row (for example by double-click or Enter) opens it in the editor.
    ''' </summary>
    Private Sub lvwCycles_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCycles.ItemActivate
        Call btnEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes the tblCycles row for the selected cycle straight away. The confirmation prompt
    ''' exists only on the Delete-key path in lvwCycles_KeyDown.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwCycles.SelectedItems.Count = 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("DELETE FROM tblCycles WHERE strCycName = @SQCycName", cn)
            cmd.Parameters.AddWithValue("@SQCycName", lvwCycles.SelectedItems(0).Text)
            cmd.ExecuteNonQuery()
            MainForm.RefreshAllForms()
        Catch ex As System.Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub lvwCycles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwCycles.KeyDown
        ' The Delete key acts only when the Delete button is enabled and the user confirms with
        ' OK, so the button's enabled state also gates the keyboard shortcut.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then
            If lvwCycles.SelectedItems.Count = 0 Then Exit Sub
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            btnDelete.PerformClick()
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' Searches on each keystroke, so the selection follows the text as it is typed.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Selects the first row whose name, or failing that whose reference, starts with the search
    ''' text, ignoring case. For example, "ab" matches the name "ABC Weekly". With no argument and
    ''' an empty search box it does nothing.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub
        Dim strSearch As String = ""
        ' An explicit SearchText, as passed after a save, takes priority over the search box.
        If Len(SearchText) > 0 Then
            strSearch = SearchText
        Else
            strSearch = txtSearch.Text
        End If

        Try
            Dim lvw As ListViewItem
            Dim i As Integer
            For i = 0 To lvwCycles.Items.Count - 1
                lvw = lvwCycles.Items(i)
                ' Mid takes the first Len(strSearch) characters of the name. If the name is
                ' shorter than the search text, the whole name is returned and cannot match.
                If StrComp(strSearch, Mid(lvw.Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    lvw.Selected = True
                    Call lvwCycles.EnsureVisible(lvwCycles.Items.Count - 1)
                    Call lvw.EnsureVisible()
                    Exit For
                ElseIf StrComp(strSearch, Mid(lvw.SubItems(1).Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    lvw.Selected = True
                    Call lvwCycles.EnsureVisible(lvwCycles.Items.Count - 1)
                    Call lvw.EnsureVisible()
                    Exit For
                End If
            Next
        Catch : End Try

    End Sub

#End Region

#Region "   RUN"

    ''' <summary>
    ''' Opens the run window, without waiting for it to close, for the selected cycle's name and
    ''' reference. The list stays usable while the run window is open.
    ''' </summary>
    Private Sub btnRun_Click(sender As Object, e As EventArgs) Handles btnRun.Click
        If lvwCycles.SelectedItems.Count = 0 Then Exit Sub
        Dim frmNew As New frmSalesCycleRun(lvwCycles.SelectedItems(0).Text, lvwCycles.SelectedItems(0).SubItems(1).Text)
        frmNew.Show()
    End Sub

#End Region

End Class
