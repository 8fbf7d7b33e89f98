' Lets the user pick a period (current year, last year or an archived fiscal year) and an as-at
' date within it. On load it reads the latest journal date from each of the three journal tables
' over the shared connection. It turns off the last-year or archive option when that table cannot
' be read, and fills the archive year list from tblAcctHist. Each option's handler then bounds
' dtpAsAt to its period and moves it to the period's last date. Picking an archived year also
' looks up its start, end and uidYearID, closing the connection again afterwards.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common

Public Class frmRptBalSheetSetup
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Last-year and archive dates start from the system settings: the archive range runs from one
    ''' year before last year began to the day before it began. Load overwrites them when the tables
    ''' answer.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = Settings.mSysVariables.dteLYEnded
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Set only when an archived year is picked from cboHistoryYear; the other options leave it
    ''' unchanged.
    ''' </summary>
    Friend uidYearID As Guid

    Private Sub frmRptBalSheetSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' The connection is shared, so it is opened only if needed and closed in the Finally
            ' below.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            Dim cmd As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn)
            Dim cmdLYear As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", mSystemVariables.cn)
            Dim cmdHistory As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", mSystemVariables.cn)
            ' Each query has its own Try, so one unreadable table does not stop the others from
            ' being read.
            Try
                Using dR As SqlClient.SqlDataReader = cmd.ExecuteReader
                    If dR.HasRows Then
                        dR.Read()
                        dteMaxJourDate = CDate(dR.Item(0))
                    Else
                        dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    dR.Close()
                End Using
            Catch
                ' Any error reading the current journal falls back to the date the current year
                ' began, so the picker still gets a usable maximum.
                dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            End Try
            Try
                Using dR As SqlClient.SqlDataReader = cmdLYear.ExecuteReader
                    If dR.HasRows Then
                        dR.Read()
                        dteMaxJourDateLY = CDate(dR.Item(0))
                    Else
                        optPreviousYear.Enabled = False

                    End If
                    dR.Close()
                End Using
            Catch
                ' A failed read only disables the option; dteMaxJourDateLY keeps its settings
                ' default.
                optPreviousYear.Enabled = False
            End Try

            Try
                Using dR As SqlClient.SqlDataReader = cmdHistory.ExecuteReader
                    If dR.HasRows Then
                        dR.Read()
                        dteMaxJourDateHist = CDate(dR.Item(0))
                    Else
                        optHistoryYear.Enabled = False

                    End If
                    dR.Close()
                End Using

                ' Fill Fiscal Years
                If optHistoryYear.Enabled Then
                    cboHistoryYear.Items.Clear()
                    Dim cmdYear As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", mSystemVariables.cn)
                    Using dR As SqlClient.SqlDataReader = cmdYear.ExecuteReader
                        While dR.Read
                            cboHistoryYear.Items.Add(CStr(dR(0)))
                        End While
                        dR.Close()
                    End Using

                End If
            Catch
                ' Any failure in the archive block disables the option and empties the list, so no
                ' stale years can be picked.
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try
        Catch ex As Exception
            ' Reached only if something outside the inner Trys fails, such as opening the
            ' connection; all four dates return to their settings defaults.
            dteMaxJourDate = Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, Settings.mSysVariables.dteLYStarted)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try

        ' Checking the current-year option runs its CheckedChanged handler, which sets the picker
        ' range, so the form never opens without a period.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then optCurrentYear.Checked = True

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before closing makes ShowDialog return OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked Then
            ' Clearing the selection resets the archive list; its SelectedIndexChanged handler
            ' ignores index -1.
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False

            ' The range is widened first because a DateTimePicker rejects a MinDate later than its
            ' current MaxDate. For example, moving from a last-year range to this year would set
            ' MinDate past the old MaxDate and throw.
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            dtpAsAt.MinDate = Settings.mSysVariables.dteCurrentYearBegan
            dtpAsAt.MaxDate = dteMaxJourDate
            dtpAsAt.Value = dteMaxJourDate
        End If
    End Sub

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False

            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            dtpAsAt.MinDate = Settings.mSysVariables.dteLYStarted
            dtpAsAt.MaxDate = dteMaxJourDateLY
            dtpAsAt.Value = dteMaxJourDateLY
        End If
    End Sub

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked Then
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            ' Index 0 is the newest year, and selecting it runs the lookup that sets the range.
            ' With an empty list the picker stays at the wide range.
            If cboHistoryYear.Items.Count > 0 Then cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
        End If
    End Sub

    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        ' An index of -1 comes from the other options clearing the list and needs no lookup.
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                dtpAsAt.MinDate = New Date(1980, 1, 1)
                dtpAsAt.MaxDate = New Date(2079, 1, 1)
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                Dim cmdHistoryYear As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", mSystemVariables.cn)
                ' The combo text is the fiscal year number added during load.
                cmdHistoryYear.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
                Using dR As SqlClient.SqlDataReader = cmdHistoryYear.ExecuteReader
                    ' If several rows share the fiscal year, the last one read sets uidYearID and
                    ' the range.
                    While dR.Read
                        Me.uidYearID = dR.Item(0)
                        dtpAsAt.MinDate = dR.Item(1)
                        dtpAsAt.MaxDate = dR.Item(2)
                        dtpAsAt.Value = dR.Item(2)
                    End While
                    dR.Close()
                End Using
            Catch ex As Exception
                ' Errors are shown to the user rather than rethrown, leaving the picker at the
                ' wide range.
                mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub
End Class
