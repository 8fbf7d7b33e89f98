' Maintains tax definitions and tax codes in the database and shows them in two list views, one
' per tab. RefreshForm reloads both lists from tblTaxDef and tblTaxCodes and keeps the selected
' rows, and each successful add or delete ends by calling it. btnNew_Click and btnDelete_Click act
' on whichever tab is selected, while the list views' Delete key and item activation are routed to
' the buttons. A new tax code is written with its default flags and its per-tax rows in one
' transaction. Each handler here that uses cn opens it if needed and closes it in Finally, so it
' is left closed after each action.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Controls
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Tax
Imports NorreLio.Obberen.Common

Public Class frmTaxes

    ''' <summary>
    ''' InitializeComponent must run first because it creates btnEdit, which the handler is then
    ''' attached to.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        AddHandler btnEdit.Click, AddressOf btnEdit_Click
    End Sub

    ''' <summary>
    ''' The first fill of both lists happens here, when the form loads.
    ''' </summary>
    Private Sub frmTaxes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds both lists from scratch and then restores the previous selection by position rather
    ''' than by key, so after an insert or delete the same row number is reselected, which may now
    ''' hold a different item.
    ''' </summary>
    Private Sub RefreshForm()
        ' Indices are captured before Items.Clear, which drops the selection; -1 means nothing was
        ' selected and skips the reselect step for that list.
        Dim SelectedTDefIndex As Integer = -1
        Dim SelectedTCodeIndex As Integer = -1
        If lvwDefinition.SelectedItems.Count > 0 Then
            SelectedTDefIndex = lvwDefinition.SelectedItems(0).Index
        End If
        If lvwCodes.SelectedItems.Count > 0 Then
            SelectedTCodeIndex = lvwCodes.SelectedItems(0).Index
        End If

        Try
            Dim lvwItem As ListViewItem
            lvwDefinition.Items.Clear()
            lvwCodes.Items.Clear()

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If
            Dim cmd As New SqlCommand("SELECT * FROM tblTaxDef ORDER BY strTaxName", cn)
            ' Definition rows are read by position: column 0 is the tax name, and columns 1 and 2
            ' are the purchases and sales GL numbers, matching the order used by the INSERT in
            ' btnNew_Click.
            Using reader As SqlDataReader = cmd.ExecuteReader
                While reader.Read
                    lvwItem = lvwDefinition.Items.Add(CStr(reader(0)))
                    lvwItem.SubItems.Add(CStr(reader(1)))
                    lvwItem.SubItems.Add(CStr(reader(2)))
                End While
                ' The reader must be closed before the loop below, because the ExecuteScalar calls
                ' run on the same cn and a second command cannot run while a reader is open on it.
                reader.Close()
            End Using

            ' Each GL number cell is turned into "number - description", e.g. "1200" becomes "1200
            ' - " followed by that account's strDesc; when no account matches, ExecuteScalar gives
            ' Nothing and the cell ends as "1200 - ". CInt throws if a cell is not numeric, which
            ' aborts the whole refresh into the Catch.
            For Each itm As ListViewItem In lvwDefinition.Items
                'get gl account descriptions
                Dim cmd2 As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQGLNumber", cn)
                cmd2.Parameters.AddWithValue("@SQGLNumber", CInt(itm.SubItems(1).Text))
                Dim strGL As String = CStr(cmd2.ExecuteScalar)
                itm.SubItems(1).Text &= " - " & strGL
                ' The parameter list is cleared so the same command can be rerun for the sales
                ' account; adding @SQGLNumber a second time without clearing would give the
                ' command two parameters with the same name.
                cmd2.Parameters.Clear()
                cmd2.Parameters.AddWithValue("@SQGLNumber", CInt(itm.SubItems(2).Text))
                strGL = CStr(cmd2.ExecuteScalar)
                itm.SubItems(2).Text &= " - " & strGL
            Next
            cmd = New SqlCommand("SELECT * FROM tblTaxCodes ORDER BY strTaxCode", cn)
            Using reader As SqlDataReader = cmd.ExecuteReader
                While reader.Read
                    lvwItem = lvwCodes.Items.Add(CStr(reader(0)))
                    lvwItem.SubItems.Add(CStr(reader(1)))
                    ' Column 2 holds the journal restriction as an integer read as
                    ' PL_TaxCodeJournalAllowedIn; the same integer is what btnNew_Click stores
                    ' from the combo's SelectedIndex.
                    Select Case CType(CInt(reader(2)), PL_TaxCodeJournalAllowedIn)
                        Case PL_TaxCodeJournalAllowedIn.AllJournals
                            lvwItem.SubItems.Add("All Journals")
                        Case PL_TaxCodeJournalAllowedIn.Purchases
                            lvwItem.SubItems.Add("Purchases Journals")
                        Case PL_TaxCodeJournalAllowedIn.Sales
                            lvwItem.SubItems.Add("Sales Journals")
                    End Select
                    ' Columns 3 to 6 are the four default flags in table order (vendors,
                    ' customers, cash book payments, cash book receipts), shown as "Yes" or "-".
                    If CBool(reader(3)) Then
                        lvwItem.SubItems.Add("Yes")
                    Else
                        lvwItem.SubItems.Add("-")
                    End If
                    If CBool(reader(4)) Then
                        lvwItem.SubItems.Add("Yes")
                    Else
                        lvwItem.SubItems.Add("-")
                    End If
                    If CBool(reader(5)) Then
                        lvwItem.SubItems.Add("Yes")
                    Else
                        lvwItem.SubItems.Add("-")
                    End If
                    If CBool(reader(6)) Then
                        lvwItem.SubItems.Add("Yes")
                    Else
                        lvwItem.SubItems.Add("-")
                    End If
                End While
                reader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Closing is wrapped in its own Try so a failure while closing cannot replace the
            ' error already shown or escape the Finally.
            If cn.State <> ConnectionState.Closed Then
                Try : cn.Close() : Catch : End Try
            End If
        End Try

        'reselect...
        Try
            If SelectedTDefIndex = -1 Then Exit Try
            If lvwDefinition.Items.Count = 0 Then Exit Try
            ' The saved index is clamped to the last row, so if row 5 was selected and a delete
            ' leaves 5 rows (0 to 4), row 4 is selected instead.
            If SelectedTDefIndex > lvwDefinition.Items.Count - 1 Then SelectedTDefIndex = lvwDefinition.Items.Count - 1
            lvwDefinition.Items(SelectedTDefIndex).Selected = True
            ' Scrolling to the last item first and then back to the selected one leaves the
            ' selection near the top of the view instead of at its bottom edge.
            lvwDefinition.EnsureVisible(lvwDefinition.Items.Count - 1)
            lvwDefinition.EnsureVisible(SelectedTDefIndex)
        Catch : End Try

        Try
            If SelectedTCodeIndex = -1 Then Exit Try
            If lvwCodes.Items.Count = 0 Then Exit Try
            If SelectedTCodeIndex > lvwCodes.Items.Count - 1 Then SelectedTCodeIndex = lvwCodes.Items.Count - 1
            lvwCodes.Items(SelectedTCodeIndex).Selected = True
            lvwCodes.EnsureVisible(lvwCodes.Items.Count - 1)
            lvwCodes.EnsureVisible(SelectedTCodeIndex)
        Catch : End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Which record type is added depends only on the selected tab.
        If tabTaxes.SelectedTab Is tpgDefinition Then
            Dim frm As New frmTaxDef
            ' The dialog is shown again after a failed save, and since the same form instance is
            ' reused, the user's entries are still there to correct; the loop ends only on a
            ' successful save or when the dialog returns anything but OK.
            Do
100:
                Select Case frm.ShowDialog(Me)
                    Case DialogResult.OK
                        Try
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            ' The INSERT has no column list, so the values must follow the table's
                            ' column order: name, purchases GL number, sales GL number.
                            Dim cmd As New SqlCommand("INSERT INTO tblTaxDef VALUES (@SQName,@SQPurch,@SQSales)", cn)
                            With frm
                                cmd.Parameters.AddWithValue("@SQName", .txtTaxName.Text)
                                ' CInt throws on a non-numeric account number; the error is shown
                                ' and the dialog reopens.
                                cmd.Parameters.AddWithValue("@SQPurch", CInt(.txtAcctNumber.Text))
                                cmd.Parameters.AddWithValue("@SQSales", CInt(.txtAcctNumberSales.Text))
                            End With
                            cmd.ExecuteNonQuery()
                            ' RefreshForm opens and closes cn itself, so by the time Finally runs
                            ' the connection is usually already closed and the close there is
                            ' skipped.
                            RefreshForm()
                            Exit Do
                        Catch ex As Exception
                            ErrorDialog.Show(ex, Me)
                        Finally
                            If cn.State <> ConnectionState.Closed Then
                                Try : cn.Close() : Catch : End Try
                            End If
                        End Try
                    Case Else
                        Exit Do
                End Select
            Loop
        ElseIf tabTaxes.SelectedTab Is tpgCodes Then
            Dim frm As New frmTaxCode
            ' The combo's item order is assumed to match the enum values, since SelectedIndex is
            ' stored directly as the journal restriction.
            frm.cboAllowedIn.SelectedIndex = PL_TaxCodeJournalAllowedIn.AllJournals
            Do
101:
                Select Case frm.ShowDialog(Me)
                    Case DialogResult.OK
                        Dim tran As SqlTransaction = Nothing
                        Try
                            If cn.State <> ConnectionState.Open Then cn.Open()
                            ' The transaction makes clearing the old defaults and inserting the
                            ' new code and its rows all or nothing; if any insert fails, the
                            ' rollback also restores the previous default codes. Each command is
                            ' therefore created with tran.
                            tran = cn.BeginTransaction
                            With frm
                                ' Each checked default is cleared on every existing code before
                                ' the insert, so at most one code carries that flag once the new
                                ' one, saved with the flag set, is added.
                                If .chkCustomers.Checked Then
                                    'clear other defaults and set new one
                                    Dim cmds As New SqlCommand("UPDATE tblTaxCodes SET bitDefCustomers = 0", cn, tran)
                                    cmds.ExecuteNonQuery()
                                End If
                                If .chkVendors.Checked Then
                                    'clear other defaults and set new one
                                    Dim cmds As New SqlCommand("UPDATE tblTaxCodes SET bitDefVendors = 0", cn, tran)
                                    cmds.ExecuteNonQuery()
                                End If
                                If .optPayments.Checked Then
                                    'clear other defaults and set new one
                                    Dim cmds As New SqlCommand("UPDATE tblTaxCodes SET bitDefCBPayments = 0", cn, tran)
                                    cmds.ExecuteNonQuery()
                                End If
                                If .optReceipts.Checked Then
                                    'clear other defaults and set new one
                                    Dim cmds As New SqlCommand("UPDATE tblTaxCodes SET bitDefCBReceipts = 0", cn, tran)
                                    cmds.ExecuteNonQuery()
                                End If

                                Dim cmd As New SqlCommand("INSERT INTO tblTaxCodes VALUES (@SQstrTaxCode,@SQstrDescription,@SQintAllowedJournals,@SQbitDefVendors,@SQbitDefCustomers,@SQbitDefCBPayments,@SQbitDefCBReceipts)", cn, tran)
                                cmd.Parameters.AddWithValue("@SQstrTaxCode", .txtCode.Text)
                                cmd.Parameters.AddWithValue("@SQstrDescription", .txtDesc.Text)
                                cmd.Parameters.AddWithValue("@SQintAllowedJournals", .cboAllowedIn.SelectedIndex)
                                cmd.Parameters.AddWithValue("@SQbitDefVendors", .chkVendors.Checked)
                                cmd.Parameters.AddWithValue("@SQbitDefCustomers", .chkCustomers.Checked)
                                cmd.Parameters.AddWithValue("@SQbitDefCBPayments", .optPayments.Checked)
                                cmd.Parameters.AddWithValue("@SQbitDefCBReceipts", .optReceipts.Checked)
                                cmd.ExecuteNonQuery()

                                ' Each row of the dialog's tax list becomes one tblTaxCodeExt row
                                ' under the new code: item text is the tax name, and sub-items 1
                                ' to 4 are status text, rate, included and refundable.
                                For Each itm As ListViewItem In .lvwTaxInCode.Items
                                    Dim cmd2 As New SqlCommand("INSERT INTO tblTaxCodeExt VALUES (@SQstrTaxCode,@SQstrTaxName,@SQintStatus,@SQdecRate,@SQbitIncluded,@SQbitRefundable)", cn, tran)
                                    cmd2.Parameters.AddWithValue("@SQstrTaxCode", .txtCode.Text)
                                    cmd2.Parameters.AddWithValue("@SQstrTaxName", itm.Text)
                                    ' The status shown as text is mapped back to its PL_TaxStatus
                                    ' value for storage.
                                    Select Case itm.SubItems(1).Text
                                        Case "Taxable"
                                            cmd2.Parameters.AddWithValue("@SQintStatus", PL_TaxStatus.Taxable)
                                        Case "Exempt"
                                            cmd2.Parameters.AddWithValue("@SQintStatus", PL_TaxStatus.Exempt)
                                        Case "Non-Taxable"
                                            cmd2.Parameters.AddWithValue("@SQintStatus", PL_TaxStatus.NonTaxable)
                                    End Select
                                    ' CDec throws if the rate text is not a number, which rolls
                                    ' back the whole transaction.
                                    cmd2.Parameters.AddWithValue("@SQdecRate", CDec(itm.SubItems(2).Text))
                                    ' StrComp with CompareMethod.Text ignores case, so "yes" or
                                    ' "YES" also count as true, and any other text is stored as
                                    ' False.
                                    If StrComp(itm.SubItems(3).Text, "Yes", CompareMethod.Text) = 0 Then
                                        cmd2.Parameters.AddWithValue("@SQbitIncluded", True)
                                    Else
                                        cmd2.Parameters.AddWithValue("@SQbitIncluded", False)
                                    End If
                                    If StrComp(itm.SubItems(4).Text, "Yes", CompareMethod.Text) = 0 Then
                                        cmd2.Parameters.AddWithValue("@SQbitRefundable", True)
                                    Else
                                        cmd2.Parameters.AddWithValue("@SQbitRefundable", False)
                                    End If
                                    cmd2.ExecuteNonQuery()
                                Next
                            End With
                            ' Commit has to come before RefreshForm, because RefreshForm's
                            ' commands on cn are not given tran and could not run while the
                            ' transaction is still pending.
                            tran.Commit()

                            RefreshForm()
                            Exit Do
                        Catch ex As Exception
                            ' Rollback has its own Try so that a failed rollback does not hide the
                            ' original exception passed to ErrorDialog.
                            Try
                                If tran IsNot Nothing Then tran.Rollback()
                            Catch
                            End Try
                            ErrorDialog.Show(ex, Me)
                        Finally
                            If cn.State <> ConnectionState.Closed Then
                                Try : cn.Close() : Catch : End Try
                            End If
                        End Try
                    Case Else
                        Exit Do
                End Select
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Activating a row, by double-click or Enter, behaves like pressing the Edit button.
    ''' </summary>
    Private Sub lvwDefinition_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwDefinition.ItemActivate
        btnEdit.PerformClick()
    End Sub

    Private Sub lvwCodes_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCodes.ItemActivate
        btnEdit.PerformClick()
    End Sub

    Private Sub lvwDefinition_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwDefinition.KeyDown
        ' Delete only works when btnDelete is enabled, and the confirmation prompt is part of this
        ' key path only; btnDelete_Click itself asks no question.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwDefinition.SelectedItems.Count = 0 Then Exit Sub
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            btnDelete.PerformClick()
        End If
    End Sub

    Private Sub lvwCodes_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwCodes.KeyDown
        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwCodes.SelectedItems.Count = 0 Then Exit Sub
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            btnDelete.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Deletes the selected row of the list on the active tab, identified by the text in its first
    ''' column.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If tabTaxes.SelectedTab Is tpgDefinition Then
            If lvwDefinition.SelectedItems.Count = 0 Then Exit Sub
            Dim cmd As New SqlCommand("DELETE FROM tblTaxDef WHERE strTaxName = @SQTaxName", cn)
            ' Finds tax codes whose per-tax rows name this definition; if any exist, the delete is
            ' refused before the DELETE runs.
            Dim cmd2 As New SqlCommand("SELECT * FROM tblTaxCodes WHERE strTaxCode IN (SELECT strTaxCode FROM tblTaxCodeExt WHERE strTaxName = @SQTaxName)", cn)
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                cmd2.Parameters.AddWithValue("@SQTaxName", lvwDefinition.SelectedItems(0).Text)
                Using reader As SqlDataReader = cmd2.ExecuteReader()
                    If reader.HasRows = True Then
                        ' Throwing inside the Using disposes the reader and sends the message to
                        ' the same Catch and ErrorDialog as database errors, with cn still closed
                        ' in Finally.
                        Throw New InvalidUserOperationException("Tax Definition cannot be removed while referenced in Tax Codes")
                    End If
                    reader.Close()
                End Using
                cmd.Parameters.AddWithValue("@SQTaxName", lvwDefinition.SelectedItems(0).Text)
                cmd.ExecuteNonQuery()
                RefreshForm()
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                If cn.State <> ConnectionState.Closed Then
                    Try : cn.Close() : Catch : End Try
                End If
            End Try
        ElseIf tabTaxes.SelectedTab Is tpgCodes Then
            If lvwCodes.SelectedItems.Count = 0 Then Exit Sub
            ' Only the tblTaxCodes row is deleted here, by the code shown in the first column.
            Dim cmd As New SqlCommand("DELETE FROM tblTaxCodes WHERE strTaxCode = @SQTaxName", cn)
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                cmd.Parameters.AddWithValue("@SQTaxName", lvwCodes.SelectedItems(0).Text)
                cmd.ExecuteNonQuery()
                RefreshForm()
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                If cn.State <> ConnectionState.Closed Then
                    Try : cn.Close() : Catch : End Try
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' The update dialog is modal, and MainForm.RefreshAllForms runs after it closes, whatever the
    ''' dialog returned.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click
        Dim frm As New frmTaxesUpdate
        frm.ShowDialog(Me)
        MainForm.RefreshAllForms()
    End Sub
End Class
