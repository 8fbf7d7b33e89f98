''' <summary>
''' A dialog that lists saved entries from tblSalesRE (name, last processed date, customer name) and
''' either recalls one or names one to save, returning the chosen name through strPickedREName. The
''' constructor's mode decides on load whether the save panel shows and which caption is used.
''' RefreshForm fills the list on load and again after a delete. List selection, the name box and
''' the search box all keep strPickedREName and the OK button's enabled state in step. The shared
''' connection cn is opened on demand and closed after each query.
''' </summary>
Public Class frmSalesREPicker

    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Read by the caller after OK; set to empty whenever no row is selected and the name box is
    ''' empty.
    ''' </summary>
    Friend strPickedREName As String
    Private blnSaveMode As Boolean

    Public Sub New(ByVal ModeIsSave As Boolean)
        InitializeComponent()
        blnSaveMode = ModeIsSave

    End Sub

    Private Sub frmJournalEntryPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not blnSaveMode Then
            pnlSave.Visible = False
            Me.Text = "Recall Saved Entry..."
        Else
            Me.Text = "Save Entry..."
        End If

        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Paired with EndUpdate in Finally, so the list repaints even when the query fails.
            lvwREEntries.BeginUpdate()
            lvwREEntries.Items.Clear()

            Dim sqlCmd As New SqlClient.SqlCommand("SELECT strREName, dteLastProcDate, strCustName FROM tblSalesRE ORDER BY strREName", cn)
            Using sdr As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                Do While sdr.Read
                    Dim LVI As ListViewItem = lvwREEntries.Items.Add(CStr(sdr.Item(0)))
                    ' A null last processed date is shown as " --- " rather than a formatted date.
                    If sdr.IsDBNull(1) Then
                        LVI.SubItems.Add(" --- ")
                    Else
                        LVI.SubItems.Add(Format(CDate(sdr.Item(1)), "GENERAL DATE"))
                    End If
                    LVI.SubItems.Add(CStr(sdr.Item(2)))
                Loop
                sdr.Close()
            End Using
            OK_Button.Enabled = False
            OK_Button.Visible = True

            ' Selecting the first row raises SelectedIndexChanged, which enables OK and copies
            ' that name into txtName in both modes.
            If lvwREEntries.Items.Count > 0 Then lvwREEntries.Items(0).Selected = True
        Catch ex As Exception
            ' On a load failure OK is hidden, so the dialog can only be dismissed without a pick.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me)
        Finally
            lvwREEntries.EndUpdate()

            Try
                ' State is tested as a number, so any state other than Closed (zero) leads to a
                ' close; close errors are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' In recall mode, OK with no row selected ends the dialog as Cancel.
        If Not blnSaveMode Then
            If (lvwREEntries.SelectedItems.Count = 0) Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
        Else
            If (Len(txtName.Text) = 0) Then
                Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If

            ' Names are compared ignoring case, so "Acme" matches "ACME"; choosing Cancel at the
            ' prompt keeps the dialog open.
            For Each lvi As ListViewItem In lvwREEntries.Items
                If StrComp(lvi.Text, txtName.Text, CompareMethod.Text) = 0 Then
                    If MessageBox.Show("Overwrite existing entry?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = System.Windows.Forms.DialogResult.Cancel Then Exit Sub
                End If
            Next
        End If

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub lvwREEntries_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwREEntries.ItemActivate
        ' Double-click or Enter on a row runs the same checks as the OK button.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwREEntries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwREEntries.SelectedIndexChanged
        If lvwREEntries.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            strPickedREName = ""
            ' Clearing the box raises TextChanged, which also disables OK.
            txtName.Clear()
        Else
            strPickedREName = lvwREEntries.SelectedItems(0).Text
            txtName.Text = strPickedREName
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' KeyPress fires before the character is inserted, so with a row selected, deselecting
        ' clears txtName first and the typed name starts from scratch.
        lvwREEntries.SelectedItems.Clear()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        If Len(txtName.Text) > 0 Then
            strPickedREName = txtName.Text
            OK_Button.Enabled = True
        Else
            strPickedREName = ""
            OK_Button.Enabled = False
        End If
    End Sub

    Private Sub btnSearch_Click(sender As System.Object, e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(sender As System.Object, e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub DoSearch()
        ' An empty search leaves the current selection untouched.
        If Len(txtSearch.Text) = 0 Then Return
        Try
            For i As Integer = 0 To (lvwREEntries.Items.Count - 1)
                Dim lvi As ListViewItem = lvwREEntries.Items.Item(i)
                ' Case-insensitive prefix match on the name, then on the customer column; "ab"
                ' matches "Abbott", but "abc" does not match "Ab".
                If StrComp(txtSearch.Text, Mid(lvi.Text, 1, Len(txtSearch.Text)), CompareMethod.Text) = 0 Then
                    'if so, set selected=true for the item
                    lvi.Selected = True
                    ' Scrolling to the last row first means the later scroll to the match brings
                    ' it in from above, so it tends to show near the top.
                    lvwREEntries.EnsureVisible(lvwREEntries.Items.Count - 1)
                    'make sure item is visible
                    lvi.EnsureVisible()
                    ' Only the first matching row in list order is selected.
                    Exit For
                ElseIf StrComp(txtSearch.Text, Mid(lvi.SubItems(2).Text, 1, Len(txtSearch.Text)), CompareMethod.Text) = 0 Then
                    'if so, set selected=true for the item
                    lvi.Selected = True
                    lvwREEntries.EnsureVisible(lvwREEntries.Items.Count - 1)
                    'make sure item is visible
                    lvi.EnsureVisible()
                    Exit For
                End If
            Next
        Catch
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwREEntries.SelectedItems.Count = 0 Then Exit Sub

        If MessageBox.Show("Delete " & lvwREEntries.SelectedItems(0).Text & "?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> System.Windows.Forms.DialogResult.Yes Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim sqlCmd As New SqlClient.SqlCommand("DELETE FROM tblSalesRE WHERE strREName = @SQREName", cn)
            ' The row is deleted by its displayed name, after a Yes confirmation.
            sqlCmd.Parameters.AddWithValue("@SQREName", lvwREEntries.SelectedItems(0).Text)
            sqlCmd.ExecuteNonQuery()
            ' RefreshForm closes cn itself; the state test in Finally then skips a second close.
            RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

End Class
