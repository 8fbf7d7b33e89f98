' Runs a setup dialog for a vendor purchase report in which the user picks a date range, vendors
' in lvwNames and entries in lvwItems. OK closes with DialogResult.OK only after the date check
' and the selection-size check pass. RefreshForm fills the vendor list, and RefreshFormItems fills
' the item list from one of five queries chosen by the option buttons. In All and Item mode that
' query is limited to items on purchase documents of the selected vendors within the dates, so
' vendor, date and option changes all re-run it. Every refresh and selection change ends in
' GoodToGo, and blnVendorSelectAll is the only shared state, muting the per-row vendor selection
' handler during a bulk selection.
Imports System.Data.SqlClient
Public Class frmRptVendorPurchSetup

    ''' <summary>
    ''' True only while cmdSelectAll_Click changes every vendor row. While it is set,
    ''' lvwNames_SelectedIndexChanged skips its per-row item refresh, and the item list is reloaded
    ''' once at the end instead.
    ''' </summary>
    Dim blnVendorSelectAll As Boolean = False

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Both report options are unchecked only on the first load. If the form instance is shown
        ' again with an option already set, the load leaves the earlier dates, options and
        ' selections as they were.
        If optSummary.Checked = False And optDetail.Checked = False Then
            ' set the initial and ending dates to the start of the current session.
            dtpStart.Value = NorreLio.Obberen.Common.Settings.mSysVariables.dteSessionDate
            ' Both pickers are capped at the current year end and start on the session date. Their
            ' ValueChanged handlers do nothing yet because no vendor is selected.
            dtpStart.MaxDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds

            dtpFinish.Value = NorreLio.Obberen.Common.Settings.mSysVariables.dteSessionDate
            dtpFinish.MaxDate = NorreLio.Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds

            optSummary.Checked = True
            ' Checking optAssets raises optAssets_CheckedChanged when its state changes, so the
            ' asset account list can load here, before RefreshForm fills the vendors.
            optAssets.Checked = True

            RefreshForm()
        Else

        End If

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim lngSelection As Int64

        If dtpStart.Value > dtpFinish.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else

            '*** Check to see if Maximum number of Selected Vendors and Items is within processing limits.
            lngSelection = 0

            ' A list with every row selected adds nothing to the count, because RefreshFormItems
            ' sends per-vendor parameters only for a partial selection.
            If lvwNames.Items.Count <> lvwNames.SelectedItems.Count Then
                lngSelection = lngSelection + lvwNames.SelectedItems.Count
            Else

            End If

            If lvwItems.Items.Count <> lvwItems.SelectedItems.Count Then
                lngSelection = lngSelection + lvwItems.SelectedItems.Count
            Else

            End If

            ' Check Maximum number of Selected Vendors and Items
            If lngSelection >= 2100 Then
                ' 2100 is SQL Server's limit on parameters in one command. Example: 1500 of 3000
                ' vendors plus 700 of 900 items totals 2200 and is refused, while all 3000 vendors
                ' plus the same 700 items counts only 700 and passes.
                MessageBox.Show("Maximum Selection Limit (2100) has been Exceeded." & vbCrLf & _
                    vbCrLf & "Recommend that the Select All be used.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                ' Exit Sub keeps the dialog open so the user can shrink the selection.
                Exit Sub
            End If

            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Showing or hiding inactive vendors reloads the vendor list, which drops the current vendor
    ''' selection.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads only the item list, with the same query rules as an option change.
    ''' </summary>
    Private Sub chkInactiveItems_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactiveItems.CheckedChanged
        RefreshFormItems()
    End Sub

    Private Sub RefreshForm()
        Try
            ' cn is opened only if needed and closed in Finally, so it is not left open between
            ' refreshes, even when the query fails.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Repainting is suspended while rows are added and resumes in Finally, whatever the
            ' outcome.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()


            Dim cm As New SqlCommand

            With cm
                .Connection = cn
                ' Inactive vendors are hidden unless chkInactive is checked, and names come back
                ' sorted.
                If chkInactive.Checked = False Then
                    .CommandText = "SELECT strVendName FROM tblVendors " & _
                                    "WHERE bitInactive = 0 ORDER BY strVendName"
                Else
                    .CommandText = "SELECT strVendName FROM tblVendors " & _
                                    "ORDER BY strVendName"
                End If

                Using dr As SqlDataReader = .ExecuteReader
                    Do While dr.Read

                        lvwNames.Items.Add(CStr(dr(0)))

                    Loop

                    dr.Close()
                End Using
            End With

            ' Clearing the list removed any vendor selection, so the OK state has to be worked out
            ' again.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwNames.EndUpdate()

            ' Errors on close are swallowed so they cannot escape after the error dialog has
            ' already been shown.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Builds one query from the checked option button and the inactive-items box, and, in All and
    ''' Item mode, also from the selected vendors and the dates. It then refills lvwItems with a key
    ''' and a description per row.
    ''' </summary>
    Private Sub RefreshFormItems()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            lvwItems.BeginUpdate()
            lvwItems.Items.Clear()

            ' A new command is made on each call, so the Parameters collection starts empty and
            ' names from an earlier run cannot clash.
            Dim cm As New SqlCommand
            Dim strSQ As String

            With cm
                .Connection = cn
                ' If no option button is checked, the text stays empty and ExecuteReader throws
                ' into the error dialog.
                strSQ = ""

                If optAcctSets.Checked = True Then

                    If chkInactiveItems.Checked = False Then

                        strSQ = "SELECT strAcctSet, strDesc FROM tblAccountSets " & _
                                "WHERE (blnInactive = 0) " & _
                                "ORDER BY strAcctSet"
                    Else
                        strSQ = "SELECT strAcctSet, strDesc FROM tblAccountSets " & _
                                "ORDER BY strAcctSet"
                    End If

                ElseIf optAll.Checked = True Then

                    ' With no vendor selected, the query falls back to every matching tblInv row,
                    ' with no date or vendor limit.
                    If lvwNames.SelectedItems.Count > 0 Then

                        ' DISTINCT collapses an item bought on several lines or documents into one
                        ' row. Only documents with bitHistoryTrans = 0 and a journal date inside
                        ' the inclusive BETWEEN range count.
                        strSQ = "SELECT DISTINCT tblInv.strPartNumber, tblInv.strDesc, tblInv.intType " & _
                                    "FROM tblInvoiceDocP INNER JOIN " & _
                                    "tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID INNER JOIN " & _
                                    "tblInv ON tblInvoiceDocPDT.strPartNumber = tblInv.strPartNumber " & _
                                    "WHERE (tblInv.intType <> 5) AND (tblInvoiceDocP.bitHistoryTrans = 0) AND (tblInvoiceDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        .Parameters.AddWithValue("@SQStart", dtpStart.Value)
                        .Parameters.AddWithValue("@SQEnd", dtpFinish.Value)

                        If chkInactiveItems.Checked = False Then
                            strSQ = strSQ & " AND (tblInv.bitInactive = 0)"
                        End If

                        ' A partial vendor selection becomes an OR list of equality tests, one
                        ' parameter per selected vendor.
                        If lvwNames.SelectedItems.Count < lvwNames.Items.Count Then
                        strSQ = strSQ & " AND ("

                        Dim objListViewItem As ListViewItem

                        For Each objListViewItem In lvwNames.SelectedItems
                            ' Each parameter name carries the row's ListView index, so every name
                            ' is unique within the command.
                            strSQ = strSQ & "tblInvoiceDocP.strVendName = @SQVendName" & objListViewItem.Index & " OR "

                            .Parameters.AddWithValue("@SQVendName" & objListViewItem.Index, objListViewItem.Text)
                        Next

                        ' Mid drops the trailing " OR " (four characters). Example: selecting rows
                        ' 2 and 7 yields "(tblInvoiceDocP.strVendName = @SQVendName2 OR
                        ' tblInvoiceDocP.strVendName = @SQVendName7) ".
                        strSQ = Mid(strSQ, 1, (Len(strSQ) - 4))
                        strSQ = strSQ & ") "
                        ElseIf chkInactive.Checked = False Then
                            ' With every vendor selected, no per-vendor parameters are sent. When
                            ' inactive vendors are hidden, this subquery limits documents to
                            ' active vendors, matching what the list shows; when they are shown,
                            ' no vendor filter is added at all.
                            strSQ = strSQ & " AND (tblInvoiceDocP.strVendName IN (SELECT strVendName FROM tblVendors WHERE bitInactive = 0))"
                        End If

                        ' When PL_InvSortDescription is True, rows sort by description; otherwise
                        ' they sort by part number.
                        If PL_InvSortDescription = False Then
                            strSQ = strSQ & " ORDER BY tblInv.strPartNumber"
                        Else
                            strSQ = strSQ & " ORDER BY tblInv.strDesc"
                        End If

                    Else
                        If chkInactiveItems.Checked = False Then
                            strSQ = "SELECT strPartNumber, strDesc, intType FROM tblInv " & _
                                    "WHERE (bitInactive = 0) AND (intType <> 5)"
                        Else
                            strSQ = "SELECT strPartNumber, strDesc, intType FROM tblInv " & _
                                    "WHERE (intType <> 5)"
                        End If
                        If PL_InvSortDescription = False Then
                            strSQ = strSQ & " ORDER BY strPartNumber"
                        Else
                            strSQ = strSQ & " ORDER BY strDesc"
                        End If

                    End If

                ElseIf optAssets.Checked = True Then
                    ' Asset mode lists accounts flagged bitInventory = 1, keyed by intGLNumber
                    ' rather than by a part number, and ignores the vendors and dates.
                    If chkInactiveItems.Checked = False Then
                        strSQ = "SELECT intGLNumber, strDesc FROM tblAccounts " & _
                                "WHERE (bitInventory = 1) AND (bitInactive = 0) " & _
                                "ORDER BY intGLNumber"
                    Else
                        strSQ = "SELECT intGLNumber, strDesc FROM tblAccounts " & _
                                "WHERE (bitInventory = 1) ORDER BY intGLNumber"
                    End If
                ElseIf optItem.Checked = True Then

                    ' Same as the All branch, except that only intType = 1 rows are returned.
                    If lvwNames.SelectedItems.Count > 0 Then
                        strSQ = "SELECT DISTINCT tblInv.strPartNumber, tblInv.strDesc, tblInv.intType " & _
                                    "FROM tblInvoiceDocP INNER JOIN " & _
                                    "tblInvoiceDocPDT ON tblInvoiceDocP.strInvPDocID = tblInvoiceDocPDT.strInvPDocID INNER JOIN " & _
                                    "tblInv ON tblInvoiceDocPDT.strPartNumber = tblInv.strPartNumber " & _
                                    "WHERE (tblInv.intType = 1) AND (tblInvoiceDocP.bitHistoryTrans = 0) AND (tblInvoiceDocP.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

                        .Parameters.AddWithValue("@SQStart", dtpStart.Value)
                        .Parameters.AddWithValue("@SQEnd", dtpFinish.Value)

                        If chkInactiveItems.Checked = False Then
                            strSQ = strSQ & " AND (tblInv.bitInactive = 0)"
                        End If

                        If lvwNames.SelectedItems.Count < lvwNames.Items.Count Then
                        strSQ = strSQ & " AND ("

                        Dim objListViewItem As ListViewItem

                        For Each objListViewItem In lvwNames.SelectedItems
                            strSQ = strSQ & "tblInvoiceDocP.strVendName = @SQVendName" & objListViewItem.Index & " OR "

                            .Parameters.AddWithValue("@SQVendName" & objListViewItem.Index, objListViewItem.Text)
                        Next

                        strSQ = Mid(strSQ, 1, (Len(strSQ) - 4))
                        strSQ = strSQ & ") "
                        ElseIf chkInactive.Checked = False Then
                            strSQ = strSQ & " AND (tblInvoiceDocP.strVendName IN (SELECT strVendName FROM tblVendors WHERE bitInactive = 0))"
                        End If

                        If PL_InvSortDescription = False Then
                            strSQ = strSQ & " ORDER BY tblInv.strPartNumber"
                        Else
                            strSQ = strSQ & " ORDER BY tblInv.strDesc"
                        End If

                    Else
                        If chkInactiveItems.Checked = False Then
                            strSQ = "SELECT strPartNumber, strDesc, intType FROM tblInv " & _
                                    "WHERE (intType = 1) AND (bitInactive = 0)"
                        Else
                            strSQ = "SELECT strPartNumber, strDesc, intType FROM tblInv " & _
                                    "WHERE (intType = 1)"
                        End If

                        If PL_InvSortDescription = False Then
                            strSQ = strSQ & " ORDER BY strPartNumber"
                        Else
                            strSQ = strSQ & " ORDER BY strDesc"
                        End If
                    End If

                ElseIf optService.Checked = True Then

                    ' Service mode filters on intType = 4 only, independent of vendors and dates.
                    If chkInactiveItems.Checked = False Then
                        strSQ = "SELECT strPartNumber, strDesc, intType FROM tblInv " & _
                                "WHERE (intType = 4) AND (bitInactive = 0)"
                    Else
                        strSQ = "SELECT strPartNumber, strDesc, intType FROM tblInv " & _
                                "WHERE (intType = 4)"
                    End If

                    If PL_InvSortDescription = False Then
                        strSQ = strSQ & " ORDER BY strPartNumber"
                    Else
                        strSQ = strSQ & " ORDER BY strDesc"
                    End If

                End If


                .CommandText = strSQ

                Using dr As SqlDataReader = .ExecuteReader
                    Do While dr.Read
                        ' Only the first two columns are shown. A NULL key makes CStr throw; a
                        ' NULL description shows as blank.
                        lvwItems.Items.Add(CStr(dr(0))).SubItems.Add(dr(1).ToString())

                    Loop

                    dr.Close()
                End Using
            End With

            ' Reloading cleared the item selection, so OK is disabled until items are picked
            ' again.
            GoodToGo()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwItems.EndUpdate()

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    ''' <summary>
    ''' Acts as a toggle: if every vendor is already selected it clears them all, otherwise it
    ''' selects them all.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click

        ' An empty list exits before the flag is set, so the flag is never left True.
        If lvwNames.Items.Count = 0 Then Exit Sub

        blnVendorSelectAll = True

        If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
            Dim objListViewItem As ListViewItem
            For Each objListViewItem In lvwNames.Items
                objListViewItem.Selected = False
            Next
        Else
            Dim objListViewItem As ListViewItem
            For Each objListViewItem In lvwNames.Items
                objListViewItem.Selected = True
            Next
            lvwNames.Focus()
        End If

        ' One refresh here replaces the per-row refreshes the flag suppressed. After a
        ' deselect-all, All and Item mode fall back to the unfiltered item list. RefreshFormItems
        ' catches its own errors, so the reset below always runs.
        If optAll.Checked = True Or optItem.Checked = True Then RefreshFormItems()

        GoodToGo()

        blnVendorSelectAll = False
    End Sub

    Private Sub cmdSelectAllItems_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAllItems.Click
        If lvwItems.Items.Count = 0 Then Exit Sub

        ' Same toggle for items; no flag is needed because item selection changes only call
        ' GoodToGo.
        If lvwItems.SelectedItems.Count = lvwItems.Items.Count Then
            Dim objListViewItem As ListViewItem
            For Each objListViewItem In lvwItems.Items
                objListViewItem.Selected = False
            Next
        Else
            Dim objListViewItem As ListViewItem
            For Each objListViewItem In lvwItems.Items
                objListViewItem.Selected = True
            Next
            lvwItems.Focus()
        End If

        GoodToGo()
    End Sub

    ''' <summary>
    ''' ListView raises this event for each row whose selection changes, so in All and Item mode a
    ''' range selection runs the item query once per changed row. Each run also clears any item
    ''' selection.
    ''' </summary>
    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        If blnVendorSelectAll = True Then
            Exit Sub
        End If

        ' Only the All and Item mode queries depend on the vendor selection, so other modes keep
        ' their list and their item selection.
        If optAll.Checked = True Or optItem.Checked = True Then RefreshFormItems()
        GoodToGo()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' OK is enabled only when at least one vendor and at least one item are selected;
    ''' OK_Button_Click adds the date and size checks on top of this.
    ''' </summary>
    Private Sub GoodToGo()
        If lvwNames.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        ElseIf lvwItems.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub optAssets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAssets.CheckedChanged
        ' A RadioButton raises CheckedChanged both on the button losing the check and on the one
        ' gaining it, so only the newly checked button refreshes. The other option handlers follow
        ' the same rule.
        If optAssets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAcctSets_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAcctSets.CheckedChanged
        If optAcctSets.Checked = True Then
            RefreshFormItems()
        End If
    End Sub


    Private Sub optItem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged
        If optItem.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optService_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optService.CheckedChanged
        If optService.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked = True Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub dtpStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpStart.ValueChanged
        ' Dates filter only the vendor-limited queries, so with no vendor selected there is
        ' nothing to redo. In other modes the reload returns the same rows but clears the item
        ' selection.
        If lvwNames.SelectedItems.Count > 0 Then
            RefreshFormItems()
        End If
    End Sub

    Private Sub dtpFinish_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpFinish.ValueChanged
        ' Same rule as dtpStart_ValueChanged.
        If lvwNames.SelectedItems.Count > 0 Then
            RefreshFormItems()
        End If
    End Sub
End Class
