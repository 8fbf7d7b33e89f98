''' <summary>
''' A dialog for picking one customer receipt, meaning a payment row that is neither reversed nor a
''' reversal, from a list of receipts whose journal dates fall in a chosen range. Changing the sort,
''' clicking refresh or picking a customer reruns a query over the shared connection and refills the
''' list. Selecting a row copies its payment ID and customer name into the Friend fields, which the
''' caller reads once the dialog returns OK. Load must set both dates before setting the sort index,
''' because that assignment raises the first refresh.
''' </summary>
Public Class frmReceiptPicker
    Inherits Form
    ''' <summary>
    ''' Holds the payment ID read from the selected row's sixth column, and is reset to 0 with an
    ''' empty name whenever the selection becomes empty.
    ''' </summary>
    Friend lngPickedCustPayID As Long
    Friend strPickedCustName As String
    ''' <summary>
    ''' Keeps the default dates and sort from being applied again if Load is raised a second time.
    ''' </summary>
    Private blnFormLoaded As Boolean = False

    Private Sub frmAcctPicker_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        If blnFormLoaded = False Then
            ' The range starts one calendar month before the session date, so a session date on
            ' the 15th gives a start date on the 15th of the previous month.
            dtpStart.Value = DateAdd(DateInterval.Month, -1, Obberen.Common.Settings.mSysVariables.dteSessionDate)
            dtpEnd.Value = Obberen.Common.Settings.mSysVariables.dteCurrentYearEnds
            ' Setting this index raises SelectedIndexChanged, which runs the first RefreshForm
            ' with the dates just set.
            cboSort.SelectedIndex = 2   'Initial sort
            blnFormLoaded = True
        End If
    End Sub

    Private Sub cboSort_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboSort.SelectedIndexChanged
        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try

            Dim cmd As New SqlClient.SqlCommand
            Dim strTempSQ As String
            Dim lvwTemp As ListViewItem

            ' The shared connection is opened here only if needed and is closed in the Finally
            ' block, whether the query succeeds or fails.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If
            lvwReceipts.BeginUpdate()
            lvwReceipts.Items.Clear()

            cmd.Connection = mSystemVariables.cn

            strTempSQ = ""  'Init SQL statement
            strTempSQ = "SELECT tblCustPay.dteJournalDate, " & _
                "tblCustomers.strCustName, tblCustPay.strSource, " & _
                "tblCustPay.lngJourID, tblCustPay.decAmount, " & _
                "tblCustPay.lngCustPayID " & _
                "FROM tblCustomers " & _
                "INNER JOIN tblCustPay " & _
                "ON tblCustomers.strCustName = tblCustPay.strCustName " & _
                "WHERE (tblCustPay.bitReversed = 0) " & _
                "AND (tblCustPay.bitReversal = 0) " & _
                "AND (tblCustPay.dteJournalDate BETWEEN @SQStart AND @SQEnd)"

            ' With an empty customer box the customer filter and its parameter are both left out,
            ' so every customer in the date range is listed.
            If Len(txtCustName.Text) > 0 Then
                strTempSQ = strTempSQ & " AND (tblCustPay.strCustName = @SQCust)"
                cmd.Parameters.AddWithValue("@SQCust", txtCustName.Text)
            End If

            cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)

            'Add Sorting
            Select Case cboSort.SelectedIndex
                Case 0      'Date
                    strTempSQ = strTempSQ & " ORDER BY tblCustPay.dteJournalDate DESC"
                Case 1      'Customer
                    strTempSQ = strTempSQ & " ORDER BY tblCustomers.strCustName ASC"
                Case 2      'Source
                    strTempSQ = strTempSQ & " ORDER BY tblCustPay.strSource DESC"
                Case 3      'Journal
                    strTempSQ = strTempSQ & " ORDER BY tblCustPay.lngJourID DESC"
                Case 4      'Amount
                    strTempSQ = strTempSQ & " ORDER BY tblCustPay.decAmount DESC"
            End Select
            'End Sorting

            cmd.CommandText = strTempSQ
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader 'Fill DataReader

                Do While dr.Read = True
                    ' The column order is fixed because the selection handler reads the payment ID
                    ' from sub-item 5 and the customer name from sub-item 1.
                    lvwTemp = lvwReceipts.Items.Add(Format(CDate(dr(0)), "SHORT DATE"))
                    lvwTemp.SubItems.Add(CStr(dr(1)))
                    lvwTemp.SubItems.Add(CStr(dr(2)))
                    lvwTemp.SubItems.Add(CStr(dr(3)))
                    ' Amounts are shown with grouping and two decimals, so 1234.5 appears as
                    ' "1,234.50".
                    lvwTemp.SubItems.Add(Format(CDec(dr(4)), "#,##0.00"))
                    lvwTemp.SubItems.Add(CStr(dr(5)))
                Loop
                dr.Close()
            End Using

            ' The button starts disabled, and selecting the first row raises SelectedIndexChanged,
            ' which enables it again and fills the picked fields.
            OK_Button.Enabled = False
            OK_Button.Visible = True
            If lvwReceipts.Items.Count > 0 Then
                lvwReceipts.Items(0).Selected = True
            End If

        Catch ex As Exception
            ' Hiding the button after a failed load stops the user from confirming anything from
            ' the partly filled list.
            OK_Button.Visible = False
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            lvwReceipts.EndUpdate()
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
                'Ignore errors when closing
            End Try
        End Try
    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As EventArgs) Handles cmdRefresh.Click
        ' The date order is checked only here, so a sort change still queries with whatever range
        ' is currently set.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        RefreshForm()
    End Sub

    Private Sub OK_Button_Click(sender As Object, e As EventArgs) Handles OK_Button.Click
        If lvwReceipts.SelectedItems.Count = 0 Then
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking or pressing Enter on a row goes through the same path as clicking OK.
    ''' </summary>
    Private Sub lvwReceipts_ItemActivate(sender As Object, e As EventArgs) Handles lvwReceipts.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwReceipts_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lvwReceipts.SelectedIndexChanged
        If lvwReceipts.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            lngPickedCustPayID = 0
            strPickedCustName = ""
            Exit Sub
        End If
        lngPickedCustPayID = CLng(lvwReceipts.SelectedItems.Item(0).SubItems(5).Text)
        strPickedCustName = CStr(lvwReceipts.SelectedItems.Item(0).SubItems(1).Text)
        OK_Button.Enabled = True
    End Sub

    Private Sub btnCustLookup_Click(sender As Object, e As EventArgs) Handles btnCustLookup.Click
        'Pick a Customer
        Using frmCust As New frmCustomerPicker
            ' The customer box filters by exact name, and the list is refreshed right away with
            ' that filter.
            If frmCust.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtCustName.Text = frmCust.strCustNamePicked
                RefreshForm()
            End If
        End Using
    End Sub

    Private Sub btnSearch_Click(sender As Object, e As EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub
    Private Sub txtSearch_TextChanged(sender As Object, e As EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub


    Private Sub DoSearch()
        ' An empty search box leaves the current selection unchanged.
        If Len(txtSearch.Text) = 0 Then Exit Sub

        Try
            Dim lvwT As ListViewItem
            For i As Integer = 0 To lvwReceipts.Items.Count - 1
                lvwT = lvwReceipts.Items(i)
                ' Each row's customer name, then its source, is compared case-insensitively
                ' against a prefix of the same length, so "sm" matches "Smith". The first matching
                ' row wins.
                If StrComp(txtSearch.Text, Mid(lvwT.SubItems(1).Text, 1, Len(txtSearch.Text)), CompareMethod.Text) = 0 Then
                    'Customer Column Match
                    lvwT.Selected = True
                    ' Scrolling to the last row first means the next call scrolls back upward,
                    ' which tends to place the match near the top of the view.
                    lvwReceipts.EnsureVisible(lvwReceipts.Items.Count - 1)
                    lvwT.EnsureVisible()
                    Exit For
                ElseIf StrComp(txtSearch.Text, Mid(lvwT.SubItems(2).Text, 1, Len(txtSearch.Text)), CompareMethod.Text) = 0 Then
                    'Source Column Match
                    lvwT.Selected = True
                    lvwReceipts.EnsureVisible(lvwReceipts.Items.Count - 1)
                    lvwT.EnsureVisible()
                    Exit For
                End If
            Next i
        Catch
            Exit Sub
        End Try
    End Sub
End Class
