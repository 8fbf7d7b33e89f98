' A report setup dialog where the user picks a fiscal year (current, previous or a history year),
' a start/finish date range and one or more accounts before confirming with OK. On load it reads
' the latest journal date from each journal table to set date limits, and it disables the previous
' or history option when that data cannot be read. Choosing a year option resets the date pickers'
' bounds and calls RefreshForm, which reloads the account list from the matching accounts table.
' The OK button stays enabled only while an account is selected, and the dialog closes with OK
' only when the start date is not after the finish date.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptGeneralSetup
#Region "Declarations"

    ''' <summary>
    ''' Latest current-year journal date, filled in on load; it becomes the upper date bound for the
    ''' current year.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Field initializers give usable defaults before the load queries run; the load handler
    ''' overwrites them only when a query returns a date.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' History range default: one year before last year's start up to the day before it. For
    ''' example, if last year started on 1 January of year Y, the range is 1 January to 31 December
    ''' of year Y-1.
    ''' </summary>
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    Friend uidYearID As Guid

#End Region

#Region "Control Events"
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdMaxJourDate As SqlCommand = _
                New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdMaxJourDateLY As SqlCommand = _
                New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmdMaxJourDateHist As SqlCommand = _
                New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)

            ' Each of the three table reads has its own Try, so a failure in one still lets the
            ' others run. MAX over an empty table returns a single NULL row, so HasRows is true
            ' and assigning DBNull to a Date throws. That path goes to the Catch fallback rather
            ' than the Else branch.
            Try
                Using MaxDateJournal As SqlDataReader = cmdMaxJourDate.ExecuteReader
                    If MaxDateJournal.HasRows Then
                        MaxDateJournal.Read()
                        dteMaxJourDate = MaxDateJournal.Item(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    MaxDateJournal.Close()
                End Using
            Catch
                ' With no readable current-year journal date, the upper bound becomes the year's
                ' start, so the pickers allow only that single day.
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                Using MaxDateJournalLY As SqlDataReader = cmdMaxJourDateLY.ExecuteReader
                    If MaxDateJournalLY.HasRows Then
                        MaxDateJournalLY.Read()
                        dteMaxJourDateLY = MaxDateJournalLY.Item(0)
                    Else
                        ' Without a readable last-year date, the previous-year option cannot be
                        ' chosen; dteMaxJourDateLY keeps its initializer value.
                        optPreviousYear.Enabled = False
                    End If
                    MaxDateJournalLY.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

            Try
                Using MaxDateJournalHist As SqlDataReader = cmdMaxJourDateHist.ExecuteReader
                    If MaxDateJournalHist.HasRows Then
                        MaxDateJournalHist.Read()
                        dteMaxJourDateHist = MaxDateJournalHist.Item(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    MaxDateJournalHist.Close()
                End Using

                ' The year list is loaded only while the history option is still enabled, meaning
                ' the history journal date read succeeded.
                If optHistoryYear.Enabled Then
                    cboHistoryYear.Items.Clear()
                    ' Years come newest first, so index 0, which optHistoryYear_CheckedChanged
                    ' selects, is the most recent history year.
                    Dim SQ As New SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using History As SqlDataReader = SQ.ExecuteReader
                        While History.Read
                            cboHistoryYear.Items.Add(CStr(History.Item(0)))
                        End While
                        History.Close()
                    End Using
                End If
            Catch
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try

        Catch ex As Exception
            ' Reached mainly when the connection cannot be opened: all bounds are put back to
            ' their initializer defaults.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' When no year option is set yet, checking optCurrentYear raises its CheckedChanged
        ' handler. That handler sets the current-year date bounds and fills the account list.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then
            optCurrentYear.Checked = True
            optSortDate.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Reloads lvwAccounts with accounts for the selected year. The year option picks the table
    ''' (tblAccounts, tblAccountsLY or tblAccountsHist), and chkInactive decides whether inactive
    ''' accounts are kept. Every variant excludes rows flagged bitLinkCEarnings and keeps only
    ''' intGroupCode below 3.
    ''' </summary>
    Private Sub RefreshForm()

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate stops repainting while the list is rebuilt. The matching EndUpdate is in
            ' Finally so drawing resumes even when the query fails.
            lvwAccounts.BeginUpdate()
            lvwAccounts.Items.Clear()
            Dim tempCommand As New SqlCommand
            tempCommand.Connection = cn
            If optCurrentYear.Checked = True Then
                If chkInactive.Checked = False Then
                    tempCommand.CommandText = "SELECT intGLNumber, strDesc " & _
                                              "FROM tblAccounts " & _
                                              "WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 AND bitInactive = 0 " & _
                                              "ORDER BY intGLNumber"
                Else
                    tempCommand.CommandText = "SELECT intGLNumber, strDesc " & _
                                          "FROM tblAccounts " & _
                                          "WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 " & _
                                          "ORDER BY intGLNumber"
                End If

            ElseIf optPreviousYear.Checked = True Then
                If chkInactive.Checked = False Then
                    tempCommand.CommandText = "SELECT intGLNumber, strDesc " & _
                                          "FROM tblAccountsLY " & _
                                          "WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 AND bitInactive = 0 " & _
                                          "ORDER BY intGLNumber"
                Else
                    tempCommand.CommandText = "SELECT intGLNumber, strDesc " & _
                                          "FROM tblAccountsLY " & _
                                          "WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 " & _
                                          "ORDER BY intGLNumber"
                End If
            ElseIf optHistoryYear.Checked = True Then
                If chkInactive.Checked = False Then
                    tempCommand.CommandText = "SELECT intGLNumber, strDesc " & _
                                          "FROM tblAccountsHist " & _
                                          "WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 AND uidYearID = @SQuidYearID AND bitInactive = 0 " & _
                                          "ORDER BY intGLNumber"
                Else
                    tempCommand.CommandText = "SELECT intGLNumber, strDesc " & _
                                          "FROM tblAccountsHist " & _
                                          "WHERE bitLinkCEarnings = 0 AND intGroupCode < 3 AND uidYearID = @SQuidYearID " & _
                                          "ORDER BY intGLNumber"
                End If
                ' Only the history tables hold several years, so only that branch filters on the
                ' year chosen in cboHistoryYear.
                tempCommand.Parameters.AddWithValue("@SQuidYearID", Me.uidYearID)
            End If

            Using accounts As SqlDataReader = tempCommand.ExecuteReader
                While accounts.Read
                    ' The GL number becomes the item text and the description becomes the second
                    ' column.
                    lvwAccounts.Items.Add(CStr(accounts.Item(0))).SubItems.Add(CStr(accounts.Item(1)))
                End While
                accounts.Close()
            End Using
            ' Clearing the list removes any selection, so this normally disables OK until the user
            ' picks accounts again.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwAccounts.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region "OK/Cancel Buttons"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The dialog stays open on an invalid range. For example, a start of the 10th and a finish
        ' of the 5th shows the warning and leaves DialogResult unset.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

#Region "Controls Events"

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged

        If optCurrentYear.Checked = True Then
            ' Setting the index to -1 raises SelectedIndexChanged, but that handler ignores -1, so
            ' no history query runs here.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            'Set Mins and Maxes for Start/Finish
            dtpStart.MinDate = New Date(1980, 1, 1)
            ' A DateTimePicker throws when MinDate is set above the current MaxDate or MaxDate
            ' below MinDate. Widening both bounds first lets the narrower range below be applied
            ' in any order.
            dtpStart.MaxDate = New Date(2079, 1, 1)
            dtpFinish.MinDate = New Date(1980, 1, 1)
            dtpFinish.MaxDate = New Date(2079, 1, 1)

            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate
            RefreshForm()
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged

        If optPreviousYear.Checked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpStart.MinDate = New Date(1980, 1, 1)
            dtpStart.MaxDate = New Date(2079, 1, 1)
            dtpFinish.MinDate = New Date(1980, 1, 1)
            dtpFinish.MaxDate = New Date(2079, 1, 1)

            ' Previous-year range: from last year's start to its latest journal date, with the
            ' pickers initially spanning the whole range.
            dtpStart.MinDate = mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY
            dtpStart.Value = mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY
            RefreshForm()
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then
            'Set Mins and Maxes for Start/Finish
            dtpStart.MinDate = New Date(1980, 1, 1)
            dtpStart.MaxDate = New Date(2079, 1, 1)
            dtpFinish.MinDate = New Date(1980, 1, 1)
            dtpFinish.MaxDate = New Date(2079, 1, 1)

            ' Setting index 0 raises SelectedIndexChanged, which loads uidYearID and the date
            ' bounds for that year. It must run before RefreshForm, because the account query
            ' filters on uidYearID. With an empty list no year is selected.
            If cboHistoryYear.Items.Count > 0 Then cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
            RefreshForm()
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                'Set Mins and Maxes for Start/Finish
                dtpStart.MinDate = New Date(1980, 1, 1)
                dtpStart.MaxDate = New Date(2079, 1, 1)
                dtpFinish.MinDate = New Date(1980, 1, 1)
                dtpFinish.MaxDate = New Date(2079, 1, 1)
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Gets the selected fiscal year's ID and start/end dates. If several rows match,
                ' the last one read sets the values. If none match, the bounds stay wide and
                ' uidYearID keeps its previous value.
                Dim date_maxmin As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                date_maxmin.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)

                Using dates As SqlDataReader = date_maxmin.ExecuteReader
                    While dates.Read
                        Me.uidYearID = dates.Item(0)
                        dtpStart.MinDate = dates.Item(1)
                        dtpStart.MaxDate = dates.Item(2)
                        dtpStart.Value = dates.Item(1)
                        dtpFinish.MinDate = dates.Item(1)
                        dtpFinish.MaxDate = dates.Item(2)
                        dtpFinish.Value = dates.Item(2)
                    End While
                    dates.Close()
                End Using

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
            ' Runs outside the Try, so the account list is reloaded even if the date lookup
            ' failed. RefreshForm opens the connection again, since the Finally above closed it.
            RefreshForm()

        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        'Refresh the account list when the inactive filter changes
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        'Select All Items in List
        If lvwAccounts.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle: when every item is already selected it clears the selection, otherwise
        ' it selects all. For example, with 3 of 5 selected, all 5 become selected.
        If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then
            For Each item As ListViewItem In lvwAccounts.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwAccounts.Items
                item.Selected = True
            Next
            lvwAccounts.Focus()
        End If

        ' Selecting items in a loop may already raise SelectedIndexChanged; calling GoodToGo once
        ' more makes sure the OK state matches the final selection.
        GoodToGo()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled exactly when at least one account is selected. Both selection handlers and
    ''' RefreshForm call this to keep the button in step with the list.
    ''' </summary>
    Private Sub GoodToGo()
        'Determines if OK Button should be enabled
        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        OK_Button.Enabled = True
    End Sub

#End Region

End Class
