' Lets the user pick centres from a five-level hierarchy (strLvl1 to strLvl5) in either the
' current-year tables (tblCenters, tblJournal) or the previous-year tables (tblCentersLY,
' tblJournalLY), together with an as-at date. Load reads the latest journal date of each year,
' then checks the current-year option, whose CheckedChanged handler sets the date bounds, clears
' the path and calls RefreshForm. txtLoc holds the backslash-separated path the user has drilled
' into. cmdOpen appends the selected item to it, cmdBack removes the last segment, and both
' re-query the list. Each method opens the shared mSystemVariables.cn itself and closes it again
' in a Finally block.
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.DB
Imports System.Data.SqlClient

Public Class frmRptCenterIncomeMultiSet

    ''' <summary>
    ''' Upper limits for the as-at date picker. The previous-year value starts at
    ''' mSysVariables.dteLYEnded and keeps it if the tblJournalLY query yields nothing usable.
    ''' </summary>
    Private dteMaxJourDate As Date, dteMaxJourDateLY As Date = mSysVariables.dteLYEnded

#Region "Form Methods"

    ''' <summary>
    ''' Fills both maximum dates before any year option is checked, because the CheckedChanged
    ''' handlers copy them straight into dtpAsAt.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim cmdMaxJournald As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", mSystemVariables.cn)
            Dim cmdMaxJournaldLY As New SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", mSystemVariables.cn)

            ' On an empty tblJournal the MAX comes back null, so CDate fails and the Catch falls
            ' back to the start of the current year.
            Try
                Using dtrMaxJournalDae As SqlDataReader = cmdMaxJournald.ExecuteReader()
                    With dtrMaxJournalDae
                        If .HasRows Then
                            .Read()
                            dteMaxJourDate = CDate(.Item(0))
                        Else
                            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                        End If
                        .Close()
                    End With
                End Using
            Catch
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try
            ' A failed previous-year lookup disables the previous-year option, so that year can't
            ' be chosen without a valid upper date.
            Try
                Using dtrMaxJournalDaeLY As SqlDataReader = cmdMaxJournaldLY.ExecuteReader()
                    With dtrMaxJournalDaeLY
                        If .HasRows Then
                            .Read()
                            dteMaxJourDateLY = CDate(.Item(0))
                        Else
                            optPreviousYear.Enabled = False
                        End If
                        .Close()
                    End With
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try
        Catch ex As Exception
            ' Reached only if opening the connection or building the commands fails; both dates
            ' are reset to their defaults.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        Finally
            ' Close errors are swallowed so a failed close never hides the form or the result of
            ' the load.
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try
        ' Checking the option raises optCurrentYear_CheckedChanged, which applies the date bounds
        ' and fills the list; this runs after the connection is closed because RefreshForm opens
        ' it again itself.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then

            optCurrentYear.Checked = True
            chkIncLower.Checked = True

        End If

    End Sub

    ''' <summary>
    ''' Lists the children of the path in txtLoc. The number of path segments picks which level
    ''' column is selected and how many parent levels are matched, e.g. "A\B" splits into 2 parts
    ''' and lists strLvl3 where strLvl1 = 'A' and strLvl2 = 'B'. The year option picks the table.
    ''' </summary>
    Private Sub RefreshForm()

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            lvwAccounts.BeginUpdate()
            lvwAccounts.Items.Clear()
            Dim cmdBuildAccounts As New SqlClient.SqlCommand

            cmdBuildAccounts.Connection = mSystemVariables.cn
            ' An empty txtLoc is tested with Len first, because Split of an empty string still
            ' returns one (empty) element and would otherwise be handled as a one-segment path.
            Dim strLocator() As String = Split(txtLoc.Text, "\")

            ' With no path, the top level is listed; when inactive centres are hidden, only rows
            ' flagged inactive are dropped.
            If Len(txtLoc.Text) = 0 Then

                If optCurrentYear.Checked Then
                    If chkInactive.Checked = False Then
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters WHERE bitInactive = 0 ORDER BY strLvl1"
                    Else
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters ORDER BY strLvl1"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY WHERE bitInactive = 0 ORDER BY strLvl1"
                    Else
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY ORDER BY strLvl1"
                    End If
                End If

            ElseIf strLocator.Length = 1 Then
                ' Below the top level, hiding inactive centres uses NOT IN: a child name is
                ' dropped if any row under the same parents carries it with bitInactive = 1, even
                ' when another row with that name is active.
                If optCurrentYear.Checked Then
                    If chkInactive.Checked = False Then
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) AND (strLvl2 NOT IN (SELECT strLvl2 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND bitInactive = 1 AND strLvl2 IS NOT NULL)) ORDER BY strLvl2"
                    Else
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) ORDER BY strLvl2"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) AND (strLvl2 NOT IN (SELECT strLvl2 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND bitInactive = 1 AND strLvl2 IS NOT NULL)) ORDER BY strLvl2"
                    Else
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 IS NOT NULL) ORDER BY strLvl2"
                    End If
                End If
                ' With a single segment the whole text equals strLocator(0), so the text box value
                ' is passed directly.
                cmdBuildAccounts.Parameters.AddWithValue("@SQLevel1", txtLoc.Text)
            ElseIf strLocator.Length = 2 Then
                If optCurrentYear.Checked Then
                    If chkInactive.Checked = False Then
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) AND (strLvl3 NOT IN (SELECT strLvl3 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND bitInactive = 1 AND strLvl3 IS NOT NULL)) ORDER BY strLvl3"
                    Else
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) ORDER BY strLvl3"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) AND (strLvl3 NOT IN (SELECT strLvl3 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND bitInactive = 1 AND strLvl3 IS NOT NULL)) ORDER BY strLvl3"
                    Else
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 IS NOT NULL) ORDER BY strLvl3"
                    End If
                End If
                cmdBuildAccounts.Parameters.AddWithValue("@SQLevel1", strLocator(0))
                cmdBuildAccounts.Parameters.AddWithValue("@SQLevel2", strLocator(1))
            ElseIf strLocator.Length = 3 Then
                If optCurrentYear.Checked Then
                    If chkInactive.Checked = False Then
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) AND (strLvl4 NOT IN (SELECT strLvl4 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND bitInactive = 1 AND strLvl4 IS NOT NULL)) ORDER BY strLvl4"
                    Else
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) ORDER BY strLvl4"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) AND (strLvl4 NOT IN (SELECT strLvl4 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND bitInactive = 1 AND strLvl4 IS NOT NULL)) ORDER BY strLvl4"
                    Else
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 IS NOT NULL) ORDER BY strLvl4"
                    End If
                End If
                cmdBuildAccounts.Parameters.AddWithValue("@SQLevel1", strLocator(0))
                cmdBuildAccounts.Parameters.AddWithValue("@SQLevel2", strLocator(1))
                cmdBuildAccounts.Parameters.AddWithValue("@SQLevel3", strLocator(2))
            Else 'strLocator.Length = 4

                ' cmdOpen is disabled once the path has 4 segments, so the buttons never lead to a
                ' path deeper than this branch handles.
                If optCurrentYear.Checked Then
                    If chkInactive.Checked = False Then
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) AND (strLvl5 NOT IN (SELECT strLvl5 FROM tblCenters WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND bitInactive = 1 AND strLvl5 IS NOT NULL)) ORDER BY strLvl5"
                    Else
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) ORDER BY strLvl5"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) AND (strLvl5 NOT IN (SELECT strLvl5 FROM tblCentersLY WHERE strLvl1 = @SQLevel1 AND strLvl2 = @SQLevel2 AND strLvl3 = @SQLevel3 AND strLvl4 = @SQLevel4 AND bitInactive = 1 AND strLvl5 IS NOT NULL)) ORDER BY strLvl5"
                    Else
                        cmdBuildAccounts.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY WHERE (strLvl1 = @SQLevel1) AND (strLvl2 = @SQLevel2) AND (strLvl3 = @SQLevel3) AND (strLvl4 = @SQLevel4) AND (strLvl5 IS NOT NULL) ORDER BY strLvl5"
                    End If
                End If
                cmdBuildAccounts.Parameters.AddWithValue("@SQLevel1", strLocator(0))
                cmdBuildAccounts.Parameters.AddWithValue("@SQLevel2", strLocator(1))
                cmdBuildAccounts.Parameters.AddWithValue("@SQLevel3", strLocator(2))
                cmdBuildAccounts.Parameters.AddWithValue("@SQLevel4", strLocator(3))
            End If
            ' Each distinct value becomes one list item, in the ORDER BY order of the query.
            Using dtrBuildAccounts As SqlDataReader = cmdBuildAccounts.ExecuteReader
                While dtrBuildAccounts.Read
                    lvwAccounts.Items.Add(CStr(dtrBuildAccounts.Item(0)))
                End While
                dtrBuildAccounts.Close()
            End Using

            ' Items.Clear removed any selection, so the OK button state is recomputed here.
            GoodToGo()

        Catch ex As Exception
            ' Any query failure is shown in the shared error dialog and leaves the list as far as
            ' it was filled.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' Paired with BeginUpdate so the list view repaints even when the query throws.
            lvwAccounts.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch

            End Try
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Setting DialogResult before Close makes the caller of ShowDialog see OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' MinDate and MaxDate are first widened to a broad range, because WinForms throws if MinDate
    ''' is set above the current MaxDate or the reverse. For example, switching from the previous
    ''' year to the current year would otherwise try to raise MinDate above last year's MaxDate. The
    ''' path is cleared because it refers to the other year's tables.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged

        If optCurrentYear.Checked = True Then
            dtpAsAt.MinDate = #1/1/1980#
            dtpAsAt.MaxDate = #1/1/2079#
            dtpAsAt.MinDate = mSysVariables.dteCurrentYearBegan
            dtpAsAt.MaxDate = dteMaxJourDate
            dtpAsAt.Value = dteMaxJourDate
            txtLoc.Clear()
            cmdOpen.Enabled = True
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Mirrors optCurrentYear_CheckedChanged for the previous year, bounded by
    ''' mSysVariables.dteLYStarted and the latest tblJournalLY date read at load.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged

        If optPreviousYear.Checked = True Then
            dtpAsAt.MinDate = #1/1/1980#
            dtpAsAt.MaxDate = #1/1/2079#
            dtpAsAt.MinDate = mSysVariables.dteLYStarted
            dtpAsAt.MaxDate = dteMaxJourDateLY
            dtpAsAt.Value = dteMaxJourDateLY
            txtLoc.Clear()
            cmdOpen.Enabled = True
            RefreshForm()

        End If

    End Sub

    ''' <summary>
    ''' Re-queries the same level, so the current path in txtLoc is kept.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged

        RefreshForm()

    End Sub

    ''' <summary>
    ''' Toggles the list: if every item is already selected it deselects all, otherwise it selects
    ''' all. An empty list is left alone.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        If lvwAccounts.Items.Count <> 0 Then
            If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then
                For Each lviItem As ListViewItem In lvwAccounts.Items
                    lviItem.Selected = False
                Next
            Else
                For Each lviItem As ListViewItem In lvwAccounts.Items
                    lviItem.Selected = True
                Next
                lvwAccounts.Focus()
            End If
            GoodToGo()
        End If

    End Sub

    ''' <summary>
    ''' Activating an item drills into it. PerformClick does nothing while cmdOpen is disabled, so
    ''' at the deepest level activation has no effect.
    ''' </summary>
    Private Sub lvwAccounts_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.ItemActivate
        cmdOpen.PerformClick()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged

        GoodToGo()

    End Sub

    ''' <summary>
    ''' OK is enabled only while at least one item is selected. Selection changes, select-all and
    ''' every refresh call this.
    ''' </summary>
    Private Sub GoodToGo()

        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If

    End Sub

    ''' <summary>
    ''' Only the first selected item is appended, e.g. path "A" with "B" selected becomes "A\B". At
    ''' 4 segments cmdOpen is disabled because the next refresh already lists strLvl5, the last
    ''' level.
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click

        If lvwAccounts.SelectedItems.Count <> 0 Then
            If Len(txtLoc.Text) = 0 Then
                txtLoc.Text = lvwAccounts.SelectedItems(0).Text
            Else
                txtLoc.Text &= ("\" & lvwAccounts.SelectedItems(0).Text)
            End If
            If Split(txtLoc.Text, "\").Length = 4 Then
                cmdOpen.Enabled = False
            End If
            RefreshForm()
        End If

    End Sub

    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click

        ' Going back always leaves a level that has children, so drilling down is allowed again.
        If cmdOpen.Enabled = False Then
            cmdOpen.Enabled = True
        End If

        ' Rebuilds the path without its last segment, e.g. "A\B\C" becomes "A\B". A one-segment or
        ' empty path becomes empty, which returns the list to the top level.
        Dim strLocator() As String = Split(txtLoc.Text, "\")

        If strLocator.Length = 0 Then
            txtLoc.Clear()
        ElseIf strLocator.Length = 1 Then
            txtLoc.Clear()
        ElseIf strLocator.Length = 2 Then
            txtLoc.Text = strLocator(0)
        ElseIf strLocator.Length = 3 Then
            txtLoc.Text = strLocator(0) & "\" & strLocator(1)
        ElseIf strLocator.Length = 4 Then
            txtLoc.Text = strLocator(0) & "\" & strLocator(1) & "\" & strLocator(2)
        End If
        RefreshForm()

    End Sub

#End Region


End Class
