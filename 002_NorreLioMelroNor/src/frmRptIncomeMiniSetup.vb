' Sets up an income report: the user picks the current, previous or a history fiscal year, a start
' and finish date inside that year, and at least one account in each of two checked lists. Load
' reads the latest journal date from the current, previous-year and history journal tables,
' disables a year option whose lookup fails, fills the history-year combo and falls back to the
' current year. Choosing a year option or a history year narrows both date pickers to that year
' and calls RefreshForm, which reloads both account lists from the matching accounts table and
' disables OK. Checking items re-runs GoodToGo, which enables OK once both lists have a check.
' Each database step opens the shared connection cn if needed and closes it in a Finally block.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptIncomeMiniSetup

    ''' <summary>
    ''' Latest journal date in the current year; set in Load and used as the upper bound of both
    ''' pickers when the current year is chosen.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Keeps last year's end as its value when the previous-year journal lookup fails; otherwise
    ''' Load replaces it with the latest previous-year journal date.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' Default history window runs from one year before last year's start to the day before last
    ''' year's start; Load overwrites the upper end from the history journal, and the outer Catch
    ''' restores both defaults.
    ''' </summary>
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Toggle states for the select-all buttons; each click flips the flag and applies it to every
    ''' item, and RefreshForm does not reset it.
    ''' </summary>
    Private blnAllRev As Boolean = False
    Private blnAllExp As Boolean = False
    Friend uidYearID As Guid

#Region "Form Methods"

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As EventArgs) _
    Handles Me.Load
        Try
            If (cn.State <> ConnectionState.Open) Then cn.Open()

            Dim cmd1 As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmd2 As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmd3 As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)

            'Get max journal date for current year
            Try
                ' MAX with no GROUP BY returns one row even for an empty table, holding NULL;
                ' CDate then throws on DBNull and the Catch below falls back to the start of the
                ' current year.
                Using myData As SqlDataReader = cmd1.ExecuteReader

                    If myData.HasRows Then
                        myData.Read()
                        dteMaxJourDate = CDate(myData(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If

                    myData.Close()
                End Using
            Catch ex As Exception
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            'Get max journal date for previous fiscal year
            Try
                ' An empty or unreadable previous-year journal ends in the Catch, which disables
                ' the previous-year option instead of offering a range.
                Using myData As SqlDataReader = cmd2.ExecuteReader

                    If myData.HasRows Then
                        myData.Read()
                        dteMaxJourDateLY = CDate(myData(0))
                    Else : optPreviousYear.Enabled = False
                    End If

                    myData.Close()
                End Using
            Catch ex As Exception
                optPreviousYear.Enabled = False
            End Try

            ' Get max journal date for history years
            Try
                Using myData As SqlDataReader = cmd3.ExecuteReader
                    If myData.HasRows Then
                        myData.Read()
                        dteMaxJourDateHist = CDate(myData(0))
                    Else : optHistoryYear.Enabled = False
                    End If
                    myData.Close()
                End Using
                ' History years are listed only while the option is still enabled, newest first,
                ' so index 0 is the most recent year, the one optHistoryYear_CheckedChanged picks.
                If optHistoryYear.Enabled Then
                    cboHistoryYear.Items.Clear()
                    Dim SQLHistoryYears As New SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using drHistoryYears As SqlDataReader = SQLHistoryYears.ExecuteReader
                        While drHistoryYears.Read
                            cboHistoryYear.Items.Add(CStr(drHistoryYears(0)))
                        End While
                        drHistoryYears.Close()
                    End Using
                End If
            Catch ex As Exception
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try

        Catch ex As Exception
            ' Reached mainly when the connection cannot be opened; resets every date field to its
            ' initial default so the year handlers still get bounds.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try
        End Try

        'Check year option, if none then default to the current year
        If (optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False) Then
            ' Setting Checked raises optCurrentYear_CheckedChanged, which sets the date range and
            ' loads the account lists; if an option is already checked this step is skipped.
            optCurrentYear.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Reloads both account lists for the selected year: type 4 rows in groups 1 or 2 go to the
    ''' revenue list and type 5 rows to the expense list, read from tblAccounts, tblAccountsLY, or
    ''' tblAccountsHist filtered by uidYearID. Inactive accounts are left out unless chkInactive is
    ''' checked.
    ''' </summary>
    Private Sub RefreshForm()

        Try
            If (cn.State <> ConnectionState.Open) Then cn.Open()

            Dim cmd As SqlCommand
            ' BeginUpdate suspends repainting while items are cleared and added; the Finally block
            ' always calls EndUpdate so the lists redraw even after an error.
            lvwExpense.BeginUpdate()
            lvwRevenue.BeginUpdate()

            lvwExpense.Items.Clear()
            lvwRevenue.Items.Clear()

            'First get revenue accounts
            cmd = New SqlCommand
            ' A fresh command for each query keeps the @SQuidYearID parameter from being added
            ' twice to the same collection.
            cmd.Connection = cn

            If optCurrentYear.Checked = True Then
                cmd.CommandText = "SELECT intGLNumber, strDesc " & _
                                "FROM tblAccounts " & _
                                "WHERE intAccType = 4 AND (intGroupCode = 1 OR intGroupCode = 2)"
            ElseIf optPreviousYear.Checked Then
                cmd.CommandText = "SELECT intGLNumber, strDesc " & _
                                "FROM tblAccountsLY " & _
                                "WHERE intAccType = 4 AND (intGroupCode = 1 OR intGroupCode = 2)"
            ElseIf optHistoryYear.Checked Then
                cmd.CommandText = "SELECT intGLNumber, strDesc " & _
                                  "FROM tblAccountsHist " & _
                                  "WHERE intAccType = 4 AND (uidYearID = @SQuidYearID) AND (intGroupCode = 1 OR intGroupCode = 2)"
                cmd.Parameters.AddWithValue("@SQuidYearID", uidYearID)
            End If

            ' The inactive filter is appended after the WHERE clause, so each branch above must
            ' end with a complete condition.
            If chkInactive.Checked = False Then cmd.CommandText &= " AND bitInactive = 0" 'Just dont get inactive accounts.

            Using drSource As SqlDataReader = cmd.ExecuteReader
                Do While drSource.Read
                    ' Column 0, the GL number, becomes the item text and column 1, the
                    ' description, its subitem; a NULL in either makes CStr throw and the error
                    ' dialog is shown.
                    lvwRevenue.Items.Add(CStr(drSource(0))) _
                        .SubItems.Add(CStr(drSource(1)))
                Loop

                drSource.Close()
            End Using

            'Second get expense accounts
            cmd = New SqlCommand
            cmd.Connection = cn

            If optCurrentYear.Checked = True Then
                cmd.CommandText = "SELECT intGLNumber, strDesc " & _
                                "FROM tblAccounts " & _
                                "WHERE intAccType = 5 AND (intGroupCode = 1 OR intGroupCode = 2)"
            ElseIf optPreviousYear.Checked Then
                cmd.CommandText = "SELECT intGLNumber, strDesc " & _
                                "FROM tblAccountsLY " & _
                                "WHERE intAccType = 5 AND (intGroupCode = 1 OR intGroupCode = 2)"
            ElseIf optHistoryYear.Checked Then
                cmd.CommandText = "SELECT intGLNumber, strDesc " & _
                                  "FROM tblAccountsHist " & _
                                  "WHERE intAccType = 5 AND (uidYearID = @SQuidYearID) AND (intGroupCode = 1 OR intGroupCode = 2)"
                cmd.Parameters.AddWithValue("@SQuidYearID", uidYearID)
            End If

            If chkInactive.Checked = False Then cmd.CommandText &= " AND bitInactive = 0" 'Just dont get inactive accounts.

            Using drSource As SqlDataReader = cmd.ExecuteReader
                Do While drSource.Read
                    lvwExpense.Items.Add(CStr(drSource(0))) _
                        .SubItems.Add(CStr(drSource(1)))
                Loop

                drSource.Close()
            End Using

            ' Clearing the lists removes every check without going through GoodToGo, so OK is
            ' disabled here until an item in each list is checked again.
            OK_Button.Enabled = False

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            lvwExpense.EndUpdate()
            lvwRevenue.EndUpdate()
            Try
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) _
    Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Compares the full picker values; when start is later than finish the message is shown
        ' and the form stays open with no DialogResult set.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ' Setting DialogResult before Close lets a caller using ShowDialog tell OK from Cancel.
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles optCurrentYear.CheckedChanged

        ' Only the option that became checked acts; the handler of the option being unchecked also
        ' fires and does nothing.
        If optCurrentYear.Checked = True Then
            ' Clearing the history selection raises cboHistoryYear_SelectedIndexChanged, which
            ' exits early on index -1.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            ' The pickers are first widened so a new MinDate can never exceed the old MaxDate, nor
            ' a new MaxDate fall below the old MinDate, either of which throws
            ' ArgumentOutOfRangeException when moving between non-overlapping years.
            dtpStart.MinDate = #1/1/1980#  'set the lowest possible min value
            dtpStart.MaxDate = #1/1/2079#  'Set the largest possible max value
            dtpFinish.MinDate = #1/1/1980#  'set the lowest possible min value
            dtpFinish.MaxDate = #1/1/2079#  'Set the largest possible max value
            ' Both pickers are limited to the span from the current year's start to the latest
            ' journal date, and default to that whole span.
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
            dtpStart.MinDate = #1/1/1980#  'set the lowest possible min value
            dtpStart.MaxDate = #1/1/2079#  'Set the largest possible max value
            dtpFinish.MinDate = #1/1/1980#  'set the lowest possible min value
            dtpFinish.MaxDate = #1/1/2079#  'Set the largest possible max value
            ' Same as the current year, bounded by last year's start and the latest previous-year
            ' journal date, or last year's end if no journal date was read.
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
            dtpStart.MinDate = #1/1/1980#  'set the lowest possible min value
            dtpStart.MaxDate = #1/1/2079#  'Set the largest possible max value
            dtpFinish.MinDate = #1/1/1980#  'set the lowest possible min value
            dtpFinish.MaxDate = #1/1/2079#  'Set the largest possible max value
            ' Selecting index 0 raises cboHistoryYear_SelectedIndexChanged, which sets uidYearID
            ' and the date range for the newest history year and refreshes; RefreshForm below then
            ' runs again. With no history years the combo stays empty and RefreshForm uses
            ' whatever uidYearID already holds.
            If cboHistoryYear.Items.Count > 0 Then cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
            RefreshForm()
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        ' Index -1 comes from the current and previous year handlers clearing the combo; nothing
        ' is loaded then.
        If cboHistoryYear.SelectedIndex = -1 Then Exit Sub
        Try
            dtpStart.MinDate = #1/1/1980#  'set the lowest possible min value
            dtpStart.MaxDate = #1/1/2079#  'Set the largest possible max value
            dtpFinish.MinDate = #1/1/1980#  'set the lowest possible min value
            dtpFinish.MaxDate = #1/1/2079#  'Set the largest possible max value
            If (cn.State <> ConnectionState.Open) Then cn.Open()
            ' Looks up the selected fiscal year by its text; if several rows match, each
            ' overwrites the last, so the final row read wins.
            Dim SQLHistoryYear As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
            SQLHistoryYear.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
            Using drHistoryYears As SqlDataReader = SQLHistoryYear.ExecuteReader
                While drHistoryYears.Read
                    uidYearID = CType(drHistoryYears(0), Guid)
                    ' MinDate is set before MaxDate and Value last, all inside the wide range set
                    ' above, so each assignment stays within bounds for a year whose start
                    ' precedes its end.
                    dtpStart.MinDate = CDate(drHistoryYears(1))
                    dtpStart.MaxDate = CDate(drHistoryYears(2))
                    dtpStart.Value = CDate(drHistoryYears(1))
                    dtpFinish.MinDate = CDate(drHistoryYears(1))
                    dtpFinish.MaxDate = CDate(drHistoryYears(2))
                    dtpFinish.Value = CDate(drHistoryYears(2))
                End While
                drHistoryYears.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If (cn.State <> ConnectionState.Closed) Then cn.Close()
            Catch
            End Try
        End Try
        ' Runs even after a failed lookup, so the lists then reflect the previous uidYearID.
        RefreshForm()
    End Sub

    Private Sub cmdSelectAllRev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllRev.Click
        ' First click checks every item, the next unchecks them; each change raises ItemChecked
        ' and so re-runs GoodToGo.
        blnAllRev = Not blnAllRev

        ' Check all the items for this form.
        For Each fil_item As ListViewItem In lvwRevenue.Items
            fil_item.Checked = blnAllRev
        Next fil_item
    End Sub

    Private Sub cmdSelectAllExp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllExp.Click
        blnAllExp = Not blnAllExp

        ' Check all the items for this form.
        For Each fil_item As ListViewItem In lvwExpense.Items
            fil_item.Checked = blnAllExp
        Next fil_item
    End Sub

    ''' <summary>
    ''' Enables OK only when both lists have at least one checked item; any error leaves it
    ''' disabled.
    ''' </summary>
    Private Sub GoodToGo()
        Try
            If lvwRevenue.CheckedItems.Count = 0 Or _
                lvwExpense.CheckedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Catch
            OK_Button.Enabled = False
        End Try
    End Sub

    ''' <summary>
    ''' Each single check or uncheck in either list re-evaluates whether OK is enabled.
    ''' </summary>
    Private Sub lvwExpense_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwExpense.ItemChecked
        GoodToGo()
    End Sub

    Private Sub lvwRevenue_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwRevenue.ItemChecked
        GoodToGo()
    End Sub

#End Region

End Class
