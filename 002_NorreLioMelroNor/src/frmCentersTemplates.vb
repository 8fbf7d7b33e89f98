' Lists the allocation templates stored in tblCentersT and lets the user create, edit, delete and
' find them. New and Edit both run a frmCentersTemplate dialog in a loop. Blank grid rows are
' stripped first. The header row and its tblCentersTDT allocation rows are then written in one
' transaction. If the database step fails, the same dialog reopens with the user's input intact so
' they can retry. Each method opens the shared connection cn only when it isn't already open and
' closes it in Finally. After a save, the saved template is selected through DoSearch.
Imports NorreLio.Obberen.Common.Settings.mSysVariables
Imports NorreLio.Obberen.Common.Settings
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Public Class frmCentersTemplates

    Private Sub frmCentersTemplates_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Only restores the main form if it is minimised and brings it forward; this form stays open.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()

    End Sub

    Private Sub frmCentersTemplates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads the list but restores the selection by position, not by name. If the list shrank,
    ''' the last item is chosen instead, e.g. index 5 selected and 4 rows reloaded selects index 3.
    ''' </summary>
    Public Sub RefreshForm()

        Dim CurrentIndex As Integer = -1
        If lvwTemplates.SelectedItems.Count > 0 Then CurrentIndex = lvwTemplates.SelectedItems.Item(0).Index
        Try
            ' State 1 is ConnectionState.Open.
            If cn.State <> 1 Then cn.Open()
            lvwTemplates.BeginUpdate()
            lvwTemplates.Items.Clear()

            Dim CMD As New System.Data.SqlClient.SqlCommand("SELECT * FROM tblCentersT ORDER BY strTemplate", cn)

            Using DBReader As SqlDataReader = CMD.ExecuteReader
                Do While DBReader.Read()
                    ' Relies on the column order of SELECT *: column 0 (template name) becomes the
                    ' item text and column 1 (description) the first subitem, with image index 0.
                    lvwTemplates.Items.Add(DBReader(0), 0).SubItems.Add(DBReader(1))
                Loop
                DBReader.Close()
            End Using

        Catch ex As Exception
            ' Clears any rows added before the failure so the list is never left half filled.
            lvwTemplates.Items.Clear()
            ErrorDialog.Show(ex, Me)
        Finally
            lvwTemplates.EndUpdate()
            Try
                ' Errors while closing are swallowed so they cannot hide the load error already
                ' shown.
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try

        End Try

        Try
            If CurrentIndex = -1 Then Exit Sub
            If lvwTemplates.Items.Count = 0 Then Exit Sub
            If CurrentIndex > lvwTemplates.Items.Count - 1 Then CurrentIndex = lvwTemplates.Items.Count - 1

            lvwTemplates.Items.Item(CurrentIndex).Selected = True
            ' Scrolls to the bottom first, then back up to the chosen item, so it tends to end up
            ' near the top of the view.
            lvwTemplates.EnsureVisible(lvwTemplates.Items.Count - 1)
            lvwTemplates.EnsureVisible(CurrentIndex)
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Cancel or a blank grid ends the loop. A database error rolls back and reshows the same
    ''' dialog, so the user's entries survive for another try.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim I As Integer
        Dim Frm As New frmCentersTemplate
        Dim TRAN As SqlTransaction

        Do
100:
            If Frm.ShowDialog(Me) <> DialogResult.OK Then Exit Do

            Try
                ' Runs backwards so removing a row doesn't shift rows not yet checked. It stops at
                ' 1 because row 0 is the grid header, and an empty column 1 (center path) marks an
                ' unused row.
                For I = Frm.flxAllocations.Rows.Count - 1 To 1 Step -1
                    If Len(Frm.flxAllocations.Item(I, 1)) = 0 Then Frm.flxAllocations.Rows.Remove(I)
                Next I
                ' Only the header remains, so there is nothing to save. The local Catch shows the
                ' message and leaves the loop rather than reopening the dialog.
                If Frm.flxAllocations.Rows.Count = 1 Then Throw New InvalidUserOperationException("No Centers Found to Process - Form Blank")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                Exit Do
            End Try

            TRAN = Nothing
            Try
                If cn.State <> 1 Then cn.Open()
                ' The header insert and every detail insert commit together or not at all.
                TRAN = cn.BeginTransaction

                ' The positional INSERT depends on the table's columns being template,
                ' description, inactive in that order.
                Dim oMainCMD As New System.Data.SqlClient.SqlCommand("INSERT INTO tblCentersT VALUES (@SQstrTemplate,@SQstrDesc,@SQbitInactive)", cn, TRAN)
                oMainCMD.Parameters.AddWithValue("@SQstrTemplate", Frm.txtItem.Text)
                oMainCMD.Parameters.AddWithValue("@SQstrDesc", Frm.txtDesc.Text)
                oMainCMD.Parameters.AddWithValue("@SQbitInactive", Frm.chkInactive.Checked)
                oMainCMD.ExecuteNonQuery()
                Dim oItemCMD As New System.Data.SqlClient.SqlCommand("INSERT INTO tblCentersTDT VALUES (@SQstrTemplate,@SQuidCenterID,@SQdecPct)", cn, TRAN)
                ' A single command is reused, with its parameters rebuilt per row. Column 3 holds
                ' the center ID and column 2 the percentage. A percentage that CDec can't convert
                ' throws and rolls back the whole template.
                For I = 1 To Frm.flxAllocations.Rows.Count - 1
                    oItemCMD.Parameters.Clear()
                    oItemCMD.Parameters.AddWithValue("@SQstrTemplate", Frm.txtItem.Text)
                    Dim valIDx As Object = Frm.flxAllocations.Item(I, 3)

                    oItemCMD.Parameters.AddWithValue("@SQuidCenterID", valIDx)
                    oItemCMD.Parameters.AddWithValue("@SQdecPct", CDec(Frm.flxAllocations.Item(I, 2)))
                    oItemCMD.ExecuteNonQuery()

                Next I

                TRAN.Commit()
                mSystemVariables.MainForm.RefreshAllForms()
                ' Selects the first list item whose name or description begins with the saved
                ' name.
                Me.DoSearch(Frm.txtItem.Text)
                Exit Do

            Catch ex As Exception
                Try
                    ' TRAN is still Nothing if opening the connection or beginning the transaction
                    ' failed.
                    If Not TRAN Is Nothing Then TRAN.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> 0 Then cn.Close()
                Catch
                End Try
            End Try
        Loop
        ' The dialog is disposed only once, after the loop, because every retry reuses it.
        Frm.Dispose()

    End Sub


    ''' <summary>
    ''' Fills the dialog from the selected template, then saves with the same retry loop as btnNew.
    ''' It updates the header and rewrites the detail rows.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        Dim I As Integer
        If lvwTemplates.SelectedItems.Count = 0 Then Exit Sub
        Dim Frm As New frmCentersTemplate

        Dim tmpSTR As String
        Dim LoadFailed As Boolean = False
        Dim TRAN As SqlTransaction

        Try
            If cn.State <> 1 Then cn.Open()

            Dim oItemCMD As New System.Data.SqlClient.SqlCommand("SELECT * FROM tblCentersT WHERE strTemplate = @SQTempName", cn)
            oItemCMD.Parameters.AddWithValue("@SQTempName", lvwTemplates.SelectedItems.Item(0).Text)
            Using DBReader As SqlDataReader = oItemCMD.ExecuteReader
                ' The Read result isn't checked. If the row has gone, reading DBReader(0) throws
                ' and the load fails.
                DBReader.Read()
                With Frm
                    .txtItem.Text = DBReader(0)
                    .txtDesc.Text = DBReader(1)
                    .chkInactive.Checked = DBReader(2)

                End With
                DBReader.Close()
            End Using

            'Collect the Items
            Frm.flxAllocations.Redraw = False
            ' Keeps only the header row before the stored allocations are appended.
            Frm.flxAllocations.Rows.Count = 1
            Dim RowI As Row
            Dim cmdCenters As New SqlCommand( _
                         "SELECT tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5, tblCentersTDT.decPct, tblCentersTDT.uidCenterID " & _
                         "FROM tblCenters INNER JOIN tblCentersTDT ON tblCenters.uidCenterID = tblCentersTDT.uidCenterID " & _
                         "WHERE (tblCentersTDT.strTemplate = @SQTempName)", cn)

            cmdCenters.Parameters.AddWithValue("@SQTempName", lvwTemplates.SelectedItems.Item(0).Text)
            Using DBReader As SqlDataReader = cmdCenters.ExecuteReader
                Do While DBReader.Read()
                    RowI = Frm.flxAllocations.Rows.Add()
                    ' Builds the center path from level 1 plus each non-null deeper level, joined
                    ' by backslashes, e.g. "North", "Sales", then nulls gives "North\Sales".
                    tmpSTR = DBReader(0)
                    If Not DBReader.IsDBNull(1) Then tmpSTR = tmpSTR & "\" & DBReader(1)
                    If Not DBReader.IsDBNull(2) Then tmpSTR = tmpSTR & "\" & DBReader(2)
                    If Not DBReader.IsDBNull(3) Then tmpSTR = tmpSTR & "\" & DBReader(3)
                    If Not DBReader.IsDBNull(4) Then tmpSTR = tmpSTR & "\" & DBReader(4)
                    RowI(1) = tmpSTR
                    RowI(2) = CDec(DBReader(5))
                    RowI(3) = DBReader(6)
                Loop
                DBReader.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            LoadFailed = True
            ' Exit Sub still runs Finally, which disposes the dialog because LoadFailed is set.
            Exit Sub
        Finally
            ' Appends a trailing blank row for new entries. This also runs after a failed load,
            ' just before disposal.
            Frm.flxAllocations.Rows.Add()
            Frm.flxAllocations.Redraw = True
            Try
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
            If LoadFailed Then Frm.Dispose()
        End Try

        Do
100:
            If Frm.ShowDialog(Me) <> DialogResult.OK Then Exit Do

            Try
                For I = Frm.flxAllocations.Rows.Count - 1 To 1 Step -1
                    If Len(Frm.flxAllocations.Item(I, 1)) = 0 Then Frm.flxAllocations.Rows.Remove(I)
                Next I
                If Frm.flxAllocations.Rows.Count = 1 Then Throw New InvalidUserOperationException("No Centers Found to Process - Form Blank")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                Exit Do
            End Try

            TRAN = Nothing
            Try
                If cn.State <> 1 Then cn.Open()
                TRAN = cn.BeginTransaction

                ' Matches on the name originally selected in the list, so a changed name in the
                ' dialog renames the header row.
                Dim oMainCMD As New System.Data.SqlClient.SqlCommand("UPDATE tblCentersT SET strTemplate = @SQstrTemplate,strDesc = @SQstrDesc,bitInactive = @SQbitInactive WHERE strTemplate = @SQOLDTemplate", cn, TRAN)
                oMainCMD.Parameters.AddWithValue("@SQstrTemplate", Frm.txtItem.Text)
                oMainCMD.Parameters.AddWithValue("@SQstrDesc", Frm.txtDesc.Text)
                oMainCMD.Parameters.AddWithValue("@SQbitInactive", Frm.chkInactive.Checked)
                oMainCMD.Parameters.AddWithValue("@SQOLDTemplate", lvwTemplates.SelectedItems.Item(0).Text)

                oMainCMD.ExecuteNonQuery()

                ' Detail rows are matched on the name entered in the dialog, then every remaining
                ' grid row is inserted again.
                Dim oCMD As New System.Data.SqlClient.SqlCommand("DELETE FROM tblCentersTDT WHERE strTemplate = @SQTemplate", cn, TRAN)
                oCMD.Parameters.AddWithValue("@SQTemplate", Frm.txtItem.Text)
                oCMD.ExecuteNonQuery()



                Dim oItemCMD2 As New System.Data.SqlClient.SqlCommand("INSERT INTO tblCentersTDT VALUES (@SQstrTemplate,@SQuidCenterID,@SQdecPct)", cn, TRAN)
                For I = 1 To Frm.flxAllocations.Rows.Count - 1
                    oItemCMD2.Parameters.Clear()
                    oItemCMD2.Parameters.AddWithValue("@SQstrTemplate", Frm.txtItem.Text)
                    Dim valIDx As Object = Frm.flxAllocations.Item(I, 3)

                    oItemCMD2.Parameters.AddWithValue("@SQuidCenterID", valIDx)
                    oItemCMD2.Parameters.AddWithValue("@SQdecPct", CDec(Frm.flxAllocations.Item(I, 2)))
                    oItemCMD2.ExecuteNonQuery()

                Next I

                TRAN.Commit()
                mSystemVariables.MainForm.RefreshAllForms()
                Me.DoSearch(Frm.txtItem.Text)
                Exit Do

            Catch ex As Exception
                Try
                    If Not TRAN Is Nothing Then TRAN.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> 0 Then cn.Close()
                Catch
                End Try
            End Try
        Loop
        Frm.Dispose()

    End Sub
    ''' <summary>
    ''' Activating an item (double-click or Enter) opens it for editing.
    ''' </summary>
    Private Sub lvwTemplates_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTemplates.ItemActivate
        btnEdit.PerformClick()

    End Sub

    ''' <summary>
    ''' Deletes only the header row in tblCentersT for the selected name. No confirmation is asked
    ''' here, and the list is not reloaded directly; RefreshAllForms is called instead.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If lvwTemplates.SelectedItems.Count = 0 Then Exit Sub

        Dim oCMD As New System.Data.SqlClient.SqlCommand("DELETE FROM tblCentersT WHERE strTemplate = @SQTemName", cn)

        Try
            If cn.State <> 1 Then cn.Open()
            oCMD.Parameters.AddWithValue("@SQTemName", lvwTemplates.SelectedItems.Item(0).Text)
            oCMD.ExecuteNonQuery()
            mSystemVariables.MainForm.RefreshAllForms()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    Private Sub lvwTemplates_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwTemplates.KeyDown
        ' Reacts only while the Delete button is enabled. Any answer other than Cancel goes ahead
        ' through the button's handler.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then
            If lvwTemplates.SelectedItems.Count = 0 Then Exit Sub
            If System.Windows.Forms.MessageBox.Show("Are you sure you want to remove this item?", System.Windows.Forms.Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Cancel Then
                btnDelete.PerformClick()
            End If
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' Searches as the user types.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' An explicit SearchText overrides the search box, and with both empty nothing happens. The
    ''' first item whose name, or failing that its description, starts with the text is selected,
    ''' ignoring case, e.g. "ab" matches "ABC-01". If the text is longer than an item's value, Mid
    ''' returns the whole value, so that item simply doesn't match. Errors are swallowed, leaving
    ''' the selection as it was.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "")
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        Dim strSearch As String = ""
        If Len(SearchText) > 0 Then strSearch = SearchText Else strSearch = txtSearch.Text
        Try
            Dim iCounter As Integer
            Dim itmX As System.Windows.Forms.ListViewItem
            For iCounter = 0 To lvwTemplates.Items.Count - 1
                itmX = lvwTemplates.Items.Item(iCounter)
                If StrComp(strSearch, Mid(itmX.Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    itmX.Selected = True
                    lvwTemplates.EnsureVisible(lvwTemplates.Items.Count - 1)
                    itmX.EnsureVisible()
                    Exit For
                ElseIf StrComp(strSearch, Mid(itmX.SubItems(1).Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                    itmX.Selected = True
                    lvwTemplates.EnsureVisible(lvwTemplates.Items.Count - 1)
                    itmX.EnsureVisible()
                    Exit For
                End If
            Next iCounter
        Catch
        End Try

    End Sub

End Class
