' Shows a dialog for choosing a report date range within either the current or the previous
' financial year, and returns OK or Cancel to the caller. On load it reads the latest journal date
' from the current and last-year journal tables over the shared connection. If a read fails, it
' falls back to a system year boundary, and a failed last-year read also disables the
' previous-year option. The two year options then bound both date pickers to the chosen year and
' preset them to its full range. OK is refused while the start date is later than the finish date.
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.UI
Imports NorreLio.Obberen.Common.Printer


Public Class frmRptCenterMisAllocSetup
    Private dteMaxJourDate As Date 'to store max journal date
    ''' <summary>
    ''' Starts as last year's end date, so it still holds a usable upper bound if the last-year
    ''' query never assigns it.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded 'to store max journal date last year

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The connection is opened only when needed, and the Finally block closes it again
            ' whatever happens.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn)
            Dim cmd1 As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", mSystemVariables.cn)
            Try 'get max journal date
                Using rs As SqlClient.SqlDataReader = cmd.ExecuteReader
                    If rs.HasRows Then
                        rs.Read()
                        ' MAX always returns one row, so an empty table gives a null here; a null
                        ' cannot be assigned to a Date, so it falls into the Catch and the year
                        ' start is used instead.
                        dteMaxJourDate = rs(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    rs.Close()
                End Using
            Catch ex As Exception
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try 'get max journal date last year
                Using rs As SqlClient.SqlDataReader = cmd1.ExecuteReader
                    If rs.HasRows Then
                        rs.Read()
                        dteMaxJourDateLY = rs(0)
                    Else
                        Me.optPreviousYear.Enabled = False
                    End If
                    rs.Close()
                End Using
            Catch ex As Exception
                Me.optPreviousYear.Enabled = False
            End Try
        Catch exSql As System.Exception
            ' This is reached when opening the connection fails, and it resets both upper bounds
            ' to their defaults.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch ex As Exception

            End Try
        End Try

        ' Checking the current-year option fires its CheckedChanged handler, which sets the picker
        ' bounds and values for the first time.
        If Not Me.optCurrentYear.Checked And Not Me.optPreviousYear.Checked Then Me.optCurrentYear.Checked = True

        If Not Me.optCurrentYear.Checked And Not Me.optPreviousYear.Checked Then Me.optCurrentYear.Checked = True

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The comparison uses the full Value, so the time of day counts as well as the date.
        If Me.dtpStart.Value > Me.dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        Else
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If Me.optCurrentYear.Checked Then
            ' The bounds are widened first because setting MinDate above the current MaxDate, or
            ' the reverse, throws. For example, moving back from last year's range would set
            ' MinDate to this year's start while MaxDate still held last year's end.
            Me.dtpStart.MinDate = New Date(1980, 1, 1)
            Me.dtpStart.MaxDate = New Date(2079, 1, 1)

            Me.dtpFinish.MinDate = New Date(1980, 1, 1)
            Me.dtpFinish.MaxDate = New Date(2079, 1, 1)

            Me.dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            Me.dtpStart.MaxDate = dteMaxJourDate
            Me.dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            Me.dtpFinish.MaxDate = dteMaxJourDate
            Me.dtpStart.Value = mSysVariables.dteCurrentYearBegan
            ' Finish defaults to the latest journal date, not the end of the year.
            Me.dtpFinish.Value = dteMaxJourDate

        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If Me.optPreviousYear.Checked Then
            ' The bounds are widened again for the same reason: the earlier last-year bounds must
            ' not conflict with the current-year bounds still in place.
            Me.dtpStart.MinDate = New Date(1980, 1, 1)
            Me.dtpStart.MaxDate = New Date(2079, 1, 1)

            Me.dtpFinish.MinDate = New Date(1980, 1, 1)
            Me.dtpFinish.MaxDate = New Date(2079, 1, 1)

            Me.dtpStart.MinDate = mSysVariables.dteLYStarted
            Me.dtpStart.MaxDate = dteMaxJourDateLY
            Me.dtpFinish.MinDate = mSysVariables.dteLYStarted
            Me.dtpFinish.MaxDate = dteMaxJourDateLY
            Me.dtpStart.Value = mSysVariables.dteLYStarted
            ' Finish defaults to last year's latest journal date, or to the year end if that date
            ' was never read.
            Me.dtpFinish.Value = dteMaxJourDateLY

        End If
    End Sub

End Class
