' Shows a setup dialog for an inventory count report, where the user picks one inventory location
' and a set of account sets, inventory accounts, categories or items. Loading the form fills the
' location list and checks the assets option, whose change handler loads the first item list. Each
' option change or inactive-item toggle rebuilds the list from the matching table through
' RefreshFormItems. Every selection or location change calls GoodToGo, so OK is enabled only when
' both a location and at least one list item are chosen. OK also refuses large partial selections,
' which steers the user toward Select All.
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class frmRptInvCountSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Locations are loaded only while none is selected, so reloading the same form instance
        ' does not add them to the combo a second time.
        If cboLocation.SelectedIndex < 0 Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmd As New SqlCommand("SELECT strLocName FROM tblInvLoc WHERE intType " & _
                "= 0 ORDER BY strLocName", cn)
                Using dr As SqlDataReader = cmd.ExecuteReader()
                    While dr.Read()
                        cboLocation.Items.Add(CStr(dr.Item(0)))
                    End While
                    dr.Close()
                End Using
                ' FindStringExact returns -1 when the user's default location is not in the list,
                ' which leaves no location selected and keeps OK disabled.
                cboLocation.SelectedIndex = cboLocation.FindStringExact( _
                PL_oCurrentUser.DefaultInvLocation)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex2 As Exception
                End Try
            End Try
            ' This runs after the Finally block has closed the connection, because checking the
            ' option fires optAssets_CheckedChanged, and that handler opens the connection again
            ' to fill the list.
            optAssets.Checked = True

        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim lIntCount As Long = 0

        ' A full selection is counted as zero, so Select All always passes the limit. For example,
        ' with 3000 items and all 3000 selected the count stays 0, but with 2500 of the 3000
        ' selected the dialog stays open.
        If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then
            lIntCount += lvwItems.SelectedItems.Count
        End If

        If lIntCount >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." _
            & vbCrLf & vbCrLf & "Recommend that the Select All be used." _
            , Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Rebuilds lvwItems from the table that matches the checked option. Column 0 becomes the item
    ''' text and column 1, the description, becomes its subitem. The inactive checkbox only drops
    ''' the inactive filter. Account sets always exclude service sets, and items are always limited
    ''' to intType 1.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate pairs with the EndUpdate in Finally, so the list redraws again even when
            ' the query fails.
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()
            Dim cmdExtract As New SqlCommand()
            cmdExtract.Connection = cn
            Dim sqlString As String = ""
            If optAcctSets.Checked Then
                If chkInactiveItems.Checked = False Then
                    sqlString = "SELECT strAcctSet, strDesc FROM tblAccountSets" _
                    & " WHERE (blnInactive = 0) AND (blnService = 0)" _
                    & " ORDER BY strAcctSet"
                Else
                    sqlString = "SELECT strAcctSet, strDesc FROM tblAccountSets" _
                    & " WHERE (blnService = 0) ORDER BY strAcctSet"
                End If
            ElseIf optAssets.Checked Then
                If chkInactiveItems.Checked = False Then
                    sqlString = "SELECT intGLNumber, strDesc FROM tblAccounts" _
                    & " WHERE (bitInventory = 1) AND (bitInactive = 0)" _
                    & " ORDER BY intGLNumber"
                Else
                    sqlString = "SELECT intGLNumber, strDesc FROM tblAccounts" _
                    & " WHERE (bitInventory = 1)" _
                    & " ORDER BY intGLNumber"
                End If
            ElseIf optCategory.Checked Then
                If chkInactiveItems.Checked = False Then
                    sqlString = "SELECT strCategory, strDesc FROM tblInvCat" _
                    & " WHERE (bitInactive = 0)" _
                    & " ORDER BY strCategory"
                Else
                    sqlString = "SELECT strCategory, strDesc FROM tblInvCat" _
                    & " ORDER BY strCategory"
                End If
            ElseIf optItems.Checked Then
                If chkInactiveItems.Checked = False Then
                    sqlString = "SELECT strPartNumber, strDesc, intType FROM tblInv" _
                    & " WHERE (intType = 1) AND (bitInactive = 0)"
                Else
                    sqlString = "SELECT strPartNumber, strDesc, intType FROM tblInv" _
                    & " WHERE (intType = 1)"
                End If
                ' Only the item list follows the user's sort preference. The other lists always
                ' sort by their code column.
                If PL_InvSortDescription = False Then
                    sqlString &= " ORDER BY strPartNumber"
                Else
                    sqlString &= " ORDER BY strDesc"
                End If
            End If

            cmdExtract.CommandText = sqlString
            Using drItem As SqlDataReader = cmdExtract.ExecuteReader()
                While drItem.Read()
                    lvwItems.Items.Add(CStr(drItem.Item(0))) _
                    .SubItems.Add(drItem.Item(1).ToString())
                End While
                drItem.Close()
            End Using
            ' Clearing the list removes any selection, so OK must be re-evaluated here.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwItems.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle. When every item is already selected it deselects them all, otherwise
        ' it selects them all.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each litem As ListViewItem In lvwItems.Items
                litem.Selected = False
            Next
        Else
            For Each litem As ListViewItem In lvwItems.Items
                litem.Selected = True
            Next
            lvwItems.Focus()
        End If
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Both conditions must hold for OK to be enabled: at least one list item selected and a
    ''' location chosen.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            If cboLocation.SelectedIndex < 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        End If
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        ' CheckedChanged fires both for the option being cleared and for the one being checked.
        ' Reacting only when Checked is true keeps the list from being rebuilt twice per switch.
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

    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

End Class
