' A dialog that lists saved purchase entries from tblPurchRE by name, last processing date and
' vendor, and lets the user either pick one to recall or type a name to save under. The
' constructor flag chooses the mode, and the load handler adjusts the caption and save panel
' before RefreshForm fills the list over the shared connection cn. Selecting a row, typing in the
' name box or running a prefix search all update strPickedREName, the Friend field that holds the
' chosen name when the dialog closes. Deleting a row removes it from the table and reloads the
' list.
Imports VB = Microsoft.VisualBasic

Public Class frmPurchasesREPicker
    ''' <summary>
    ''' Emptied whenever the selection is cleared or the name box becomes empty.
    ''' </summary>
    Friend strPickedREName As String
    Private blnSaveMode As Boolean

    Public Sub New(ByVal ModeIsSave As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        blnSaveMode = ModeIsSave
    End Sub

    Private Sub frmJournalEntryPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not blnSaveMode Then
            pnlSave.Visible = False
            Me.Text = "Recall Saved Entry..."
        Else
            Me.Text = "Save Entry..."
        End If

        Call RefreshForm()
    End Sub

    Private Sub RefreshForm()

        Try

            ' cn is opened only if needed, but the Finally block closes it either way, so it
            ' always ends closed.
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwREEntries.BeginUpdate()
            lvwREEntries.Items.Clear()

            Dim SQRE As New SqlClient.SqlCommand("SELECT strREName, dteLastProcDate, strVendName FROM tblPurchRE ORDER BY strREName", cn)
            Using dr As SqlClient.SqlDataReader = SQRE.ExecuteReader
                Do While dr.Read
                    With lvwREEntries.Items.Add(CStr(dr(0)))
                        ' A null date shows as " --- "; otherwise "GENERAL DATE" formats both date
                        ' and time.
                        If dr.IsDBNull(1) Then
                            .SubItems.Add(" --- ")
                        Else
                            .SubItems.Add(Format(CDate(dr(1)), "GENERAL DATE"))
                        End If
                        .SubItems.Add(CStr(dr(2)))
                    End With
                Loop
                dr.Close()
            End Using

            ' OK starts disabled; selecting the first row below fires SelectedIndexChanged, which
            ' enables it and copies that name into txtName.
            OK_Button.Enabled = False
            OK_Button.Visible = True
            If lvwREEntries.Items.Count > 0 Then lvwREEntries.Items(0).Selected = True
        Catch ex As Exception
            ' On a load failure OK is hidden, so no entry can be confirmed from a partial list.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me)
        Finally
            lvwREEntries.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Not blnSaveMode Then
            If lvwREEntries.SelectedItems.Count = 0 Then
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
                Exit Sub
            End If
        Else
            ' An empty name in save mode closes the dialog as Cancel.
            If Len(txtName.Text) = 0 Then
                Me.DialogResult = DialogResult.Cancel
                Me.Close()
                Exit Sub
            Else
                For Each X As ListViewItem In lvwREEntries.Items
                    ' Case-insensitive, so typing "rent" matches an existing "Rent"; choosing
                    ' Cancel at the prompt leaves the dialog open.
                    If StrComp(X.Text, txtName.Text, CompareMethod.Text) = 0 Then
                        If MessageBox.Show("Overwrite existing entry?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub
                    End If
                Next
            End If
        End If

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lvwREEntries_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwREEntries.ItemActivate
        ' Activating a row (double-click or Enter) confirms it as if OK were clicked.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwREEntries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwREEntries.SelectedIndexChanged
        If lvwREEntries.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            strPickedREName = ""
            txtName.Clear()
        Else
            strPickedREName = lvwREEntries.SelectedItems(0).Text
            txtName.Text = strPickedREName
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub txtName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtName.KeyPress
        ' If a row is selected, clearing it runs SelectedIndexChanged, which empties txtName
        ' before the typed character is inserted, so typing starts a fresh name.
        lvwREEntries.SelectedItems.Clear()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        ' In both modes, OK is enabled only while the name box has text.
        If Len(txtName.Text) > 0 Then
            strPickedREName = txtName.Text
            OK_Button.Enabled = True
        Else
            strPickedREName = ""
            OK_Button.Enabled = False
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Call DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Call DoSearch()
    End Sub

    Private Sub DoSearch()
        ' An empty search leaves the current selection unchanged.
        If Len(txtSearch.Text) = 0 Then Exit Sub
        Try
            For I As Integer = 0 To lvwREEntries.Items.Count - 1
                With lvwREEntries.Items(I)
                    ' Prefix match, case-insensitive: searching "ab" matches a name "Abbott". The
                    ' name is checked before the vendor, and the first matching row wins.
                    If StrComp(txtSearch.Text, VB.Mid(.Text, 1, Len(txtSearch.Text)), CompareMethod.Text) = 0 Then  'matched name
                        .Selected = True
                        ' Scrolling to the last item first means scrolling back up to the match
                        ' leaves it at the top of the view.
                        lvwREEntries.EnsureVisible(lvwREEntries.Items.Count - 1)
                        .EnsureVisible()
                        Exit For
                    ElseIf StrComp(txtSearch.Text, VB.Mid(.SubItems.Item(2).Text, 1, Len(txtSearch.Text)), CompareMethod.Text) = 0 Then 'matched vendor
                        .Selected = True
                        lvwREEntries.EnsureVisible(lvwREEntries.Items.Count - 1)
                        .EnsureVisible()
                        Exit For
                    End If
                End With
            Next
        Catch : End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwREEntries.SelectedItems.Count = 0 Then Exit Sub
        If MessageBox.Show("Delete " & lvwREEntries.SelectedItems(0).Text & "?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) <> DialogResult.Yes Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim DELCmd As New SqlClient.SqlCommand("DELETE FROM tblPurchRE WHERE strREName = @SQREName", cn)
            ' The name is passed as a parameter; every row with that name is deleted.
            DELCmd.Parameters.AddWithValue("@SQREName", lvwREEntries.SelectedItems(0).Text)
            DELCmd.ExecuteNonQuery()
            ' RefreshForm closes cn in its own Finally, so the close below usually finds it
            ' already closed.
            Call RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

End Class
