' Collects the settings for an inventory ledger report: a date range, a summary or detail layout,
' and a selection of account sets, inventory accounts, categories or items. Choosing one of the
' four list options reloads the list from the database through RefreshFormItems, which opens and
' closes the shared connection itself. Every change to the selection re-runs GoodToGo, so OK is
' enabled only while something is selected. OK checks the date range and the selection size before
' returning DialogResult.OK, and the caller reads the controls afterwards.
Imports System.Data.SqlClient
Public Class frmRptInvLedgerSetup

    ''' <summary>
    ''' Defaults are applied only while neither layout option is checked, so a reused form keeps its
    ''' earlier choices. Setting optAssets.Checked raises its CheckedChanged handler, which fills
    ''' the list on first load. Both dates start at the session date and cannot go past the end of
    ''' the current year.
    ''' </summary>
    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        If (Not optSummary.Checked And Not optDetail.Checked) Then
            dtpStart.Value = NorreLio.Obberen.Common.Settings.mSysVariables.dteSessionDate
            dtpStart.MaxDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds

            dtpFinish.Value = NorreLio.Obberen.Common.Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds

            optSummary.Checked = True
            optAssets.Checked = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        'Make sure no silly rookie tries to do a reversed range
        If dtpStart.Value > dtpFinish.Value Then
            ' Returning early leaves DialogResult unset, so the dialog stays open for correction.
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Selected items are counted only when the selection is partial. For example, 3000 of 3000
        ' selected counts as 0 and passes, but 2500 of 3000 selected is blocked, which is why the
        ' message points to Select All.
        Dim lngCount As Long = 0

        If Not lvwItems.Items.Count = lvwItems.SelectedItems.Count Then
            lngCount = lngCount + lvwItems.SelectedItems.Count
        End If

        If lngCount >= 2100 Then
            MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & vbCrLf & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' Setting DialogResult before Close lets a ShowDialog caller see OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    ''' <summary>
    ''' Runs the query for whichever list option is checked. Inactive rows are filtered out unless
    ''' chkInactiveItems is checked. Each row becomes an item whose text is the key column, with the
    ''' description as its first subitem.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            ' State 1 is ConnectionState.Open, so the connection is opened only when it is not
            ' already open.
            If mSystemVariables.cn.State <> 1 Then mSystemVariables.cn.Open()

            With lvwItems
                .BeginUpdate()

                'BUGFIX: 2008.11.19 - changed .Clear to .Items.Clear for complete instance of clearing .. bug:64580 - asset list not always refreshing
                .Items.Clear()

                Dim sql As String = ""
                Dim cmd2 As New SqlClient.SqlCommand
                cmd2.Connection = mSystemVariables.cn

                If optAcctSets.Checked Then
                    If chkInactiveItems.Checked = False Then
                        sql = "SELECT strAcctSet, strDesc FROM tblAccountSets WHERE (blnInactive = 0) ORDER BY strAcctSet"
                    Else
                        sql = "SELECT strAcctSet, strDesc FROM tblAccountSets ORDER BY strAcctSet"
                    End If
                ElseIf optAssets.Checked Then
                    If chkInactiveItems.Checked = False Then
                        sql = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) AND (bitInactive = 0) ORDER BY intGLNumber"
                    Else
                        sql = "SELECT intGLNumber, strDesc FROM tblAccounts WHERE (bitInventory = 1) ORDER BY intGLNumber"
                    End If
                ElseIf optCategory.Checked Then
                    If chkInactiveItems.Checked = False Then
                        sql = "SELECT strCategory, strDesc FROM tblInvCat WHERE (bitInactive = 0) ORDER BY strCategory"
                    Else
                        sql = "SELECT strCategory, strDesc FROM tblInvCat ORDER BY strCategory"
                    End If
                ElseIf optItem.Checked Then
                    If chkInactiveItems.Checked = False Then
                        sql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                    Else
                        sql = "SELECT strPartNumber, strDesc, intType FROM tblInv WHERE (intType = 1)"
                    End If

                    ' Items are ordered by part number by default, or by description when the
                    ' system setting asks for it.
                    If mSystemVariables.PL_InvSortDescription = False Then
                        sql = sql & " ORDER BY strPartNumber"
                    Else
                        sql = sql & " ORDER BY strDesc"
                    End If
                End If

                cmd2.CommandText = sql
                Using reader As SqlDataReader = cmd2.ExecuteReader
                    While reader.Read
                        ' CStr turns numeric GL numbers into item text. The description goes
                        ' through ToString, so a null description shows as an empty string.
                        With lvwItems.Items.Add(CStr(reader.Item(0)))
                            .SubItems.Add(reader.Item(1).ToString())
                        End With
                    End While

                    reader.Close()
                End Using

                ' Clearing the list also clears the selection, so after a reload OK is disabled
                ' until the user picks again.
                GoodToGo()
            End With
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' This sits in Finally so that BeginUpdate is always paired with EndUpdate, even when
            ' the query fails.
            lvwItems.EndUpdate()

            Try
                ' State 0 is ConnectionState.Closed. The connection is closed after each refresh,
                ' and any error while closing is ignored.
                If Not (mSystemVariables.cn.State = 0) Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Works as a toggle: when every item is already selected it clears the selection, otherwise it
    ''' selects all items. An empty list does nothing.
    ''' </summary>
    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click

        Dim lvItem As ListViewItem

        If lvwItems.Items.Count = 0 Then Exit Sub

        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            For Each lvItem In lvwItems.Items
                lvItem.Selected = False
            Next
        Else
            For Each lvItem In lvwItems.Items
                lvItem.Selected = True
            Next
            lvwItems.Focus()
        End If

        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is allowed only while at least one item is selected.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires both for the option being checked and the one being unchecked. The
    ''' Checked test means only the newly checked option triggers one refresh.
    ''' </summary>
    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        If optAssets.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optCategory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optCategory.CheckedChanged
        If optCategory.Checked Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optFixed_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked Then
            RefreshFormItems()
        End If
    End Sub

    ''' <summary>
    ''' chkOmit is shown only for the detail layout.
    ''' </summary>
    Private Sub optSummary_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSummary.CheckedChanged
        chkOmit.Visible = False
    End Sub

    Private Sub optDetail_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDetail.CheckedChanged
        chkOmit.Visible = True
    End Sub
End Class
