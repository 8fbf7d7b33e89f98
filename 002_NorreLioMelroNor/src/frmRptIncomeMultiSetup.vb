' Sets up an income report by letting the user pick the current year, the previous year or a
' history fiscal year, plus an as-at date. On load it reads the latest journal date from the
' current, last-year and history journal tables. It also fills the history-year list. Each year
' option's CheckedChanged handler then limits dtpAsAt to that year's range. Choosing a history
' year looks up its start date, end date and uidYearID. The shared connection cn is opened and
' then closed again around each group of queries.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings


Public Class frmRptIncomeMultiSetup

    ''' <summary>
    ''' Highest date dtpAsAt allows in current-year mode, taken from the latest tblJournal entry on
    ''' load.
    ''' </summary>
    Private dteMaxJourDate As Date
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded
    Private dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' The history upper bound defaults to the day before last year started, until a history year
    ''' is chosen from the list.
    ''' </summary>
    Private dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Set when a history year is chosen, from the last matching row. It keeps its old value if no
    ''' row matches.
    ''' </summary>
    Friend uidYearID As Guid

    Private Sub frmRptBalSheetSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' Open a connection

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' create a new sqlCommand
            Dim cmdCurrent As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdPrevious As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmdHistory As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)

            'Set the maximum date equal to the last record

            'With a datareader get the current and previous year dates from the journals
            Try
                ' Each reader has its own Try, so a failure on one table does not skip the others.
                ' MAX always returns one row, so an empty table yields DBNull, which fails the
                ' Date assignment and falls into the Catch.
                Using dr1 As SqlDataReader = cmdCurrent.ExecuteReader()
                    If dr1.HasRows Then
                        dr1.Read()
                        dteMaxJourDate = dr1(0)
                    Else
                        dteMaxJourDate = (mSysVariables.dteCurrentYearBegan)
                    End If
                    dr1.Close()
                End Using
            Catch
                ' With this fallback the current-year picker's minimum and maximum are the same
                ' date.
                dteMaxJourDate = (mSysVariables.dteCurrentYearBegan)
            End Try

            Try
                ' If the last-year maximum cannot be read, optPreviousYear is disabled so the user
                ' cannot choose that year.
                Using dr2 As SqlDataReader = cmdPrevious.ExecuteReader()
                    If dr2.HasRows Then
                        dr2.Read()
                        dteMaxJourDateLY = dr2(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    dr2.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

            Try
                Using dr3 As SqlDataReader = cmdHistory.ExecuteReader()
                    If dr3.HasRows Then
                        dr3.Read()
                        dteMaxJourDateHist = dr3(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    dr3.Close()
                End Using
                ' History years are loaded only when the history journal was read. Sorting DESC
                ' puts the most recent year at index 0, which optHistoryYear_CheckedChanged
                ' selects.
                If optHistoryYear.Enabled Then
                    cboHistoryYear.Items.Clear()

                    'get the historical years available
                    Dim sqlHist As String = "SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC"

                    Dim cmdHist As New SqlCommand(sqlHist, cn)


                    Using histReader As SqlDataReader = cmdHist.ExecuteReader
                        While histReader.Read
                            cboHistoryYear.Items.Add(CStr(histReader(0)))
                        End While

                        histReader.Close()
                    End Using
                End If
            Catch
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try

        Catch ex As Exception

            'Just ignore an error

            dteMaxJourDate = (mSysVariables.dteCurrentYearBegan)
            ' Restores the values the field initialisers gave, so the pickers still get usable
            ' bounds after an unexpected error.
            dteMaxJourDateLY = mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

        Finally
            Try
                ' Runs whether or not the reads succeeded, because the option handlers expect cn
                ' to be closed.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'Just ignore an error
            End Try
        End Try

        'set defaults 
        If Not (optCurrentYear.Checked) And Not (optPreviousYear.Checked) And Not (optHistoryYear.Checked) Then
            ' Setting Checked raises optCurrentYear_CheckedChanged, which uses dteMaxJourDate.
            ' This must come after the reads above. If the designer already checked an option, no
            ' handler runs here.
            optCurrentYear.Checked = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' The caller reads DialogResult and the form's controls after the dialog closes.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            ' Setting -1 raises cboHistoryYear_SelectedIndexChanged, which does nothing for -1.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            'make sure the date picker is set for this year
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            dtpAsAt.MinDate = mSysVariables.dteCurrentYearBegan
            dtpAsAt.MaxDate = dteMaxJourDate
            dtpAsAt.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            'make sure the date pickers are set for the previous year
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            dtpAsAt.MinDate = mSysVariables.dteLYStarted
            dtpAsAt.MaxDate = dteMaxJourDateLY
            ' The picker opens on the last journal date of the previous year.
            dtpAsAt.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then
            'Make sure the max dates are set
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            ' Selecting index 0 raises cboHistoryYear_SelectedIndexChanged, which narrows the
            ' picker to the most recent history year. With an empty list, the picker keeps the
            ' wide bounds.
            If cboHistoryYear.Items.Count > 0 Then cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
        End If
    End Sub

  
    Private Sub cboHistoryYear_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboHistoryYear.SelectedIndexChanged

        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                dtpAsAt.MinDate = New Date(1980, 1, 1)
                dtpAsAt.MaxDate = New Date(2079, 1, 1)
                If cn.State <> ConnectionState.Open Then cn.Open()

                'Get the start and end dates of the selected fiscal year
                Dim SQL As String = "SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr"
                Dim cmd As New SqlCommand(SQL, cn)

                ' The year text from the list is passed as a string parameter, and SQL Server
                ' converts it to match intFiscalYr.
                cmd.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)

                Using dr As SqlDataReader = cmd.ExecuteReader
                    ' If no row matches, the picker keeps the wide 1980 to 2079 range set above.
                    While dr.Read

                        uidYearID = dr(0)

                        ' Setting MinDate before MaxDate is safe only because the bounds were
                        ' widened above.
                        dtpAsAt.MinDate = dr(1)
                        dtpAsAt.MaxDate = dr(2)
                        dtpAsAt.Value = dr(2)
                    End While

                    dr.Close()
                End Using
            Catch ex As Exception
                ' Unlike the load handler, this handler shows errors to the user.
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                    'Just ignore an error
                End Try
            End Try
        End If
    End Sub
End Class
