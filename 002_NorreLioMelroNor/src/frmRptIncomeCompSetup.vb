' Lets the user pick two date ranges for an income comparison report, each taken from the current
' year, last year or a stored history year. On load it reads the latest journal date from the
' current, last-year and history journal tables, and the list of history fiscal years, and
' disables the year options whose data can't be read. Each option handler clamps its pair of date
' pickers to that year's span, and picking a history year queries that year's start, end and ID.
' The shared connection is opened and closed around each database step, and the caller reads the
' pickers and the Friend year IDs after OK closes the dialog.
Imports System.Data.SqlClient

Public Class frmRptIncomeCompSetup

    ''' <summary>
    ''' Upper bound for current-year pickers; set in Load from tblJournal, falling back to the start
    ''' of the current year.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Upper bound for last-year pickers; keeps this default from the settings when tblJournalLY
    ''' can't be read.
    ''' </summary>
    Private dteMaxJourDateLY As Date = Obberen.Common.Settings.mSysVariables.dteLYEnded
    ''' <summary>
    ''' One year before the start of last year, taken as the earliest history date.
    ''' </summary>
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, Obberen.Common.Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' The day before last year started, i.e. the latest possible history date, used until
    ''' tblJournalHist supplies its maximum.
    ''' </summary>
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, Obberen.Common.Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' ID of the history year chosen for range 1, set by cboHistoryYear1_SelectedIndexChanged and
    ''' read by the caller; switching to another option does not clear it.
    ''' </summary>
    Friend uidYearID1 As Guid
    Friend uidYearID2 As Guid

    ''' <summary>
    ''' The three probes below each have their own Try, so one failed table only disables its own
    ''' options while the outer Catch handles a failure to open the connection.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

        Try

            ' The connection is shared program-wide, so it is opened only if needed and closed in
            ' the Finally below.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            'Get the maximum journal date from tblJournal
            Dim cmdGetMaxJourDate As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn)

            'Get the maximum journal date from tblJournalLY
            Dim cmdGetMaxJourDateLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", mSystemVariables.cn)

            'Get the maximum journal date from tblJournalHist
            Dim cmdGetMaxJourDateHist As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", mSystemVariables.cn)

            Try
                ' MAX with no GROUP BY always returns one row, so HasRows is true even for an
                ' empty table; the NULL it then returns makes CDate throw and the Catch applies
                ' the fallback.
                Using rdr As SqlDataReader = cmdGetMaxJourDate.ExecuteReader()
                    If rdr.HasRows Then
                        rdr.Read()
                        dteMaxJourDate = CDate(rdr(0))
                    Else
                        dteMaxJourDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    rdr.Close()
                End Using

            Catch
                ' With no readable current journal, the current-year range collapses to start at
                ' and end on the first day of the year.
                dteMaxJourDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            End Try

            Try
                ' As above, an empty last-year table ends in this Catch, which disables the
                ' previous-year choice for both ranges.
                Using rdr As SqlDataReader = cmdGetMaxJourDateLY.ExecuteReader()
                    If rdr.HasRows Then
                        rdr.Read()
                        dteMaxJourDateLY = CDate(rdr(0))
                    Else
                        optPreviousYear1.Enabled = False
                        optPreviousYear2.Enabled = False
                    End If
                    rdr.Close()
                End Using

            Catch
                optPreviousYear1.Enabled = False
                optPreviousYear2.Enabled = False
            End Try

            Try
                ' An empty history table likewise fails at CDate, so the Catch disables history
                ' for both ranges and empties both combos.
                Using rdr As SqlDataReader = cmdGetMaxJourDateHist.ExecuteReader()
                    If rdr.HasRows Then
                        rdr.Read()
                        dteMaxJourDateHist = CDate(rdr(0))
                    Else
                        optHistoryYear1.Enabled = False
                        optHistoryYear2.Enabled = False
                    End If
                    rdr.Close()
                End Using
                ' The fiscal year list is loaded only while history is still available; it is
                ' sorted newest first, which the history option handlers rely on when they select
                ' index 0.
                If optHistoryYear1.Enabled = True Then
                    cboHistoryYear1.Items.Clear()
                    cboHistoryYear2.Items.Clear()
                    Dim cmdFiscal As New SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", mSystemVariables.cn)
                    Using rdr As SqlDataReader = cmdFiscal.ExecuteReader()
                        While rdr.Read()
                            ' Both combos get the same list, so the two ranges can be compared
                            ' across any pair of stored years.
                            cboHistoryYear1.Items.Add(CStr(rdr(0)))
                            cboHistoryYear2.Items.Add(CStr(rdr(0)))
                        End While
                        rdr.Close()
                    End Using
                End If

            Catch
                optHistoryYear1.Enabled = False
                optHistoryYear2.Enabled = False
                cboHistoryYear1.Items.Clear()
                cboHistoryYear2.Items.Clear()
            End Try

        Catch ex As Exception

            'Set to default values
            dteMaxJourDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            ' Outer fallback restores every bound to its settings-based default, so the option
            ' handlers still have usable limits.
            dteMaxJourDateLY = Obberen.Common.Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, Obberen.Common.Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Obberen.Common.Settings.mSysVariables.dteLYStarted)

        Finally

            Try
                ' Close errors are swallowed so they cannot replace the exception, or the normal
                ' exit, of the block above.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try

        End Try

        'Set default option types to current year

        If optCurrentYear1.Checked = False And optPreviousYear1.Checked = False And optHistoryYear1.Checked = False Then
            ' Checking these raises their CheckedChanged handlers, which set the first picker
            ' limits and values; if an option was already checked, nothing is forced.
            optCurrentYear1.Checked = True
            optCurrentYear2.Checked = True
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Or evaluates both comparisons; either range with its start after its finish keeps the
        ' dialog open.
        If dtpStart1.Value > dtpFinish1.Value Or dtpStart2.Value > dtpFinish2.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            ' Setting DialogResult is what the caller tests; Close alone would leave the result
            ' unset.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Returns Cancel so the caller skips the report.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear1.CheckedChanged

        If optCurrentYear1.Checked = True Then

            ' Index -1 makes cboHistoryYear1_SelectedIndexChanged exit at once, so clearing the
            ' history choice runs no query.
            cboHistoryYear1.SelectedIndex = -1

            lblHistoryYear1.Enabled = False
            cboHistoryYear1.Enabled = False

            ' A DateTimePicker throws if MinDate is set above its MaxDate or MaxDate below its
            ' MinDate, so the limits are first widened to a range that holds any year and then
            ' narrowed in any order.
            dtpStart1.MinDate = #1/1/1980#
            dtpStart1.MaxDate = #1/1/2079#
            dtpFinish1.MinDate = #1/1/1980#
            dtpFinish1.MaxDate = #1/1/2079#

            dtpStart1.MinDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpStart1.MaxDate = dteMaxJourDate

            dtpFinish1.MinDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish1.MaxDate = dteMaxJourDate

            ' Range 1 then defaults to the full current year up to the latest journal entry.
            dtpStart1.Value = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish1.Value = dteMaxJourDate

        End If

    End Sub

    ''' <summary>
    ''' Same steps as the current-year handler, bounded by the start of last year and the last
    ''' journal date found in tblJournalLY.
    ''' </summary>
    Private Sub optPreviousYear1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear1.CheckedChanged

        If optPreviousYear1.Checked = True Then

            cboHistoryYear1.SelectedIndex = -1

            lblHistoryYear1.Enabled = False
            cboHistoryYear1.Enabled = False

            dtpStart1.MinDate = #1/1/1980#
            dtpStart1.MaxDate = #1/1/2079#
            dtpFinish1.MinDate = #1/1/1980#
            dtpFinish1.MaxDate = #1/1/2079#

            dtpStart1.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpStart1.MaxDate = dteMaxJourDateLY

            dtpFinish1.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpFinish1.MaxDate = dteMaxJourDateLY

            dtpStart1.Value = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpFinish1.Value = dteMaxJourDateLY

        End If

    End Sub

    Private Sub optHistoryYear1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear1.CheckedChanged

        ' Limits are only widened here; the combo handler sets the narrow ones once a year is
        ' chosen.
        If optHistoryYear1.Checked = True Then
            dtpStart1.MinDate = #1/1/1980#
            dtpStart1.MaxDate = #1/1/2079#
            dtpFinish1.MinDate = #1/1/1980#
            dtpFinish1.MaxDate = #1/1/2079#

            ' Selecting index 0 raises cboHistoryYear1_SelectedIndexChanged, which loads that
            ' year's dates. The list is filled newest first, so this picks the latest stored year.
            ' With an empty list no year is selected.
            If cboHistoryYear1.Items.Count > 0 Then cboHistoryYear1.SelectedIndex = 0
            lblHistoryYear1.Enabled = True
            cboHistoryYear1.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Mirrors optCurrentYear1_CheckedChanged for the second range's pickers and combo.
    ''' </summary>
    Private Sub optCurrentYear2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear2.CheckedChanged

        If optCurrentYear2.Checked = True Then

            cboHistoryYear2.SelectedIndex = -1

            lblHistoryYear2.Enabled = False
            cboHistoryYear2.Enabled = False

            dtpStart2.MinDate = #1/1/1980#
            dtpStart2.MaxDate = #1/1/2079#
            dtpFinish2.MinDate = #1/1/1980#
            dtpFinish2.MaxDate = #1/1/2079#

            dtpStart2.MinDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpStart2.MaxDate = dteMaxJourDate

            dtpFinish2.MinDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish2.MaxDate = dteMaxJourDate


            dtpStart2.Value = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish2.Value = dteMaxJourDate

        End If
    End Sub

    ''' <summary>
    ''' Mirrors optPreviousYear1_CheckedChanged for the second range.
    ''' </summary>
    Private Sub optPreviousYear2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear2.CheckedChanged
        If optPreviousYear2.Checked = True Then

            cboHistoryYear2.SelectedIndex = -1

            lblHistoryYear2.Enabled = False
            cboHistoryYear2.Enabled = False

            dtpStart2.MinDate = #1/1/1980#
            dtpStart2.MaxDate = #1/1/2079#
            dtpFinish2.MinDate = #1/1/1980#
            dtpFinish2.MaxDate = #1/1/2079#

            dtpStart2.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpStart2.MaxDate = dteMaxJourDateLY

            dtpFinish2.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpFinish2.MaxDate = dteMaxJourDateLY

            dtpStart2.Value = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpFinish2.Value = dteMaxJourDateLY

        End If
    End Sub

    ''' <summary>
    ''' Mirrors optHistoryYear1_CheckedChanged for the second range.
    ''' </summary>
    Private Sub optHistoryYear2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear2.CheckedChanged

        If optHistoryYear2.Checked = True Then
            dtpStart2.MinDate = #1/1/1980#
            dtpStart2.MaxDate = #1/1/2079#
            dtpFinish2.MinDate = #1/1/1980#
            dtpFinish2.MaxDate = #1/1/2079#
            ' The other option handlers leave the combo at -1, so selecting 0 here is a real
            ' change and raises the SelectedIndexChanged handler that loads the year's dates.
            If cboHistoryYear2.Items.Count > 0 Then cboHistoryYear2.SelectedIndex = 0
            lblHistoryYear2.Enabled = True
            cboHistoryYear2.Enabled = True
        End If

    End Sub

    Private Sub cboHistoryYear1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear1.SelectedIndexChanged

        ' -1 is the cleared state set by the current-year and last-year handlers.
        If cboHistoryYear1.SelectedIndex = -1 Then Exit Sub

        Try
            ' Widened first so the new start and end from the query can be applied without
            ' crossing the old limits.
            dtpStart1.MinDate = #1/1/1980#
            dtpStart1.MaxDate = #1/1/2079#
            dtpFinish1.MinDate = #1/1/1980#
            dtpFinish1.MaxDate = #1/1/2079#
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdFiscal As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", mSystemVariables.cn)
            ' The combo text is the fiscal year as a string, compared with intFiscalYr on the
            ' server.
            cmdFiscal.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear1.Text)
            Using rdr As SqlDataReader = cmdFiscal.ExecuteReader()
                ' If several rows share one fiscal year, each overwrites the last, so the final
                ' row read decides the ID and dates.
                While rdr.Read()
                    uidYearID1 = If(rdr(0) Is Nothing, Nothing, CType(rdr(0), Guid))
                    dtpStart1.MinDate = CDate(rdr(1))
                    dtpStart1.MaxDate = CDate(rdr(2))
                    ' Range 1 defaults to the whole chosen history year, and both pickers are held
                    ' inside it.
                    dtpStart1.Value = CDate(rdr(1))
                    dtpFinish1.MinDate = CDate(rdr(1))
                    dtpFinish1.MaxDate = CDate(rdr(2))
                    dtpFinish1.Value = CDate(rdr(2))
                End While
                rdr.Close()
            End Using

        Catch ex As Exception
            ' A failed lookup is reported but leaves the pickers on the widened limits set above.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Same lookup as cboHistoryYear1_SelectedIndexChanged, filling uidYearID2 and the second
    ''' range's pickers.
    ''' </summary>
    Private Sub cboHistoryYear2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear2.SelectedIndexChanged

        If cboHistoryYear2.SelectedIndex = -1 Then Exit Sub

        Try
            dtpStart2.MinDate = #1/1/1980#
            dtpStart2.MaxDate = #1/1/2079#
            dtpFinish2.MinDate = #1/1/1980#
            dtpFinish2.MaxDate = #1/1/2079#
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmdFiscal As New SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", mSystemVariables.cn)
            cmdFiscal.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear2.Text)
            Using rdr As SqlDataReader = cmdFiscal.ExecuteReader()
                While rdr.Read()
                    ' uidYearID2 is the ID the caller reads for the second range.
                    uidYearID2 = If(rdr(0) Is Nothing, Nothing, CType(rdr(0), Guid))
                    dtpStart2.MinDate = CDate(rdr(1))
                    dtpStart2.MaxDate = CDate(rdr(2))
                    dtpStart2.Value = CDate(rdr(1))
                    dtpFinish2.MinDate = CDate(rdr(1))
                    dtpFinish2.MaxDate = CDate(rdr(2))
                    dtpFinish2.Value = CDate(rdr(2))
                End While
                rdr.Close()
            End Using

        Catch ex As Exception
            ' Errors are shown to the user rather than raised, so the dialog stays open.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
