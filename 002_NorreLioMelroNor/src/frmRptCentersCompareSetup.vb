' Sets up a report that compares centers: the user picks a fiscal year, a report date range, a
' budget date range and one or more centers from a hierarchy of up to five levels. On load it
' reads the latest journal date for each year from tblJournal and tblJournalLY. Those dates become
' the upper bounds of the date pickers whenever a year option is checked. Checking a year clears
' the path in txtLoc and calls RefreshForm, which lists the distinct names at the level the
' backslash-separated path points to, taken from tblCenters or tblCentersLY. cmdOpen drills into a
' selected name and cmdBack steps up one level, and both reload the list. Every routine opens the
' shared connection cn itself and closes it in a Finally block.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptCentersCompareSetup
    ''' <summary>
    ''' Latest current-year journal date, set on load. It caps the current-year pickers and is their
    ''' default finish date. If the lookup fails it falls back to the start of the current year,
    ''' which narrows the range to that single day.
    ''' </summary>
    Private dteMaxJourDate As Date
    ''' <summary>
    ''' Latest previous-year journal date. It starts as the previous year's end date and keeps that
    ''' value when the tblJournalLY lookup yields nothing usable.
    ''' </summary>
    Private dteMaxJourDateLY As Date = mSysVariables.dteLYEnded



    ''' <summary>
    ''' Both max dates must be known before a year option is checked, because the CheckedChanged
    ''' handlers use them as picker bounds. That is why the default option is set only at the end of
    ''' this handler.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            ' The connection is shared, so it is opened only when it is not already open.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim comm As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournal", cn)
            Dim commLY As New SqlClient.SqlCommand("SELECT MAX(dteJournalDate) FROM tblJournalLY", cn)

            Try
                ' Without GROUP BY, MAX returns one row even on an empty table, and that row holds
                ' NULL. Assigning NULL to a Date throws, so the Catch below supplies the fallback
                ' in that case.
                Using myReader As SqlClient.SqlDataReader = comm.ExecuteReader
                    If myReader.HasRows Then
                        myReader.Read()
                        dteMaxJourDate = myReader.Item(0)
                    Else
                        dteMaxJourDate = mSysVariables.dteCurrentYearBegan
                    End If
                    myReader.Close()
                End Using
            Catch
                ' Any failure here, including an empty journal, makes the current year's range
                ' start and end on its first day.
                dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            End Try

            Try
                ' Same lookup for the previous year. Here a failure disables the previous-year
                ' option instead of substituting a date, so dteMaxJourDateLY keeps its initial
                ' value.
                Using myReader As SqlClient.SqlDataReader = commLY.ExecuteReader
                    If myReader.HasRows Then
                        myReader.Read()
                        dteMaxJourDateLY = myReader.Item(0)
                    Else
                        optPreviousYear.Enabled = False
                    End If
                    myReader.Close()
                End Using
            Catch
                optPreviousYear.Enabled = False
            End Try

        Catch ex As Exception
            ' Reached when something outside the inner Try blocks fails, such as opening cn. Both
            ' dates are reset, and the previous-year option stays enabled on this path.
            dteMaxJourDate = mSysVariables.dteCurrentYearBegan
            dteMaxJourDateLY = mSysVariables.dteLYEnded
        Finally
            Try
                ' Errors while closing are swallowed so that a close failure cannot hide the load
                ' result.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'cant close connection
            End Try
        End Try

        ' Setting Checked raises optCurrentYear_CheckedChanged, which applies the current-year
        ' bounds and fills the list. RefreshForm then reloads the same top level.
        If optCurrentYear.Checked = False And optPreviousYear.Checked = False Then
            optCurrentYear.Checked = True
            RefreshForm()
        End If

    End Sub

    ''' <summary>
    ''' Splits txtLoc on backslashes, and the number of segments picks the level to list. An empty
    ''' path lists level 1, one segment lists level 2, and so on, while four or more segments list
    ''' level 5. For example, "North\Retail" lists the distinct strLvl3 values where strLvl1 = North
    ''' and strLvl2 = Retail. optCurrentYear chooses tblCenters or tblCentersLY, and chkInactive
    ''' chooses whether inactive rows are filtered out.
    ''' </summary>
    Private Sub RefreshForm()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Paired with EndUpdate in the Finally block, so the list is redrawn even when the
            ' query fails.
            lvwAccounts.BeginUpdate()

            lvwAccounts.Items.Clear()

            Dim myQuery As New SqlClient.SqlCommand

            myQuery.Connection = cn

            ' Split on an empty string returns a single empty element, not an empty array. That is
            ' why the length of txtLoc is tested first; otherwise an empty path would be treated
            ' as level 2.
            Dim strCategory() As String = Split(txtLoc.Text, "\")

            If Len(txtLoc.Text) = 0 Then
                'Level 1
                If optCurrentYear.Checked Then
                    If chkInactive.Checked = False Then
                        ' At the top level, a name is hidden only when none of its rows is active,
                        ' because any row with bitInactive = 0 keeps it in the DISTINCT result.
                        myQuery.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters " & _
                                              "WHERE bitInactive = 0 " & _
                                              "ORDER BY strLvl1"
                    Else
                        myQuery.CommandText = "SELECT DISTINCT strLvl1 FROM tblCenters " & _
                                              "ORDER BY strLvl1"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        myQuery.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY " & _
                                              "WHERE bitInactive = 0 " & _
                                              "ORDER BY strLvl1"
                    Else
                        myQuery.CommandText = "SELECT DISTINCT strLvl1 FROM tblCentersLY " & _
                                              "ORDER BY strLvl1"
                    End If
                End If

            ElseIf strCategory.Length = 1 Then
                'Level 2
                If optCurrentYear.Checked Then
                    If chkInactive.Checked = False Then
                        ' Below the top level the rule is stricter: a name is dropped if any row
                        ' under the same parent is inactive, even when other rows with that name
                        ' are active. The IS NOT NULL inside the subquery matters, because NOT IN
                        ' against a list containing NULL would match no rows at all.
                        myQuery.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 IS NOT NULL) " & _
                                              "AND (strLvl2 NOT IN " & _
                                              "(SELECT strLvl2 FROM tblCenters " & _
                                              "WHERE strLvl1 = @SQLevel1 " & _
                                              "AND strLvl2 IS NOT NULL " & _
                                              "AND bitInactive = 1)) " & _
                                              "ORDER BY strLvl2"
                    Else
                        myQuery.CommandText = "SELECT DISTINCT strLvl2 FROM tblCenters " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 IS NOT NULL) " & _
                                              "ORDER BY strLvl2"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        myQuery.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 IS NOT NULL) " & _
                                              "AND (strLvl2 NOT IN " & _
                                              "(SELECT strLvl2 FROM tblCentersLY " & _
                                              "WHERE strLvl1 = @SQLevel1 " & _
                                              "AND strLvl2 IS NOT NULL " & _
                                              "AND bitInactive = 1)) " & _
                                              "ORDER BY strLvl2"
                    Else
                        myQuery.CommandText = "SELECT DISTINCT strLvl2 FROM tblCentersLY " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 IS NOT NULL) " & _
                                              "ORDER BY strLvl2"
                    End If
                End If
                ' With exactly one segment there is no backslash, so the whole text is the level-1
                ' value.
                myQuery.Parameters.AddWithValue("@SQLevel1", txtLoc.Text)
            ElseIf strCategory.Length = 2 Then
                'Level 3
                If optCurrentYear.Checked Then
                    If chkInactive.Checked = False Then
                        myQuery.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 IS NOT NULL) " & _
                                              "AND (strLvl3 NOT IN " & _
                                              "(SELECT strLvl3 FROM tblCenters " & _
                                              "WHERE strLvl1 = @SQLevel1 " & _
                                              "AND strLvl2 = @SQLevel2 " & _
                                              "AND strLvl3 IS NOT NULL " & _
                                              "AND bitInactive = 1)) " & _
                                              "ORDER BY strLvl3"
                    Else
                        myQuery.CommandText = "SELECT DISTINCT strLvl3 FROM tblCenters " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 IS NOT NULL) " & _
                                              "ORDER BY strLvl3"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        myQuery.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 IS NOT NULL) " & _
                                              "AND (strLvl3 NOT IN " & _
                                              "(SELECT strLvl3 FROM tblCentersLY " & _
                                              "WHERE strLvl1 = @SQLevel1 " & _
                                              "AND strLvl2 = @SQLevel2 " & _
                                              "AND strLvl3 IS NOT NULL " & _
                                              "AND bitInactive = 1)) " & _
                                              "ORDER BY strLvl3"
                    Else
                        myQuery.CommandText = "SELECT DISTINCT strLvl3 FROM tblCentersLY " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 IS NOT NULL) " & _
                                              "ORDER BY strLvl3"
                    End If
                End If
                ' Path segments map to the parameters by position: segment 0 is strLvl1, segment 1
                ' is strLvl2.
                myQuery.Parameters.AddWithValue("@SQLevel1", strCategory(0))
                myQuery.Parameters.AddWithValue("@SQLevel2", strCategory(1))

            ElseIf strCategory.Length = 3 Then
                'Level 4
                If optCurrentYear.Checked Then
                    If chkInactive.Checked = False Then
                        myQuery.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 = @SQLevel3) " & _
                                              "AND (strLvl4 IS NOT NULL) " & _
                                              "AND (strLvl4 NOT IN " & _
                                              "(SELECT strLvl4 FROM tblCenters " & _
                                              "WHERE strLvl1 = @SQLevel1 " & _
                                              "AND strLvl2 = @SQLevel2 " & _
                                              "AND strLvl3 = @SQLevel3 " & _
                                              "AND strLvl4 IS NOT NULL " & _
                                              "AND bitInactive = 1)) " & _
                                              "ORDER BY strLvl4"
                    Else
                        myQuery.CommandText = "SELECT DISTINCT strLvl4 FROM tblCenters " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 = @SQLevel3) " & _
                                              "AND (strLvl4 IS NOT NULL) " & _
                                              "ORDER BY strLvl4"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        myQuery.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 = @SQLevel3) " & _
                                              "AND (strLvl4 IS NOT NULL) " & _
                                              "AND (strLvl4 NOT IN " & _
                                              "(SELECT strLvl4 FROM tblCentersLY " & _
                                              "WHERE strLvl1 = @SQLevel1 " & _
                                              "AND strLvl2 = @SQLevel2 " & _
                                              "AND strLvl3 = @SQLevel3 " & _
                                              "AND strLvl4 IS NOT NULL " & _
                                              "AND bitInactive = 1)) " & _
                                              "ORDER BY strLvl4"
                    Else
                        myQuery.CommandText = "SELECT DISTINCT strLvl4 FROM tblCentersLY " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 = @SQLevel3) " & _
                                              "AND (strLvl4 IS NOT NULL) " & _
                                              "ORDER BY strLvl4"
                    End If
                End If
                myQuery.Parameters.AddWithValue("@SQLevel1", strCategory(0))
                myQuery.Parameters.AddWithValue("@SQLevel2", strCategory(1))
                myQuery.Parameters.AddWithValue("@SQLevel3", strCategory(2))
            Else
                'Level 5
                If optCurrentYear.Checked Then
                    If chkInactive.Checked = False Then
                        myQuery.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 = @SQLevel3) " & _
                                              "AND (strLvl4 = @SQLevel4) " & _
                                              "AND (strLvl5 IS NOT NULL) " & _
                                              "AND (strLvl5 NOT IN " & _
                                              "(SELECT strLvl5 FROM tblCenters " & _
                                              "WHERE strLvl1 = @SQLevel1 " & _
                                              "AND strLvl2 = @SQLevel2 " & _
                                              "AND strLvl3 = @SQLevel3 " & _
                                              "AND strLvl4 = @SQLevel4 " & _
                                              "AND strLvl5 IS NOT NULL " & _
                                              "AND bitInactive = 1)) " & _
                                              "ORDER BY strLvl5"
                    Else
                        myQuery.CommandText = "SELECT DISTINCT strLvl5 FROM tblCenters " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 = @SQLevel3) " & _
                                              "AND (strLvl4 = @SQLevel4) " & _
                                              "AND (strLvl5 IS NOT NULL) " & _
                                              "ORDER BY strLvl5"
                    End If
                Else
                    If chkInactive.Checked = False Then
                        myQuery.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 = @SQLevel3) " & _
                                              "AND (strLvl4 = @SQLevel4) " & _
                                              "AND (strLvl5 IS NOT NULL) " & _
                                              "AND (strLvl5 NOT IN " & _
                                              "(SELECT strLvl5 FROM tblCentersLY " & _
                                              "WHERE strLvl1 = @SQLevel1 " & _
                                              "AND strLvl2 = @SQLevel2 " & _
                                              "AND strLvl3 = @SQLevel3 " & _
                                              "AND strLvl4 = @SQLevel4 " & _
                                              "AND strLvl5 IS NOT NULL " & _
                                              "AND bitInactive = 1)) " & _
                                              "ORDER BY strLvl5"
                    Else
                        myQuery.CommandText = "SELECT DISTINCT strLvl5 FROM tblCentersLY " & _
                                              "WHERE (strLvl1 = @SQLevel1) " & _
                                              "AND (strLvl2 = @SQLevel2) " & _
                                              "AND (strLvl3 = @SQLevel3) " & _
                                              "AND (strLvl4 = @SQLevel4) " & _
                                              "AND (strLvl5 IS NOT NULL) " & _
                                              "ORDER BY strLvl5"
                    End If
                End If
                ' Reached with four or more segments, and only the first four are bound. cmdOpen
                ' disables itself at four segments, so the form's own navigation never builds a
                ' deeper path.
                myQuery.Parameters.AddWithValue("@SQLevel1", strCategory(0))
                myQuery.Parameters.AddWithValue("@SQLevel2", strCategory(1))
                myQuery.Parameters.AddWithValue("@SQLevel3", strCategory(2))
                myQuery.Parameters.AddWithValue("@SQLevel4", strCategory(3))
            End If

            ' Each query returns a single column. IS NOT NULL in every query means CStr never
            ' receives a NULL here.
            Using myReader As SqlClient.SqlDataReader = myQuery.ExecuteReader
                Do While myReader.Read = True
                    ' Names are added in the order the query's ORDER BY returns them.
                    lvwAccounts.Items.Add(CStr(myReader.Item(0)))
                Loop
                myReader.Close()
            End Using

            ' The list was just cleared and refilled with nothing selected, so this turns OK off
            ' until the user selects again.
            GoodToGo()

        Catch ex As Exception
            ' Any query error is reported, and the list keeps whatever rows were added before the
            ' failure.
            ErrorDialog.Show(ex, Me)
        Finally
            lvwAccounts.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'cant close connection
            End Try
        End Try

    End Sub


    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only the report range is checked. The budget pickers are not compared, so a budget start
        ' after the budget finish passes. Because the time parts are compared too, equal dates
        ' pass.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Leaves the dialog open so the user can correct the dates.
            Exit Sub
        Else
            ' Setting DialogResult before Close lets a caller that used ShowDialog see OK.
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Cancel closes without any validation.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    ''' <summary>
    ''' The bounds are first widened to a fixed wide range, because a DateTimePicker throws when
    ''' MinDate is set above the current MaxDate. Example: switching from the previous year, whose
    ''' max is last year's final journal date, to the current year would set MinDate past that old
    ''' max and fail without this step.
    ''' </summary>
    Private Sub optCurrentYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCurrentYear.CheckedChanged
        If optCurrentYear.Checked = True Then
            dtpStart.MinDate = #01/01/1980#
            dtpStart.MaxDate = #01/01/2079#
            dtpFinish.MinDate = #01/01/1980#
            dtpFinish.MaxDate = #01/01/2079#

            dtpStart.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStart.MaxDate = dteMaxJourDate
            dtpFinish.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinish.MaxDate = dteMaxJourDate

            ' The value is set after the bounds, so it is always within them. The range defaults
            ' to the whole year so far: from the year start to the latest journal date.
            dtpStart.Value = mSysVariables.dteCurrentYearBegan
            dtpFinish.Value = dteMaxJourDate

            ' The budget pickers get the same widen-then-narrow sequence and the same defaults as
            ' the report pickers.
            dtpStartBudget.MinDate = #01/01/1980#
            dtpStartBudget.MaxDate = #01/01/2079#
            dtpFinishBudget.MinDate = #01/01/1980#
            dtpFinishBudget.MaxDate = #01/01/2079#

            dtpStartBudget.MinDate = mSysVariables.dteCurrentYearBegan
            dtpStartBudget.MaxDate = dteMaxJourDate
            dtpFinishBudget.MinDate = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.MaxDate = dteMaxJourDate

            dtpStartBudget.Value = mSysVariables.dteCurrentYearBegan
            dtpFinishBudget.Value = dteMaxJourDate

            ' The other year's table may hold a different hierarchy, so the path is reset to the
            ' top level and drilling is allowed again.
            cmdOpen.Enabled = True
            txtLoc.Clear()
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the current-year handler, using the previous year's start date and its latest
    ''' journal date. This option is disabled on load when that journal could not be read.
    ''' </summary>
    Private Sub optPreviousYear_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optPreviousYear.CheckedChanged
        If optPreviousYear.Checked = True Then
            dtpStart.MinDate = #01/01/1980#
            dtpStart.MaxDate = #01/01/2079#
            dtpFinish.MinDate = #01/01/1980#
            dtpFinish.MaxDate = #01/01/2079#

            dtpStart.MinDate = mSysVariables.dteLYStarted
            dtpStart.MaxDate = dteMaxJourDateLY
            dtpFinish.MinDate = mSysVariables.dteLYStarted
            dtpFinish.MaxDate = dteMaxJourDateLY

            dtpStart.Value = mSysVariables.dteLYStarted
            dtpFinish.Value = dteMaxJourDateLY

            dtpStartBudget.MinDate = #01/01/1980#
            dtpStartBudget.MaxDate = #01/01/2079#
            dtpFinishBudget.MinDate = #01/01/1980#
            dtpFinishBudget.MaxDate = #01/01/2079#

            dtpStartBudget.MinDate = mSysVariables.dteLYStarted
            dtpStartBudget.MaxDate = dteMaxJourDateLY
            dtpFinishBudget.MinDate = mSysVariables.dteLYStarted
            dtpFinishBudget.MaxDate = dteMaxJourDateLY

            dtpStartBudget.Value = mSysVariables.dteLYStarted
            dtpFinishBudget.Value = dteMaxJourDateLY

            cmdOpen.Enabled = True
            txtLoc.Clear()
            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Showing or hiding inactive centers reloads the current level but keeps the path.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Toggles the selection: if every item is already selected it clears them all, otherwise it
    ''' selects them all. An empty list is left alone.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Dim x As ListViewItem

        If lvwAccounts.Items.Count = 0 Then
            Exit Sub
        End If

        If lvwAccounts.SelectedItems.Count = lvwAccounts.Items.Count Then
            For Each x In lvwAccounts.Items
                x.Selected = False
            Next
        Else
            For Each x In lvwAccounts.Items
                x.Selected = True
            Next
            lvwAccounts.Focus()
        End If
        ' Re-evaluates OK after the bulk change, since the whole selection may have flipped to
        ' empty.
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Activating an item, for example by double-clicking it, drills into it through cmdOpen.
    ''' PerformClick does nothing while cmdOpen is disabled, so activation at level 5 is ignored.
    ''' </summary>
    Private Sub lvwAccounts_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.ItemActivate
        cmdOpen.PerformClick()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is available only while at least one center is selected. Every path that changes the list
    ''' or the selection calls this.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwAccounts.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Drills down one level using only the first selected item, even when several are selected.
    ''' </summary>
    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        If lvwAccounts.SelectedItems.Count = 0 Then
            Exit Sub
        Else
            If Len(txtLoc.Text) = 0 Then
                txtLoc.Text = lvwAccounts.SelectedItems(0).Text
            Else
                ' Example: a path of "North" with "Retail" selected becomes "North\Retail", and
                ' the next refresh lists level 3.
                txtLoc.Text += "\" & lvwAccounts.SelectedItems(0).Text
            End If

            Dim objCategories As String() = Split(txtLoc.Text, "\")

            ' At four segments the list shows level 5, the deepest level the queries support, so
            ' no further drilling is offered.
            If objCategories.Length = 4 Then
                cmdOpen.Enabled = False
            End If

            RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Removes the last segment of the path, for example "A\B\C" becomes "A\B". From one segment it
    ''' returns to the top level.
    ''' </summary>
    Private Sub cmdBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBack.Click
        Dim arrCat() As String

        ' Going up always leaves a deeper level below, so Open is enabled again.
        If cmdOpen.Enabled = False Then
            cmdOpen.Enabled = True
        End If

        arrCat = Split(txtLoc.Text, "\")

        If arrCat.Length = 0 Then
            txtLoc.Clear()
        ElseIf arrCat.Length = 1 Then
            txtLoc.Clear()
        ElseIf arrCat.Length = 2 Then
            txtLoc.Text = arrCat(0)
        ElseIf arrCat.Length = 3 Then
            txtLoc.Text = arrCat(0) & "\" & arrCat(1)
        ElseIf arrCat.Length = 4 Then
            txtLoc.Text = arrCat(0) & "\" & arrCat(1) & "\" & arrCat(2)
        End If

        ' Reloads the list for the shortened path, which also clears the current selection.
        RefreshForm()


    End Sub

End Class
