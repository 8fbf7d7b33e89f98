' Shows a picking dialog of vendor payments from tblVendPay that are not reversed, not reversals
' and not from another payment, within a journal-date range and optionally for one exact vendor
' name. RefreshForm rebuilds the list on each sort change, Refresh click or vendor lookup, opening
' the shared connection and closing it again in Finally. Selecting a row stores its payment ID in
' lngPickedVendPayID, which the caller reads after the dialog returns OK. Typing in the search box
' jumps to the first row whose vendor or source starts with the typed text.
Imports NorreLio.Obberen.Common.Settings

Friend Class frmPaymentPicker
    ''' <summary>
    ''' Holds the lngVendPayID of the selected row, or 0 when nothing is selected; set only by the
    ''' selection handler.
    ''' </summary>
    Friend lngPickedVendPayID As Long
    Friend strPickedInvPDocID As String

    ''' <summary>
    ''' Keeps the default dates and sort from being applied again if Load fires a second time.
    ''' </summary>
    Private blnFormLoaded As Boolean = False

    Private Sub frmAcctPicker_Load(ByVal sender As Object, _
                                   ByVal e As System.EventArgs) Handles MyBase.Load
        If blnFormLoaded = False Then
            ' The dates are set before the sort index because changing the index raises
            ' SelectedIndexChanged, which runs the first query with these values.
            Me.dtpStart.Value = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
            Me.dtpEnd.Value = mSysVariables.dteCurrentYearEnds
            Me.cboSort.SelectedIndex = 2
            Me.blnFormLoaded = True
        End If
    End Sub

    Private Sub cboSort_SelectedIndexChanged(ByVal sender As Object, _
                                             ByVal e As System.EventArgs) Handles cboSort.SelectedIndexChanged
        Me.RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try
            ' The connection is shared, so it is opened only if it is not already open.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Me.lvwPayments.BeginUpdate()
            Me.lvwPayments.Items.Clear()
            Dim cmd As New SqlClient.SqlCommand
            cmd.Connection = mSystemVariables.cn
            Dim strTemp As String = ""
            strTemp = "SELECT dteJournalDate, strVendName, strSource, lngJourID, decAmount, lngVendPayID " & _
                "FROM tblVendPay " & _
                "WHERE bitReversed = 0 " & _
                    "AND bitReversal = 0 " & _
                    "AND bitFromOtherPayment = 0 " & _
                    "AND (dteJournalDate BETWEEN @SQStart AND @SQEnd)"
            ' The vendor filter is an exact match, not a prefix, and is appended before ORDER BY,
            ' which must stay last in the statement.
            If Len(Me.txtVendName.Text) > 0 Then
                strTemp &= " AND strVendName = @SQVendor"
                cmd.Parameters.AddWithValue("@SQVendor", Me.txtVendName.Text)
            End If
            cmd.Parameters.AddWithValue("@SQStart", Me.dtpStart.Value)
            cmd.Parameters.AddWithValue("@SQEnd", Me.dtpEnd.Value)

            ' A sort index outside 0 to 4 adds no ORDER BY, so rows come back in whatever order
            ' the server returns.
            Select Case Me.cboSort.SelectedIndex
                Case 0 'date
                    strTemp &= " ORDER BY dteJournalDate DESC"
                Case 1 'vend
                    strTemp &= " ORDER BY strVendName ASC"
                Case 2 'source
                    strTemp &= " ORDER BY strSource ASC"
                Case 3 'journal
                    strTemp &= " ORDER BY lngJourID DESC"
                Case 4 'amount
                    strTemp &= " ORDER BY decAmount DESC"
            End Select
            cmd.CommandText = strTemp

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    ' Columns follow the SELECT order: date, vendor, source, journal, amount, then
                    ' the payment ID in SubItems(5), which the selection handler parses back.
                    With Me.lvwPayments.Items.Add(Format$(CType(dr(0), Date), "SHORT DATE"))
                        .SubItems.Add(CType(dr(1), String))
                        .SubItems.Add(CType(dr(2), String))
                        .SubItems.Add(CType(dr(3), String))
                        .SubItems.Add(Format$(CType(dr(4), Decimal), "#,##0.00"))
                        .SubItems.Add(CType(dr(5), String))
                    End With
                End While
                dr.Close()
            End Using

            ' OK stays disabled until a row is selected; selecting the first row raises the
            ' selection handler, which enables OK and records the ID.
            Me.OK_Button.Enabled = False
            Me.OK_Button.Visible = True
            If Me.lvwPayments.Items.Count > 0 Then Me.lvwPayments.Items(0).Selected = True

        Catch ex As Exception
            ' Hiding OK after a failed load means the empty or partial list cannot be confirmed.
            Me.OK_Button.Visible = False
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Me.lvwPayments.EndUpdate()
            Try
                ' Close errors are swallowed so they cannot replace an exception already reported
                ' from the Try block.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' Only this path checks the date order; refreshes from the sort box or vendor lookup run
        ' with whatever range is set.
        If Me.dtpStart.Value > Me.dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Me.RefreshForm()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, _
                                ByVal e As System.EventArgs) Handles OK_Button.Click
        If Me.lvwPayments.SelectedItems.Count = 0 Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

        ' The caller reads lngPickedVendPayID after getting OK; it holds the ID of the row
        ' selected last.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub lvwPayments_ItemActivate(ByVal sender As Object, _
                                         ByVal e As System.EventArgs) Handles lvwPayments.ItemActivate
        ' Activating a row, for example by double-clicking it, has the same effect as pressing OK.
        Me.OK_Button.PerformClick()
    End Sub

    Private Sub lvwPurchDocs_SelectedIndexChanged(ByVal sender As Object, _
                                                  ByVal e As System.EventArgs) Handles lvwPayments.SelectedIndexChanged
        If Me.lvwPayments.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
            lngPickedVendPayID = 0
            strPickedInvPDocID = ""
        Else
            ' The ID comes from the text of the hidden sixth column, so that column must stay last
            ' in the Add calls above.
            lngPickedVendPayID = CType(Me.lvwPayments.SelectedItems(0).SubItems(5).Text, Long)
            strPickedInvPDocID = ""
            Me.OK_Button.Enabled = True
        End If
    End Sub

    Private Sub cboVendor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RefreshForm()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Me.DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        Me.DoSearch()
    End Sub

    Private Sub DoSearch()
        ' An empty search box leaves the current selection unchanged.
        If Len(Me.txtSearch.Text) = 0 Then Exit Sub

        Dim lvwItm As ListViewItem

        Try
            Dim i As Integer

            For i = 0 To (Me.lvwPayments.Items.Count - 1)
                lvwItm = Me.lvwPayments.Items(i)
                ' Matching is a case-insensitive prefix test. With the search "ac", Mid$ takes the
                ' first two characters "Ac" of "Acme Supply", and the Text comparison treats them
                ' as equal.
                If StrComp(Me.txtSearch.Text, Mid$(lvwItm.SubItems(1).Text, 1, Len(Me.txtSearch.Text)), CompareMethod.Text) = 0 Then
                    lvwItm.Selected = True
                    ' Scrolling to the last row first means the next call scrolls back up to the
                    ' match, usually placing it at the top of the view.
                    Me.lvwPayments.EnsureVisible(Me.lvwPayments.Items.Count - 1)
                    lvwItm.EnsureVisible()
                    Exit For
                ElseIf StrComp(Me.txtSearch.Text, Mid$(lvwItm.SubItems(2).Text, 1, Len(Me.txtSearch.Text)), CompareMethod.Text) = 0 Then
                    lvwItm.Selected = True
                    Me.lvwPayments.EnsureVisible(Me.lvwPayments.Items.Count - 1)
                    lvwItm.EnsureVisible()
                    Exit For
                End If
            Next
        Catch
        End Try
    End Sub

    Private Sub btnVendLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVendLookup.Click
        Dim frmVendPick As New frmVendorPicker()
        ' A cancelled lookup leaves the vendor filter and the list unchanged.
        If frmVendPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Me.txtVendName.Text = frmVendPick.strVendNamePicked
            Me.RefreshForm()
        End If
    End Sub
End Class
