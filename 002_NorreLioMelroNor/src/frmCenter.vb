' A dialog that collects a name and two parallel sets of twelve monthly budget figures, R and E,
' each with its own total, plus a profit figure equal to the R total minus the E total. On load,
' the month labels are worked out from the current-year start date in the shared settings, so row
' 1 is that month and row 12 is eleven months later. Every monthly value change goes through
' TotalBudgets, which rewrites both totals and the profit, and then GoodToGo, which decides
' whether OK is enabled. The allocate buttons work the other way: they spread a typed total across
' the twelve months, and those assignments fire the same ValueChanged handlers. OK and Cancel only
' set DialogResult and close, so the entered values stay on the form's controls.
Imports pSettings = NorreLio.Obberen.Common.Settings

Public Class frmCenter

    ''' <summary>
    ''' OK can only be clicked after GoodToGo has enabled it, which happens only when a name has
    ''' been entered, so a DialogResult of OK always comes with a non-empty name.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel closes without checking anything and leaves every control value as it is.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each label shows the start month moved forward by its row offset minus one, and DateAdd
    ''' carries the count into the next year. For example, a year that began in July gives R1 July,
    ''' R6 December and R7 January. Both columns use the same offsets so that R and E rows match
    ''' month by month.
    ''' </summary>
    Private Sub frmCenter_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        lblBudgetR1.Text = MonthName(pSettings.mSysVariables.dteCurrentYearBegan.Month) & ":"
        lblBudgetR2.Text = MonthName(DateAdd(DateInterval.Month, 1, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetR3.Text = MonthName(DateAdd(DateInterval.Month, 2, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetR4.Text = MonthName(DateAdd(DateInterval.Month, 3, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetR5.Text = MonthName(DateAdd(DateInterval.Month, 4, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetR6.Text = MonthName(DateAdd(DateInterval.Month, 5, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetR7.Text = MonthName(DateAdd(DateInterval.Month, 6, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetR8.Text = MonthName(DateAdd(DateInterval.Month, 7, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetR9.Text = MonthName(DateAdd(DateInterval.Month, 8, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetR10.Text = MonthName(DateAdd(DateInterval.Month, 9, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetR11.Text = MonthName(DateAdd(DateInterval.Month, 10, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetR12.Text = MonthName(DateAdd(DateInterval.Month, 11, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        ' The E labels repeat the R offsets exactly, so rows with the same number refer to the
        ' same month.
        lblBudgetE1.Text = MonthName(pSettings.mSysVariables.dteCurrentYearBegan.Month) & ":"
        lblBudgetE2.Text = MonthName(DateAdd(DateInterval.Month, 1, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetE3.Text = MonthName(DateAdd(DateInterval.Month, 2, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetE4.Text = MonthName(DateAdd(DateInterval.Month, 3, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetE5.Text = MonthName(DateAdd(DateInterval.Month, 4, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetE6.Text = MonthName(DateAdd(DateInterval.Month, 5, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetE7.Text = MonthName(DateAdd(DateInterval.Month, 6, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetE8.Text = MonthName(DateAdd(DateInterval.Month, 7, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetE9.Text = MonthName(DateAdd(DateInterval.Month, 8, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetE10.Text = MonthName(DateAdd(DateInterval.Month, 9, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetE11.Text = MonthName(DateAdd(DateInterval.Month, 10, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
        lblBudgetE12.Text = MonthName(DateAdd(DateInterval.Month, 11, pSettings.mSysVariables.dteCurrentYearBegan).Month) & ":"
    End Sub

    ''' <summary>
    ''' Disabling the panel only blocks editing. TotalBudgets still adds the disabled month values
    ''' into the totals and the profit.
    ''' </summary>
    Private Sub chkBudgetR_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBudgetR.CheckedChanged
        pnlBudgetInnerR.Enabled = chkBudgetR.Checked
        GoodToGo()
    End Sub
    Private Sub chkBudgetE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkBudgetE.CheckedChanged
        pnlBudgetInnerE.Enabled = chkBudgetE.Checked
        GoodToGo()
    End Sub
    ''' <summary>
    ''' A zero total is ignored, so clicking with an empty total never wipes months already entered.
    ''' dblTotal is read before any month is assigned because each assignment fires ValueChanged,
    ''' and TotalBudgets then overwrites nudTotalBudgetR with the running sum. Reading the control
    ''' later in the method would give a wrong base.
    ''' </summary>
    Private Sub cmdAllocateR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllocateR.Click
        If nudTotalBudgetR.Value <> 0 Then
            Dim dblTotal As Decimal = nudTotalBudgetR.Value
            ' Math.Round on a Decimal rounds midpoints to even. For example, 1000 / 12 = 83.3333…
            ' becomes 83.33 for each of the first eleven months.
            Dim dblEachPeriod As Decimal = Math.Round(dblTotal / 12, 2)
            nudBudget1R.Value = dblEachPeriod
            nudBudget2R.Value = dblEachPeriod
            nudBudget3R.Value = dblEachPeriod
            nudBudget4R.Value = dblEachPeriod
            nudBudget5R.Value = dblEachPeriod
            nudBudget6R.Value = dblEachPeriod
            nudBudget7R.Value = dblEachPeriod
            nudBudget8R.Value = dblEachPeriod
            nudBudget9R.Value = dblEachPeriod
            nudBudget10R.Value = dblEachPeriod
            nudBudget11R.Value = dblEachPeriod
            ' The twelfth month takes the rounding remainder so the months add back to the total
            ' exactly. With 1000: 11 × 83.33 = 916.63, so month 12 gets 83.37. When the division
            ' is exact, as with 1200, every month gets 100.
            nudBudget12R.Value = dblTotal - (dblEachPeriod * 11)
            GoodToGo()
        End If
    End Sub
    ''' <summary>
    ''' This is the E copy of the R allocation. The total is captured first for the same reason, and
    ''' the twelfth month again absorbs the remainder, so 500 becomes eleven months of 41.67 and a
    ''' last month of 41.63.
    ''' </summary>
    Private Sub cmdAllocateE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllocateE.Click
        If nudTotalBudgetE.Value <> 0 Then
            Dim dblTotal As Decimal = nudTotalBudgetE.Value
            ' The per-month value is rounded to cents. Any difference goes to month 12 on the next
            ' assignment.
            Dim dblEachPeriod As Decimal = Math.Round(dblTotal / 12, 2)
            nudBudget1E.Value = dblEachPeriod
            nudBudget2E.Value = dblEachPeriod
            nudBudget3E.Value = dblEachPeriod
            nudBudget4E.Value = dblEachPeriod
            nudBudget5E.Value = dblEachPeriod
            nudBudget6E.Value = dblEachPeriod
            nudBudget7E.Value = dblEachPeriod
            nudBudget8E.Value = dblEachPeriod
            nudBudget9E.Value = dblEachPeriod
            nudBudget10E.Value = dblEachPeriod
            nudBudget11E.Value = dblEachPeriod
            nudBudget12E.Value = dblTotal - (dblEachPeriod * 11)
            GoodToGo()
        End If

    End Sub

#Region "Budgets - Re-calculate TOTAL BUDGET"
    ''' <summary>
    ''' Both sets are recomputed from all twelve controls on every call, no matter which control
    ''' changed, so the totals never depend on the order of edits. The total controls are written
    ''' here but have no ValueChanged handler in this form, so writing them does not start another
    ''' recalculation.
    ''' </summary>
    Private Sub TotalBudgets()


        Dim decTotalR As Decimal = nudBudget1R.Value + nudBudget2R.Value + nudBudget3R.Value + nudBudget4R.Value + nudBudget5R.Value + nudBudget6R.Value + nudBudget7R.Value + nudBudget8R.Value + nudBudget9R.Value + nudBudget10R.Value + nudBudget11R.Value + nudBudget12R.Value
        nudTotalBudgetR.Value = decTotalR

        Dim decTotalE As Decimal = nudBudget1E.Value + nudBudget2E.Value + nudBudget3E.Value + nudBudget4E.Value + nudBudget5E.Value + nudBudget6E.Value + nudBudget7E.Value + nudBudget8E.Value + nudBudget9E.Value + nudBudget10E.Value + nudBudget11E.Value + nudBudget12E.Value
        nudTotalBudgetE.Value = decTotalE

        ' The profit is simply the R sum minus the E sum. For example, 1200 − 900 gives 300, and
        ' it is negative whenever E exceeds R.
        nudBudgetProfit.Value = decTotalR - decTotalE

    End Sub


    ''' <summary>
    ''' Selecting from position 0 with a length of 1000 covers the whole displayed text, so typing
    ''' on entry replaces the old value rather than inserting into it. Every month and total control
    ''' repeats this pattern.
    ''' </summary>
    Private Sub nudBudget1R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget1R.Enter
        nudBudget1R.Select(0, 1000)
    End Sub
    ''' <summary>
    ''' All twelve R handlers and all twelve E handlers run the same two steps: TotalBudgets first,
    ''' then GoodToGo. The order does not affect GoodToGo, because it looks only at the name.
    ''' </summary>
    Private Sub nudBudget1R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget1R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    ''' <summary>
    ''' Same as month 1: the whole value is selected so it can be overtyped.
    ''' </summary>
    Private Sub nudBudget2R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget2R.Enter
        nudBudget2R.Select(0, 1000)
    End Sub
    ''' <summary>
    ''' A change in any single month refreshes both totals and the profit.
    ''' </summary>
    Private Sub nudBudget2R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget2R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget3R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget3R.Enter
        nudBudget3R.Select(0, 1000)
    End Sub
    Private Sub nudBudget3R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget3R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget4R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget4R.Enter
        nudBudget4R.Select(0, 1000)
    End Sub
    Private Sub nudBudget4R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget4R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget5R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget5R.Enter
        nudBudget5R.Select(0, 1000)
    End Sub
    Private Sub nudBudget5R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget5R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget6R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget6R.Enter
        nudBudget6R.Select(0, 1000)
    End Sub
    Private Sub nudBudget6R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget6R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget7R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget7R.Enter
        nudBudget7R.Select(0, 1000)
    End Sub
    Private Sub nudBudget7R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget7R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget8R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget8R.Enter
        nudBudget8R.Select(0, 1000)
    End Sub
    Private Sub nudBudget8R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget8R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget9R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget9R.Enter
        nudBudget9R.Select(0, 1000)
    End Sub
    Private Sub nudBudget9R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget9R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget10R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget10R.Enter
        nudBudget10R.Select(0, 1000)
    End Sub
    Private Sub nudBudget10R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget10R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget11R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget11R.Enter
        nudBudget11R.Select(0, 1000)
    End Sub
    Private Sub nudBudget11R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget11R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    ''' <summary>
    ''' The twelfth month is also the one the allocate button writes the remainder into, and that
    ''' write fires this handler.
    ''' </summary>
    Private Sub nudBudget12R_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget12R.Enter
        nudBudget12R.Select(0, 1000)
    End Sub
    ''' <summary>
    ''' During allocation this is the last assignment, so the totals are correct once it has run.
    ''' </summary>
    Private Sub nudBudget12R_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget12R.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    ''' <summary>
    ''' The E month controls use the same select-all-on-entry behaviour as the R set.
    ''' </summary>
    Private Sub nudBudget1E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget1E.Enter
        nudBudget1E.Select(0, 1000)
    End Sub
    Private Sub nudBudget2E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget2E.Enter
        nudBudget2E.Select(0, 1000)
    End Sub
    Private Sub nudBudget3E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget3E.Enter
        nudBudget3E.Select(0, 1000)
    End Sub
    Private Sub nudBudget4E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget4E.Enter
        nudBudget4E.Select(0, 1000)
    End Sub
    Private Sub nudBudget5E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget5E.Enter
        nudBudget5E.Select(0, 1000)
    End Sub
    Private Sub nudBudget6E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget6E.Enter
        nudBudget6E.Select(0, 1000)
    End Sub
    Private Sub nudBudget7E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget7E.Enter
        nudBudget7E.Select(0, 1000)
    End Sub
    Private Sub nudBudget8E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget8E.Enter
        nudBudget8E.Select(0, 1000)
    End Sub
    Private Sub nudBudget9E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget9E.Enter
        nudBudget9E.Select(0, 1000)
    End Sub
    Private Sub nudBudget10E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget10E.Enter
        nudBudget10E.Select(0, 1000)
    End Sub
    Private Sub nudBudget11E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget11E.Enter
        nudBudget11E.Select(0, 1000)
    End Sub
    Private Sub nudBudget12E_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudBudget12E.Enter
        nudBudget12E.Select(0, 1000)
    End Sub
    ''' <summary>
    ''' The E handlers mirror the R handlers. An E change also moves the profit, because
    ''' TotalBudgets recomputes everything.
    ''' </summary>
    Private Sub nudBudget1E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget1E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget2E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget2E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget3E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget3E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget4E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget4E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget5E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget5E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget6E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget6E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget7E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget7E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget8E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget8E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget9E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget9E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget10E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget10E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    Private Sub nudBudget11E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget11E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    ''' <summary>
    ''' Month 12 of E receives the remainder during allocation, just as month 12 of R does.
    ''' </summary>
    Private Sub nudBudget12E_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget12E.ValueChanged
        TotalBudgets()
        GoodToGo()
    End Sub
    ''' <summary>
    ''' This only re-evaluates the OK button. Opening balance values play no part in TotalBudgets.
    ''' </summary>
    Private Sub nudOpenBalanceR_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GoodToGo()
    End Sub
    Private Sub nudOpenBalanceE_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Selecting the whole total lets a new figure be typed in before the allocate button spreads
    ''' it over the months.
    ''' </summary>
    Private Sub nudTotalBudgetR_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTotalBudgetR.Enter
        nudTotalBudgetR.Select(0, 1000)
    End Sub

    ''' <summary>
    ''' The same select-all behaviour as the R total, ready for E allocation.
    ''' </summary>
    Private Sub nudTotalBudgetE_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudTotalBudgetE.Enter
        nudTotalBudgetE.Select(0, 1000)
    End Sub

#End Region

    ''' <summary>
    ''' Only the name decides whether OK is enabled. Budget values, totals and checkbox states never
    ''' affect it, even though most handlers call this method. Len returns 0 for an empty or Nothing
    ''' string, and a name made only of spaces still counts as entered.
    ''' </summary>
    Private Sub GoodToGo()
        If Len(txtName.Text) > 0 Then
            OK_Button.Enabled = True
        Else
            OK_Button.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Keystrokes of the OEM 5 key are rejected and a beep is played. Setting SuppressKeyPress
    ''' stops the matching KeyPress event, so the character never reaches the text box.
    ''' </summary>
    Private Sub txtName_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtName.KeyDown
        If (e.KeyValue = Keys.Oem5) Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

    ''' <summary>
    ''' Running on every text change keeps the OK button in step with the name, whether text is
    ''' typed, deleted or cleared.
    ''' </summary>
    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        GoodToGo()
    End Sub
End Class
