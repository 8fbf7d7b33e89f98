' Lets the user pick an active customer from tblCustomers in a ListView, filtered to all
' customers, those with open orders or those with a balance due. The list is sorted by name or by
' one of six optional fields whose captions come from tblOptFields. Load fills the search-type
' combo, restores the saved index, clears blnFormLoading and then clicks btnAll, so RefreshForm
' does the first real query. Typing, the advanced search or adding a new customer calls DoSearch
' to select the first matching row. OK copies that row into strCustNamePicked and
' strCustNumberPicked for the caller, and Option Compare Text makes DoSearch's StrComp calls
' case-insensitive.
Option Compare Text

Imports NorreLio.Obberen.Common.Settings

Public Class frmCustomerPicker

    ''' <summary>
    ''' Read by the caller after the dialog closes; in name mode both fields receive the name,
    ''' because the list then has no other identifying column.
    ''' </summary>
    Friend strCustNamePicked As String
    Friend strCustNumberPicked As String

    ''' <summary>
    ''' Stays True until Load has filled and positioned the combo, so the SelectedIndexChanged
    ''' events raised during Load do not make RefreshForm query early.
    ''' </summary>
    Private blnFormLoading As Boolean = True

    ''' <summary>
    ''' Created once and reused, so the advanced search form keeps its state between openings.
    ''' </summary>
    Private myAdvSearchForm As frmCustomerAdvSearch

    Private Sub frmCustomers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Users without the customer permission can still pick customers but cannot add one from
        ' here.
        If PL_oCurrentUser.ARCustomers = False Then
            btnNew.Enabled = False
        End If

        ' Index 0 is name mode; indices 1 to 6 map to strField1 to strField6 in RefreshForm's sort
        ' and column choice.
        cboSearchType.Items.Add("Customer Name")

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim mySQLCmd As SqlClient.SqlCommand
            mySQLCmd = New SqlClient.SqlCommand("SELECT * FROM tblOptFields", cn)
            Using drOptFields As SqlClient.SqlDataReader = mySQLCmd.ExecuteReader
                ' Without an options row, generic captions keep the combo at seven entries so the
                ' indices still line up with strField1 to strField6.
                If drOptFields.HasRows = False Then
                    cboSearchType.Items.Add("Field 1")
                    cboSearchType.Items.Add("Field 2")
                    cboSearchType.Items.Add("Field 3")
                    cboSearchType.Items.Add("Field 4")
                    cboSearchType.Items.Add("Field 5")
                    cboSearchType.Items.Add("Field 6")
                Else
                    ' Each row adds six captions, taken from reader columns 12 to 17; an empty
                    ' caption falls back to the generic one. Only indices 0 to 6 have matching
                    ' cases in RefreshForm.
                    While drOptFields.Read
                        If Len(CStr(drOptFields(12))) > 0 Then
                            cboSearchType.Items.Add(CStr(drOptFields(12)))
                        Else
                            cboSearchType.Items.Add("Field 1")
                        End If
                        If Len(CStr(drOptFields(13))) > 0 Then
                            cboSearchType.Items.Add(CStr(drOptFields(13)))
                        Else
                            cboSearchType.Items.Add("Field 2")
                        End If
                        If Len(CStr(drOptFields(14))) > 0 Then
                            cboSearchType.Items.Add(CStr(drOptFields(14)))
                        Else
                            cboSearchType.Items.Add("Field 3")
                        End If
                        If Len(CStr(drOptFields(15))) > 0 Then
                            cboSearchType.Items.Add(CStr(drOptFields(15)))
                        Else
                            cboSearchType.Items.Add("Field 4")
                        End If
                        If Len(CStr(drOptFields(16))) > 0 Then
                            cboSearchType.Items.Add(CStr(drOptFields(16)))
                        Else
                            cboSearchType.Items.Add("Field 5")
                        End If
                        If Len(CStr(drOptFields(17))) > 0 Then
                            cboSearchType.Items.Add(CStr(drOptFields(17)))
                        Else
                            cboSearchType.Items.Add("Field 6")
                        End If
                    End While
                End If
                drOptFields.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' State is used as a Boolean, so any state other than Closed (zero) closes the
                ' connection; errors from closing are ignored.
                If cn.State Then cn.Close()
            Catch f As Exception
            End Try
        End Try

        ' Restores the user's last search type. This fires SelectedIndexChanged, but RefreshForm
        ' returns at once because blnFormLoading is still True.
        cboSearchType.SelectedIndex = NorreLio.Obberen.Common.Settings.mSysVariables.PL_UserSettings.SalesCustSearch

        blnFormLoading = False

        ' Runs btnAll_Click, which clears the other filters and performs the first real load now
        ' that the flag is off.
        btnAll.PerformClick()

    End Sub

    ''' <summary>
    ''' Persists the combo index so the next opening starts with the same search type.
    ''' </summary>
    Private Sub frmCustomerPicker_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        'Save Customer Search Setting
        NorreLio.Obberen.Common.Settings.mSysVariables.PL_UserSettings.SalesCustSearch = cboSearchType.SelectedIndex
    End Sub

    Private Sub RefreshForm()

        If blnFormLoading = True Then Exit Sub

        Try

            ' Falls back to All when no filter is checked, so one WHERE clause below always
            ' applies.
            If btnAll.Checked = False And btnBalances.Checked = False And btnOrders.Checked = False Then btnAll.Checked = True

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Paired with EndUpdate in Finally, so the list repaints once even when the query
            ' fails.
            lvwCustomers.BeginUpdate()
            lvwCustomers.Items.Clear()

            ' Name mode shows Name, City and Phone. Field mode puts the chosen field first, then
            ' Name and City, with no phone column.
            If cboSearchType.SelectedIndex = 0 Then
                lvwCustomers.Columns(0).Text = "Name"
                lvwCustomers.Columns(0).Width = 280
                lvwCustomers.Columns(1).Text = "City"
                lvwCustomers.Columns(1).Width = 115
                lvwCustomers.Columns(2).Text = "Phone"
                lvwCustomers.Columns(2).Width = 110
            Else
                lvwCustomers.Columns(0).Text = cboSearchType.Text
                lvwCustomers.Columns(0).Width = 110
                lvwCustomers.Columns(1).Text = "Name"
                lvwCustomers.Columns(1).Width = 280
                lvwCustomers.Columns(2).Text = "City"
                lvwCustomers.Columns(2).Width = 115
            End If

            Dim mySQLCmd As New SqlClient.SqlCommand
            mySQLCmd.Connection = cn

            ' Every filter excludes inactive customers; Orders and Balances also require a nonzero
            ' open-order total or balance due.
            If btnAll.Checked = True Then
                mySQLCmd.CommandText = "SELECT strCustName, strCity, strPhone, strField1, strField2, strField3, strField4, strField5, strField6 FROM tblCustomers WHERE bitInactive = 0"
            ElseIf btnOrders.Checked = True Then
                mySQLCmd.CommandText = "SELECT strCustName, strCity, strPhone, strField1, strField2, strField3, strField4, strField5, strField6 FROM tblCustomers WHERE bitInactive = 0 AND decOpenOrders <> 0"
            ElseIf btnBalances.Checked = True Then
                mySQLCmd.CommandText = "SELECT strCustName, strCity, strPhone, strField1, strField2, strField3, strField4, strField5, strField6 FROM tblCustomers WHERE bitInactive = 0 AND decBalDue <> 0"
            Else
                Throw New ArgumentException("Customer Search Type Unknown.")
            End If

            ' A field sort uses the name as a tie-breaker, so customers sharing a field value stay
            ' in name order.
            Select Case cboSearchType.SelectedIndex
                Case 0
                    mySQLCmd.CommandText &= " ORDER BY strCustName"
                Case 1
                    mySQLCmd.CommandText &= " ORDER BY strField1, strCustName"
                Case 2
                    mySQLCmd.CommandText &= " ORDER BY strField2, strCustName"
                Case 3
                    mySQLCmd.CommandText &= " ORDER BY strField3, strCustName"
                Case 4
                    mySQLCmd.CommandText &= " ORDER BY strField4, strCustName"
                Case 5
                    mySQLCmd.CommandText &= " ORDER BY strField5, strCustName"
                Case 6
                    mySQLCmd.CommandText &= " ORDER BY strField6, strCustName"
            End Select

            Using drCustomers As SqlClient.SqlDataReader = mySQLCmd.ExecuteReader
                While drCustomers.Read
                    Dim myListItem As ListViewItem = Nothing
                    ' Reader ordinals are 0 name, 1 city, 2 phone and 3 to 8 strField1 to
                    ' strField6. For example, index 3 reads ordinal 5 (strField3) into the first
                    ' column, followed by the name and city.
                    Select Case cboSearchType.SelectedIndex
                        Case 0
                            myListItem = lvwCustomers.Items.Add(CStr(drCustomers(0)), 0)
                            myListItem.SubItems.Add(CStr(drCustomers(1)))
                        Case 1
                            myListItem = lvwCustomers.Items.Add(CStr(drCustomers(3)), 0)
                            myListItem.SubItems.Add(CStr(drCustomers(0)))
                            myListItem.SubItems.Add(CStr(drCustomers(1)))
                        Case 2
                            myListItem = lvwCustomers.Items.Add(CStr(drCustomers(4)), 0)
                            myListItem.SubItems.Add(CStr(drCustomers(0)))
                            myListItem.SubItems.Add(CStr(drCustomers(1)))
                        Case 3
                            myListItem = lvwCustomers.Items.Add(CStr(drCustomers(5)), 0)
                            myListItem.SubItems.Add(CStr(drCustomers(0)))
                            myListItem.SubItems.Add(CStr(drCustomers(1)))
                        Case 4
                            myListItem = lvwCustomers.Items.Add(CStr(drCustomers(6)), 0)
                            myListItem.SubItems.Add(CStr(drCustomers(0)))
                            myListItem.SubItems.Add(CStr(drCustomers(1)))
                        Case 5
                            myListItem = lvwCustomers.Items.Add(CStr(drCustomers(7)), 0)
                            myListItem.SubItems.Add(CStr(drCustomers(0)))
                            myListItem.SubItems.Add(CStr(drCustomers(1)))
                        Case 6
                            myListItem = lvwCustomers.Items.Add(CStr(drCustomers(8)), 0)
                            myListItem.SubItems.Add(CStr(drCustomers(0)))
                            myListItem.SubItems.Add(CStr(drCustomers(1)))
                    End Select

                    ' Removes brackets, spaces and dashes, so "(12) 345-678" becomes "12345678".
                    ' The phone is only shown in name mode, as the third column.
                    Dim strPhone As String = drCustomers(2)
                    strPhone = strPhone.Replace("(", "")
                    strPhone = strPhone.Replace(" ", "")
                    strPhone = strPhone.Replace(")", "")
                    strPhone = strPhone.Replace("-", "")
                    If cboSearchType.SelectedIndex = 0 Then
                        myListItem.SubItems.Add(strPhone)
                    End If

                End While
                drCustomers.Close()
            End Using

            ' Selecting the first row raises SelectedIndexChanged, which enables OK whenever the
            ' list has rows.
            If lvwCustomers.Items.Count > 0 Then
                lvwCustomers.Items.Item(0).Selected = True
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwCustomers.EndUpdate()

            Try
                If cn.State Then cn.Close()
            Catch f As Exception
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Changing the search type rebuilds the columns, sort and rows.
    ''' </summary>
    Private Sub cboSearchType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSearchType.SelectedIndexChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' The three filter buttons act as a radio group: each clears the other two before reloading.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        btnBalances.Checked = False
        btnOrders.Checked = False
        RefreshForm()
    End Sub

    Private Sub btnOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrders.Click
        btnBalances.Checked = False
        btnAll.Checked = False
        RefreshForm()
    End Sub

    Private Sub btnBalances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBalances.Click
        btnAll.Checked = False
        btnOrders.Checked = False
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Double-click or Enter on a row acts like pressing OK.
    ''' </summary>
    Private Sub lvwCustomers_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCustomers.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With no row selected the dialog reports Cancel, and the picked fields keep their earlier
        ' values.
        If lvwCustomers.SelectedItems.Count = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Else
            ' In field mode the first column (the optional field) becomes the number and the Name
            ' column becomes the name.
            If cboSearchType.SelectedIndex = 0 Then
                strCustNamePicked = lvwCustomers.SelectedItems(0).Text
                strCustNumberPicked = lvwCustomers.SelectedItems(0).Text
            Else
                strCustNamePicked = lvwCustomers.SelectedItems(0).SubItems(1).Text
                strCustNumberPicked = lvwCustomers.SelectedItems(0).SubItems(0).Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' OK is usable only while a row is selected.
    ''' </summary>
    Private Sub lvwCustomers_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCustomers.SelectedIndexChanged
        If lvwCustomers.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the customer form hidden and triggers its New button. It then reloads the list under
    ''' All, so the new customer is present, and selects the new customer by exact name. Any error
    ''' is swallowed, and the form is always closed in Finally.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim myForm As New NorreLio.MelroNor.frmCustomers
        Try
            myForm.Hide()
            myForm.btnNew.PerformClick()
            If btnAll.Checked = False Then
                btnAll.PerformClick()
            Else
                RefreshForm()
            End If
            ' An empty name means nothing was added, so the current selection is left alone.
            If Len(myForm.CustomerNameAdded) > 0 Then
                DoSearch(myForm.CustomerNameAdded, True)
            End If
        Catch
        Finally
            myForm.Close()
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Selects the first row, top to bottom, whose first, second or third column starts with the
    ''' search text, or equals it when ExactMatch is set. For example, "smi" prefix-matches "Smith
    ''' Ltd" under Option Compare Text. Rows that are not matched keep their selection state.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "", Optional ByVal ExactMatch As Boolean = False)

        Dim strSearch As String = ""
        If Len(SearchText) > 0 Then
            strSearch = SearchText
        Else
            strSearch = txtSearch.Text
        End If

        ' An empty search box with no explicit text leaves the list unchanged.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        ' Exceptions are swallowed, leaving any selection already made in place.
        Try

            For i As Integer = 0 To lvwCustomers.Items.Count - 1
                Dim lviCustomer As ListViewItem = lvwCustomers.Items(i)
                If ExactMatch = False Then
                    ' Mid takes the first Len(strSearch) characters, so text shorter than the
                    ' search cannot match.
                    If StrComp(strSearch, Mid(lviCustomer.Text, 1, Len(strSearch))) = 0 Then
                        lviCustomer.Selected = True
                        ' Scrolling to the last row and then back to the match leaves the matched
                        ' row near the top of the view rather than at the bottom edge.
                        lvwCustomers.EnsureVisible(lvwCustomers.Items.Count - 1)
                        lviCustomer.EnsureVisible()
                        Exit For
                    ElseIf StrComp(strSearch, Mid(lviCustomer.SubItems(1).Text, 1, Len(strSearch))) = 0 Then
                        lviCustomer.Selected = True
                        lvwCustomers.EnsureVisible(lvwCustomers.Items.Count - 1)
                        lviCustomer.EnsureVisible()
                        Exit For
                    ElseIf StrComp(strSearch, Mid(lviCustomer.SubItems(2).Text, 1, Len(strSearch))) = 0 Then
                        lviCustomer.Selected = True
                        lvwCustomers.EnsureVisible(lvwCustomers.Items.Count - 1)
                        lviCustomer.EnsureVisible()
                        Exit For
                    End If
                Else
                    ' Exact mode is used when the text comes from a new customer or the advanced
                    ' search, which supply a complete value.
                    If StrComp(strSearch, lviCustomer.Text) = 0 Then
                        lviCustomer.Selected = True
                        lvwCustomers.EnsureVisible(lvwCustomers.Items.Count - 1)
                        lviCustomer.EnsureVisible()
                        Exit For
                    ElseIf StrComp(strSearch, lviCustomer.SubItems(1).Text) = 0 Then
                        lviCustomer.Selected = True
                        lvwCustomers.EnsureVisible(lvwCustomers.Items.Count - 1)
                        lviCustomer.EnsureVisible()
                        Exit For
                    ElseIf StrComp(strSearch, lviCustomer.SubItems(2).Text) = 0 Then
                        lviCustomer.Selected = True
                        lvwCustomers.EnsureVisible(lvwCustomers.Items.Count - 1)
                        lviCustomer.EnsureVisible()
                        Exit For
                    End If
                End If
            Next

        Catch

        End Try

    End Sub

    ''' <summary>
    ''' A dialog result of OK with a selected row is required before anything changes here.
    ''' </summary>
    Private Sub btnAdvSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvSearch.Click
        If myAdvSearchForm Is Nothing Then myAdvSearchForm = New frmCustomerAdvSearch
        If myAdvSearchForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If myAdvSearchForm.lvwMaster.SelectedItems.Count <> 0 Then
                ' Switches to All so the chosen customer is not hidden by the Orders or Balances
                ' filter.
                If btnAll.Checked = False Then btnAll.PerformClick()
                ' Matches the advanced form's first column exactly against any of this list's
                ' first three columns.
                DoSearch(myAdvSearchForm.lvwMaster.SelectedItems(0).Text, True)
            End If
        End If
    End Sub

End Class
