' A dialog for setting up a center allocation report: it collects a date range, a current or
' previous year choice, summary or detail options and a selection of centers. The user picks
' centers by drilling through a five-level hierarchy. Load finds the latest journal date for each
' year, and those dates later bound the date pickers. The backslash-separated path in txtLoc
' decides which level RefreshForm lists. cmdOpen appends the selected name to that path, cmdBack
' removes the last segment, and each then reloads the list. GoodToGo keeps OK enabled only while
' something in the list is selected.
Imports System.Data.SqlClient
Public Class frmRptCenterAllocSetup

    ''' <summary>
    ''' Latest journal date in the current-year table, filled by Load. It becomes the upper bound
    ''' and default end of both date pickers when the current year is chosen.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Starts at the last-year end setting and keeps that value if the last-year query fails.
    ''' Previous year is disabled in that case anyway.
    ''' </summary>
    Private dteMaxJourDateLY As Date = Obberen.Common.Settings.mSysVariables.dteLYEnded

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' Every method here opens the shared connection cn itself and closes it in its
            ' Finally.
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' MAX without GROUP BY returns one row even for an empty table. An empty table
            ' therefore gives NULL, CDate throws, and the Catch below supplies the year-start
            ' fallback.
            Dim cmd As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim cmdLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)

            ' Each query has its own Try, so a failure in the current-year query does not stop the
            ' last-year query from running.
            Try
                Using rdr As SqlDataReader = cmd.ExecuteReader
                    If rdr.HasRows = True Then
                        rdr.Read()
                        dteMaxJourDate = CDate(rdr(0))
                    Else
                        dteMaxJourDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
                    End If
                    rdr.Close()
                End Using
            Catch
                dteMaxJourDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            End Try

            Try
                Using rdr As SqlDataReader = cmdLY.ExecuteReader
                    If rdr.HasRows = True Then
                        rdr.Read()
                        dteMaxJourDateLY = CDate(rdr(0))
                    Else
                        ' With no readable last-year journal date the previous-year range cannot
                        ' be bounded, so that option is disabled.
                        optPreviousYear.Enabled = False
                    End If
                    rdr.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

        Catch ex As Exception
            ' Reached when opening the connection or building the commands fails. Both bounds then
            ' fall back to the year settings.
            dteMaxJourDate = Obberen.Common.Settings.mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = Obberen.Common.Settings.mSysVariables.dteLYEnded
        Finally
            Try
                ' Errors while closing are swallowed so that Load still goes on to set the
                ' defaults below.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Checking optCurrentYear raises its CheckedChanged, which sets the picker ranges and
        ' calls RefreshForm, so this line performs the first list load. It must follow the journal
        ' date queries because the handler reads dteMaxJourDate.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then optCurrentYear.Checked = True
        If optSummary.Checked = False And optDetail.Checked = False Then
            optSummary.Checked = True
            chkIncLower.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Lists the distinct names one level below the path in txtLoc, from tblCenters or tblCentersLY
    ''' depending on the year option. Depth comes from the segment count: empty text lists strLvl1,
    ''' and one to three segments list strLvl2 to strLvl4. Four or more segments list strLvl5. For
    ''' example, "A\B" splits into two parts and lists strLvl3 where strLvl1 = A and strLvl2 = B.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwAccounts.BeginUpdate()
            lvwAccounts.Items.Clear()

            Dim cmd As New SqlCommand
            cmd.Connection = cn
            ' Split on an empty string returns one empty element, not zero elements. That is why
            ' the Len check comes first: without it, empty text would take the one-segment branch.
            Dim arr As String() = Split(txtLoc.Text, "\")

            If Len(txtLoc.Text) = 0 Then
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        ' At level 1 the inactive filter works row by row: a name is listed if at
                        ' least one of its rows is active.
                        cmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters WHERE bitInactive = 0 ORDER BY strLvl1"
                    Else
                        cmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters ORDER BY strLvl1"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY WHERE bitInactive = 0 ORDER BY strLvl1"
                    Else
                        cmd.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY ORDER BY strLvl1"
                    End If
                End If
            ElseIf arr.Length = 1 Then
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        ' At levels 2 to 5 a name is hidden if any row with that name under the
                        ' same parent is inactive, even when other rows are active. The subquery
                        ' drops NULLs because a NULL inside NOT IN would make the test exclude
                        ' every row.
                        cmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) AND (strLvl2 NOT IN (SELECT strLvl2 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 IS NOT NULL AND bitInactive = 1)) ORDER BY strLvl2"
                    Else
                        cmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) ORDER BY strLvl2"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) AND (strLvl2 NOT IN (SELECT strLvl2 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 IS NOT NULL AND bitInactive = 1)) ORDER BY strLvl2"
                    Else
                        cmd.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) ORDER BY strLvl2"
                    End If
                End If
                ' With a single segment the whole text is the level-1 name.
                cmd.Parameters.AddWithValue("@SQLevel1", txtLoc.Text)
            ElseIf arr.Length = 2 Then
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        cmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) AND (strLvl3 NOT IN (SELECT strLvl3 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 IS NOT NULL AND bitInactive = 1)) ORDER BY strLvl3"
                    Else
                        cmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) ORDER BY strLvl3"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) AND (strLvl3 NOT IN (SELECT strLvl3 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 IS NOT NULL AND bitInactive = 1)) ORDER BY strLvl3"
                    Else
                        cmd.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) ORDER BY strLvl3"
                    End If
                End If
                cmd.Parameters.AddWithValue("@SQLevel1", arr(0))
                cmd.Parameters.AddWithValue("@SQLevel2", arr(1))
            ElseIf arr.Length = 3 Then
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        cmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) AND (strLvl4 NOT IN (SELECT strLvl4 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 IS NOT NULL AND bitInactive = 1)) ORDER BY strLvl4"
                    Else
                        cmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) ORDER BY strLvl4"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) AND (strLvl4 NOT IN (SELECT strLvl4 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 IS NOT NULL AND bitInactive = 1)) ORDER BY strLvl4"
                    Else
                        cmd.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) ORDER BY strLvl4"
                    End If
                End If
                cmd.Parameters.AddWithValue("@SQLevel1", arr(0))
                cmd.Parameters.AddWithValue("@SQLevel2", arr(1))
                cmd.Parameters.AddWithValue("@SQLevel3", arr(2))
            Else
                ' This branch takes four or more segments but binds only the first four. cmdOpen
                ' stops adding segments at four.
                If optCurrentYear.Checked = True Then
                    If chkInactive.Checked = False Then
                        cmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) AND (strLvl5 NOT IN (SELECT strLvl5 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND strLvl5 IS NOT NULL AND bitInactive = 1)) ORDER BY strLvl5"
                    Else
                        cmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) ORDER BY strLvl5"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) AND (strLvl5 NOT IN (SELECT strLvl5 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND strLvl5 IS NOT NULL AND bitInactive = 1)) ORDER BY strLvl5"
                    Else
                        cmd.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) ORDER BY strLvl5"
                    End If
                End If
                cmd.Parameters.AddWithValue("@SQLevel1", arr(0))
                cmd.Parameters.AddWithValue("@SQLevel2", arr(1))
                cmd.Parameters.AddWithValue("@SQLevel3", arr(2))
                cmd.Parameters.AddWithValue("@SQLevel4", arr(3))
            End If

            Using rdr As SqlDataReader = cmd.ExecuteReader
                While rdr.Read
                    lvwAccounts.Items.Add(CStr(rdr.Item(0)))
                End While
                rdr.Close()
            End Using

            ' The list was just cleared, so nothing is selected and this turns OK off until the
            ' user selects again.
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' EndUpdate sits in Finally so the list repaints even after an error.
            lvwAccounts.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Blocks a start date later than the end date. The dialog stays open with its current
        ' choices.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub optCurrentYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            ' Setting MinDate above the current MaxDate, or MaxDate below MinDate, throws in a
            ' DateTimePicker. Widening both bounds first lets the year's bounds be applied in any
            ' order. Example: moving from a previous-year range to the current year would
            ' otherwise raise MinDate past the old MaxDate.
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
            ' The two years read different tables, so the drill path is reset to level 1 and Open
            ' is re-enabled.
            txtLoc.Clear()
            cmdOpen.Enabled = True
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the current-year handler, using the last-year start setting and dteMaxJourDateLY.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            dtpStart.MinDate = New Date(1980, 1, 1)
            dtpStart.MaxDate = New Date(2079, 1, 1)
            dtpFinish.MinDate = New Date(1980, 1, 1)
            dtpFinish.MaxDate = New Date(2079, 1, 1)

            dtpStart.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY
            dtpStart.Value = Obberen.Common.Settings.mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY
            txtLoc.Clear()
            cmdOpen.Enabled = True
            RefreshForm()
        End If
    End Sub

    Private Sub chkInactive_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        ' Reloads the same path with or without inactive names.
        RefreshForm()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        ' Works as a toggle: when every item is already selected it clears all selections,
        ' otherwise it selects every item.
        If lvwAccounts.Items.Count = 0 Then Exit Sub
        If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then
            For Each item As ListViewItem In lvwAccounts.Items
                item.Selected = False
            Next
        Else
            For Each item As ListViewItem In lvwAccounts.Items
                item.Selected = True
            Next
            lvwAccounts.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwAccounts_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.ItemActivate
        ' Double-click or Enter on an item drills into it, the same as pressing Open.
        cmdOpen.PerformClick()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub GoodToGo()
        ' OK needs at least one selected name because the report works on the selected centers.
        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        ' Only the first selected item is used when drilling down.
        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub
        If Len(txtLoc.Text) = 0 Then
            txtLoc.Text = lvwAccounts.SelectedItems.Item(0).Text
        Else
            ' Example: txtLoc "A" with "B" selected becomes "A\B", so RefreshForm then lists
            ' strLvl3.
            txtLoc.Text &= "\" & lvwAccounts.SelectedItems.Item(0).Text
        End If
        ' Four segments means the list now shows strLvl5, the deepest level, so Open is disabled.
        If Split(txtLoc.Text, "\").Length = 4 Then
            cmdOpen.Enabled = False
        End If
        RefreshForm()
    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        ' Going up a level always leaves a deeper level to open again.
        If cmdOpen.Enabled = False Then cmdOpen.Enabled = True
        ' Drops the last segment, for example "A\B\C" becomes "A\B". Empty text splits into one
        ' element and is simply cleared again.
        Dim arr As String() = Split(txtLoc.Text, "\")
        If arr.Length = 0 Then
            txtLoc.Clear()
        ElseIf arr.Length = 1 Then
            txtLoc.Clear()
        ElseIf arr.Length = 2 Then
            txtLoc.Text = arr(0)
        ElseIf arr.Length = 3 Then
            txtLoc.Text = arr(0) & "\" & arr(1)
        ElseIf arr.Length = 4 Then
            txtLoc.Text = arr(0) & "\" & arr(1) & "\" & arr(2)
        End If
        RefreshForm()
    End Sub

End Class
