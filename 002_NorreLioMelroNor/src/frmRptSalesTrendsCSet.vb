' Lets the user choose which customers a sales trend report covers, by listing customer names from
' tblCustomers either unfiltered or narrowed to those whose invoice totals rose or fell between
' two date windows. Each filter radio button and the inactive checkbox call RefreshForm.
' RefreshForm builds the SQL and its date parameters from the current control states, refills
' lvwNames and then calls GoodToGo. GoodToGo decides whether OK is enabled from optAll and the
' current selection, and it also runs whenever the selection or the all/selected choice changes.
' RefreshForm opens the connection shared through mSystemVariables and closes it again at the end.
' OK and Cancel set DialogResult and close the form.
Imports NorreLio.Obberen.Common.Settings

Public Class frmRptSalesTrendsCSet

    ''' <summary>
    ''' Defaults are applied only when neither optAll nor optSelected is checked; otherwise nothing
    ''' here runs and Load fills no list. Setting optAll fires optAll_CheckedChanged, which disables
    ''' the list. Setting optNoFilter fires optNoFilter_CheckedChanged, which runs the first
    ''' RefreshForm, but only if optNoFilter was not already checked, since an unchanged radio
    ''' button raises no event.
    ''' </summary>
    Private Sub frmRptCustAgedSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If optAll.Checked = False And optSelected.Checked = False Then
            optAll.Checked = True
            optFormatC.Checked = True
            optNoFilter.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the customer list for whichever filter is now checked. The query text is picked
    ''' from the filter options crossed with chkInactive, date parameters are added for the six
    ''' trend filters, and the reader fills lvwNames in name order. Clearing the list drops any
    ''' selection, so GoodToGo runs afterward to recheck the OK button. Errors go to the shared
    ''' error dialog rather than back to the event handler that called this.
    ''' </summary>
    Private Sub RefreshForm()
        Try
            'open sql connection
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            ' A new command is created on each call, so parameters added for one filter never
            ' carry over into the next query.
            Dim cmGetList As New SqlClient.SqlCommand
            cmGetList.Connection = mSystemVariables.cn
            'populate list of all customer by name
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            ' The no-filter queries take no parameters. With chkInactive unchecked, rows with
            ' bitInactive set are hidden; with it checked, every customer is listed.
            If optNoFilter.Checked = True Then 'Apply No Filter
                If chkInactive.Checked = False Then
                    cmGetList.CommandText = "SELECT strCustName FROM tblCustomers WHERE bitInactive = 0 ORDER BY strCustName"
                Else
                    cmGetList.CommandText = "SELECT strCustName FROM tblCustomers ORDER BY strCustName"
                End If
            Else
                ' Each trend query sums decTotal per customer over non-history invoices
                ' (bitHistoryTrans = 0) in two windows, the first parameter pair being the earlier
                ' period and the second the later one. ISNULL turns a window with no invoices into
                ' 0. So a customer with nothing earlier and a positive total later counts as
                ' increased, while one with no invoices in either window gives 0 < 0 and is left
                ' out.
                If optIYTD.Checked = True Then 'Apply Sales Increased Year To Date

                    If chkInactive.Checked = False Then
                        ' The two query texts in each trend branch differ only in the trailing
                        ' bitInactive = 0 condition, so a change to the comparison must be made in
                        ' both.
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    Else
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    End If

                    ' Window 1 runs from dteLYStarted to the session date less one year, and
                    ' window 2 from dteCurrentYearBegan to the session date, so window 1 ends
                    ' exactly one year before window 2 ends. For example, 500 invoiced in window 1
                    ' and 800 in window 2 gives 500 < 800, and the customer is listed.
                    Dim dtCurr As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteSessionDate)
                    cmGetList.Parameters.AddWithValue("@SQStart1", mSysVariables.dteLYStarted)
                    cmGetList.Parameters.AddWithValue("@SQEnd1", dtCurr)
                    cmGetList.Parameters.AddWithValue("@SQStart2", mSysVariables.dteCurrentYearBegan)
                    cmGetList.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)

                ElseIf optI90.Checked = True Then 'Apply the last 90 compared to previous 90

                    If chkInactive.Checked = False Then
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    Else
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    End If

                    ' With session date D, window 1 is D-180 through D-91 and window 2 is D-90
                    ' through D. BETWEEN includes both ends, so window 1 spans 90 days and window
                    ' 2 spans 91, and the two meet with no gap or overlap.
                    cmGetList.Parameters.AddWithValue("@SQStart1", DateAdd(DateInterval.Day, -180, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQEnd1", DateAdd(DateInterval.Day, -91, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQStart2", DateAdd(DateInterval.Day, -90, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)

                ElseIf optI180.Checked = True Then 'Apply the last 180 compared to previous 180 

                    If chkInactive.Checked = False Then
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    Else
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) < ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    End If

                    ' The same layout at twice the length: D-360 through D-181 (180 days) against
                    ' D-180 through D (181 days).
                    cmGetList.Parameters.AddWithValue("@SQStart1", DateAdd(DateInterval.Day, -360, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQEnd1", DateAdd(DateInterval.Day, -181, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQStart2", DateAdd(DateInterval.Day, -180, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)

                ElseIf optDYTD.Checked = True Then 'Apply Declining Year To Date
                    ' The declining filters repeat the increasing queries with the comparison
                    ' reversed to >, so a customer is listed when the earlier window outsold the
                    ' later one. For example, 800 earlier and 500 later passes, and 800 earlier
                    ' with no invoices later passes as 800 > 0. Equal totals pass neither < nor >,
                    ' so such a customer appears in neither list.
                    If chkInactive.Checked = False Then
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    Else
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    End If

                    ' Same windows as the increasing year-to-date filter, so for one session date
                    ' the two lists never share a customer.
                    Dim dtCurr As Date = DateAdd(DateInterval.Year, -1, mSysVariables.dteSessionDate)
                    cmGetList.Parameters.AddWithValue("@SQStart1", mSysVariables.dteLYStarted)
                    cmGetList.Parameters.AddWithValue("@SQEnd1", dtCurr)
                    cmGetList.Parameters.AddWithValue("@SQStart2", mSysVariables.dteCurrentYearBegan)
                    cmGetList.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)

                ElseIf optD90.Checked = True Then 'Declining last 90 days

                    If chkInactive.Checked = False Then
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    Else
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    End If

                    ' Same 90-day windows as optI90, with only the comparison direction changed.
                    cmGetList.Parameters.AddWithValue("@SQStart1", DateAdd(DateInterval.Day, -180, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQEnd1", DateAdd(DateInterval.Day, -91, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQStart2", DateAdd(DateInterval.Day, -90, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)

                ElseIf optD180.Checked = True Then 'Declining the last 180 days

                    If chkInactive.Checked = False Then
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) AND (bitInactive = 0) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    Else
                        cmGetList.CommandText = "SELECT strCustName FROM tblCustomers AS MASTERTABLE WHERE " & _
                                                "(ISNULL((SELECT SUM(decTotal) AS TOTAL1 FROM tblInvoiceDoc WHERE " & _
                                                "(dteJournalDate BETWEEN @SQStart1 AND @SQEnd1) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0) > ISNULL((SELECT SUM(decTotal) AS TOTAL2 FROM " & _
                                                "tblInvoiceDoc WHERE (dteJournalDate BETWEEN @SQStart2 AND @SQEnd2) AND " & _
                                                "(tblInvoiceDoc.strCustName = MASTERTABLE.strCustName) AND " & _
                                                "(tblInvoiceDoc.bitHistoryTrans = 0)),0)) " & _
                                                "ORDER BY MASTERTABLE.strCustName"
                    End If

                    ' Same 180-day windows as optI180, with only the comparison direction changed.
                    cmGetList.Parameters.AddWithValue("@SQStart1", DateAdd(DateInterval.Day, -360, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQEnd1", DateAdd(DateInterval.Day, -181, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQStart2", DateAdd(DateInterval.Day, -180, mSysVariables.dteSessionDate))
                    cmGetList.Parameters.AddWithValue("@SQEnd2", mSysVariables.dteSessionDate)

                End If

            End If


            'execute sql command and fill in the list
            Using reader As SqlClient.SqlDataReader = cmGetList.ExecuteReader
                ' Only the first column, strCustName, is read. The ORDER BY in each query keeps
                ' the list alphabetical without any sorting here.
                While reader.Read
                    lvwNames.Items.Add(CStr(reader.Item(0)))
                End While
                reader.Close()
            End Using
            'if anything selected, continue process
            Call GoodToGo()
        Catch exError As Exception
            ' Reached when opening the connection, running the query or filling the list throws.
            ' GoodToGo is then skipped, so the OK button keeps its earlier state while the list
            ' may be empty or partly filled.
            mSystemVariables.ErrorDialog.Show(exError, Me)
        Finally
            lvwNames.EndUpdate()
            Try
                ' A state of 0 is ConnectionState.Closed, so any other state gets closed here. A
                ' failure while closing is swallowed so that it cannot escape the Finally block or
                ' replace an error already reported.
                If mSystemVariables.cn.State <> 0 Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub


    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before closing lets the code that showed this form tell OK from
        ' Cancel.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Acts as a toggle: when every item is already selected it clears them all; otherwise it
    ''' selects every item and moves focus to the list. Each Selected change raises
    ''' lvwNames_SelectedIndexChanged, so GoodToGo already runs once per item, and the final call
    ''' settles the outcome. An empty list does nothing.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAll.Click
        'select all customers
        If lvwNames.Items.Count <> 0 Then
            ' Comparing counts means a partial selection, such as 3 of 10 names, goes to the
            ' select branch and ends with all 10 selected.
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
                Dim lvwItem As ListViewItem
                For Each lvwItem In lvwNames.Items
                    lvwItem.Selected = False
                Next
            Else
                Dim lvwItem As ListViewItem
                For Each lvwItem In lvwNames.Items
                    lvwItem.Selected = True
                Next
                lvwNames.Focus()
            End If
            Call GoodToGo()
        End If
    End Sub
    ''' <summary>
    ''' Keeps the OK button in step with the selection whenever the user, the select-all button or a
    ''' refill changes it.
    ''' </summary>
    Private Sub lvwNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwNames.SelectedIndexChanged
        Call GoodToGo()
    End Sub
    ''' <summary>
    ''' OK is enabled whenever optAll is checked, whatever the list holds, and otherwise only while
    ''' at least one name is selected. For example, with optAll off and two names selected it is
    ''' enabled, and clearing both disables it.
    ''' </summary>
    Private Sub GoodToGo()
        If Not optAll.Checked Then
            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If
        Else
            OK_Button.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Disables the list and the select-all button while optAll is checked, so no selection can be
    ''' made that GoodToGo would ignore, and then rechecks OK. This runs both when optAll gains its
    ''' check and when it loses it.
    ''' </summary>
    Private Sub optAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optAll.CheckedChanged
        If optAll.Checked Then
            lvwNames.Enabled = False
            cmdSelectAll.Enabled = False
        Else
            lvwNames.Enabled = True
            cmdSelectAll.Enabled = True
        End If
        Call GoodToGo()
    End Sub

    ''' <summary>
    ''' A radio button raises CheckedChanged for the button losing its check as well as the one
    ''' gaining it. So this handler and each filter handler below refresh only on gaining the check;
    ''' otherwise one switch would run the query twice.
    ''' </summary>
    Private Sub optNoFilter_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNoFilter.CheckedChanged
        If optNoFilter.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as optNoFilter: the list is rebuilt once when this filter becomes the checked
    ''' one.
    ''' </summary>
    Private Sub optIYTD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optIYTD.CheckedChanged
        If optIYTD.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    Private Sub optI90_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optI90.CheckedChanged
        If optI90.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    Private Sub optI180_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optI180.CheckedChanged
        If optI180.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    Private Sub optDYTD_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDYTD.CheckedChanged
        If optDYTD.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    Private Sub optD90_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optD90.CheckedChanged
        If optD90.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    Private Sub optD180_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optD180.CheckedChanged
        If optD180.Checked = True Then
            Call RefreshForm()
        End If
    End Sub

    ''' <summary>
    ''' Unlike the filter options, this refreshes on both states, because either state changes the
    ''' bitInactive condition in every query.
    ''' </summary>
    Private Sub chkInactive_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkInactive.CheckedChanged
        Call RefreshForm()
    End Sub
End Class
