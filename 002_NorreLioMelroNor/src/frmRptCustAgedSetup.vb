' Collects the options for a customer aged-balance report in a dialog: the as-at date, summary or
' detail layout, all or chosen customers, and three ageing periods shown both as day counts and as
' matching cut-off dates. Loading the form fills in defaults, and checking the "all" option runs
' RefreshForm. RefreshForm fills the customer list and applies the company ageing periods once.
' Day-count and date controls update each other through their change handlers, and the day counts
' are pushed upward so period 1 ≤ period 2 ≤ period 3. GoodToGo is re-run after list or selection
' changes to decide whether OK can be pressed.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings
Public Class frmRptCustAgedSetup
    ''' <summary>
    ''' Gap in days added when a later period is pushed up past an earlier one, e.g. period 1 set to
    ''' 70 moves period 2 to 100.
    ''' </summary>
    Dim intPeriodDiff As Integer = 30
    ''' <summary>
    ''' Set once the tblCoOpts periods have been copied into the day-count controls, so later
    ''' refreshes leave user edits alone.
    ''' </summary>
    Dim blnPeriodsLoaded As Boolean = False

    Private Sub frmRptCustAgedSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Neither layout option is checked only before defaults have been applied, so a form shown
        ' again keeps its earlier choices.
        If optSummary.Checked = False And optDetail.Checked = False Then

            dtpAsAt.MinDate = mSysVariables.dteLYStarted
            dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
            dtpAsAt.Value = mSysVariables.dteSessionDate
            ' Each of these assignments raises its CheckedChanged handler: summary hides the
            ' include-days panel and disables the display-method group, and checking optAll runs
            ' RefreshForm.
            optSummary.Checked = True
            optAllocation.Checked = True
            optAll.Checked = True
            nudDays.Value = mSysVariables.PL_UserSettings.DaysCustAged

        End If

    End Sub

    Private Sub frmRptCustAgedSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Saved back on every close, whether OK or Cancel was pressed.
        mSysVariables.PL_UserSettings.DaysCustAged = Convert.ToInt32(nudDays.Value)

    End Sub
    'added condition to display the name by ascending
    Private Sub RefreshForm()

        ' The ageing periods and calendar flag from tblCoOpts are applied on the first full call
        ' only, so switching filter or typing a search keeps periods the user changed.
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim ocmd As New SqlClient.SqlCommand()
            ocmd.Connection = cn

            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            If optSearch.Checked Then
                ' Searches need at least three characters; shorter text leaves the list empty.
                If Len(txtSearch.Text) > 2 Then

                    ocmd.CommandText = "SELECT strCustName FROM tblCustomers WHERE strCustName LIKE @SQSearchBy ORDER BY strCustName"
                    ocmd.Parameters.AddWithValue("@SQSearchBy", "%" + txtSearch.Text + "%")

                Else

                    ' Leaving here still runs the Finally block, so the list update is ended, OK
                    ' is re-evaluated and the connection is closed.
                    Exit Sub

                End If
            Else

                ocmd.CommandText = "SELECT strCustName FROM tblCustomers ORDER BY strCustName"

            End If

            ' Each matching customer name becomes one list item, already in name order from the
            ' query.
            Using oread As SqlDataReader = ocmd.ExecuteReader()
                While oread.Read()
                    lvwNames.Items.Add(CStr(oread(0)))
                End While
                oread.Close()
            End Using

            'Get the Ageing Periods from tblCoOpts.

            Dim intP1 As Integer = "30"
            Dim intP2 As Integer = "60"
            Dim intP3 As Integer = "90"

            Dim blnCalAge As Boolean = False

            Dim ocmdCoOpts As New SqlClient.SqlCommand("SELECT intRecPeriod1, intRecPeriod2, intRecPeriod3, bitCalRec FROM tblCoOpts", cn)
            ' If tblCoOpts returns several rows the last one wins; with no rows the 30/60/90
            ' defaults and no calendar ageing stay in effect.
            Using oread As SqlDataReader = ocmdCoOpts.ExecuteReader
                While oread.Read
                    intP1 = oread(0)
                    intP2 = oread(1)
                    intP3 = oread(2)
                    blnCalAge = oread(3)
                End While

                oread.Close()
            End Using

            If Not blnPeriodsLoaded Then
                nudPeriod1.Value = intP1
                nudPeriod2.Value = intP2
                nudPeriod3.Value = intP3

                chkUseCalAge.Checked = blnCalAge
                blnPeriodsLoaded = True
            End If

        Catch ex As Exception

            mSystemVariables.ErrorDialog.Show(ex, Me)

        Finally

            lvwNames.EndUpdate()
            ' Run after every refresh because clearing the list drops any selection OK may have
            ' depended on.
            GoodToGo()

            Try
                If cn.State Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        RefreshForm()
    End Sub

    Private Sub optSummary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSummary.CheckedChanged

        If optSummary.Checked Then
            pnlIncludeDays.Visible = False
        End If

    End Sub

    Private Sub optDetail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDetail.CheckedChanged
        If optDetail.Checked Then
            pnlIncludeDays.Visible = True
        End If
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click


        ' Acts as a toggle: a nonzero item count enters the block, then everything is deselected
        ' if all items were already selected, otherwise all are selected.
        If lvwNames.Items.Count Then

            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then

                For Each item As ListViewItem In lvwNames.Items
                    item.Selected = False
                Next

            Else

                For Each item As ListViewItem In lvwNames.Items
                    item.Selected = True
                Next

                lvwNames.Focus()

            End If

            GoodToGo()

        End If

    End Sub

    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged

        GoodToGo()

    End Sub

    Private Sub GoodToGo()

        ' OK is allowed when the report covers all customers, or when at least one name is picked
        ' otherwise.
        If optAll.Checked = False Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If

    End Sub

    Private Sub optSearch_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSearch.CheckedChanged

        ' The search box is usable only while search mode is chosen.
        txtSearch.Enabled = optSearch.Checked

        If optSearch.Checked Then
            RefreshForm()
        End If

    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged

        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
            RefreshForm()
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
    End Sub

    Private Sub optSelected_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSelected.CheckedChanged

        If optSelected.Checked Then
            RefreshForm()
        End If

    End Sub

    Private Sub chkUseCalAge_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCalAge.CheckedChanged

        ' Calendar ageing replaces the days-overdue settings, so that group is disabled while it
        ' is ticked.
        If chkUseCalAge.Checked Then

            gbxDaysOverdue.Enabled = False
        Else
            gbxDaysOverdue.Enabled = True
        End If

    End Sub

    Private Sub dtpAsAt_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpAsAt.ValueChanged

        ' Each cut-off date is the as-at date minus its day count, e.g. as-at 31 March with 30
        ' days gives 1 March.
        Me.dtpPeriod1.Value = DateAdd(DateInterval.Day, (Convert.ToInt32(nudPeriod1.Value) * -1), dtpAsAt.Value)
        Me.dtpPeriod2.Value = DateAdd(DateInterval.Day, (Convert.ToInt32(nudPeriod2.Value) * -1), dtpAsAt.Value)
        Me.dtpPeriod3.Value = DateAdd(DateInterval.Day, (Convert.ToInt32(nudPeriod3.Value) * -1), dtpAsAt.Value)

    End Sub

    Private Sub dtpPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod1.ValueChanged

        Dim intD As Integer = 0

        ' Days from the picked cut-off to the as-at date, e.g. 10 March against 31 March gives 21;
        ' this recomputes the same count when the date was set from the day count, so the two
        ' handlers settle.
        intD = DateDiff(DateInterval.Day, dtpPeriod1.Value, dtpAsAt.Value)

        ' A cut-off after the as-at date would give a negative count, so it is held at 0.
        If intD < 0 Then

            nudPeriod1.Value = 0

        Else

            nudPeriod1.Value = intD

        End If

    End Sub

    Private Sub dtpPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod2.ValueChanged


        Dim intD As Integer = 0

        intD = DateDiff(DateInterval.Day, dtpPeriod2.Value, dtpAsAt.Value)

        If intD < 0 Then

            nudPeriod2.Value = 0

        Else

            nudPeriod2.Value = intD

        End If


    End Sub

    Private Sub dtpPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpPeriod3.ValueChanged

        Dim intD As Integer = 0

        intD = DateDiff(DateInterval.Day, dtpPeriod3.Value, dtpAsAt.Value)

        If intD < 0 Then

            nudPeriod3.Value = 0

        Else

            nudPeriod3.Value = intD

        End If

    End Sub

    Private Sub nudPeriod1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod1.ValueChanged

        If Convert.ToInt32(nudPeriod1.Value) > Convert.ToInt32(nudPeriod2.Value) Then
            ' Raising period 2 fires its own handler, which may in turn push period 3, e.g. 70
            ' against 60/90 gives 100, then 130.
            nudPeriod2.Value = Math.Min(Convert.ToInt32(nudPeriod1.Value) + intPeriodDiff, nudPeriod2.Maximum)
        End If

        Me.dtpPeriod1.Value = DateAdd(DateInterval.Day, (Convert.ToInt32(nudPeriod1.Value) * -1), dtpAsAt.Value)

    End Sub

    Private Sub nudPeriod2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod2.ValueChanged

        ' Period 2 is kept above period 1 first; only when that holds is period 3 checked against
        ' it.
        If Convert.ToInt32(nudPeriod1.Value) > Convert.ToInt32(nudPeriod2.Value) Then
            nudPeriod2.Value = Math.Min(Convert.ToInt32(nudPeriod1.Value) + intPeriodDiff, nudPeriod2.Maximum)
        ElseIf Convert.ToInt32(nudPeriod2.Value) > Convert.ToInt32(nudPeriod3.Value) Then
            nudPeriod3.Value = Math.Min(Convert.ToInt32(nudPeriod2.Value) + intPeriodDiff, nudPeriod3.Maximum)
        End If

        Me.dtpPeriod2.Value = DateAdd(DateInterval.Day, (Convert.ToInt32(nudPeriod2.Value) * -1), dtpAsAt.Value)

    End Sub

    Private Sub nudPeriod3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPeriod3.ValueChanged

        If Convert.ToInt32(nudPeriod2.Value) > Convert.ToInt32(nudPeriod3.Value) Then
            ' The new value is capped at the control maximum, so near the top the gap can be
            ' smaller than intPeriodDiff.
            nudPeriod3.Value = Math.Min(Convert.ToInt32(nudPeriod2.Value) + intPeriodDiff, nudPeriod3.Maximum)
        End If

        Me.dtpPeriod3.Value = DateAdd(DateInterval.Day, (Convert.ToInt32(nudPeriod3.Value) * -1), dtpAsAt.Value)

    End Sub


    ''' <summary>
    ''' Shares the two layout events with their own handlers; any layout change resets the display
    ''' method to allocation and enables that choice only for the detail layout.
    ''' </summary>
    Private Sub opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDetail.CheckedChanged, optSummary.CheckedChanged

        If optSummary.Checked Then
            gbxDisplayMethod.Enabled = False
        Else
            gbxDisplayMethod.Enabled = True
        End If

        optAllocation.Checked = True

    End Sub
End Class
