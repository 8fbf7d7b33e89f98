' Dialog for choosing an income report period from one of three sources: the current year, the
' previous year, or a historical fiscal year. On load it reads the latest journal date from each
' journal table and fills the history year list, disabling an option whose table cannot be read.
' The CheckedChanged handlers for each option, and the history combo's SelectedIndexChanged
' handler, then limit both date pickers to that period. OK returns DialogResult.OK only when start
' is not after finish; uidYearID is Friend so it can still be read once the dialog closes.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings


Public Class frmRptIncomeGPSetup

    'Variables
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' If the previous year query fails, this default of dteLYEnded is kept as the upper limit for
    ''' the previous year pickers.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    ''' <summary>
    ''' The history defaults run from one year before dteLYStarted to the day before it. For
    ''' example, a start of 1 Jul gives 1 Jul of the prior year through 30 Jun.
    ''' </summary>
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Assigned only when a history year is selected, so the current and previous year paths leave
    ''' it as it was.
    ''' </summary>
    Friend uidYearID As Guid   'Get our YearGUID for the year we select here - make this accessible to other forms


    'Events
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Get the max dates for journal entries...

        Try
            ' The connection is shared and is opened only when needed; the Finally block below
            ' closes it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cmdGetMaxJourDate As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn)
            Dim cmdGetMaxJourDateLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", mSystemVariables.cn)
            Dim cmdGetMaxJourDateHist As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", mSystemVariables.cn)

            'CURRENT YEAR
            Try
                Using drdGetMaxJourDate As SqlClient.SqlDataReader = cmdGetMaxJourDate.ExecuteReader
                    ' An empty table still returns one row holding NULL from MAX, so HasRows is
                    ' true and CDate throws. The Catch below then supplies the fallback.
                    If drdGetMaxJourDate.HasRows = True Then
                        drdGetMaxJourDate.Read()
                        dteMaxJourDate = CDate(drdGetMaxJourDate.Item(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    drdGetMaxJourDate.Close()
                End Using
            Catch ex As Exception

                ' With the fallback, the current year pickers' MinDate and MaxDate are both
                ' dteCurrentYearBegan, so only that one day can be chosen.
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            'PREVIOUS YEAR
            Try
                Using drdGetMaxJourDateLY As SqlClient.SqlDataReader = cmdGetMaxJourDateLY.ExecuteReader
                    If drdGetMaxJourDateLY.HasRows = True Then
                        drdGetMaxJourDateLY.Read()
                        dteMaxJourDateLY = CDate(drdGetMaxJourDateLY.Item(0))

                    Else ' Disable the option if no journal entries exist.
                        Me.optPreviousYear.Enabled = False
                    End If
                    drdGetMaxJourDateLY.Close()
                End Using
            Catch ex As Exception ' Disable the option if no journal entries exist.
                ' On failure dteMaxJourDateLY keeps its dteLYEnded default, but the option is
                ' turned off anyway.
                Me.optPreviousYear.Enabled = False
            End Try

            'HISTORICAL YEAR
            Try
                Using drdGetMaxJourDateHist As SqlClient.SqlDataReader = cmdGetMaxJourDateHist.ExecuteReader
                    If drdGetMaxJourDateHist.HasRows = True Then
                        drdGetMaxJourDateHist.Read()
                        dteMaxJourDateHist = CDate(drdGetMaxJourDateHist.Item(0))
                    Else ' Disable the option if no journal entries exist.
                        Me.optHistoryYear.Enabled = False

                    End If
                    drdGetMaxJourDateHist.Close()
                End Using

                ' Years are loaded only if the history journal read above succeeded and left the
                ' option enabled.
                If Me.optHistoryYear.Enabled = True Then


                    'GET HISTORICAL YEARS
                    Me.cboHistoryYear.Items.Clear()
                    ' Sorting newest first means index 0, which optHistoryYear selects
                    ' automatically, is the latest fiscal year.
                    Dim cmdHistYears As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", mSystemVariables.cn)
                    Using drdHistYears As SqlClient.SqlDataReader = cmdHistYears.ExecuteReader
                        Do While drdHistYears.Read
                            ' Years are stored as text; cboHistoryYear.Text is later passed back
                            ' as the query parameter.
                            cboHistoryYear.Items.Add(CStr(drdHistYears.Item(0)))
                        Loop
                        drdHistYears.Close()
                    End Using
                End If

            Catch ex As Exception ' Disable the option if no journal entries exist.
                ' Clearing the list here means a failure during loading never leaves a partly
                ' filled list.
                Me.optHistoryYear.Enabled = False
                Me.cboHistoryYear.Items.Clear()
            End Try

        Catch ex As Exception
            ' Reached only if opening the connection or building the commands fails; every date
            ' field goes back to its declared default.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                ' Errors while closing are ignored so that loading can continue to set up the
                ' options.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch ex As Exception
            End Try
        End Try

        'Evaluate our title options
        If Me.optCurrentYear.Checked = False And Me.optPreviousYear.Checked = False And Me.optHistoryYear.Checked = False Then
            ' Setting Checked raises optCurrentYear_CheckedChanged, which sets the first picker
            ' ranges and values.
            Me.optCurrentYear.Checked = True
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The comparison also includes the time of day held in the two picker values.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Setting DialogResult on a modal form already ends it; Close is called explicitly as
        ' well.
        Me.DialogResult = Windows.Forms.DialogResult.OK

        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        ' CheckedChanged fires on both check and uncheck, so only the newly checked option applies
        ' its range.
        If optCurrentYear.Checked = True Then
            'Clear the history box...
            Me.cboHistoryYear.SelectedIndex = -1
            Me.lblHistoryYear.Enabled = False
            Me.cboHistoryYear.Enabled = False

            'Reset our terminal dates to be wider than possible.  Do this before we reset... otherwise we have issues.
            dtpStart.MinDate = #1/1/1980#
            dtpStart.MaxDate = #1/1/2079#
            dtpFinish.MinDate = #1/1/1980#
            dtpFinish.MaxDate = #1/1/2079#

            ' The pickers were widened first because setting MinDate above the current MaxDate
            ' throws. Going from last year's range to this year's would otherwise fail at this
            ' line.
            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            ' The pickers start on the full span, from the year start to the latest journal date.
            dtpFinish.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            'Clear the history box...
            Me.cboHistoryYear.SelectedIndex = -1
            Me.lblHistoryYear.Enabled = False
            Me.cboHistoryYear.Enabled = False

            'Reset our terminal dates to be wider than possible.  Do this before we reset... otherwise we have issues.
            dtpStart.MinDate = #1/1/1980#
            dtpStart.MaxDate = #1/1/2079#
            dtpFinish.MinDate = #1/1/1980#
            dtpFinish.MaxDate = #1/1/2079#

            ' The range runs from dteLYStarted to the last journal date in tblJournalLY, or to
            ' dteLYEnded if that read failed.
            dtpStart.MinDate = mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY
            dtpStart.Value = mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then
            'Reset our terminal dates to be wider than possible.  Do this before we reset... otherwise we have issues.
            dtpStart.MinDate = #1/1/1980#
            dtpStart.MaxDate = #1/1/2079#
            dtpFinish.MinDate = #1/1/1980#
            dtpFinish.MaxDate = #1/1/2079#

            ' Selecting index 0 raises cboHistoryYear_SelectedIndexChanged, which narrows the
            ' pickers. With an empty list they stay at 1980 to 2079.
            If Me.cboHistoryYear.Items.Count > 0 Then Me.cboHistoryYear.SelectedIndex = 0
            Me.lblHistoryYear.Enabled = True
            Me.cboHistoryYear.Enabled = True
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        ' A cleared selection (-1) leaves the pickers and uidYearID untouched.
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                'Reset our terminal dates to be wider than possible.  Do this before we reset... otherwise we have issues.
                dtpStart.MinDate = #1/1/1980#
                dtpStart.MaxDate = #1/1/2079#
                dtpFinish.MinDate = #1/1/1980#
                dtpFinish.MaxDate = #1/1/2079#

                'GET OUT HISTORICAL YEAR INFO
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                Dim cmdGetHistYrInfo As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", mSystemVariables.cn)
                ' The fiscal year is sent as the combo text and the server converts it for the
                ' comparison.
                cmdGetHistYrInfo.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
                Using drdGetHistYrInfo As SqlClient.SqlDataReader = cmdGetHistYrInfo.ExecuteReader
                    ' If no row matches, the pickers keep the wide range. If several rows match,
                    ' the last one read wins.
                    Do While drdGetHistYrInfo.Read
                        uidYearID = CType(drdGetHistYrInfo.Item(0), Guid)
                        ' MaxDate is still 2079 at this point, so setting MinDate first cannot
                        ' throw; MaxDate is then set to the year end.
                        dtpStart.MinDate = CDate(drdGetHistYrInfo.Item(1))
                        dtpStart.MaxDate = CDate(drdGetHistYrInfo.Item(2))
                        dtpStart.Value = CDate(drdGetHistYrInfo.Item(1))
                        dtpFinish.MinDate = CDate(drdGetHistYrInfo.Item(1))
                        dtpFinish.MaxDate = CDate(drdGetHistYrInfo.Item(2))
                        dtpFinish.Value = CDate(drdGetHistYrInfo.Item(2))
                    Loop
                    drdGetHistYrInfo.Close()
                End Using

            Catch ex As Exception
                ' Unlike the load handler, which falls back silently, failures here are shown to
                ' the user.
                mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                Try
                    ' The connection is closed even after an error, matching how the load handler
                    ' leaves it.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub


End Class
