' Dialog for choosing the date range of an income report from the current year, last year or a
' fiscal year kept in history. Load reads the latest journal date in each of the three journal
' tables, which caps the date pickers, and disables the choices it cannot read. The radio button
' handlers then set the pickers' bounds and values. Picking a history year reads that year's
' start, end and ID from tblAcctHist. The shared connection cn is opened and closed again by each
' method that queries. OK closes with DialogResult.OK only when start is not after finish.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptIncomeSetup
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Defaults to the end of last year until Load reads the real latest date from tblJournalLY.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Friend so other code in the assembly can read it. Only the history-year selection sets it,
    ''' from tblAcctHist.uidYearID.
    ''' </summary>
    Friend uidYearID As Guid

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            ' A MAX aggregate always returns one row, and on an empty table that row holds NULL.
            ' So HasRows is true even without data, and assigning the DBNull to a Date throws,
            ' which sends control to the matching Catch.
            Dim sqlCMDCurrentYear As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim sqlCMDPreviousYear As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim sqlCMDHistoryYear As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)

            Try
                Using sqlReader As SqlClient.SqlDataReader = sqlCMDCurrentYear.ExecuteReader()
                    If sqlReader.HasRows Then
                        sqlReader.Read()
                        dteMaxJourDate = sqlReader(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    sqlReader.Close()
                End Using
            Catch
                ' Reached when the table is empty or the query fails, so the current-year range
                ' collapses to its start date.
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                Using sqlReader As SqlClient.SqlDataReader = sqlCMDPreviousYear.ExecuteReader()
                    If sqlReader.HasRows Then
                        sqlReader.Read()
                        dteMaxJourDateLY = sqlReader(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    sqlReader.Close()
                End Using
            Catch
                ' Any failure, including an empty tblJournalLY, hides the previous-year choice and
                ' leaves the field at its default.
                optPreviousYear.Enabled = False
            End Try

            Try
                Using sqlReader As SqlClient.SqlDataReader = sqlCMDHistoryYear.ExecuteReader()
                    If sqlReader.HasRows Then
                        sqlReader.Read()
                        dteMaxJourDateHist = sqlReader(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    sqlReader.Close()
                End Using
                ' Enabled is still true here only when the history max date was read, so the year
                ' list is filled only for usable history.
                If optHistoryYear.Enabled Then
                    cboHistoryYear.Items.Clear()
                    Dim SqlCMDHistoryYears As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using sqlRdrHistoryYears As SqlClient.SqlDataReader = SqlCMDHistoryYears.ExecuteReader
                        Do While sqlRdrHistoryYears.Read
                            ' The years are stored as text. The selection handler passes this text
                            ' back as the @SQintFiscalYr parameter.
                            cboHistoryYear.Items.Add(CStr(sqlRdrHistoryYears(0)))
                        Loop
                        sqlRdrHistoryYears.Close()
                    End Using
                End If
            Catch
                ' A failure in either query disables the history choice and empties any partly
                ' filled list.
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try
        Catch ex As Exception
            ' Reached mainly when cn.Open fails. It puts every range field back to its field
            ' default.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
        Finally
            Try
                ' Close errors are swallowed so a closing problem cannot hide the outcome of Load.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
        End Try
        ' Setting Checked raises CheckedChanged, so the default choice also sets the pickers'
        ' bounds and values.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then
            optCurrentYear.Checked = True
        End If
    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Equal dates pass, so a one-day range is allowed.
        If dtpStart.Value > dtpFinish.Value Then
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
        If optCurrentYear.Checked Then
            ' Clears the history selection. The combo handler ignores index -1, so no query runs.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            ' DateTimePicker throws when MinDate would exceed MaxDate. Widening both bounds first
            ' lets the new MinDate and MaxDate be set in either order, whatever the previous range
            ' was.
            dtpStart.MinDate = #01/01/1980#
            dtpStart.MaxDate = #01/01/2079#
            dtpFinish.MinDate = #01/01/1980#
            dtpFinish.MaxDate = #01/01/2079#
            ' Bounds come before Value, because the Value must lie inside the current MinDate and
            ' MaxDate.
            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpStart.MinDate = #01/01/1980#
            dtpStart.MaxDate = #01/01/2079#
            dtpFinish.MinDate = #01/01/1980#
            dtpFinish.MaxDate = #01/01/2079#
            ' Last year runs from dteLYStarted to the latest date read from tblJournalLY, or to
            ' dteLYEnded when that read failed.
            dtpStart.MinDate = mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY
            dtpStart.Value = mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked Then
            ' Widened for the same reason as in the other choices. The real bounds come from the
            ' selected history year.
            dtpStart.MinDate = #01/01/1980#
            dtpStart.MaxDate = #01/01/2079#
            dtpFinish.MinDate = #01/01/1980#
            dtpFinish.MaxDate = #01/01/2079#
            ' Index 0 is the latest year because the list is sorted descending. This raises
            ' SelectedIndexChanged, which loads that year's dates. With an empty list no year is
            ' selected.
            If cboHistoryYear.Items.Count > 0 Then cboHistoryYear.SelectedIndex = 0
            ' Enabling the list lets the user pick an older year, which reloads the range through
            ' SelectedIndexChanged.
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        ' Index -1 comes from clearing the selection when another choice is made, so no query is
        ' needed.
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                ' Widened first so the year's start and end can be applied whatever range the
                ' previous year set.
                dtpStart.MinDate = #01/01/1980#
                dtpStart.MaxDate = #01/01/2079#
                dtpFinish.MinDate = #01/01/1980#
                dtpFinish.MaxDate = #01/01/2079#
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                Dim SQLCmd As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                SQLCmd.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
                Using sqlRdr As SqlClient.SqlDataReader = SQLCmd.ExecuteReader
                    ' If several rows match the year, the last one wins. If none match, uidYearID
                    ' keeps its old value and the pickers keep the wide range.
                    Do While sqlRdr.Read
                        uidYearID = sqlRdr(0)
                        dtpStart.MinDate = sqlRdr(1)
                        dtpStart.MaxDate = sqlRdr(2)
                        ' Each picker's bounds are set before its Value, so the year's full range
                        ' becomes the default selection.
                        dtpStart.Value = sqlRdr(1)
                        dtpFinish.MinDate = sqlRdr(1)
                        dtpFinish.MaxDate = sqlRdr(2)
                        dtpFinish.Value = sqlRdr(2)
                    Loop
                    sqlRdr.Close()
                End Using
            Catch ex As Exception
                ' Errors are shown to the user instead of being swallowed, because the chosen
                ' year's range could not be loaded.
                ErrorDialog.Show(ex, Me)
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
