' Collects the choices for a center income report: the current or previous year, a date range
' limited to that year's journal dates, and one or more centers picked by drilling down a
' hierarchy of up to five levels. Load reads the latest journal date of each year's journal table,
' then defaults the options, and checking a year option sets the date limits and calls
' RefreshForm. The path chosen so far is kept in txtLoc as level names joined by backslashes.
' cmdOpen appends to it, cmdBack trims it, and each then reloads the list through RefreshForm.
' GoodToGo enables OK only while at least one list item is selected.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings
Public Class frmRptCenterIncomeSetup

    ''' <summary>
    ''' Latest journal date of the current year; it becomes the upper limit and default end of both
    ''' date pickers when the current year is chosen.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at the year-end setting so it still holds a usable limit when reading tblJournalLY
    ''' fails.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            ' The connection cn is opened only if needed here and closed again in the Finally
            ' below, so every other method of the form opens it itself.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdGetMaxJourDate As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdGetMaxJourDateLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)

            Try
                ' MAX without GROUP BY returns one row even on an empty table, so an empty journal
                ' reaches CDate as DBNull, which throws and lands in the Catch that uses the
                ' year-start date.
                Using drdr As SqlDataReader = cmdGetMaxJourDate.ExecuteReader
                    If drdr.HasRows = True Then
                        drdr.Read()
                        dteMaxJourDate = CDate(drdr.Item(0))
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    drdr.Close()
                End Using
            Catch ex As Exception
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try
            Try
                ' If the previous-year journal can't be read, the previous-year option is disabled
                ' and dteMaxJourDateLY keeps its year-end default.
                Using drdr As SqlDataReader = cmdGetMaxJourDateLY.ExecuteReader
                    If drdr.HasRows = True Then
                        drdr.Read()
                        dteMaxJourDateLY = CDate(drdr.Item(0))
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    drdr.Close()
                End Using
            Catch ex As Exception
                optPreviousYear.Enabled = False
            End Try
        Catch ex As Exception
            ' Reached only if opening the connection or building the commands fails; both limits
            ' then fall back to the year settings.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        Finally
            Try
                ' A state of 0 is ConnectionState.Closed; errors while closing are swallowed so
                ' that Load still reaches the option defaults below.
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
        End Try

        ' Checking optCurrentYear here raises its CheckedChanged handler, which sets the date
        ' limits and fills the list, so this must run after both max dates are read.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then
            optCurrentYear.Checked = True
        End If
        If optSummary.Checked = False And optDetail.Checked = False Then
            optSummary.Checked = True
            chkIncLower.Checked = True
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds lvwAccounts with the distinct names of the next level below the path in txtLoc,
    ''' from the current-year or previous-year centers table as the year option selects. An empty
    ''' path lists level 1; a path of n parts lists level n+1, with each part bound to its own
    ''' parameter.
    ''' </summary>
    Private Sub RefreshForm()

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate pairs with the EndUpdate in Finally, so the list is redrawn once even
            ' when a query fails.
            lvwAccounts.BeginUpdate()
            lvwAccounts.Items.Clear()

            Dim oCmd As New SqlCommand
            oCmd.Connection = cn

            ' The empty path is tested before the part count because Split returns one empty
            ' element for an empty string, which would otherwise look like a level-1 path.
            Dim strParts() As String = Split(txtLoc.Text, "\")

            'Populate list with current level's centers
            If Len(txtLoc.Text) = 0 Then
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        oCmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters WHERE bitInactive = 0 ORDER BY strLvl1"
                    Else
                        oCmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters ORDER BY strLvl1"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        oCmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY WHERE bitInactive = 0 ORDER BY strLvl1"
                    Else
                        oCmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY ORDER BY strLvl1"
                    End If
                End If
            ElseIf strParts.Length = 1 Then
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        ' With inactive centers hidden, a name is left out if any inactive row
                        ' under the same parent carries it, even when an active row also does. The
                        ' subquery drops NULLs because a NULL inside NOT IN would make the whole
                        ' test unknown and return no rows.
                        oCmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) AND (strLvl2 NOT IN (SELECT strLvl2 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND bitInactive = 1 AND strLvl2 IS NOT NULL)) ORDER BY strLvl2"
                    Else
                        oCmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) ORDER BY strLvl2"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        oCmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) AND (strLvl2 NOT IN (SELECT strLvl2 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND bitInactive = 1 AND strLvl2 IS NOT NULL)) ORDER BY strLvl2"
                    Else
                        oCmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) ORDER BY strLvl2"
                    End If
                End If

                ' With one part the whole text is the level-1 name, e.g. "North" lists the level-2
                ' names under North.
                oCmd.Parameters.AddWithValue("@SQLevel1", txtLoc.Text)
            ElseIf strParts.Length = 2 Then
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        oCmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) AND (strLvl3 NOT IN (SELECT strLvl3 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND bitInactive = 1 AND strLvl3 IS NOT NULL)) ORDER BY strLvl3"
                    Else
                        oCmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) ORDER BY strLvl3"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        oCmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) AND (strLvl3 NOT IN (SELECT strLvl3 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND bitInactive = 1 AND strLvl3 IS NOT NULL)) ORDER BY strLvl3"
                    Else
                        oCmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) ORDER BY strLvl3"
                    End If
                End If

                oCmd.Parameters.AddWithValue("@SQLevel1", strParts(0))
                oCmd.Parameters.AddWithValue("@SQLevel2", strParts(1))
            ElseIf strParts.Length = 3 Then
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        oCmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) AND (strLvl4 NOT IN (SELECT strLvl4 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND bitInactive = 1 AND strLvl4 IS NOT NULL)) ORDER BY strLvl4"
                    Else
                        oCmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) ORDER BY strLvl4"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        oCmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) AND (strLvl4 NOT IN (SELECT strLvl4 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND bitInactive = 1 AND strLvl4 IS NOT NULL)) ORDER BY strLvl4"
                    Else
                        oCmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) ORDER BY strLvl4"
                    End If
                End If

                oCmd.Parameters.AddWithValue("@SQLevel1", strParts(0))
                oCmd.Parameters.AddWithValue("@SQLevel2", strParts(1))
                oCmd.Parameters.AddWithValue("@SQLevel3", strParts(2))
            Else
                ' Four or more parts land here and list level 5 from the first four parts. cmdOpen
                ' is disabled at four parts, so a level-5 name is never appended.
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        oCmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) AND (strLvl5 NOT IN (SELECT strLvl5 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND bitInactive = 1 AND strLvl5 IS NOT NULL)) ORDER BY strLvl5"
                    Else
                        oCmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) ORDER BY strLvl5"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        oCmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) AND (strLvl5 NOT IN (SELECT strLvl5 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND bitInactive = 1 AND strLvl5 IS NOT NULL)) ORDER BY strLvl5"
                    Else
                        oCmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) ORDER BY strLvl5"
                    End If
                End If

                oCmd.Parameters.AddWithValue("@SQLevel1", strParts(0))
                oCmd.Parameters.AddWithValue("@SQLevel2", strParts(1))
                oCmd.Parameters.AddWithValue("@SQLevel3", strParts(2))
                oCmd.Parameters.AddWithValue("@SQLevel4", strParts(3))
            End If

            ' Each row's single column is added as an item, so the list holds names only and is
            ' ordered by the query.
            Using drdr As SqlDataReader = oCmd.ExecuteReader
                Do While drdr.Read = True
                    lvwAccounts.Items.Add(CStr(drdr.Item(0)))
                Loop
                drdr.Close()
            End Using

            ' The list was cleared, so no item is selected and this disables OK until the user
            ' picks again.
            GoodToGo()

        Catch ex As Exception
            ' Any query or connection error is shown to the user and leaves the list as filled so
            ' far, possibly empty.
            ErrorDialog.Show(ex, Me)
        Finally
            lvwAccounts.EndUpdate()
            Try
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' A start after the finish keeps the dialog open; otherwise OK closes it with
        ' DialogResult.OK for the caller to read the pickers and selection.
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
        If optCurrentYear.Checked = True Then
            ' The limits are first widened to a fixed wide range so the new ones can be set in any
            ' order. Otherwise, e.g., moving from a previous year ending 31 Dec to a current year
            ' starting 1 Jan would set a MinDate above the old MaxDate, which the picker rejects.
            dtpStart.MinDate = #1/1/1980#
            dtpStart.MaxDate = #1/1/2079#
            dtpFinish.MinDate = #1/1/1980#
            dtpFinish.MaxDate = #1/1/2079#
            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate
            ' The range defaults to the whole year so far, from the year start to the latest
            ' journal date.
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate
            ' Each year has its own centers table, so the drill-down restarts at level 1 and Open
            ' is re-enabled.
            txtLoc.Clear()
            cmdOpen.Enabled = True
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the current-year handler, using the previous-year start and the latest date of
    ''' tblJournalLY.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            dtpStart.MinDate = #1/1/1980#
            dtpStart.MaxDate = #1/1/2079#
            dtpFinish.MinDate = #1/1/1980#
            dtpFinish.MaxDate = #1/1/2079#
            dtpStart.MinDate = mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY
            dtpStart.Value = mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY
            txtLoc.Clear()
            cmdOpen.Enabled = True
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Showing or hiding inactive centers reloads the current level without changing the path.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        If lvwAccounts.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle: when every item is already selected it clears the selection, otherwise
        ' it selects all.
        If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then
            For Each item As ListViewItem In lvwAccounts.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwAccounts.Items
                item.Selected = True
            Next
            ' Focus goes to the list so the selection shows as active.
            lvwAccounts.Focus()
        End If
        GoodToGo()

    End Sub

    ''' <summary>
    ''' PerformClick raises Click only when the button can be selected, so activating an item at the
    ''' deepest level, with Open disabled, does not drill further.
    ''' </summary>
    Private Sub lvwAccounts_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.ItemActivate
        cmdOpen.PerformClick()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Keeps OK in step with the list selection; it is called after every reload, selection change
    ''' and select-all.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click

        ' Only the first selected item is opened, even when several are selected.
        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub
        If Len(txtLoc.Text) = 0 Then
            txtLoc.Text = lvwAccounts.SelectedItems(0).Text
        Else
            ' E.g. path "North" with "East" selected becomes "North\East", and the reload then
            ' lists level-3 names.
            txtLoc.Text &= "\" & lvwAccounts.SelectedItems(0).Text
        End If
        Dim strParts() As String = Split(txtLoc.Text, "\")
        ' At four parts the list now shows level 5, the last level, so Open is disabled.
        If strParts.Length = 4 Then
            cmdOpen.Enabled = False
        End If
        RefreshForm()

    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click

        ' Moving back from the deepest level makes drilling down possible again.
        If cmdOpen.Enabled = False Then cmdOpen.Enabled = True

        ' Removes the last part of the path; e.g. "A\B\C" becomes "A\B". A one-part path goes back
        ' to the top level.
        Dim strParts() As String = Split(txtLoc.Text, "\")
        If strParts.Length = 0 Then
            txtLoc.Clear()
        ElseIf strParts.Length = 1 Then
            txtLoc.Clear()
        ElseIf strParts.Length = 2 Then
            txtLoc.Text = strParts(0)
        ElseIf strParts.Length = 3 Then
            txtLoc.Text = strParts(0) & "\" & strParts(1)
        ElseIf strParts.Length = 4 Then
            txtLoc.Text = strParts(0) & "\" & strParts(1) & "\" & strParts(2)
        End If
        RefreshForm()

    End Sub

End Class
