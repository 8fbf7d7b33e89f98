' Shows a vendor picker dialog that lists active vendors from tblVendors and hands the chosen
' vendor name back to the caller through strVendNamePicked. Load fills the search-type combo with
' "Vendor Name" plus six optional-field captions, restores the saved choice and then triggers the
' first RefreshForm. RefreshForm rebuilds the list from the selected filter (all, open orders,
' balance due) and search type, and DoSearch selects the first row whose leading columns match
' typed, newly added or advanced-search text. All database work shares the connection cn, opening
' it on demand and closing it in Finally blocks.
Imports NorreLio.Obberen.Common.Settings

Public Class frmVendorPicker

    ''' <summary>
    ''' Result read by the caller once the dialog closes; it is set only when OK is clicked with a
    ''' row selected.
    ''' </summary>
    Friend strVendNamePicked As String
    ''' <summary>
    ''' Stays True until Load has filled the combo and restored its index, so the
    ''' SelectedIndexChanged fired during Load does not run RefreshForm early.
    ''' </summary>
    Private blnFormLoading As Boolean = True
    ''' <summary>
    ''' Created on first use and then reused, so later Advanced Search clicks show the same form
    ''' instance.
    ''' </summary>
    Private myAdvSearchForm As frmVendorAdvSearch

    Private Sub frmVendorPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Users without the APVendors right can still pick vendors but cannot create one from
        ' here.
        If PL_oCurrentUser.APVendors = False Then btnNew.Enabled = False
        ' "Vendor Name" is always combo index 0, which RefreshForm, OK_Button_Click and the ORDER
        ' BY switch all treat as name mode; indexes 1 to 6 map to strField1 to strField6.
        cboSearchType.Items.Add("Vendor Name")


        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdGetOptFields As New SqlClient.SqlCommand("SELECT * FROM tblOptFields", cn)
            Using dtrOptFields As SqlClient.SqlDataReader = cmdGetOptFields.ExecuteReader
                ' With no tblOptFields row the six generic captions are used, so indexes 1 to 6
                ' still exist for the saved setting and the ORDER BY cases.
                If dtrOptFields.HasRows = False Then
                    cboSearchType.Items.Add("Field 1")
                    cboSearchType.Items.Add("Field 2")
                    cboSearchType.Items.Add("Field 3")
                    cboSearchType.Items.Add("Field 4")
                    cboSearchType.Items.Add("Field 5")
                    cboSearchType.Items.Add("Field 6")
                Else
                    ' Each row read adds six entries from columns 6 through 11 in order, falling
                    ' back to "Field n" when a column is empty, e.g. an empty column 8 adds "Field
                    ' 3".
                    Do While dtrOptFields.Read
                        If Len(CStr(dtrOptFields(6))) > 0 Then
                            cboSearchType.Items.Add(CStr(dtrOptFields(6)))
                        Else
                            cboSearchType.Items.Add("Field 1")
                        End If
                        If Len(CStr(dtrOptFields(7))) > 0 Then
                            cboSearchType.Items.Add(CStr(dtrOptFields(7)))
                        Else
                            cboSearchType.Items.Add("Field 2")
                        End If
                        If Len(CStr(dtrOptFields(8))) > 0 Then
                            cboSearchType.Items.Add(CStr(dtrOptFields(8)))
                        Else
                            cboSearchType.Items.Add("Field 3")
                        End If
                        If Len(CStr(dtrOptFields(9))) > 0 Then
                            cboSearchType.Items.Add(CStr(dtrOptFields(9)))
                        Else
                            cboSearchType.Items.Add("Field 4")
                        End If
                        If Len(CStr(dtrOptFields(10))) > 0 Then
                            cboSearchType.Items.Add(CStr(dtrOptFields(10)))
                        Else
                            cboSearchType.Items.Add("Field 5")
                        End If
                        If Len(CStr(dtrOptFields(11))) > 0 Then
                            cboSearchType.Items.Add(CStr(dtrOptFields(11)))
                        Else
                            cboSearchType.Items.Add("Field 6")
                        End If
                    Loop
                End If
                dtrOptFields.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' Errors while closing are ignored so they cannot replace an error already shown
                ' from the Try.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' Setting SelectedIndex fires SelectedIndexChanged, but RefreshForm returns at once
        ' because blnFormLoading is still True.
        cboSearchType.SelectedIndex = mSysVariables.PL_UserSettings.PurchVendSearch
        blnFormLoading = False
        ' The first real load happens here; the btnAll handler clears the other filters and calls
        ' RefreshForm now that loading is over.
        btnAll.PerformClick()
    End Sub

    Private Sub frmVendorPicker_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' Saves the search type so the next opening of the picker restores it in Load.
        mSysVariables.PL_UserSettings.PurchVendSearch = cboSearchType.SelectedIndex
    End Sub

    ''' <summary>
    ''' Rebuilds the whole list each time; called from the filter buttons, the combo, btnNew and,
    ''' through btnAll, from Load and Advanced Search.
    ''' </summary>
    Private Sub RefreshForm()
        If blnFormLoading = True Then Exit Sub

        Try
            ' Guarantees one filter is active so the query below has a WHERE clause; with none
            ' checked it falls back to All.
            If (btnAll.Checked = False) And (btnBalances.Checked = False) And (btnOrders.Checked = False) Then btnAll.Checked = True
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwVendors.BeginUpdate()
            lvwVendors.Items.Clear()
            ' Name mode shows Name, City, Phone; field mode shows the chosen field first, then
            ' Name and City, which is why OK_Button_Click reads the name from column 0 or from
            ' SubItems(1).
            If cboSearchType.SelectedIndex = 0 Then
                lvwVendors.Columns(0).Text = "Name"
                lvwVendors.Columns(0).Width = 280
                lvwVendors.Columns(1).Text = "City"
                lvwVendors.Columns(1).Width = 115
                lvwVendors.Columns(2).Text = "Phone"
                lvwVendors.Columns(2).Width = 110
            Else
                lvwVendors.Columns(0).Text = cboSearchType.Text
                lvwVendors.Columns(0).Width = 110
                lvwVendors.Columns(1).Text = "Name"
                lvwVendors.Columns(1).Width = 280
                lvwVendors.Columns(2).Text = "City"
                lvwVendors.Columns(2).Width = 115
            End If
            Dim cmdNew As New SqlClient.SqlCommand
            cmdNew.Connection = cn
            If btnAll.Checked = True Then
                cmdNew.CommandText = "SELECT strVendName, strCity, strPhone, bitInventoryVendor, strField1, strField2, strField3, strField4, strField5, strField6 FROM tblVendors WHERE bitInactive = 0"
            ElseIf btnOrders.Checked = True Then
                cmdNew.CommandText = "SELECT strVendName, strCity, strPhone, bitInventoryVendor, strField1, strField2, strField3, strField4, strField5, strField6 FROM tblVendors WHERE bitInactive = 0 AND decOpenOrders <> 0"
            ElseIf btnBalances.Checked = True Then
                cmdNew.CommandText = "SELECT strVendName, strCity, strPhone, bitInventoryVendor, strField1, strField2, strField3, strField4, strField5, strField6 FROM tblVendors WHERE bitInactive = 0 AND decBalDue <> 0"
            Else
                Throw New ArgumentException("Vendor Search Type Unknown.")
            End If
            ' Sorting matches the first visible column, with strVendName as a tie-breaker in field
            ' mode, e.g. index 2 sorts by strField2 and then strVendName.
            Select Case cboSearchType.SelectedIndex
                Case 0 : cmdNew.CommandText &= " ORDER BY strVendName"
                Case 1 : cmdNew.CommandText &= " ORDER BY strField1, strVendName"
                Case 2 : cmdNew.CommandText &= " ORDER BY strField2, strVendName"
                Case 3 : cmdNew.CommandText &= " ORDER BY strField3, strVendName"
                Case 4 : cmdNew.CommandText &= " ORDER BY strField4, strVendName"
                Case 5 : cmdNew.CommandText &= " ORDER BY strField5, strVendName"
                Case 6 : cmdNew.CommandText &= " ORDER BY strField6, strVendName"
            End Select
            Using dtrVendors As SqlClient.SqlDataReader = cmdNew.ExecuteReader
                Do While dtrVendors.Read
                    'dtrVendors(0) = strVendName
                    'dtrVendors(1) = strCity
                    'dtrVendors(2) = strPhone
                    'dtrVendors(3) = bitInventoryVendor
                    'dtrVendors(4) = strField1
                    'dtrVendors(5) = strField2
                    'dtrVendors(6) = strField3
                    'dtrVendors(7) = strField4
                    'dtrVendors(8) = strField5
                    'dtrVendors(9) = strField6
                    Dim lviNew As ListViewItem = Nothing
                    ' Builds each row in the same column order as the headers set above; only name
                    ' mode gets a third column, added after the phone is stripped.
                    Select Case cboSearchType.SelectedIndex
                        Case 0
                            lviNew = lvwVendors.Items.Add(CStr(dtrVendors(0)), 0)
                            lviNew.SubItems.Add(CStr(dtrVendors(1)))
                        Case 1
                            lviNew = lvwVendors.Items.Add(CStr(dtrVendors(4)), 0)
                            lviNew.SubItems.Add(CStr(dtrVendors(0)))
                            lviNew.SubItems.Add(CStr(dtrVendors(1)))
                        Case 2
                            lviNew = lvwVendors.Items.Add(CStr(dtrVendors(5)), 0)
                            lviNew.SubItems.Add(CStr(dtrVendors(0)))
                            lviNew.SubItems.Add(CStr(dtrVendors(1)))
                        Case 3
                            lviNew = lvwVendors.Items.Add(CStr(dtrVendors(6)), 0)
                            lviNew.SubItems.Add(CStr(dtrVendors(0)))
                            lviNew.SubItems.Add(CStr(dtrVendors(1)))
                        Case 4
                            lviNew = lvwVendors.Items.Add(CStr(dtrVendors(7)), 0)
                            lviNew.SubItems.Add(CStr(dtrVendors(0)))
                            lviNew.SubItems.Add(CStr(dtrVendors(1)))
                        Case 5
                            lviNew = lvwVendors.Items.Add(CStr(dtrVendors(8)), 0)
                            lviNew.SubItems.Add(CStr(dtrVendors(0)))
                            lviNew.SubItems.Add(CStr(dtrVendors(1)))
                        Case 6
                            lviNew = lvwVendors.Items.Add(CStr(dtrVendors(9)), 0)
                            lviNew.SubItems.Add(CStr(dtrVendors(0)))
                            lviNew.SubItems.Add(CStr(dtrVendors(1)))
                    End Select
                    ' Removes brackets, spaces and dashes, so "(555) 123-4567" is shown as
                    ' "5551234567".
                    Dim strPhone As String = dtrVendors(2)
                    strPhone = strPhone.Replace("(", "")
                    strPhone = strPhone.Replace(" ", "")
                    strPhone = strPhone.Replace(")", "")
                    strPhone = strPhone.Replace("-", "")
                    If cboSearchType.SelectedIndex = 0 Then
                        lviNew.SubItems.Add(strPhone)
                    End If
                    ' Image 0 marks inventory vendors and image 1 all others, replacing the 0
                    ' passed to Items.Add.
                    If CBool(dtrVendors(3)) = True Then
                        lviNew.ImageIndex = 0
                    Else
                        lviNew.ImageIndex = 1
                    End If
                Loop
                dtrVendors.Close()
            End Using
            ' Selecting the first row fires lvwVendors_SelectedIndexChanged, which enables OK; an
            ' empty list leaves OK disabled.
            If lvwVendors.Items.Count > 0 Then lvwVendors.Items(0).Selected = True
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Runs even after an error so the ListView is not left in BeginUpdate mode and still
            ' redraws.
            lvwVendors.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' During Load this is blocked by blnFormLoading; afterwards changing the search type rebuilds
    ''' columns, sort and rows.
    ''' </summary>
    Private Sub cboSearchType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSearchType.SelectedIndexChanged
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' The three filter buttons act as one exclusive group: each clears the other two before
    ''' refreshing.
    ''' </summary>
    Private Sub btnAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAll.Click
        btnBalances.Checked = False
        btnOrders.Checked = False
        Me.RefreshForm()
    End Sub

    Private Sub btnOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOrders.Click
        btnBalances.Checked = False
        btnAll.Checked = False
        Me.RefreshForm()
    End Sub

    Private Sub btnBalances_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBalances.Click
        btnAll.Checked = False
        btnOrders.Checked = False
        Me.RefreshForm()
    End Sub

    ''' <summary>
    ''' Double-clicking or pressing Enter on a row goes through the same path as clicking OK.
    ''' </summary>
    Private Sub lvwVendors_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwVendors.ItemActivate
        Me.OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With nothing selected the dialog closes as Cancel and strVendNamePicked keeps its
        ' previous value.
        If lvwVendors.SelectedItems.Count = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Exit Sub
        End If
        If cboSearchType.SelectedIndex = 0 Then
            strVendNamePicked = lvwVendors.SelectedItems(0).Text
        Else
            strVendNamePicked = lvwVendors.SelectedItems(0).SubItems(1).Text
        End If
    End Sub

    ''' <summary>
    ''' OK is usable only while a row is selected.
    ''' </summary>
    Private Sub lvwVendors_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwVendors.SelectedIndexChanged
        If lvwVendors.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Opens the vendor maintenance form hidden and triggers its New button, then refreshes under
    ''' the All filter so the new vendor is listed, and finally selects it by exact name.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim frmThis As frmVendors = New frmVendors
        Try
            frmThis.Hide()
            frmThis.btnNew.PerformClick()
            ' PerformClick on btnAll already calls RefreshForm, so the direct call is needed only
            ' when All is already checked.
            If btnAll.Checked = False Then
                btnAll.PerformClick()
            Else
                Me.RefreshForm()
            End If
            ' VendorNameAdded being empty means nothing was added and the current selection is
            ' kept; any exception is ignored and the form is still closed in Finally.
            If Len(frmThis.VendorNameAdded) > 0 Then Me.DoSearch(frmThis.VendorNameAdded, True)
        Catch
        Finally
            frmThis.Close()
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.DoSearch()
    End Sub

    ''' <summary>
    ''' Searches on every keystroke, moving the selection as the user types.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Me.DoSearch()
    End Sub

    ''' <summary>
    ''' Scans rows in list order and selects the first one whose column 0, 1 or 2 matches,
    ''' case-insensitively; exceptions during the scan are ignored.
    ''' </summary>
    Private Sub DoSearch(Optional ByVal SearchText As String = "", Optional ByVal ExactMatch As Boolean = False)
        ' With both the argument and the text box empty nothing happens, so clearing the box
        ' leaves the current selection in place.
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub

        Dim strSearch As String = ""
        ' An explicit SearchText, from btnNew or Advanced Search, takes precedence over the text
        ' box.
        If Len(SearchText) > 0 Then
            strSearch = SearchText
        Else
            strSearch = txtSearch.Text
        End If

        Try
            For i = 0 To lvwVendors.Items.Count - 1
                Dim lviThis As ListViewItem = lvwVendors.Items(i)
                If ExactMatch = False Then
                    ' Prefix match: Mid cuts each column to the search length, so "acm" matches
                    ' "Acme Supply"; a column shorter than the search returns whole and cannot
                    ' match.
                    If StrComp(strSearch, Mid(lviThis.Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                        lviThis.Selected = True
                        ' Scrolling to the last row first and then back to the match tends to
                        ' bring the match near the top of the view.
                        lvwVendors.EnsureVisible(lvwVendors.Items.Count - 1)
                        lviThis.EnsureVisible()
                        Exit For
                    ElseIf StrComp(strSearch, Mid(lviThis.SubItems(1).Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                        lviThis.Selected = True
                        lvwVendors.EnsureVisible(lvwVendors.Items.Count - 1)
                        lviThis.EnsureVisible()
                        Exit For
                    ElseIf StrComp(strSearch, Mid(lviThis.SubItems(2).Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                        lviThis.Selected = True
                        lvwVendors.EnsureVisible(lvwVendors.Items.Count - 1)
                        lviThis.EnsureVisible()
                        Exit For
                    Else
                        'keep up the search
                    End If
                Else
                    ' Exact mode compares whole column text, still case-insensitive, so "acme
                    ' supply" matches "Acme Supply" but "Acme" does not.
                    If StrComp(strSearch, lviThis.Text, CompareMethod.Text) = 0 Then
                        lviThis.Selected = True
                        lvwVendors.EnsureVisible(lvwVendors.Items.Count - 1)
                        lviThis.EnsureVisible()
                        Exit For
                    ElseIf StrComp(strSearch, lviThis.SubItems(1).Text, CompareMethod.Text) = 0 Then
                        lviThis.Selected = True
                        lvwVendors.EnsureVisible(lvwVendors.Items.Count - 1)
                        lviThis.EnsureVisible()
                        Exit For
                    ElseIf StrComp(strSearch, lviThis.SubItems(2).Text, CompareMethod.Text) = 0 Then
                        lviThis.Selected = True
                        lvwVendors.EnsureVisible(lvwVendors.Items.Count - 1)
                        lviThis.EnsureVisible()
                        Exit For
                    Else
                        'keep up the search
                    End If
                End If

            Next
        Catch
        End Try
    End Sub

    Private Sub btnAdvSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvSearch.Click
        ' The dialog instance is kept in myAdvSearchForm, so its state remains between clicks.
        If myAdvSearchForm Is Nothing Then myAdvSearchForm = New frmVendorAdvSearch
        If myAdvSearchForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If myAdvSearchForm.lvwMaster.SelectedItems.Count = 0 Then Exit Sub
            ' Switches to All first so a vendor hidden by the Orders or Balances filter is in the
            ' list before the exact search.
            If btnAll.Checked = False Then btnAll.PerformClick()
            Me.DoSearch(myAdvSearchForm.lvwMaster.SelectedItems(0).Text, True)
        End If
    End Sub

End Class
