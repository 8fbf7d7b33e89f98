' Collects report options: a location, a date range, a summary or detail choice, and a selection
' of inventory accounts, account sets, categories or items. Load fills the location list, picks
' the user's default location, and sets date and option defaults. Checking optAssets raises its
' CheckedChanged handler, which loads the list view. RefreshFormItems chooses its query from the
' checked option and the inactive filter. Each query opens the shared connection cn and closes it
' in a Finally block. GoodToGo runs after every selection or location change and enables OK only
' when both are chosen.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptInvLedgerLocSet

    Private Sub frmRptIncomeSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' When a location is already selected, nothing below runs, so the lists, dates and options
        ' already on the form are kept.
        If cboLocation.SelectedIndex >= 0 Then Exit Sub       'please dont reset default value

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            cboLocation.Items.Clear()
            Dim cmd As New SqlClient.SqlCommand("SELECT strLocName FROM tblInvLoc WHERE intType = 0 ORDER BY strLocName", cn)
            Using dar As SqlClient.SqlDataReader = cmd.ExecuteReader()
                Do While dar.Read()
                    cboLocation.Items.Add(CStr(dar(0)))
                Loop
                dar.Close()
            End Using
            ' FindStringExact gives -1 when the default location is not in the list, so nothing is
            ' selected and GoodToGo keeps OK disabled.
            cboLocation.SelectedIndex = cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Close errors are swallowed here so that a failed close does not stop the date and
            ' option defaults below from being set.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
                'cn could be thought of open but unable to close - so just leave quitely
            End Try
        End Try

        dtpStart.Value = mSysVariables.dteSessionDate
        dtpStart.MaxDate = mSysVariables.dteCurrentYearEnds
        dtpFinish.Value = mSysVariables.dteSessionDate
        dtpFinish.MaxDate = mSysVariables.dteCurrentYearEnds

        ' When optAssets changes state, its handler calls RefreshFormItems, which fills lvwItems
        ' with inventory accounts.
        optSummary.Checked = True
        optAssets.Checked = True

    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' The comparison uses the full DateTime values, including the time of day.
        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Count the lvwItemsSelectedItems.Count - if its >= 2100 then warn user
        Dim lngCount As Long = 0
        ' Selections are counted only when not every item is selected. With 3000 items all
        ' selected the count stays 0 and the check passes. With 2500 of those 3000 selected it is
        ' 2500 and the dialog stays open.
        If Not lvwItems.Items.Count = lvwItems.SelectedItems.Count Then
            lngCount += lvwItems.SelectedItems.Count
        End If

        If lngCount >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & Microsoft.VisualBasic.vbCrLf & Microsoft.VisualBasic.vbCrLf & _
                            "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If


        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Rebuilds lvwItems from the query for the checked option. The inactive checkbox decides
    ''' whether inactive rows are left out.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate holds off redrawing during the refill. EndUpdate sits in Finally so the
            ' list is never left frozen after an error.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            ' Create a DataReader for the lvwItems ListView
            Dim cmd1 As New SqlClient.SqlCommand()
            cmd1.Connection = cn

            ' Select the correct query based on the selected filter
            Dim queryString As String = ""
            If optAcctSets.Checked = True Then
                ' Create list of account sets
                If Not chkInactiveItems.Checked Then
                    queryString = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) ORDER BY strAcctSet"

                Else
                    queryString = "SELECT strAcctSet, strDesc FROM tblAccountSets ORDER BY strAcctSet"

                End If

            ElseIf optAssets.Checked = True Then
                ' Create list of assets
                If Not chkInactiveItems.Checked Then
                    queryString = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"

                Else
                    queryString = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"

                End If

            ElseIf optCategory.Checked = True Then
                ' Create list of categories
                If Not chkInactiveItems.Checked Then
                    queryString = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) ORDER BY strCategory"

                Else
                    queryString = "SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory"

                End If

            ElseIf optItem.Checked Then
                ' Create list of items
                If Not chkInactiveItems.Checked Then
                    ' Only rows with intType = 1 are listed. The third column is read but never
                    ' shown.
                    queryString = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                Else
                    queryString = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"
                End If

                ' Only the item list follows the description sort setting. The other lists are
                ' always ordered by their key column.
                If Not PL_InvSortDescription Then
                    queryString = queryString + " ORDER BY strPartNumber"
                Else
                    queryString = queryString + " ORDER BY strDesc"
                End If

            End If

            cmd1.CommandText = queryString

            Using dar As SqlClient.SqlDataReader = cmd1.ExecuteReader()
                Do While dar.Read()
                    ' CStr turns the key, including the numeric intGLNumber, into text. ToString
                    ' on the description gives an empty string for a database null, where CStr
                    ' would raise an error.
                    lvwItems.Items.Add(CStr(dar(0))).SubItems.Add(dar(1).ToString())
                Loop
                dar.Close()
            End Using

            ' Clearing the items removed any selection, so this disables OK until the user picks
            ' from the new list.
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwItems.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
                'cn could be thought of open but unable to close - so just leave quitely
            End Try
        End Try

    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub

        ' The button toggles: when every item is already selected it clears them all, and
        ' otherwise it selects them all.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            ' If all items are selected, the Select All button deselects all items
            For Each item As ListViewItem In lvwItems.Items
                item.Selected = False
            Next
        Else
            ' If all items aren't selected, the Select All button selects all items
            For Each lstitem As ListViewItem In lvwItems.Items
                lstitem.Selected = True
            Next

            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only when at least one list item is selected and a location is chosen. Either
    ''' one missing disables it.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Return
        End If

        If cboLocation.SelectedIndex < 0 Then
            OK_Button.Enabled = False
            Return
        Else
            OK_Button.Enabled = True
        End If

        Return
    End Sub


    ''' <summary>
    ''' CheckedChanged fires for the option that is unchecked as well as the one that is checked.
    ''' Testing Checked means the list is reloaded once per switch, not twice.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optFixed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked Then
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' chkOmit is shown only while the detail layout is chosen.
    ''' </summary>
    Private Sub optSummary_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optSummary.CheckedChanged
        chkOmit.Visible = False
    End Sub

    Private Sub optDetail_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optDetail.CheckedChanged
        chkOmit.Visible = True
    End Sub
End Class
