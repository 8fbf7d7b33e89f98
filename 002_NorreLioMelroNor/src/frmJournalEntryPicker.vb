' Lists journal entry documents dated within a chosen range and lets the user pick one, leaving
' its document ID in strPickedDocID for the caller. Loading sets the dates and then the sort
' index, which runs the first query through the sort handler; Refresh runs it again after checking
' the dates. Selecting a row copies its document ID and enables OK, and typing in the search box
' selects the first row whose document ID or comment starts with the typed text. The shared
' connection cn is opened for each query and closed afterward.
Imports System.Data.SqlClient

Public Class frmJournalEntryPicker

    ''' <summary>
    ''' Taken from column 1 of the selected row, or set empty when nothing is selected; the caller
    ''' reads it after the dialog returns OK.
    ''' </summary>
    Friend strPickedDocID As String

    ''' <summary>
    ''' Set before showing the dialog to read tblJournalEntryDocCB instead of tblJournalEntryDoc.
    ''' </summary>
    Friend blnReceiptPaymentJournal As Boolean = False

    Private Sub frmJournalEntryPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The start date defaults to one month before the session date, so a 15 March session
        ' gives 15 February.
        Me.dtpStart.Value = DateAdd(DateInterval.Month, -1, NorreLio.Obberen.Common.Settings.mSysVariables.dteSessionDate)
        Me.dtpEnd.Value = NorreLio.Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds
        ' Setting the index raises SelectedIndexChanged, which loads the list sorted by document,
        ' so both dates must already be set.
        Me.cboSort.SelectedIndex = 1
    End Sub

    Private Sub cboSort_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSort.SelectedIndexChanged
        RefreshForm()
    End Sub

    Private Sub RefreshForm()

        Dim x As ListViewItem
        Dim cmdField As New SqlCommand
        Dim strCommandText As String = ""

        Try

            ' cn is shared; it is opened only if needed, but the Finally block closes it either
            ' way.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' EndUpdate in Finally keeps the list repainting even when the query fails.
            Me.lvwJournalEntries.BeginUpdate()
            Me.lvwJournalEntries.Items.Clear()

            cmdField.Connection = cn

            'get records
            If blnReceiptPaymentJournal Then
                strCommandText = "SELECT dteJournalDate, strJEDocID, lngJourID, strComment " & _
                    "FROM tblJournalEntryDocCB " & _
                    "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (lngJourID <> 0)"
            Else
                strCommandText = "SELECT dteJournalDate, strJEDocID, lngJourID, strComment " & _
                    "FROM tblJournalEntryDoc " & _
                    "WHERE (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (lngJourID <> 0)"
            End If

            ' Index 3 sorts comments ascending and the others sort descending; any other index
            ' leaves the rows unordered.
            Select Case Me.cboSort.SelectedIndex
                Case 0  '/ date
                    strCommandText = strCommandText & " ORDER BY dteJournalDate DESC"
                Case 1  '/ document
                    strCommandText = strCommandText & " ORDER BY strJEDocID DESC"
                Case 2  '/ journal
                    strCommandText = strCommandText & " ORDER BY lngJourID DESC"
                Case 3  '/ comment
                    strCommandText = strCommandText & " ORDER BY strComment ASC"
            End Select

            cmdField.Parameters.AddWithValue("@SQStart", Me.dtpStart.Value)
            cmdField.Parameters.AddWithValue("@SQEnd", Me.dtpEnd.Value)
            cmdField.CommandText = strCommandText

            Using dr As SqlDataReader = cmdField.ExecuteReader
                While dr.Read
                    ' The column order date, document, journal, comment must match the SubItems
                    ' indexes used later: 1 for the document ID, 3 for the comment.
                    x = Me.lvwJournalEntries.Items.Add(Format(CDate(dr.Item(0)), "SHORT DATE"))
                    x.SubItems.Add(CStr(dr.Item(1)))
                    x.SubItems.Add(CStr(dr.Item(2)))
                    x.SubItems.Add(CStr(dr.Item(3)))
                End While

                dr.Close()
            End Using

            ' Selecting row 0 raises SelectedIndexChanged, which enables OK again and fills
            ' strPickedDocID.
            Me.OK_Button.Enabled = False
            Me.OK_Button.Visible = True
            If Me.lvwJournalEntries.Items.Count > 0 Then
                Me.lvwJournalEntries.Items.Item(0).Selected = True
            End If

        Catch ex As Exception
            ' Hiding OK keeps a failed load from being confirmed.
            Me.OK_Button.Visible = False
            ErrorDialog.Show(ex, Me)
        Finally
            Me.lvwJournalEntries.EndUpdate()
            ' Errors on close are ignored so they cannot hide the original error.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' Only this path checks the range; a sort change queries with the dates as they stand.
        If Me.dtpStart.Value > Me.dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            RefreshForm()
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Me.lvwJournalEntries.SelectedItems.Count = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Activating a row, for example by double-click, acts like pressing OK.
    ''' </summary>
    Private Sub lvwJournalEntries_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJournalEntries.ItemActivate
        Me.OK_Button.PerformClick()
    End Sub

    Private Sub lvwJournalEntries_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwJournalEntries.SelectedIndexChanged
        If Me.lvwJournalEntries.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            strPickedDocID = ""
        Else
            strPickedDocID = Me.lvwJournalEntries.SelectedItems(0).SubItems(1).Text
            Me.OK_Button.Enabled = True
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub DoSearch()
        Dim i As Integer

        ' An empty search leaves the current selection as it is.
        If Len(Me.txtSearch.Text) = 0 Then Exit Sub
        Try
            For i = 0 To Me.lvwJournalEntries.Items.Count - 1
                With Me.lvwJournalEntries.Items.Item(i)
                    ' The match is a case-insensitive prefix test, document ID first and then
                    ' comment: "je" matches "JE0042". The first match in list order wins.
                    If StrComp(Me.txtSearch.Text, Mid(.SubItems(1).Text, 1, Len(Me.txtSearch.Text)), CompareMethod.Text) = 0 Then
                        .Selected = True
                        ' Scrolling to the last row first and then back to the match leaves the
                        ' match at the top of the view.
                        Me.lvwJournalEntries.EnsureVisible(Me.lvwJournalEntries.Items.Count - 1)
                        .EnsureVisible()
                        Exit For
                    ElseIf StrComp(Me.txtSearch.Text, Mid(.SubItems(3).Text, 1, Len(Me.txtSearch.Text)), CompareMethod.Text) = 0 Then
                        .Selected = True
                        Me.lvwJournalEntries.EnsureVisible(Me.lvwJournalEntries.Items.Count - 1)
                        .EnsureVisible()
                        Exit For
                    End If
                End With
            Next i
        Catch
        End Try
    End Sub

End Class
