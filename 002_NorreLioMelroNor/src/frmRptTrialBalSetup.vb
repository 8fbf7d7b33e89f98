''' <summary>
''' Dialog for choosing trial balance options: the year (current, previous or a history year), an
''' as-at date and whether to omit zero lines. On load it reads the latest journal date from the
''' current, last-year and history journal tables and disables any year option whose query finds
''' nothing or fails. Each year option then limits dtpAsAt to that year's dates. A history year
''' takes its start, end and uidYearID from tblAcctHist when chosen in cboHistoryYear. The shared
''' connection cn is opened and closed around each group of queries.
''' </summary>
Public Class frmRptTrialBalSetup
    ''' <summary>
    ''' Upper limit and default for the current-year date picker; only set in Load.
    ''' </summary>
    Dim dteMaxJourDate As Date
    ''' <summary>
    ''' Defaults to the system's last-year end and is replaced by the latest date found in
    ''' tblJournalLY.
    ''' </summary>
    Dim dteMaxJourDateLY As Date = NorreLio.Obberen.Common.Settings.mSysVariables.dteLYEnded
    Dim dteMinJourDateHist As Date = DateAdd(DateInterval.Year, -1, NorreLio.Obberen.Common.Settings.mSysVariables.dteLYStarted)
    Dim dteMaxJourDateHist As Date = DateAdd(DateInterval.Day, -1, NorreLio.Obberen.Common.Settings.mSysVariables.dteLYStarted)
    ''' <summary>
    ''' Filled only when a history year is picked in cboHistoryYear; it keeps its earlier value, or
    ''' Guid.Empty, otherwise.
    ''' </summary>
    Friend uidYearID As Guid

#Region " Private Sub Form_Load "

    Private Sub frmRptTrialBalSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'Set Max Journal Date - if we cannot find a dteJournalDate in the journal table set Max Date to First Date of Current Financial Year (as requested)
            If cn.State <> ConnectionState.Open Then
                ' cn is shared, so it is opened only when it is not already open.
                cn.Open()
            End If

            Dim cmd As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)
            Dim cmdHist As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalHist", cn)
            Try
                Using Reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                    ' An aggregate without GROUP BY returns one row even on an empty table, so an
                    ' empty tblJournal gives DBNull here; converting that to Date throws and the
                    ' Catch below uses the current-year start instead.
                    If Reader.HasRows Then
                        Reader.Read()
                        dteMaxJourDate = Reader(0)
                    Else
                        dteMaxJourDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    Reader.Close()
                End Using
            Catch
                dteMaxJourDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            End Try

            Try
                Using ReaderLY As SqlClient.SqlDataReader = cmdLY.ExecuteReader
                    If ReaderLY.HasRows Then
                        ReaderLY.Read()
                        dteMaxJourDateLY = ReaderLY(0)
                    Else
                        ' With no last-year journal date the Previous Year option cannot be
                        ' chosen.
                        optPreviousYear.Enabled = False
                    End If
                    ReaderLY.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

            Try
                Using ReaderHist As SqlClient.SqlDataReader = cmdHist.ExecuteReader
                    If ReaderHist.HasRows Then
                        ReaderHist.Read()
                        dteMaxJourDateHist = ReaderHist(0)
                    Else
                        optHistoryYear.Enabled = False
                    End If
                    ReaderHist.Close()
                End Using
                ' Fiscal years are listed only if the history option is still available.
                If optHistoryYear.Enabled = True Then
                    cboHistoryYear.Items.Clear()
                    ' Newest first, so index 0 is the latest history year, which
                    ' optHistoryYear_CheckedChanged selects.
                    Dim cmd1 As New SqlClient.SqlCommand("SELECT intFiscalYr FROM tblAcctHist ORDER BY intFiscalYr DESC", cn)
                    Using Reader As SqlClient.SqlDataReader = cmd1.ExecuteReader
                        While Reader.Read
                            cboHistoryYear.Items.Add(CStr(Reader(0)))
                        End While
                        Reader.Close()
                    End Using
                End If
            Catch
                optHistoryYear.Enabled = False
                cboHistoryYear.Items.Clear()
            End Try

        Catch ex As Exception
            ' Reached if, for example, cn cannot be opened. It resets every date to its default,
            ' but the option Enabled states stay as they were.
            dteMaxJourDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = NorreLio.Obberen.Common.Settings.mSysVariables.dteLYEnded
            dteMinJourDateHist = DateAdd(DateInterval.Year, -1, NorreLio.Obberen.Common.Settings.mSysVariables.dteLYStarted)
            dteMaxJourDateHist = DateAdd(DateInterval.Day, -1, NorreLio.Obberen.Common.Settings.mSysVariables.dteLYStarted)
        Finally
            Try
                ' Close errors are swallowed so that a failed close does not stop the form from
                ' loading.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        'Set Default Options
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False And optHistoryYear.Checked = False Then
            ' Setting Checked fires optCurrentYear_CheckedChanged, which sets the picker's range.
            ' Defaults apply only when no year option is already checked.
            optCurrentYear.Checked = True
            optAsAt.Checked = True
            chkOmitZero.Checked = True
        End If
    End Sub

#End Region

#Region " Private Sub OK_Button_Click "

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' DialogResult is set before Close so the code that showed the dialog can see OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

#End Region

#Region " Private Sub Cancel_Button_Click "

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

#Region " Private Sub optCurrentYear_CheckedChanged "

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            ' DateTimePicker throws if MinDate is set above the current MaxDate, or MaxDate below
            ' MinDate. Widening to 1980–2079 first lets the new pair be set safely.
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            dtpAsAt.MinDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            ' Example: the year began 1 July and the last journal is 15 March. The picker then
            ' allows 1 July to 15 March and shows 15 March.
            dtpAsAt.MaxDate = dteMaxJourDate
            dtpAsAt.Value = dteMaxJourDate
        End If
    End Sub

#End Region

#Region " Private Sub optPreviousYear_CheckedChanged "

    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            cboHistoryYear.SelectedIndex = -1
            lblHistoryYear.Enabled = False
            cboHistoryYear.Enabled = False
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            ' Same order of steps as the current year, bounded by last-year start and the latest
            ' tblJournalLY date.
            dtpAsAt.MinDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpAsAt.MaxDate = dteMaxJourDateLY
            dtpAsAt.Value = dteMaxJourDateLY
        End If
    End Sub

#End Region

#Region " Private Sub optHistoryYear_CheckedChanged "

    Private Sub optHistoryYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optHistoryYear.CheckedChanged
        If optHistoryYear.Checked = True Then
            dtpAsAt.MinDate = New Date(1980, 1, 1)
            dtpAsAt.MaxDate = New Date(2079, 1, 1)
            ' Selecting index 0 fires cboHistoryYear_SelectedIndexChanged, which narrows the
            ' picker. With no years listed, the picker keeps the wide 1980–2079 range.
            If cboHistoryYear.Items.Count > 0 Then cboHistoryYear.SelectedIndex = 0
            lblHistoryYear.Enabled = True
            cboHistoryYear.Enabled = True
        End If
    End Sub

#End Region

#Region " Private Sub optAsAt_CheckedChanged "

    Private Sub optAsAt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAsAt.CheckedChanged
        ' The date picker can be used only when As At is chosen.
        dtpAsAt.Enabled = optAsAt.Checked
    End Sub

#End Region

#Region " Private Sub cboHistoryYear_SelectedIndexChanged "

    Private Sub cboHistoryYear_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboHistoryYear.SelectedIndexChanged
        ' The other year options set the index to -1, so clearing the selection runs no query.
        If cboHistoryYear.SelectedIndex <> -1 Then
            Try
                dtpAsAt.MinDate = New Date(1980, 1, 1)
                dtpAsAt.MaxDate = New Date(2079, 1, 1)
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If
                Dim cmd As New SqlClient.SqlCommand("SELECT uidYearID, dteYearStart, dteYearEnd FROM tblAcctHist WHERE intFiscalYr = @SQintFiscalYr", cn)
                ' The combo text is passed as the parameter value, and SQL Server converts it for
                ' the comparison with intFiscalYr.
                cmd.Parameters.AddWithValue("@SQintFiscalYr", cboHistoryYear.Text)
                Using Reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                    ' If no row matches, uidYearID and the wide range stay as they were. If
                    ' several rows match, the last one read wins.
                    While Reader.Read
                        uidYearID = Reader(0)
                        dtpAsAt.MinDate = Reader(1)
                        dtpAsAt.MaxDate = Reader(2)
                        dtpAsAt.Value = Reader(2)
                    End While
                    Reader.Close()
                End Using

            Catch ex As Exception
                ' Errors are shown to the user and the form stays open.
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

#End Region

End Class
