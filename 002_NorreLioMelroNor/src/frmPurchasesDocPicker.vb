' Shows a modal picker of purchase orders, requisitions or purchase invoices and hands the chosen
' document number back to the caller through strPickedDocNumber. The constructor fixes which kind
' of document to list. On load, setting the sort index raises SelectedIndexChanged when the index
' changes, and that runs the first RefreshForm. RefreshForm builds one parameterised query from
' the type, date range, optional vendor and sort choice, then refills the list on the shared
' connection cn, which it opens and closes on each call. Selecting a row stores its document
' number and enables OK; typing in the search box jumps to the first row whose text starts with
' the typed prefix.
Imports NorreLio.Obberen.Common.Settings

Friend Class frmPurchasesDocPicker
    ''' <summary>
    ''' PurchaseOrders and Requisition map to intDocType 1 and 2 in tblOrderDocP, and POandRQ drops
    ''' that filter so both appear; PurchaseInvoices reads tblInvoiceDocP instead.
    ''' </summary>
    Friend Enum TypePOPIToFind
        PurchaseOrders = 1
        PurchaseInvoices = 2
        Requisition = 4
        POandRQ = 5
    End Enum

    Private invToFind As TypePOPIToFind
    ''' <summary>
    ''' Holds the document-ID column (subitem 2) of the selected row, or an empty string when
    ''' nothing is selected; callers read it after ShowDialog returns.
    ''' </summary>
    Friend strPickedDocNumber As String

    Public Sub New(ByVal ToFind As TypePOPIToFind)
        InitializeComponent()
        invToFind = ToFind
    End Sub

    Private Sub frmAcctPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The default range runs from one month before the session date to the current year end.
        dtpStart.Value = DateAdd(DateInterval.Month, -1, mSysVariables.dteSessionDate)
        dtpEnd.Value = mSysVariables.dteCurrentYearEnds
        cboSort.SelectedIndex = 2
    End Sub

    Private Sub cboSort_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSort.SelectedIndexChanged
        RefreshForm()
    End Sub

    Private Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwPurchDocs.BeginUpdate()
            lvwPurchDocs.Items.Clear()
            Dim cmd As New SqlClient.SqlCommand, SQ As String = ""
            cmd.Connection = cn
            ' Order queries return a blank literal in the fourth column, so every query has five
            ' columns and the reader below can fill the same five subitems.
            Select Case invToFind
                Case TypePOPIToFind.PurchaseOrders
                    SQ = "SELECT strVendName, dteJournalDate, strOrdPDocID, ' ', decTotal FROM tblOrderDocP WHERE bitCleared = 0 AND intDocType = 1" _
                            & " AND (dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)
                Case TypePOPIToFind.PurchaseInvoices
                    SQ = "SELECT strVendName, dteJournalDate, strInvPDocID, strVendInvNo, decTotal FROM tblInvoiceDocP WHERE bitHistoryTrans = 0" _
                            & " AND (dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)
                Case TypePOPIToFind.Requisition
                    SQ = "SELECT strVendName, dteJournalDate, strOrdPDocID, ' ', decTotal FROM tblOrderDocP WHERE bitCleared = 0 AND intDocType = 2" _
                            & " AND (dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)
                Case TypePOPIToFind.POandRQ
                    SQ = "SELECT strVendName, dteJournalDate, strOrdPDocID, ' ', decTotal FROM tblOrderDocP WHERE bitCleared = 0" _
                            & " AND (dteJournalDate BETWEEN @SQStart AND @SQEnd)"
                    cmd.Parameters.AddWithValue("@SQStart", dtpStart.Value)
                    cmd.Parameters.AddWithValue("@SQEnd", dtpEnd.Value)
            End Select
            ' Vendor filtering is an exact match on the name, not a partial one.
            If Len(txtVendName.Text) > 0 Then
                SQ &= " AND strVendName = @SQVendor"
                cmd.Parameters.AddWithValue("@SQVendor", txtVendName.Text)
            End If
            Select Case cboSort.SelectedIndex
                Case 0 ' Vendor Name
                    SQ &= " ORDER BY strVendName ASC"
                Case 1 ' Order Date
                    SQ &= " ORDER BY dteJournalDate DESC"
                Case 2 ' Created Doc Number
                    ' Invoices keep their own document ID in strInvPDocID, so sorting by document
                    ' number must pick the column of the table being read.
                    If invToFind = TypePOPIToFind.PurchaseInvoices Then
                        SQ &= " ORDER BY strInvPDocID DESC"
                    Else
                        SQ &= " ORDER BY strOrdPDocID DESC"
                    End If
                Case 3 ' Vend docID
                    If invToFind = TypePOPIToFind.PurchaseInvoices Then
                        SQ &= " ORDER BY strVendInvNo ASC"
                    Else
                        SQ &= " ORDER BY strVendName ASC"
                    End If
                Case 4 ' Docu amount
                    SQ &= " ORDER BY decTotal DESC"
            End Select
            cmd.CommandText = SQ
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    Dim lvw As ListViewItem = lvwPurchDocs.Items.Add(CStr(dr(0)))
                    ' Columns come back in a fixed order (vendor, date, document ID, vendor
                    ' invoice number, total), and the search and the selection handler rely on it.
                    lvw.SubItems.Add(Format(CDate(dr(1)), "SHORT DATE"))
                    lvw.SubItems.Add(CStr(dr(2)))
                    lvw.SubItems.Add(CStr(dr(3)))
                    lvw.SubItems.Add(Format(CDec(dr(4)), "#,##0.00"))
                End While
                dr.Close()
            End Using
            ' OK starts disabled, and it is shown again in case an earlier failed load hid it.
            OK_Button.Enabled = False
            OK_Button.Visible = True
            ' Selecting the first row raises SelectedIndexChanged, which fills strPickedDocNumber
            ' and enables OK.
            If lvwPurchDocs.Items.Count > 0 Then lvwPurchDocs.Items(0).Selected = True
        Catch ex As Exception
            ' OK stays hidden until a later load succeeds, so until then the dialog can only be
            ' cancelled.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me)
        Finally
            lvwPurchDocs.EndUpdate()
            ' A failure while closing is swallowed so it cannot hide the outcome of the load.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub cmdRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        ' Only this button checks the date order; sort changes and vendor lookups refresh without
        ' this check.
        If dtpStart.Value > dtpEnd.Value Then
            MessageBox.Show("Start date cannot be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        RefreshForm()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If lvwPurchDocs.SelectedItems.Count = 0 Then
            DialogResult = DialogResult.Cancel
            Me.Close()
        End If
        DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwPurchDocs_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPurchDocs.ItemActivate
        ' Double-click or Enter on a row goes through the same path as pressing OK.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwPurchDocs_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPurchDocs.SelectedIndexChanged
        If lvwPurchDocs.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            strPickedDocNumber = ""
        Else
            ' Subitem 2 is the document ID column, because the item text itself is subitem 0
            ' (vendor name).
            strPickedDocNumber = lvwPurchDocs.SelectedItems(0).SubItems(2).Text
            OK_Button.Enabled = True
        End If
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    Private Sub DoSearch()
        ' An empty search box leaves the current selection unchanged.
        If Len(txtSearch.Text) = 0 Then Exit Sub
        Try
            Dim x As Integer
            For x = 0 To lvwPurchDocs.Items.Count - 1
                Dim lvw As ListViewItem = lvwPurchDocs.Items(x)
                ' Compare the first characters of the item to the letters in letter,
                ' ignoring case
                If StrComp(txtSearch.Text, Mid(lvw.Text, 1, Len(txtSearch.Text)), CompareMethod.Text) = 0 Then
                    lvw.Selected = True
                    ' Scrolling to the last row first and then back to the match leaves the match
                    ' near the top of the visible area rather than at the bottom.
                    lvwPurchDocs.EnsureVisible(lvwPurchDocs.Items.Count - 1)
                    lvw.EnsureVisible()
                    Exit For
                ElseIf StrComp(txtSearch.Text, Mid(lvw.SubItems(2).Text, 1, Len(txtSearch.Text)), CompareMethod.Text) = 0 Then
                    lvw.Selected = True
                    lvwPurchDocs.EnsureVisible(lvwPurchDocs.Items.Count - 1)
                    lvw.EnsureVisible()
                    Exit For
                ElseIf invToFind <> TypePOPIToFind.PurchaseOrders AndAlso StrComp(txtSearch.Text, Mid(lvw.SubItems(3).Text, 1, Len(txtSearch.Text)), CompareMethod.Text) = 0 Then
                    lvw.Selected = True
                    lvwPurchDocs.EnsureVisible(lvwPurchDocs.Items.Count - 1)
                    lvw.EnsureVisible()
                    Exit For
                End If
            Next
        Catch : End Try
    End Sub

    Private Sub btnVendLookup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnVendLookup.Click
        Dim x As New frmVendorPicker
        ' A picked vendor replaces the name filter and reloads the list right away with the
        ' current dates and sort.
        If x.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtVendName.Text = x.strVendNamePicked
            RefreshForm()
        End If
    End Sub

End Class
