' Sets up the date ranges for a report over either the current year or the previous year. On load
' it reads the latest journal date from the current-year and last-year journal tables over the
' shared connection, and falls back to system year boundaries when a read fails. The two year
' options then clamp two pairs of date pickers to that year's start and its latest journal date.
' OK closes the dialog only when the start date is not after the finish date.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptBudgetIncomeSetup

    ''' <summary>
    ''' Latest date in the current-year journal table; it is the upper bound of every picker when
    ''' the current year is selected.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at the last-year end date, so the previous-year option still has an upper bound if
    ''' loading fails before the query runs.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = mSysVariables.dteLYEnded

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The connection is shared through mSystemVariables and is opened only if needed; the
            ' Finally block closes it again.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            'Use a try-catch here because cn may be set but 
            'may not be a suitable connection to the DB.

            Dim cmd As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn)
            Dim cmdLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", mSystemVariables.cn)


            Try
                ' MAX without GROUP BY returns one row even for an empty table, and that row holds
                ' NULL; CDate then throws, and the Catch falls back to the current year's start.
                Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    If reader.HasRows Then
                        reader.Read()
                        dteMaxJourDate = CDate(reader.Item(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    reader.Close()
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                ' If last year's latest date can't be read, the previous-year option is disabled
                ' rather than offered with no data.
                Using reader As SqlClient.SqlDataReader = cmdLY.ExecuteReader()
                    If reader.HasRows Then
                        reader.Read()
                        dteMaxJourDateLY = CDate(reader.Item(0))
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    reader.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

        Catch ex As Exception
            ' Reached when the connection can't be opened; both bounds fall back to the system
            ' year boundaries.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        Finally
            Try
                ' Errors on closing are swallowed so they can't replace the outcome of loading.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

        ' Checking the current-year option raises its CheckedChanged handler, which applies the
        ' first picker ranges.
        If Not optCurrentYear.Checked And Not optPreviousYear.Checked Then
            optCurrentYear.Checked = True
        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Returning without setting DialogResult keeps the dialog open so the user can correct the
        ' dates.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged

        If optCurrentYear.Checked Then

            ' The limits are widened first because DateTimePicker throws if MinDate goes above the
            ' current MaxDate. For example, when switching from the previous year, MaxDate still
            ' holds last year's latest date, and this year's start would exceed it.
            dtpStart.MinDate = #1/1/1980#
            dtpStart.MaxDate = #1/1/2079#
            dtpFinish.MinDate = #1/1/1980#
            dtpFinish.MaxDate = #1/1/2079#

            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate

            ' Values are set after the limits so they fall inside the new range.
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate

            ' The budget pickers get the same widen-then-clamp treatment and the same default
            ' range.
            dtpStartBudget.MinDate = #1/1/1980#
            dtpStartBudget.MaxDate = #1/1/2079#
            dtpFinishBudget.MinDate = #1/1/1980#
            dtpFinishBudget.MaxDate = #1/1/2079#

            dtpStartBudget.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStartBudget.MaxDate = dteMaxJourDate
            dtpFinishBudget.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.MaxDate = dteMaxJourDate

            dtpStartBudget.Value = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.Value = dteMaxJourDate

        End If

    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged

        If optPreviousYear.Checked Then

            ' The limits are widened as in the current-year handler. Here that stops MaxDate, set
            ' to last year's latest journal date, from falling below a MinDate that still holds
            ' this year's start.
            dtpStart.MinDate = #1/1/1980#
            dtpStart.MaxDate = #1/1/2079#
            dtpFinish.MinDate = #1/1/1980#
            dtpFinish.MaxDate = #1/1/2079#

            dtpStart.MinDate = mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY

            ' The defaults cover last year from its start up to its latest journal entry.
            dtpStart.Value = mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY

            dtpStartBudget.MinDate = #1/1/1980#
            dtpStartBudget.MaxDate = #1/1/2079#
            dtpFinishBudget.MinDate = #1/1/1980#
            dtpFinishBudget.MaxDate = #1/1/2079#

            dtpStartBudget.MinDate = mSysVariables.dteLYStarted
            dtpStartBudget.MaxDate = dteMaxJourDateLY
            dtpFinishBudget.MinDate = mSysVariables.dteLYStarted
            dtpFinishBudget.MaxDate = dteMaxJourDateLY

            dtpStartBudget.Value = mSysVariables.dteLYStarted
            dtpFinishBudget.Value = dteMaxJourDateLY

        End If

    End Sub
End Class
