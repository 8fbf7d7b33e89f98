' An inventory search dialog. On load it fills the category list with active categories and
' renames six optional-field choices and their list columns from the option-fields table.
' RefreshForm builds one parameterized SELECT from the chosen stock filter, an optional category
' filter and the single searched column, then fills lvwMaster with the part number and eight more
' columns. Each database routine opens the connection cn at its start and closes it in its Finally
' block. OK stays disabled until a row is selected, and activating a row clicks OK, so the caller
' gets DialogResult.OK.
Imports System.Data.SqlClient
Public Class frmInvAdvSearch

    Private Sub frmInvAdvSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cmCommand As SqlCommand

        Try

            ' The connection is opened only if needed, and the Finally block below closes it
            ' whether loading succeeds or fails.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Load Categories
            cmCommand = New SqlCommand("SELECT strCategory FROM tblInvCat WHERE bitInactive = 0 ORDER BY strCategory", cn)
            Using rsMaster As SqlDataReader = cmCommand.ExecuteReader
                Do While rsMaster.Read
                    cboCategory.Items.Add(CStr(rsMaster(0)))
                Loop
                rsMaster.Close()
            End Using
            ' Preselects the first category. With no active categories the index stays -1, and
            ' RefreshForm then refuses a category filter.
            If cboCategory.Items.Count > 0 Then cboCategory.SelectedIndex = 0

            'Set up Optional Fields
            cmCommand = New SqlCommand("SELECT * FROM tblOptFields", cn)
            Using rsMaster As SqlDataReader = cmCommand.ExecuteReader
                Do While rsMaster.Read
                    ' The fields are read by position from SELECT *, so ordinals 18 to 23 feed
                    ' optional fields 1 to 6 and depend on the table's column order. An empty name
                    ' keeps the designer caption. Each row read overwrites the captions, so if
                    ' there are several rows the last non-empty name wins.
                    If Len(CStr(rsMaster(18))) > 0 Then
                        optFilt1.Text = CStr(rsMaster(18))
                        clhF1.Text = CStr(rsMaster(18))
                    End If
                    If Len(CStr(rsMaster(19))) > 0 Then
                        optFilt2.Text = CStr(rsMaster(19))
                        clhF2.Text = CStr(rsMaster(19))
                    End If
                    If Len(CStr(rsMaster(20))) > 0 Then
                        optFilt3.Text = CStr(rsMaster(20))
                        clhF3.Text = CStr(rsMaster(20))
                    End If
                    If Len(CStr(rsMaster(21))) > 0 Then
                        optFilt4.Text = CStr(rsMaster(21))
                        clhF4.Text = CStr(rsMaster(21))
                    End If
                    If Len(CStr(rsMaster(22))) > 0 Then
                        optFilt5.Text = CStr(rsMaster(22))
                        clhF5.Text = CStr(rsMaster(22))
                    End If
                    If Len(CStr(rsMaster(23))) > 0 Then
                        optFilt6.Text = CStr(rsMaster(23))
                        clhF6.Text = CStr(rsMaster(23))
                    End If

                Loop
                rsMaster.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch sqlex As Exception
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Checks the inputs, replaces the list contents with a fresh query result and leaves OK
    ''' disabled until the user picks a row.
    ''' </summary>
    Private Sub RefreshForm()
        Dim cmCommand As SqlCommand
        Dim strSQLString As String
        Dim lviItem As ListViewItem
        Dim intLoop As Integer
        ' Empty search text stops here, before any connection is opened or the list is cleared.
        If Len(txtSearch.Text) = 0 Then
            MessageBox.Show("Please enter characters to search for.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If chkFiltCat.Checked = True And cboCategory.SelectedIndex < 0 Then
            MessageBox.Show("Please select a category to filter on.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwMaster.BeginUpdate()
            lvwMaster.Items.Clear()

            cmCommand = New SqlCommand
            cmCommand.Connection = cn
            ' The text ends in WHERE, so the general filter must supply the first condition
            ' without AND, and every later clause starts with AND.
            strSQLString = "SELECT strPartNumber,strDesc,strBarCode,strField1,strField2,strField3,strField4,strField5,strField6 FROM tblInv WHERE"

            'Add General Filter Options
            If optFiltNone.Checked = True Then
                strSQLString = strSQLString & " bitInactive = 0"
            ElseIf optFiltInStock.Checked = True Then
                ' In stock means decSumAvail > 0, and the no-stock option uses <= 0, so zero and
                ' negative availability fall there.
                strSQLString = strSQLString & " bitInactive = 0 AND intType = 1 AND decSumAvail > 0"
            ElseIf optFiltNoStock.Checked = True Then
                strSQLString = strSQLString & " bitInactive = 0 AND intType = 1 AND decSumAvail <= 0"
            ElseIf optFiltAllItems.Checked = True Then
                strSQLString = strSQLString & " bitInactive = 0 AND intType = 1"
            ElseIf optFiltServices.Checked = True Then
                strSQLString = strSQLString & " bitInactive = 0 AND intType = 4"
            End If

            If chkFiltCat.Checked = True Then
                strSQLString = strSQLString & " AND strCategory = @SQCategory"
                cmCommand.Parameters.AddWithValue("@SQCategory", cboCategory.Text)
            End If

            ' The term is wrapped in % on both sides for a contains match, so "12" finds "A123"
            ' and "120". Each branch appends its own ORDER BY, which makes it the last clause of
            ' the query.
            If optForNumber.Checked = True And Len(txtSearch.Text) > 0 Then
                strSQLString = strSQLString & " AND strPartNumber LIKE @SQPart ORDER BY strPartNumber"
                cmCommand.Parameters.AddWithValue("@SQPart", "%" & txtSearch.Text & "%")
            ElseIf optForDescription.Checked = True Then
                strSQLString = strSQLString & " AND strDesc LIKE @SQDesc ORDER BY strDesc"
                cmCommand.Parameters.AddWithValue("@SQDesc", "%" & txtSearch.Text & "%")
            ElseIf optForBarcode.Checked = True Then
                strSQLString = strSQLString & " AND strBarcode LIKE @SQBarCode ORDER BY strPartNumber"
                cmCommand.Parameters.AddWithValue("@SQBarCode", "%" & txtSearch.Text & "%")
            ElseIf optFilt1.Checked = True Then
                ' The optional-field branches reuse one parameter name because only one branch of
                ' this chain runs.
                strSQLString = strSQLString & " AND strField1 LIKE @SQOptField ORDER BY strField1"
                cmCommand.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt2.Checked = True Then
                strSQLString = strSQLString & " AND strField2 LIKE @SQOptField ORDER BY strField2"
                cmCommand.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt3.Checked = True Then
                strSQLString = strSQLString & " AND strField3 LIKE @SQOptField ORDER BY strField3"
                cmCommand.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt4.Checked = True Then
                strSQLString = strSQLString & " AND strField4 LIKE @SQOptField ORDER BY strField4"
                cmCommand.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt5.Checked = True Then
                strSQLString = strSQLString & " AND strField5 LIKE @SQOptField ORDER BY strField5"
                cmCommand.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt6.Checked = True Then
                strSQLString = strSQLString & " AND strField6 LIKE @SQOptField ORDER BY strField6"
                cmCommand.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            End If
            cmCommand.CommandText = strSQLString
            Using dtrMaster As SqlDataReader = cmCommand.ExecuteReader
                Do While dtrMaster.Read
                    ' Column 0 becomes the item text and ordinals 1 to 8 become subitems in SELECT
                    ' order, so the list columns must stay in the same order as the selected
                    ' fields.
                    lviItem = lvwMaster.Items.Add(CStr(dtrMaster(0)))
                    For intLoop = 1 To 8
                        lviItem.SubItems.Add(CStr(dtrMaster(intLoop)))
                    Next
                Loop
                dtrMaster.Close()
            End Using
            ' Clearing the items removed any selection, so OK starts disabled;
            ' SelectedIndexChanged enables it once a row is picked.
            OK_Button.Enabled = False
        Catch ex As Exception
            ' A failure part way through the read leaves no partial result set behind.
            lvwMaster.Items.Clear()
            ErrorDialog.Show(ex, Me)
        Finally
            ' Placed in Finally so the BeginUpdate above is always matched and the list repaints
            ' after an error.
            lvwMaster.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch sqlex As Exception
            End Try
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Call RefreshForm()
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        'Fake a click 
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key stops the Enter press from going on to the text box after the
            ' search runs.
            e.SuppressKeyPress = True : e.Handled = True
            RefreshForm()
        End If
    End Sub

    Private Sub chkFiltCat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFiltCat.CheckedChanged
        ' The category box can be used only while category filtering is on, matching the check in
        ' RefreshForm.
        cboCategory.Enabled = chkFiltCat.Checked
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before closing lets the code that showed the dialog tell a
        ' confirmed choice from a cancel.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        ' Only the search text and the results are reset; the filter and search-column choices
        ' stay as they were.
        txtSearch.Clear()
        lvwMaster.BeginUpdate()
        lvwMaster.Items.Clear()
        lvwMaster.EndUpdate()
        txtSearch.Focus()
    End Sub


    ''' <summary>
    ''' Activation goes through OK_Button, so a double-clicked row closes the dialog the same way a
    ''' confirmed selection does.
    ''' </summary>
    Private Sub lvwMaster_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.ItemActivate
        'Fake Click
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwMaster_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.SelectedIndexChanged
        ' Keeps OK usable only while a row is selected, so the dialog cannot confirm an empty
        ' choice.
        If lvwMaster.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub

End Class
