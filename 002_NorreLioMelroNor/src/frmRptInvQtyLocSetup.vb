' Dialog where the user picks an inventory location and a set of account sets, inventory asset
' accounts, categories or inventory items. Load fills the location combo from tblInvLoc and then
' checks the assets option, whose CheckedChanged handler calls RefreshFormItems to fill the list
' view. Each option, and the inactive checkbox, chooses the query RefreshFormItems runs. Every
' change to the list, its selection or the location ends in GoodToGo, which gates the OK button.
' Each query opens the shared connection cn if needed and closes it again in a Finally.
Imports System.Data.SqlClient

Public Class frmRptInvQtyLocSetup

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The combo is filled and the assets option forced only while no location is selected, so
        ' a load with a location already chosen leaves both lists as they are.
        If cboLocation.SelectedIndex < 0 Then
            Try
                ' The Finally below closes cn even if it was already open before this handler ran.
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim sqlCmd As New SqlCommand("SELECT strLocName FROM tblInvLoc WHERE intType = 0 ORDER BY strLocName", cn)
                Using rs As SqlDataReader = sqlCmd.ExecuteReader
                    Do While rs.Read
                        cboLocation.Items.Add(CStr(rs.Item(0)))
                    Loop
                    rs.Close()
                End Using
                ' FindStringExact gives -1 when the user's default location is not among the names
                ' read, leaving no location selected and OK disabled until one is picked.
                cboLocation.SelectedIndex = cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch ex As Exception
                End Try
            End Try
            ' Force Load Event for Default Item Selected
            optAssets.Checked = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim lngNumberItemsSelected As Long = 0
        ' The count stays 0 when every item is selected, so Select All passes the limit. For
        ' example, all 3000 of 3000 items gives 0 and passes, while 2100 of 3000 gives 2100 and is
        ' blocked.
        If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then
            lngNumberItemsSelected = lngNumberItemsSelected + lvwItems.SelectedItems.Count
        End If
        If lngNumberItemsSelected >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        ' Reloading clears the list, so any items picked before the toggle must be chosen again.
        RefreshFormItems()
    End Sub

    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            Dim sqlCmd As New SqlCommand()
            sqlCmd.Connection = cn

            ' Only the inventory items branch sets a sort suffix; the other queries carry their
            ' own ORDER BY.
            Dim strSorting As String = ""
            Dim strCmd As String = ""

            ' If none of the four options is checked, strCmd stays empty and the execute below
            ' fails into the Catch.
            If optAcctSets.Checked Then
                If chkInactiveItems.Checked = False Then
                    strCmd = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) AND (blnService = 0) ORDER BY strAcctSet"
                Else
                    strCmd = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnService = 0) ORDER BY strAcctSet"
                End If

            ElseIf optAssets.Checked Then
                If chkInactiveItems.Checked = False Then
                    strCmd = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                Else
                    strCmd = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                End If

            ElseIf optCategory.Checked Then
                If chkInactiveItems.Checked = False Then
                    strCmd = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) ORDER BY strCategory"
                Else
                    strCmd = "SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory"
                End If

            ElseIf optItems.Checked Then
                ' Inventory Items
                If chkInactiveItems.Checked = False Then
                    strCmd = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                Else
                    strCmd = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"
                End If
                ' Sorting
                If PL_InvSortDescription = False Then
                    strSorting = " ORDER BY strPartNumber"
                Else
                    strSorting = " ORDER BY strDesc"
                End If

            End If
            ' Sorting is appended after the WHERE clause, so strCmd must never end with its own
            ' ORDER BY in the items branch.
            sqlCmd.CommandText = strCmd & strSorting
            ' Run Query...
            Using rs As SqlDataReader = sqlCmd.ExecuteReader
                Do While rs.Read()
                    ' CStr fails on a null key, which ends the fill with the rows read so far; a
                    ' null description shows as blank.
                    lvwItems.Items.Add(CStr(rs.Item(0))).SubItems.Add(rs.Item(1).ToString())
                Loop
                ' Close the reader.
                rs.Close()
            End Using

            ' The list was rebuilt with nothing selected, so the OK state is recomputed. When the
            ' query throws, this is skipped and OK keeps its previous state.
            GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Clean Up...
            lvwItems.EndUpdate()
            ' Close errors are swallowed so they cannot replace an error already shown or raise
            ' one after a good fill.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub
        ' Acts as a toggle. With 5 items and 3 selected, all 5 become selected; pressing again
        ' with all 5 selected clears them.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            ' Deselect all...
            For Each lvwItem As ListViewItem In lvwItems.Items
                lvwItem.Selected = False
            Next
        Else
            ' Select All items...
            For Each lvwItem As ListViewItem In lvwItems.Items
                lvwItem.Selected = True
            Next
            lvwItems.Focus()
        End If
        ' Selecting in the loops may already raise SelectedIndexChanged per item; this final call
        ' makes sure OK matches the end state.
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK needs both at least one selected item and a location; a failure of either check disables
    ''' it.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        If cboLocation.SelectedIndex < 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        OK_Button.Enabled = True
    End Sub

    ''' <summary>
    ''' The Checked guard makes only the newly checked option reload the list, not the one being
    ''' unchecked.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' Despite its name, this handler is wired to optItems and loads inventory items of intType 1.
    ''' </summary>
    Private Sub optFixed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optItems.CheckedChanged
        If optItems.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

End Class
