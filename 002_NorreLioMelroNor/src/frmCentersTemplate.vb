''' <summary>
''' Lets the user name an item and spread 100 percent across centers chosen from a tree picker, with
''' one center per grid row. Grid column 1 holds the center's full tree path, column 2 its
''' percentage and column 3 the picked node's Tag. Picking a center through the cell button rebuilds
''' the rows and splits 100 evenly among them. Edits clamp percentages, and every grid change
''' recalculates the total label. OK stays disabled until the total is exactly 100 and the item text
''' is non-empty, and a blank row is appended whenever all rows are complete.
''' </summary>
Public Class frmCentersTemplate
    ''' <summary>
    ''' The picker dialog is created on the first cell-button click and reused afterwards, so its
    ''' tree keeps its state between picks.
    ''' </summary>
    Private myForm As frmCentersPicker

#Region "Me"
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    ''' <summary>
    ''' Space is swallowed with a beep, so typed spaces never reach the item text.
    ''' </summary>
    Private Sub txtItem_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtItem.KeyDown
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub
#End Region

#Region "flxAllocations"
    Private Sub flxAllocations_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAllocations.AfterEdit
        ' Only the percentage column is clamped to 0..100. Edits in other columns go straight on
        ' to the row check.
        If e.Col = 2 Then
            If flxAllocations(e.Row, 2) < 0 Then
                flxAllocations(e.Row, 2) = 0
            ElseIf flxAllocations(e.Row, 2) > 100 Then
                flxAllocations(e.Row, 2) = 100
            End If
        End If
        Call ValidateGridAddNewIfNeeded()
    End Sub
    Private Sub flxAllocations_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAllocations.BeforeEdit
        If e.Row = 0 Then Exit Sub
        ' A percentage can be typed only after the row has a center path. A null or empty path
        ' cancels the edit.
        If e.Col = 2 Then
            If flxAllocations(e.Row, 1) Is Nothing Then
                e.Cancel = True
                Exit Sub
            End If
            If Len(CStr(flxAllocations(e.Row, 1))) = 0 Then e.Cancel = True
        End If
    End Sub
    Private Sub flxAllocations_CellButtonClick(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxAllocations.CellButtonClick
        If myForm Is Nothing Then
            myForm = New frmCentersPicker(False)
            myForm.LoadTheForm()
        Else
            For Each oNode As System.Windows.Forms.TreeNode In myForm.trvCenters.Nodes
                oNode.Expand()
            Next
        End If
        If myForm.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        If myForm.nodPicked Is Nothing Then Exit Sub
        Dim strCurrent As String = myForm.nodPicked.FullPath
        ' The text comparison ignores case, so a center that is already in the grid is focused on
        ' its percentage cell instead of being added twice.
        For x As Integer = 1 To flxAllocations.Rows.Count - 1
            If StrComp(strCurrent, flxAllocations(x, 1), CompareMethod.Text) = 0 Then
                flxAllocations.Select(x, 2)
                Exit Sub
            End If
        Next
        flxAllocations(e.Row, 1) = myForm.nodPicked.FullPath
        flxAllocations(e.Row, 3) = myForm.nodPicked.Tag

        ' The loop runs backwards so that removing a row does not shift rows still to be checked.
        ' It also drops the trailing blank row, which ValidateGridAddNewIfNeeded adds back at the
        ' end.
        For x As Integer = flxAllocations.Rows.Count - 1 To 1 Step -1
            If Len(CStr(flxAllocations(x, 1))) = 0 Then
                flxAllocations.Rows.Remove(x)
            End If
        Next

        Dim intCount As Integer = flxAllocations.Rows.Count - 1
        ' Rows get an even split with the rounding remainder on the last row. For 3 rows each gets
        ' 33.33, then 100 - 66.66 gives 33.34 for row 3, so the total stays exactly 100.
        If intCount > 0 Then   'ReAssign values
            Dim decFirstPercent As Decimal = 100 / intCount
            decFirstPercent = Math.Round(decFirstPercent, 2)
            For x As Integer = 1 To flxAllocations.Rows.Count - 1
                flxAllocations(x, 2) = decFirstPercent
            Next
            Dim decLastPercent As Decimal = decFirstPercent * (intCount - 1)
            decLastPercent = Math.Round(decLastPercent, 2)
            decLastPercent = 100 - decLastPercent
            flxAllocations(intCount, 2) = decLastPercent
        End If
        flxAllocations.Select(e.Row, 1)
        Call ValidateGridAddNewIfNeeded()
    End Sub
    Private Sub flxAllocations_GridChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.GridChangedEventArgs) Handles flxAllocations.GridChanged
        Call CalcForm()
    End Sub
#End Region

    Private Sub CalcForm()
        Dim decPercent As Decimal = 0
        For x As Integer = 1 To flxAllocations.Rows.Count - 1
            decPercent += CDec(flxAllocations(x, 2))
        Next
        lblTotal.Text = Format(decPercent, "0.00")
        lblTotal.Text += "%"
        ' The comparison is exact, so a total such as 99.99 from hand edits shows red and keeps OK
        ' disabled.
        If decPercent = 100 Then    'total is ok
            lblTotal.ForeColor = System.Drawing.Color.Black
        Else
            lblTotal.ForeColor = System.Drawing.Color.Red
        End If
        If decPercent = 100 Then
            If Len(txtItem.Text) > 0 Then
                OK_Button.Enabled = True
            Else
                OK_Button.Enabled = False
            End If
        Else
            OK_Button.Enabled = False
        End If
    End Sub
    Private Sub ValidateGridAddNewIfNeeded()
        For x As Integer = 1 To flxAllocations.Rows.Count - 1
            ' Any row with an empty path or a zero percent stops here, so a new blank row is added
            ' only when every existing row is filled in. That row is then scrolled into view.
            If Len(CStr(flxAllocations(x, 1))) = 0 Or CDec(flxAllocations(x, 2)) = 0 Then Exit Sub
        Next
        flxAllocations.Rows.Count += 1
        flxAllocations.ShowCell(flxAllocations.Rows.Count - 1, 0)
    End Sub


    Private Sub txtItem_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtItem.TextChanged
        CalcForm()
    End Sub

    ''' <summary>
    ''' Description changes also trigger a recalculation, though only the item text affects whether
    ''' OK is enabled.
    ''' </summary>
    Private Sub txtDesc_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged
        CalcForm()
    End Sub
End Class
