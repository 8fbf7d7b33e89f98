' Shows the entries of one of several lookup tables, chosen by option buttons, so the user can
' pick which of them a pricing report covers. Checking an option or toggling chkInactiveItems
' reloads the list through RefreshFormItems. RefreshFormItems builds the query, fills lvwItems and
' then calls GoodToGo, which enables OK only while a row is selected. The shared connection cn is
' opened for each reload and closed afterwards. OK rejects a partial selection of 2100 rows or
' more and otherwise closes with DialogResult.OK.
Imports System.Data.SqlClient
Public Class frmRptInvPricingSetup

    ''' <summary>
    ''' When no option is checked, this checks optAssets, and that handler performs the first
    ''' reload; if an option is already checked, nothing is reloaded here.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If optAcctSets.Checked = False And optAssets.Checked = False And optCategory.Checked = False And optItems.Checked = False And optService.Checked = False And optAll.Checked = False Then
            optAssets.Checked = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Only a partial selection is counted, so selecting every row leaves the count at 0 and
        ' skips the limit: all 3000 of 3000 rows passes, but 2100 of 3000 is rejected.
        Dim intTotalSelected As Long = 0

        If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then
            intTotalSelected = intTotalSelected + lvwItems.SelectedItems.Count
        End If
        If intTotalSelected >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." + ControlChars.CrLf + ControlChars.CrLf + "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            DialogResult = Windows.Forms.DialogResult.OK

            Me.Close()
        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        DialogResult = Windows.Forms.DialogResult.Cancel

        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        ' Reloads the current option's list with or without inactive rows, which clears the
        ' existing selection.
        RefreshFormItems()
    End Sub

    Private Sub RefreshFormItems()
        Try
            ' Opens cn only if it is not already open; the Finally block closes it again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate suspends redrawing while rows are added; the EndUpdate in Finally runs
            ' even after an error, so the list is never left frozen.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            Dim cmd As New SqlCommand
            cmd.Connection = cn

            Dim strsql As String = ""

            ' Each option builds its own key/description query, and inactive rows are filtered out
            ' unless chkInactiveItems is checked; the three tblInv queries differ only in their
            ' intType condition.
            If optAcctSets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    strsql = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) ORDER BY strAcctSet"
                Else
                    strsql = "SELECT strAcctSet, strDesc FROM tblAccountSets ORDER BY strAcctSet"
                End If
            ElseIf optAssets.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    strsql = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    strsql = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If
            ElseIf (optCategory.Checked = True) Then
                If chkInactiveItems.Checked = False Then
                    strsql = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) ORDER BY strCategory"
                Else
                    strsql = "SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory"
                End If
            ElseIf (optItems.Checked = True) Then
                If chkInactiveItems.Checked = False Then
                    strsql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                Else
                    strsql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"
                End If

                ' PL_InvSortDescription switches the tblInv lists between part-number and
                ' description order; the other tables are always sorted by their key column.
                If PL_InvSortDescription = False Then
                    strsql = strsql + " ORDER BY strPartNumber"
                Else
                    strsql = strsql + " ORDER BY strDesc"
                End If
            ElseIf (optService.Checked = True) Then
                If chkInactiveItems.Checked = False Then
                    strsql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4) AND (bitInactive = 0)"
                Else
                    strsql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 4)"
                End If

                If PL_InvSortDescription = False Then
                    strsql = strsql + " ORDER BY strPartNumber"
                Else
                    strsql = strsql + " ORDER BY strDesc"
                End If
            ElseIf optAll.Checked = True Then
                If chkInactiveItems.Checked = False Then
                    strsql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (bitInactive = 0) AND (intType <> 5)"
                Else
                    strsql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType <> 5)"
                End If

                If PL_InvSortDescription = False Then
                    strsql = strsql + " ORDER BY strPartNumber"
                Else
                    strsql = strsql + " ORDER BY strDesc"
                End If
            End If

            ' If no option is checked, strsql stays empty, ExecuteReader throws, and the error
            ' dialog is shown with an empty list.
            cmd.CommandText = strsql

            Using rdr As SqlDataReader = cmd.ExecuteReader
                Do While rdr.Read = True
                    ' A NULL in the key column makes CStr throw, which lands in the Catch and
                    ' leaves the list partly filled; a NULL description shows as blank.
                    lvwItems.Items.Add(CStr(rdr(0))).SubItems.Add(rdr(1).ToString())
                Loop
                rdr.Close()
            End Using
            ' Clearing the list removed every selection, so this normally leaves OK disabled until
            ' the user picks a row.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwItems.EndUpdate()
            Try
                ' Closed is the zero value of ConnectionState, so any other state counts as True
                ' and closes cn; errors while closing are ignored.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Acts as a toggle: when every row is selected it clears the selection, otherwise it selects
    ''' them all; nothing happens on an empty list.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count <> 0 Then
            If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
                For Each iListItem As ListViewItem In lvwItems.Items
                    iListItem.Selected = False
                Next
            Else
                'All are not checked
                For Each iListItem As ListViewItem In lvwItems.Items
                    iListItem.Selected = True
                Next
                ' Moves focus to the list so the new selection is shown as active.
                lvwItems.Focus()
            End If
            ' Called once at the end so OK matches the final selection, whatever state the per-row
            ' selection events left it in.
            GoodToGo()
        End If
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only while at least one row is selected, so a selection cannot be confirmed
    ''' empty.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Switching options raises CheckedChanged on both the old and the new button; reloading only
    ''' on the checked one gives a single reload per switch.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler serves optItems.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If optService.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(sender As Object, e As EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            RefreshFormItems()
        End If
    End Sub
End Class
