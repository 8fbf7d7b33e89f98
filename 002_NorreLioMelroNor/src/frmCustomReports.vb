' Lists the custom report rows in tblCustRpt and lets the user add, edit and delete them through a
' frmCustomReport dialog. RefreshForm reads every row into lvwReports and runs after each
' successful insert, update or delete, so the list follows the table. Each handler opens the
' shared connection cn only if it is not already open, and closes it in a Finally block. Rows are
' keyed by strName, taken from the selected item's text, and the module is stored as the dialog's
' combo box index.
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Methods
Imports System.Data.SqlClient

Public Class frmCustomReports

    Private Sub frmCustomReports_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The status strip shows the current company name before the list is filled.
        tslCoName.Text = NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName
        Me.RefreshForm()

    End Sub

    ''' <summary>
    ''' Rebuilds the list from the table and tries to keep the same row position selected.
    ''' </summary>
    Private Sub RefreshForm()

        ' Stays -1 when nothing was selected, which later skips restoring a selection.
        Dim ItemIndex As Integer = -1

        If lvwReports.SelectedItems.Count > 0 Then
            ItemIndex = lvwReports.SelectedItems(0).Index
        End If

        lvwReports.Items.Clear()

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdgetReports As New SqlCommand("SELECT * FROM tblCustRpt ORDER BY strName", cn)

            Using myreader As SqlDataReader = cmdgetReports.ExecuteReader

                While myreader.Read = True

                    ' Image index 0 gives every item the same icon, and the item text is the
                    ' report name that the edit and delete handlers use as the row key.
                    With lvwReports.Items.Add(myreader.Item(0), 0)

                        .SubItems.Add(myreader.Item(1))

                        ' The stored module number is cast to the enum to pick its display text,
                        ' and a value that matches none of the four cases gets no module sub-item.
                        Select Case CType(myreader.Item(2), mEnums.PL_CustomReportModules)

                            Case mEnums.PL_CustomReportModules.CRM_GeneralLedger

                                .SubItems.Add("General Ledger")

                            Case mEnums.PL_CustomReportModules.CRM_AccountsPayable

                                .SubItems.Add("Accounts Payable")

                            Case mEnums.PL_CustomReportModules.CRM_AccountsReceivable

                                .SubItems.Add("Accounts Receivable")

                            Case mEnums.PL_CustomReportModules.CRM_Inventory

                                .SubItems.Add("Invenotry/Services")

                        End Select

                    End With

                End While

                myreader.Close()

            End Using

        Catch ex As Exception

            ' Removes rows added before the failure so that a partial list is not left showing.
            lvwReports.Items.Clear()

            mSystemVariables.ErrorDialog.Show(ex, Me)

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

        Try

            If ItemIndex = -1 Then Exit Sub
            If lvwReports.Items.Count = 0 Then Exit Sub
            ' Clamps to the last row when the list shrank, so a selected index of 5 after a delete
            ' that leaves 5 items becomes 4.
            If ItemIndex > lvwReports.Items.Count - 1 Then ItemIndex = lvwReports.Items.Count - 1

            lvwReports.Items(ItemIndex).Selected = True
            ' Scrolling to the end first means the next call scrolls back up to the restored item
            ' rather than down to it.
            lvwReports.EnsureVisible(lvwReports.Items.Count - 1)
            lvwReports.EnsureVisible(ItemIndex)

        Catch

        End Try

    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Dim NewReportDlg As New frmCustomReport

        ' A new report starts with the first module chosen.
        NewReportDlg.cboModules.SelectedIndex = 0

100:

        If NewReportDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                ' The INSERT names no columns, so the four values must follow the table's column
                ' order, the same order read by position elsewhere.
                Dim cmdaddReport As New SqlCommand("INSERT INTO tblCustRpt VALUES (@SQstrName,@SQstrDesc,@SQintModule,@SQstrPath)", cn)

                cmdaddReport.Parameters.AddWithValue("@SQstrName", NewReportDlg.txtName.Text)
                cmdaddReport.Parameters.AddWithValue("@SQstrDesc", NewReportDlg.txtDescription.Text)
                ' The combo index is stored as-is, and the edit handler sets SelectedIndex back
                ' from it while RefreshForm maps it through the enum, so combo order must match
                ' the enum values.
                cmdaddReport.Parameters.AddWithValue("@SQintModule", NewReportDlg.cboModules.SelectedIndex)
                cmdaddReport.Parameters.AddWithValue("@SQstrPath", NewReportDlg.txtLocation.Text)

                cmdaddReport.ExecuteNonQuery()

                Me.RefreshForm()

            Catch Ex As Exception

                mSystemVariables.ErrorDialog.Show(ex, Me)

                ' On failure the same dialog is shown again with the user's entries kept, so they
                ' can correct and retry. Cancel ends the loop.
                GoTo 100

            Finally

                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Loads the selected row into a dialog, then updates that row by its old name, so a rename
    ''' works.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click

        If lvwReports.SelectedItems.Count = 0 Then Exit Sub

        Dim EditReportDlg As New frmCustomReport

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdEditReport As New SqlCommand("SELECT * FROM tblCustRpt WHERE strName = @SQRptName", cn)

            cmdEditReport.Parameters.AddWithValue("@SQRptName", lvwReports.SelectedItems(0).Text)

            Using myreader As SqlDataReader = cmdEditReport.ExecuteReader

                ' If the name no longer exists, Read returns False and the Item access below
                ' throws, so the Catch reports the error and leaves without showing the dialog.
                myreader.Read()

                With EditReportDlg

                    .txtName.Text = myreader.Item(0)
                    .txtDescription.Text = myreader.Item(1)
                    .cboModules.SelectedIndex = myreader.Item(2)
                    .txtLocation.Text = myreader.Item(3)

                End With

                myreader.Close()

            End Using

        Catch ex As Exception

            mSystemVariables.ErrorDialog.Show(ex, Me)

            Exit Sub

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

100:

        If EditReportDlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmdEditReport As New SqlCommand("UPDATE tblCustRpt SET strName = @SQstrName,strDesc = @SQstrDesc,intModule = @SQintModule,strPath = @SQstrPath WHERE strName = @SQOldName", cn)

                cmdEditReport.Parameters.AddWithValue("@SQstrName", EditReportDlg.txtName.Text)
                cmdEditReport.Parameters.AddWithValue("@SQstrDesc", EditReportDlg.txtDescription.Text)
                cmdEditReport.Parameters.AddWithValue("@SQintModule", EditReportDlg.cboModules.SelectedIndex)
                cmdEditReport.Parameters.AddWithValue("@SQstrPath", EditReportDlg.txtLocation.Text)
                ' The old name still matches the row loaded above, because the modal dialog blocks
                ' any change of selection and RefreshForm runs only after the update.
                cmdEditReport.Parameters.AddWithValue("@SQOldName", lvwReports.SelectedItems(0).Text)

                cmdEditReport.ExecuteNonQuery()

                Me.RefreshForm()

            Catch Ex As Exception

                mSystemVariables.ErrorDialog.Show(ex, Me)

                ' As in btnNew_Click, a failed update reopens the dialog with the edited values
                ' kept.
                GoTo 100

            Finally

                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try

            End Try

        End If

    End Sub

    Private Sub lvwReports_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwReports.ItemActivate
        ' Activating an item follows the same path as the Edit button.
        btnEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes by name without a prompt of its own, while the Delete key handler asks first.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click

        If lvwReports.SelectedItems.Count = 0 Then Exit Sub

        Dim cmdDeleteReport As New SqlCommand("DELETE FROM tblCustRpt WHERE strName = @SQRptName", cn)

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            cmdDeleteReport.Parameters.AddWithValue("@SQRptName", lvwReports.SelectedItems(0).Text)

            cmdDeleteReport.ExecuteNonQuery()

            Me.RefreshForm()

        Catch Ex As Exception

            mSystemVariables.ErrorDialog.Show(ex, Me)

        Finally

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try

    End Sub

    Private Sub lvwReports_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwReports.KeyDown

        ' The key is ignored whenever the Delete button is disabled.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then

            If lvwReports.SelectedItems.Count = 0 Then Exit Sub

            If MessageBox.Show("Are you sure you want to remove this item?", _
                               Application.ProductName, _
                               MessageBoxButtons.OKCancel, _
                               MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then

                Exit Sub

            Else

                ' Going through btnDelete_Click lets the key and the button share one delete path.
                btnDelete.PerformClick()


            End If

        End If

    End Sub


End Class
