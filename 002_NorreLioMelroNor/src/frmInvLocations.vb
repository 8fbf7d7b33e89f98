' Lists the inventory locations from tblInvLoc and lets the user add, edit, delete and choose the
' default one. RefreshForm rebuilds the list view on load, and each action handler opens the
' shared connection cn when needed and closes it again in its Finally block. After a change, the
' handlers call MainForm.RefreshAllForms, and the add and edit handlers also call DoSearch with
' the saved name so that row ends up selected. The list rows act as the form's state: edit, delete
' and default read the location name, the description, the type label text and the icon index
' straight from the selected item.
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient

Public Class frmInvLocations

    Private Sub frmInvLocations_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmInvLocations_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Puts the current company name in the status label, then fills the list.
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        Call RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list from every tblInvLoc row in name order, then reselects the row at
    ''' the position that was selected before, clamped to the new row count.
    ''' </summary>
    Sub RefreshForm()
        Dim intLastIndex As Integer
        intLastIndex = -1

        ' -1 means nothing was selected, so the reselect step at the end is skipped.
        If lvwLocations.SelectedItems.Count > 0 Then intLastIndex = lvwLocations.SelectedItems(0).Index

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate is paired with EndUpdate in the Finally block, so the list repaints even
            ' when the query fails.
            lvwLocations.BeginUpdate()
            lvwLocations.Items.Clear()

            Dim sqcLoc As New SqlCommand("SELECT * FROM tblInvLoc ORDER BY strLocName", cn)

            Using drLoc As SqlDataReader = sqcLoc.ExecuteReader
                Dim blnDefault As Boolean
                Dim eType As mEnums.PL_InvLocationTypes


                Do While drLoc.Read
                    ' Columns are read by position (0 name, 1 description, 2 default flag, 3
                    ' type), so this code depends on the column order that SELECT * returns.
                    blnDefault = drLoc(2)
                    eType = drLoc(3)
                    Dim lviItem As ListViewItem = Nothing

                    'determine which icon to assign to the Location item
                    If blnDefault = True Then
                        ' Image index 0 marks the default location and takes priority over the
                        ' type icon. btnDelete tests for index 0, so these indexes must stay in
                        ' step with ImageList1.
                        lviItem = lvwLocations.Items.Add(drLoc(0), 0)
                    Else
                        ' A type value outside these three cases leaves lviItem Nothing, so the
                        ' SubItems call below throws and the Catch block empties the list.
                        Select Case eType
                            Case mEnums.PL_InvLocationTypes.Warehouse
                                lviItem = lvwLocations.Items.Add(drLoc(0), 1)
                            Case mEnums.PL_InvLocationTypes.InTransit
                                lviItem = lvwLocations.Items.Add(drLoc(0), 2)
                            Case mEnums.PL_InvLocationTypes.Repairs
                                lviItem = lvwLocations.Items.Add(drLoc(0), 3)
                        End Select

                    End If

                    ' SubItems(1) holds the description and SubItems(2) the type label.
                    ' btnEdit_Click matches these label strings by text, so the two places must
                    ' spell them the same way.
                    lviItem.SubItems.Add(CStr(drLoc(1)))

                    Select Case eType
                        Case mEnums.PL_InvLocationTypes.Warehouse
                            lviItem.SubItems.Add("Warehouse")
                        Case mEnums.PL_InvLocationTypes.InTransit
                            lviItem.SubItems.Add("In-Transit")
                        Case mEnums.PL_InvLocationTypes.Repairs
                            lviItem.SubItems.Add("Repairs")
                    End Select
                Loop
                drLoc.Close()
            End Using

        Catch ex As Exception
            ' Clears any rows added before the failure, so the list is never left half filled.
            lvwLocations.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me)

        Finally
            lvwLocations.EndUpdate()
            Try
                ' Errors from closing are ignored, so a close failure cannot hide the real
                ' outcome.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

        'ensure that the index returned from a prior selection is still in range.
        'NOTE: This does not insure that the correct item is selected in the event of a row-change.
        'NOTE: Just makes sure that an item is indeed selected after the refresh.
        Try
            'don't worry about a yet to be selected item
            If intLastIndex = -1 Then Exit Sub

            If lvwLocations.Items.Count = 0 Then Exit Sub

            ' The row count may have shrunk since the last refresh. For example, a saved index of
            ' 5 with only 3 rows left becomes 2, the last row.
            If intLastIndex > lvwLocations.Items.Count - 1 Then intLastIndex = lvwLocations.Items.Count - 1

            lvwLocations.Items(intLastIndex).Selected = True
            ' Scrolls to the end of the list first, then back to the reselected row.
            lvwLocations.EnsureVisible(lvwLocations.Items.Count - 1)
            lvwLocations.EnsureVisible(intLastIndex)

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Opens the location dialog with Warehouse preselected. On OK, it inserts the location and one
    ''' tblInvExt row per stock part inside a single transaction, then refreshes and selects the new
    ''' row. On failure it shows the error and reopens the same dialog, with the user's input still
    ''' in it.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frmLoc As New frmInvLocation
        Dim sqt As SqlTransaction
        frmLoc.Text = "Add New Location..."
        frmLoc.optWarehouse.Checked = True

100:
        If frmLoc.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            sqt = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                sqt = cn.BeginTransaction

                ' VALUES is positional, so the parameters must follow the table's column order:
                ' name, description, default flag, type.
                Dim sqc As New SqlCommand("INSERT INTO tblInvLoc VALUES (@SQLoc,@SQDesc,@SQDef,@SQIntType)", cn, sqt)
                sqc.Parameters.AddWithValue("@SQLoc", frmLoc.txtItem.Text)
                sqc.Parameters.AddWithValue("@SQDesc", frmLoc.txtDesc.Text)
                ' When the list is empty, the first location added becomes the default; any later
                ' one does not.
                If lvwLocations.Items.Count = 0 Then
                    sqc.Parameters.AddWithValue("@SQDef", True)
                Else
                    sqc.Parameters.AddWithValue("@SQDef", False)
                End If

                If frmLoc.optWarehouse.Checked Then
                    sqc.Parameters.AddWithValue("@SQIntType", mEnums.PL_InvLocationTypes.Warehouse)
                ElseIf frmLoc.optInTransit.Checked Then
                    sqc.Parameters.AddWithValue("@SQIntType", mEnums.PL_InvLocationTypes.InTransit)
                ElseIf frmLoc.optRepairs.Checked Then
                    sqc.Parameters.AddWithValue("@SQIntType", mEnums.PL_InvLocationTypes.Repairs)
                End If

                sqc.ExecuteNonQuery()

                'build an extended history item for each stock item (parts only)
                Dim sqcParts As New SqlCommand("SELECT strPartNumber FROM tblInv WHERE intType = 1", cn, sqt)
                ' The ComboBox only holds the part numbers in memory. The reader is closed before
                ' the insert loop runs further commands on the same connection.
                Dim cmbParts As New ComboBox
                Using drParts As SqlDataReader = sqcParts.ExecuteReader
                    Do While drParts.Read
                        cmbParts.Items.Add(CStr(drParts(0)))
                    Loop
                    drParts.Close()
                End Using

                For intIndex As Integer = 0 To cmbParts.Items.Count - 1
                    ' Each part gets a row for the new location with all eight numeric columns set
                    ' to zero. These are the columns btnDelete_Click later sums to decide whether
                    ' a location can go.
                    Dim sqcExt As New SqlCommand("INSERT INTO tblInvExt VALUES (@SQPart,@SQLoc,0,0,0,0,0,0,0,0)", cn, sqt)
                    sqcExt.Parameters.Clear()
                    sqcExt.Parameters.AddWithValue("@SQPart", CStr(cmbParts.Items(intIndex)))
                    sqcExt.Parameters.AddWithValue("@SQLoc", frmLoc.txtItem.Text)
                    sqcExt.ExecuteNonQuery()
                Next

                ' Commits only after every insert succeeds, so the location and its extended rows
                ' appear together.
                sqt.Commit()
                mSystemVariables.MainForm.RefreshAllForms()
                ' Passing the name makes DoSearch match on the location name only and select the
                ' new row.
                DoSearch(frmLoc.txtItem.Text)

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                GoTo 100
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Prefills the dialog from the selected row. The type option comes from the label text, and
    ''' any label other than In-Transit or Repairs maps to Warehouse.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwLocations.SelectedItems.Count = 0 Then Exit Sub

        Dim frmLoc As New frmInvLocation
        frmLoc.Text = "Modify Current Location..."
        frmLoc.txtItem.Text = lvwLocations.SelectedItems(0).Text
        frmLoc.txtDesc.Text = lvwLocations.SelectedItems(0).SubItems(1).Text
        Select Case lvwLocations.SelectedItems(0).SubItems(2).Text
            Case "In-Transit"
                frmLoc.optInTransit.Checked = True
            Case "Repairs"
                frmLoc.optRepairs.Checked = True
            Case Else
                frmLoc.optWarehouse.Checked = True
        End Select

100:
        ' On a failed update, control jumps back here and the dialog reopens with the edited
        ' values.
        If frmLoc.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' The row is found by its old name, because the name itself may be changed by this
                ' update.
                Dim sqc As New SqlCommand("UPDATE tblInvLoc SET strLocName = @SQLoc,strDesc = @SQDesc, intType = @SQIntType " & _
                                          "WHERE strLocName = @SQOldName", cn)
                sqc.Parameters.AddWithValue("@SQLoc", frmLoc.txtItem.Text)
                sqc.Parameters.AddWithValue("@SQDesc", frmLoc.txtDesc.Text)

                If frmLoc.optWarehouse.Checked Then
                    sqc.Parameters.AddWithValue("@SQIntType", mEnums.PL_InvLocationTypes.Warehouse)
                ElseIf frmLoc.optInTransit.Checked Then
                    sqc.Parameters.AddWithValue("@SQIntType", mEnums.PL_InvLocationTypes.InTransit)
                ElseIf frmLoc.optRepairs.Checked Then
                    sqc.Parameters.AddWithValue("@SQIntType", mEnums.PL_InvLocationTypes.Repairs)
                End If

                ' The old name is taken from the selected list item, which still shows the name
                ' from before the edit.
                sqc.Parameters.AddWithValue("@SQOldName", lvwLocations.SelectedItems(0).Text)
                sqc.ExecuteNonQuery()

                ' The current user's default location is refreshed after any edit, since the name
                ' or type of a location may have changed.
                mSystemVariables.PL_oCurrentUser.UpdateDefaultLocation()
                mSystemVariables.MainForm.RefreshAllForms()
                DoSearch(frmLoc.txtItem.Text)

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                GoTo 100
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Activating a row, such as by double-clicking it, opens the edit dialog.
    ''' </summary>
    Private Sub lvwLocations_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLocations.ItemActivate
        btnEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Makes the selected location the only default. Inside one transaction it checks that the
    ''' location is a Warehouse, clears every default flag, then sets the flag on the chosen row.
    ''' </summary>
    Private Sub btnDefault_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDefault.Click
        If lvwLocations.SelectedItems.Count = 0 Then Exit Sub

        Dim sqt As SqlTransaction = Nothing

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqt = cn.BeginTransaction

            Dim sqcChk As New SqlCommand("SELECT intType FROM tblInvLoc WHERE strLocName = @SQLocName", cn, sqt)
            sqcChk.Parameters.AddWithValue("@SQLocName", lvwLocations.SelectedItems(0).Text)
            ' Throwing here sends control to the Catch block, which rolls back the transaction
            ' before anything is changed.
            If CInt(sqcChk.ExecuteScalar()) <> mEnums.PL_InvLocationTypes.Warehouse Then Throw New InvalidUserOperationException("Only Warehouses can be set as default.")

            Dim sqcNotDef As New SqlCommand("UPDATE tblInvLoc SET bitDefault = 0", cn, sqt)
            Dim sqcIsDef As New SqlCommand("UPDATE tblInvLoc SET bitDefault = 1 WHERE strLocName = @SQLocName", cn, sqt)
            sqcIsDef.Parameters.AddWithValue("@SQLocName", lvwLocations.SelectedItems(0).Text)
            ' The order matters: all rows are cleared first, then one row is set. Run the other
            ' way round, no row would be left as default.
            sqcNotDef.ExecuteNonQuery()
            sqcIsDef.ExecuteNonQuery()

            sqt.Commit()
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            Try
                ' Rollback errors are ignored, so the dialog reports the original exception.
                If Not sqt Is Nothing Then sqt.Rollback()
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

    ''' <summary>
    ''' Refuses to delete the default location, which is detected by icon index 0. It also refuses
    ''' any location whose tblInvExt totals are not all zero. Otherwise it deletes the tblInvLoc row
    ''' and refreshes.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwLocations.SelectedItems.Count = 0 Then Exit Sub

        If lvwLocations.SelectedItems(0).ImageIndex = 0 Then
            MessageBox.Show("Default location cannot be deleted. Please change default to another location and try again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()


            ' The SUM query always returns one row. ISNULL turns a location with no stock rows
            ' into zeros so it can be deleted. ABS keeps one item's negative stock from cancelling
            ' another's positive stock.
            Dim sqcValueCheck As New SqlCommand("SELECT ISNULL(SUM(ABS(decOnHand)),0), ISNULL(SUM(ABS(decValue)),0), ISNULL(SUM(ABS(decOpenQty)),0), ISNULL(SUM(ABS(decOpenValue)),0) FROM tblInvExt WHERE strLocName = @SQLocName", cn)
            sqcValueCheck.Parameters.AddWithValue("@SQLocName", lvwLocations.SelectedItems(0).Text)

            Using sqd As SqlDataReader = sqcValueCheck.ExecuteReader
                ' The aggregate query returns a single row, so this loop body runs once.
                Do While sqd.Read
                    ' Each of the four sums is checked in turn, and any nonzero total stops the
                    ' delete with the same message.
                    If CDec(sqd(0)) <> 0 Then Throw New InvalidUserOperationException("This location has inventory present or history present and can't be removed.")
                    If CDec(sqd(1)) <> 0 Then Throw New InvalidUserOperationException("This location has inventory present or history present and can't be removed.")
                    If CDec(sqd(2)) <> 0 Then Throw New InvalidUserOperationException("This location has inventory present or history present and can't be removed.")
                    If CDec(sqd(3)) <> 0 Then Throw New InvalidUserOperationException("This location has inventory present or history present and can't be removed.")
                Loop
                sqd.Close()
            End Using

            Dim sqc As New SqlCommand("DELETE FROM tblInvLoc WHERE strLocName = @SQLocName", cn)
            sqc.Parameters.AddWithValue("@SQLocName", lvwLocations.SelectedItems(0).Text)
            sqc.ExecuteNonQuery()
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As SqlException When ex.Number = 547
            mSystemVariables.ErrorDialog.Show(ex, Me)


        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Restores the main form if it is minimized and brings it to the front.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' The Delete key works only while the delete button is enabled. It asks for confirmation
    ''' first, and Cancel leaves the list untouched.
    ''' </summary>
    Private Sub lvwLocations_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwLocations.KeyDown
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then
            If lvwLocations.SelectedItems.Count = 0 Then Exit Sub
            Dim intDel As Integer = MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If intDel = Windows.Forms.DialogResult.Cancel Then Exit Sub
            btnDelete.PerformClick()
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Selects the first row in list order that matches. An explicit SearchText overrides the
    ''' search box text and is matched against names only. When both are empty, nothing happens.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        Dim txt As String = ""
        If Len(SearchText) > 0 Then
            txt = SearchText
        Else
            txt = txtSearch.Text
        End If

        Try
            Dim lvw As ListViewItem

            For intIndex As Integer = 0 To lvwLocations.Items.Count - 1
                lvw = lvwLocations.Items(intIndex)
                ' This is a case-insensitive prefix match, first on the name and then, for the
                ' search box only, on the description. The first row in name order wins. For
                ' example, "wa" matches "Warehouse A" before "Warehouse B".
                If StrComp(txt, Mid(lvw.Text, 1, Len(txt)), vbTextCompare) = 0 Then
                    lvw.Selected = True
                    lvwLocations.EnsureVisible(lvwLocations.Items.Count - 1)
                    lvw.EnsureVisible()
                    Exit For
                ElseIf Len(SearchText) = 0 AndAlso StrComp(txt, Mid(lvw.SubItems(1).Text, 1, Len(txt)), vbTextCompare) = 0 Then
                    lvw.Selected = True
                    lvwLocations.EnsureVisible(lvwLocations.Items.Count - 1)
                    lvw.EnsureVisible()
                    Exit For
                End If
            Next

        Catch
        End Try
    End Sub

End Class
