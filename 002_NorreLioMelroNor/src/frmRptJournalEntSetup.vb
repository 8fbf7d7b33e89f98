''' <summary>
''' Sets up the options for a journal entry report. The user picks the current year, the previous
''' year or a history year, and limits the report either by a date range or by a range of journal
''' numbers. On load, the form reads the latest journal date and the highest journal number from the
''' current, last-year and history journal tables. Each year option's handler then copies those
''' bounds into the date pickers and number boxes. Choosing a history year looks up that year's
''' dates and ID in tblAcctHist, and the ID is exposed through uidYearID.
''' </summary>
Public Class frmRptJournalEntSetup
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Default bounds, used when the queries below do not replace them. The history range runs from
    ''' one year before last year's start to the day before last year began.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = Obberen.Common.Settings.mSysVariables.dteLYEnded
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, Obberen.Common.Settings.mSysVariables.dteLYStarted)
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, Obberen.Common.Settings.mSysVariables.dteLYStarted)
    Dim lngMaxJourNumber As Long
    Dim lngMaxJourNumberLY As Long
    Dim lngMaxJourNumberHist As Long
    ''' <summary>
    ''' Friend, so code outside the form can read the history year chosen in
    ''' cboHistoryYear_SelectedIndexChanged.
    ''' </summary>
    Friend uidYearID As Guid

    ''' <summary>
    ''' Loading runs only while no year option is checked, so a form shown again keeps the user's
    ''' earlier choice.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '**
        '** Pick up the day from the most recent journal entry on file:
        '**
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then

            ' Each query has its own Try, so one failing table only falls back or disables its
            ' option and does not stop the others.
            Try

                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                Dim cmdMaxDate As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
                Dim cmdMaxDateLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
                Dim cmdMaxDateHist As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)
                Dim cmdMaxJournal As New SqlClient.SqlCommand("SELECT MAX(lngJourID) FROM tblJournal", cn)
                ' The last-year and history queries turn an empty table into 1 in SQL, which keeps
                ' the journal-number Maximum valid.
                Dim cmdMaxJournalLY As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngJourID),1) FROM tblJournalLY", cn)
                Dim cmdMaxJournalHist As New SqlClient.SqlCommand("SELECT ISNULL(MAX(lngJourID),1) FROM tblJournalHist", cn)
                Try
                    ' MAX always returns one row, so an empty tblJournal gives a NULL value.
                    ' Converting that NULL to Date throws, and the Catch then falls back to the
                    ' start of the current year.
                    Using rdr As SqlClient.SqlDataReader = cmdMaxDate.ExecuteReader()
                        If rdr.HasRows Then
                            rdr.Read()
                            dteMaxJourDate = rdr.Item(0)
                        Else
                            dteMaxJourDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
                        End If
                        rdr.Close()
                    End Using
                Catch ex As Exception
                    dteMaxJourDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
                End Try

                Try
                    ' If tblJournalLY is empty, its NULL maximum throws here, so the previous-year
                    ' option is disabled and cannot be picked.
                    Using rdr As SqlClient.SqlDataReader = cmdMaxDateLY.ExecuteReader()
                        If rdr.HasRows Then
                            rdr.Read()
                            dteMaxJourDateLY = rdr.Item(0)
                        Else
                            optPreviousYear.Enabled = False
                        End If
                        rdr.Close()
                    End Using
                Catch ex As Exception
                    optPreviousYear.Enabled = False
                End Try

                Try
                    Using rdr As SqlClient.SqlDataReader = cmdMaxDateHist.ExecuteReader()
                        If rdr.HasRows Then
                            rdr.Read()
                            dteMaxJourDateHist = rdr.Item(0)
                        Else
                            optHistoryYear.Enabled = False
                        End If
                        rdr.Close()
                    End Using
                    ' The year list is filled only while the history option is still usable. The
                    ' years are sorted newest first, so index 0 is the most recent year.
                    If optHistoryYear.Enabled = True Then
                        cboHistoryYear.Items.Clear()
                        Dim cmdHistoryYear As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                        Using rdr As SqlClient.SqlDataReader = cmdHistoryYear.ExecuteReader()
                            While rdr.Read
                                cboHistoryYear.Items.Add(CStr(rdr.Item(0)))
                            End While
                            rdr.Close()
                        End Using
                    End If
                Catch ex As Exception
                    optHistoryYear.Enabled = False
                    cboHistoryYear.Items.Clear()
                End Try

                Try
                    ' This query has no ISNULL, so on an empty table ExecuteScalar returns DBNull.
                    ' Converting DBNull to Long throws, and the fallback sets the value to 1.
                    lngMaxJourNumber = cmdMaxJournal.ExecuteScalar
                Catch ex As Exception
                    lngMaxJourNumber = 1
                End Try
                Try
                    lngMaxJourNumberLY = cmdMaxJournalLY.ExecuteScalar
                Catch ex As Exception
                    lngMaxJourNumberLY = 1
                End Try
                Try
                    lngMaxJourNumberHist = cmdMaxJournalHist.ExecuteScalar
                Catch ex As Exception
                    lngMaxJourNumberHist = 1
                End Try

            Catch ex As Exception
                dteMaxJourDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
                dteMaxJourDateLY = Obberen.Common.Settings.mSysVariables.dteLYEnded
                dteMinJourDateHist = DateAdd(DateInterval.Year, -1, Obberen.Common.Settings.mSysVariables.dteLYStarted)
                dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Obberen.Common.Settings.mSysVariables.dteLYStarted)
                ' Journal numbers fall back to 1, as in the inner Catch blocks, so Maximum stays
                ' at or above the Minimum of 1.
                lngMaxJourNumber = 1
                lngMaxJourNumberLY = 1
                lngMaxJourNumberHist = 1
            Finally
                Try
                    ' Close errors are swallowed, so a failed close cannot stop the form from
                    ' loading.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex As Exception
                End Try
            End Try

            ' Checking these options fires their CheckedChanged handlers, which apply the bounds
            ' loaded above. This must therefore run after the queries.
            optCurrentYear.Checked = True
            optDateRange.Checked = True
            optALL.Checked = True

        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Only the dates are checked, and they are checked even when the journal-number range is
        ' in use.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If

        ' Callers read DialogResult to tell OK from Cancel.
        DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub optCurrentYear_CheckedChanged(sender As Object, e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked Then
            ' Clearing the history selection (index -1) is ignored by
            ' cboHistoryYear_SelectedIndexChanged, so no query runs here.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            ' The pickers are first widened to a broad range. A DateTimePicker rejects a MinDate
            ' later than its current MaxDate, so setting the narrow bounds straight from another
            ' year's range could throw.
            dtpStart.MinDate = New Date(1980, 1, 1)
            dtpStart.MaxDate = New Date(2079, 1, 1)
            dtpFinish.MinDate = New Date(1980, 1, 1)
            dtpFinish.MaxDate = New Date(2079, 1, 1)
            dtpStart.MinDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate
            dtpStart.Value = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate
            ' Maximum is set before Value so the new Value is accepted. Setting the end value to
            ' the maximum makes the default range cover every journal number.
            nudJourStart.Maximum = lngMaxJourNumber
            nudJourStart.Value = 1
            nudJourEnd.Maximum = lngMaxJourNumber
            nudJourEnd.Value = lngMaxJourNumber
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(sender As Object, e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpStart.MinDate = New Date(1980, 1, 1)
            dtpStart.MaxDate = New Date(2079, 1, 1)
            dtpFinish.MinDate = New Date(1980, 1, 1)
            dtpFinish.MaxDate = New Date(2079, 1, 1)
            ' Last year runs from its configured start to its latest journal date. If that table
            ' could not be read, the end is the configured end of last year.
            dtpStart.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY
            dtpStart.Value = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY
            nudJourStart.Maximum = lngMaxJourNumberLY
            nudJourStart.Value = 1
            nudJourEnd.Maximum = lngMaxJourNumberLY
            nudJourEnd.Value = lngMaxJourNumberLY
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(sender As Object, e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked Then
            ' The pickers are only widened here. The real bounds come from
            ' cboHistoryYear_SelectedIndexChanged, which selecting index 0 triggers. With an empty
            ' year list, the broad range stays in place.
            dtpStart.MinDate = New Date(1980, 1, 1)
            dtpStart.MaxDate = New Date(2079, 1, 1)
            dtpFinish.MinDate = New Date(1980, 1, 1)
            dtpFinish.MaxDate = New Date(2079, 1, 1)
            If cboHistoryYear.Items.Count > 0 Then cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
            nudJourStart.Maximum = lngMaxJourNumberHist
            nudJourStart.Value = 1
            nudJourEnd.Maximum = lngMaxJourNumberHist
            nudJourEnd.Value = lngMaxJourNumberHist
        End If
    End Sub


    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        ' An index of -1 comes from the current- and previous-year handlers clearing the
        ' selection, so nothing is looked up.
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                ' The range is widened first so the selected year's start and end can replace
                ' bounds left over from a different year.
                dtpStart.MinDate = New Date(1980, 1, 1)
                dtpStart.MaxDate = New Date(2079, 1, 1)
                dtpFinish.MinDate = New Date(1980, 1, 1)
                dtpFinish.MaxDate = New Date(2079, 1, 1)
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                Dim cmdUID As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                ' The fiscal year is passed as a parameter taken from the combo text, which was
                ' filled from the same column.
                cmdUID.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
                Using rdr As SqlClient.SqlDataReader = cmdUID.ExecuteReader
                    While rdr.Read
                        uidYearID = rdr.Item(0)
                        ' MinDate is set before MaxDate and Value is set after both, so each
                        ' assignment falls inside the range already set. The start picker defaults
                        ' to the year's first day and the finish picker to its last.
                        dtpStart.MinDate = rdr.Item(1)
                        dtpStart.MaxDate = rdr.Item(2)
                        dtpStart.Value = rdr.Item(1)
                        dtpFinish.MinDate = rdr.Item(1)
                        dtpFinish.MaxDate = rdr.Item(2)
                        dtpFinish.Value = rdr.Item(2)
                    End While
                    rdr.Close()
                End Using
            Catch ex As Exception
                ' Lookup errors are shown to the user. The Finally block still closes the
                ' connection.
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex As Exception
                End Try
            End Try
        End If


    End Sub

    Private Sub optDateRange_CheckedChanged(sender As Object, e As System.EventArgs) Handles optDateRange.CheckedChanged
        ' Both panel handlers ignore the Checked state and run on both check and uncheck. Each one
        ' sets both panels explicitly.
        pnlDates.Visible = True
        pnlJournal.Visible = False
    End Sub

    Private Sub optJournalNumber_CheckedChanged(sender As Object, e As System.EventArgs) Handles optJournalNumber.CheckedChanged
        pnlDates.Visible = False
        pnlJournal.Visible = True
    End Sub

    Private Sub nudJourEnd_Enter(sender As Object, e As System.EventArgs) Handles nudJourEnd.Enter
        ' A length of 1000 is longer than any value the box holds, so the whole number is selected
        ' and typing replaces it.
        nudJourEnd.Select(0, 1000)
    End Sub

    Private Sub nudJourStart_Enter(sender As Object, e As System.EventArgs) Handles nudJourStart.Enter
        nudJourStart.Select(0, 1000)
    End Sub

End Class
