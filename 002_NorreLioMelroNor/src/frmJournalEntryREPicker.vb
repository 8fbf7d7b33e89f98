' Shows a dialog that either recalls a saved journal entry or saves one under a name, listing
' names, last processing dates and comments from one of two tables chosen by
' blnReceiptPaymentJournal. The caller creates it in save or recall mode, sets the table flag
' before the form loads, and after an OK result reads strPickedREName. The list selection, the
' name box and the OK button are kept in step through their event handlers. Each database action
' opens the connection if needed and closes it again in its Finally block.
Imports System.Data.SqlClient

Public Class frmJournalEntryREPicker
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Result for the caller; it is set from the selected row or the typed name, and emptied when
    ''' neither exists.
    ''' </summary>
    Friend strPickedREName As String
    Private blnSaveMode As Boolean
    ''' <summary>
    ''' Load reads this flag to pick the caption, and every query reads it to pick the table, so it
    ''' must be set between the constructor and showing the form.
    ''' </summary>
    Friend blnReceiptPaymentJournal As Boolean = False

    Public Sub New(ByVal ModeIsSave As Boolean)
        InitializeComponent()
        Me.blnSaveMode = ModeIsSave
    End Sub

    Private Sub frmJournalEntryPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        ' Recall mode hides the save panel, so the only way to give a name is to select a row.
        If Not Me.blnSaveMode Then
            Me.pnlSave.Visible = False
            If Me.blnReceiptPaymentJournal = True Then
                Me.Text = "Recall Saved Receipt & Payment Journal Entry..."
            Else
                Me.Text = "Recall Saved Journal Entry..."
            End If
        Else
            If Me.blnReceiptPaymentJournal = True Then
                Me.Text = "Save Receipt & Payment Journal Entry..."
            Else
                Me.Text = "Save Journal Entry..."
            End If
        End If

        Me.RefreshForm()

    End Sub

    Private Sub RefreshForm()

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate is paired with EndUpdate in Finally, so repainting resumes even if the
            ' query fails.
            Me.lvwJournalEntries.BeginUpdate()
            Me.lvwJournalEntries.Items.Clear()

            'REFRESH TEMPLATES LIST
            Dim tmpItem As ListViewItem
            Dim sdrCommand As New SqlCommand
            Dim Query As String

            sdrCommand.Connection = cn
            Query = ""

            If Me.blnReceiptPaymentJournal = True Then
                Query = "SELECT strREName, dteLastProcDate, strComment FROM tblJournalEntryDocCBRE ORDER BY strREName"
            Else
                Query = "SELECT strREName, dteLastProcDate, strComment FROM tblJournalEntryDocRE ORDER BY strREName"
            End If

            sdrCommand.CommandText = Query
            Using sdr As SqlDataReader = sdrCommand.ExecuteReader
                While sdr.Read
                    tmpItem = Me.lvwJournalEntries.Items.Add(CStr(sdr.Item(0)))
                    ' A null last-processing date is shown as " --- " rather than passed to CDate.
                    If sdr.IsDBNull(1) Then
                        tmpItem.SubItems.Add(" --- ")
                    Else
                        tmpItem.SubItems.Add(Format(CDate(sdr.Item(1)), "GENERAL DATE"))
                    End If
                    tmpItem.SubItems.Add(CStr(sdr.Item(2)))
                End While
                sdr.Close()
            End Using

            ' OK is disabled first, then selecting the first row runs SelectedIndexChanged, which
            ' copies its name into txtName and enables OK again; an empty table leaves OK
            ' disabled.
            Me.OK_Button.Enabled = False
            Me.OK_Button.Visible = True
            If Me.lvwJournalEntries.Items.Count > 0 Then Me.lvwJournalEntries.Items(0).Selected = True

        Catch ex As Exception
            ' On failure OK is hidden, so the dialog can only be cancelled.
            Me.OK_Button.Visible = False
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Me.lvwJournalEntries.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch : End Try
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Not Me.blnSaveMode Then

            ' With no selected row in recall mode, OK acts as Cancel.
            If Me.lvwJournalEntries.SelectedItems.Count = 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

        Else

            If Len(Me.txtName.Text) = 0 Then
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            For Each lvwItem As ListViewItem In Me.lvwJournalEntries.Items
                ' A name matching an existing row, ignoring case ("abc" against "ABC"), needs
                ' confirmation, and choosing Cancel leaves the dialog open for another name.
                If StrComp(lvwItem.Text, Me.txtName.Text, CompareMethod.Text) = 0 Then
                    If MessageBox.Show("Overwrite existing entry?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                End If
            Next

        End If

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub lvwJournalEntries_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJournalEntries.ItemActivate
        ' Activating a row, usually by double-click or Enter, runs the same checks as pressing OK.
        Me.OK_Button.PerformClick()
    End Sub

    Private Sub lvwJournalEntries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJournalEntries.SelectedIndexChanged

        If Me.lvwJournalEntries.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            Me.strPickedREName = ""
            Me.txtName.Clear()
            Exit Sub
        End If

        Me.strPickedREName = Me.lvwJournalEntries.SelectedItems(0).Text
        Me.txtName.Text = Me.strPickedREName
        Me.OK_Button.Enabled = True

    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' If a row was selected, clearing the selection runs SelectedIndexChanged, which empties
        ' txtName before this key's character is inserted, so typing replaces the picked name.
        Me.lvwJournalEntries.SelectedItems.Clear()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If Len(Me.txtName.Text) > 0 Then
            Me.strPickedREName = Me.txtName.Text
            Me.OK_Button.Enabled = True
        Else
            Me.strPickedREName = ""
            Me.OK_Button.Enabled = False
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Me.DoSearch()
    End Sub

    Private Sub DoSearch()

        ' An empty search text leaves the current selection unchanged.
        If Len(Me.txtSearch.Text) = 0 Then Exit Sub
        Try
            Dim myItem As ListViewItem

            For intX As Integer = 0 To Me.lvwJournalEntries.Items.Count - 1
                myItem = Me.lvwJournalEntries.Items(intX)
                ' Prefix match ignoring case: searching "ab" takes the first two characters of
                ' "Abcd", "Ab", and matches; the comment column, SubItems(2), is tried only when
                ' the name does not match.
                If StrComp(Me.txtSearch.Text, Mid(myItem.Text, 1, Len(Me.txtSearch.Text)), CompareMethod.Text) = 0 Then
                    myItem.Selected = True
                    ' Scrolling to the last item and then back to the match moves the view up to
                    ' the match rather than leaving it at the bottom edge.
                    Me.lvwJournalEntries.EnsureVisible(Me.lvwJournalEntries.Items.Count - 1)
                    myItem.EnsureVisible()
                    Exit For
                ElseIf StrComp(Me.txtSearch.Text, Mid(myItem.SubItems(2).Text, 1, Len(Me.txtSearch.Text)), CompareMethod.Text) = 0 Then
                    myItem.Selected = True
                    Me.lvwJournalEntries.EnsureVisible(Me.lvwJournalEntries.Items.Count - 1)
                    myItem.EnsureVisible()
                    Exit For
                End If
            Next

        Catch
        End Try

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If Me.lvwJournalEntries.SelectedItems.Count = 0 Then Exit Sub
        If MessageBox.Show("Delete " & Me.lvwJournalEntries.SelectedItems(0).Text & "?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.Yes Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sqlCmd As New SqlCommand
            Dim Query As String

            sqlCmd.Connection = cn
            Query = ""

            If Me.blnReceiptPaymentJournal = True Then
                Query = "DELETE FROM tblJournalEntryDocCBRE WHERE strREName = @SQREName"
            Else
                Query = "DELETE FROM tblJournalEntryDocRE WHERE strREName = @SQREName"
            End If

            sqlCmd.CommandText = Query
            ' The name is passed as a parameter, so quotes in it cannot change the statement.
            sqlCmd.Parameters.AddWithValue("@SQREName", Me.lvwJournalEntries.SelectedItems(0).Text)
            sqlCmd.ExecuteNonQuery()

            ' RefreshForm reloads the list from the table and closes the connection itself, so the
            ' Finally below usually finds it already closed.
            Me.RefreshForm()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch : End Try
        End Try

    End Sub

End Class
