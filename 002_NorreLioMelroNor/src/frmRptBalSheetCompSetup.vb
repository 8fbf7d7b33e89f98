' Backs a setup dialog with two sides, suffixed 1 and 2, where each side picks the current year,
' last year or a history year plus an as-at date. On load it reads the latest journal dates from
' the current, last-year and history journal tables into the form's fields. It disables year
' options whose table cannot be read and fills both history year lists. The option handlers then
' bound each date picker to the chosen year, and picking a history year looks up that year's ID
' and dates. All database work goes through the shared connection cn, which each handler opens and
' closes itself.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptBalSheetCompSetup
    ''' <summary>
    ''' Latest current-year journal date, set only by Load; it is the upper bound and starting value
    ''' of a picker whenever current year is chosen.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Holds the end of last year until Load reads the latest last-year journal date.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' The default history range is the year before last year: from one year before last year's
    ''' start through the day before last year's start.
    ''' </summary>
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Year IDs of the history years picked on each side, set by the combo handlers. They keep
    ''' their last value when a side switches back to current or previous year.
    ''' </summary>
    Friend uidYearID1, uidYearID2 As Guid

    Private Sub frmRptBalSheetSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The outer Catch is reached only when something outside the three inner Try blocks fails,
        ' such as opening the connection. It then restores every date field to its default.
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmdMaxDate As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdMaxDateLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmdMaxDateHist As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)
            Try
                ' MAX over an empty table still returns one row holding NULL, so the conversion to
                ' Date throws and the Catch uses the start of the current year instead.
                Using rdr As SqlClient.SqlDataReader = cmdMaxDate.ExecuteReader
                    If rdr.HasRows Then
                        rdr.Read()
                        dteMaxJourDate = rdr(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    rdr.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try
            Try
                ' Any failure here disables both previous-year options, so neither side can pick
                ' last year.
                Using rdr As SqlClient.SqlDataReader = cmdMaxDateLY.ExecuteReader
                    If rdr.HasRows Then
                        rdr.Read()
                        dteMaxJourDateLY = rdr(0)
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
                Using rdr As SqlClient.SqlDataReader = cmdMaxDateHist.ExecuteReader
                    If rdr.HasRows Then
                        rdr.Read()
                        dteMaxJourDateHist = rdr(0)
                    Else
                        optHistoryYear1.Enabled = False
                        optHistoryYear2.Enabled = False
                    End If
                    rdr.Close()
                End Using
                ' Enabled is still True only if the history query succeeded. Both lists get the
                ' same fiscal years, newest first, stored as text.
                If optHistoryYear1.Enabled = True Then
                    cboHistoryYear1.Items.Clear()
                    cboHistoryYear2.Items.Clear()
                    Dim cmdHist As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using rdrHist As SqlClient.SqlDataReader = cmdHist.ExecuteReader
                        Do While rdrHist.Read
                            cboHistoryYear1.Items.Add(CStr(rdrHist(0)))
                            cboHistoryYear2.Items.Add(CStr(rdrHist(0)))
                        Loop
                        rdrHist.Close()
                    End Using
                End If
            Catch
                ' Any failure in the history step leaves both sides without the history option and
                ' with empty lists.
                optHistoryYear1.Enabled = False
                optHistoryYear2.Enabled = False
                cboHistoryYear1.Items.Clear()
                cboHistoryYear2.Items.Clear()
            End Try
        Catch ex As Exception
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
        ' Runs after the connection is closed. Checking the options raises their CheckedChanged
        ' handlers, which set both pickers' bounds, so both sides start at the current year unless
        ' an option on side 1 is already checked.
        If optCurrentYear1.Checked = False And optPreviousYear1.Checked = False And optHistoryYear1.Checked = False Then
            optCurrentYear1.Checked = True
            optCurrentYear2.Checked = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult makes ShowDialog return OK, and the chosen years, dates and year
        ' IDs stay readable on the form afterwards.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear1.CheckedChanged
        If optCurrentYear1.Checked = True Then
            ' Clearing the selection makes the combo's SelectedIndexChanged handler skip its
            ' lookup.
            cboHistoryYear1.SelectedIndex = -1
            lblHistoryYear1.Enabled = False
            cboHistoryYear1.Enabled = False
            ' A DateTimePicker throws if MinDate is set above the current MaxDate or MaxDate below
            ' MinDate. Widening the bounds first lets the real ones be set in this order whatever
            ' the previous range was.
            dtpAsAt1.MinDate = #1/1/1980#
            dtpAsAt1.MaxDate = #1/1/2079#
            dtpAsAt1.MinDate = mSysVariables.dteCurrentYearBegan
            dtpAsAt1.MaxDate = dteMaxJourDate
            dtpAsAt1.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear1.CheckedChanged
        If optPreviousYear1.Checked = True Then
            cboHistoryYear1.SelectedIndex = -1
            lblHistoryYear1.Enabled = False
            cboHistoryYear1.Enabled = False
            dtpAsAt1.MinDate = #1/1/1980#
            dtpAsAt1.MaxDate = #1/1/2079#
            ' Last year's range runs from its start to the latest last-year journal date, or to
            ' last year's end if that table was never read.
            dtpAsAt1.MinDate = mSysVariables.dteLYStarted
            dtpAsAt1.MaxDate = dteMaxJourDateLY
            dtpAsAt1.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub optHistoryYear1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear1.CheckedChanged
        If optHistoryYear1.Checked = True Then
            ' Widening first lets the combo lookup set any year's bounds without an out-of-range
            ' exception.
            dtpAsAt1.MinDate = #1/1/1980#
            dtpAsAt1.MaxDate = #1/1/2079#
            ' Raises SelectedIndexChanged, which loads the year's range. With an empty list no
            ' year is selected.
            If cboHistoryYear1.Items.Count > 0 Then cboHistoryYear1.SelectedIndex = 0
            lblHistoryYear1.Enabled = True
            cboHistoryYear1.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Side 2 handlers mirror side 1 step for step, working on dtpAsAt2, cboHistoryYear2 and
    ''' uidYearID2.
    ''' </summary>
    Private Sub optCurrentYear2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear2.CheckedChanged
        If optCurrentYear2.Checked = True Then
            cboHistoryYear2.SelectedIndex = -1
            lblHistoryYear2.Enabled = False
            cboHistoryYear2.Enabled = False
            dtpAsAt2.MinDate = #1/1/1980#
            dtpAsAt2.MaxDate = #1/1/2079#
            dtpAsAt2.MinDate = mSysVariables.dteCurrentYearBegan
            dtpAsAt2.MaxDate = dteMaxJourDate
            dtpAsAt2.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear2.CheckedChanged
        If optPreviousYear2.Checked = True Then
            cboHistoryYear2.SelectedIndex = -1
            lblHistoryYear2.Enabled = False
            cboHistoryYear2.Enabled = False
            dtpAsAt2.MinDate = #1/1/1980#
            dtpAsAt2.MaxDate = #1/1/2079#
            dtpAsAt2.MinDate = mSysVariables.dteLYStarted
            dtpAsAt2.MaxDate = dteMaxJourDateLY
            dtpAsAt2.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub optHistoryYear2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear2.CheckedChanged
        If optHistoryYear2.Checked = True Then
            dtpAsAt2.MinDate = #1/1/1980#
            dtpAsAt2.MaxDate = #1/1/2079#
            ' Selecting the first, newest year triggers the lookup for side 2.
            If cboHistoryYear2.Items.Count > 0 Then cboHistoryYear2.SelectedIndex = 0
            lblHistoryYear2.Enabled = True
            cboHistoryYear2.Enabled = True
        End If
    End Sub

    Private Sub cboHistoryYear1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear1.SelectedIndexChanged
        If cboHistoryYear1.SelectedIndex <> -1 Then
            Try
                dtpAsAt1.MinDate = #1/1/1980#
                dtpAsAt1.MaxDate = #1/1/2079#
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                ' Matches the combo's text against intFiscalYr. If several rows match, the last
                ' row read supplies the ID and the range.
                Dim cmdHistoryYear As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                cmdHistoryYear.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear1.Text)
                Using rdr As SqlClient.SqlDataReader = cmdHistoryYear.ExecuteReader
                    Do While rdr.Read
                        uidYearID1 = rdr(0)
                        ' The range widened above ensures these year bounds can be assigned in
                        ' this order.
                        dtpAsAt1.MinDate = rdr(1)
                        dtpAsAt1.MaxDate = rdr(2)
                        ' The picker starts at the year's end date.
                        dtpAsAt1.Value = rdr(2)
                    Loop
                    rdr.Close()
                End Using
            Catch ex As Exception
                ' Errors are shown to the user and can leave the previous uidYearID1 and the
                ' widened picker range in place.
                mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                Try
                    ' The shared connection is closed in Finally because the other handlers open
                    ' it only when it is not already open.
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub

    Private Sub cboHistoryYear2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear2.SelectedIndexChanged
        If cboHistoryYear2.SelectedIndex <> -1 Then
            Try
                dtpAsAt2.MinDate = #1/1/1980#
                dtpAsAt2.MaxDate = #1/1/2079#
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                ' Same lookup as side 1, storing the ID in uidYearID2 and bounding dtpAsAt2.
                Dim cmdHistoryYear As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                cmdHistoryYear.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear2.Text)
                Using rdr As SqlClient.SqlDataReader = cmdHistoryYear.ExecuteReader
                    Do While rdr.Read
                        uidYearID2 = rdr(0)
                        dtpAsAt2.MinDate = rdr(1)
                        dtpAsAt2.MaxDate = rdr(2)
                        dtpAsAt2.Value = rdr(2)
                    Loop
                    rdr.Close()
                End Using
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub
End Class
