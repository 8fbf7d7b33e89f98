' A customer search dialog that takes its filter labels from the database. On load it reads labels
' for six optional customer fields from tblOptFields and applies them to the filter options and
' list columns. A search, started by the button or the Enter key, builds a parameterized LIKE
' query over active customers for the checked filter and fills lvwMaster with sixteen values per
' row. Selecting a row enables OK, and activating a row clicks OK, so the dialog closes with
' DialogResult OK or Cancel. Each database routine opens the shared connection cn if needed and
' closes it in Finally.
Imports System.Windows.Forms
Imports System.Data.SqlClient

Public Class frmCustomerAdvSearch

    Private Sub frmCustomerAdvSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Opens cn only when it is not already open, yet Finally closes it even if it was open
            ' on entry.
            If cn.State = ConnectionState.Open Then
            Else
                cn.Open()
            End If
            ' Labels are read by column position, so the mapping depends on the column order of
            ' tblOptFields rather than on column names.
            Dim SQOptLabels As New SqlClient.SqlCommand("SELECT * FROM tblOptFields", cn)
            Using SQMRs As SqlDataReader = SQOptLabels.ExecuteReader
                ' Every row is processed, so with several rows the last non-empty value for each
                ' column wins; an empty value leaves the existing text unchanged.
                While SQMRs.Read
                    ' Column 12 labels filter 1 and header 1, column 13 labels filter 2, and so on
                    ' up to column 17 for filter 6.
                    If Len(CStr(SQMRs.Item(12))) > 0 Then
                        Me.optFilt1.Text = CStr(SQMRs.Item(12))
                        clhF1.Text = CStr(SQMRs.Item(12))
                    End If
                    If Len(CStr(SQMRs.Item(13))) > 0 Then
                        Me.optFilt2.Text = CStr(SQMRs.Item(13))
                        clhF2.Text = CStr(SQMRs.Item(13))
                    End If
                    If Len(CStr(SQMRs.Item(14))) > 0 Then
                        Me.optFilt3.Text = CStr(SQMRs.Item(14))
                        clhF3.Text = CStr(SQMRs.Item(14))
                    End If
                    If Len(CStr(SQMRs.Item(15))) > 0 Then
                        Me.optFilt4.Text = CStr(SQMRs.Item(15))
                        clhF4.Text = CStr(SQMRs.Item(15))
                    End If
                    If Len(CStr(SQMRs.Item(16))) > 0 Then
                        Me.optFilt5.Text = CStr(SQMRs.Item(16))
                        clhF5.Text = CStr(SQMRs.Item(16))
                    End If
                    If Len(CStr(SQMRs.Item(17))) > 0 Then
                        Me.optFilt6.Text = CStr(SQMRs.Item(17))
                        clhF6.Text = CStr(SQMRs.Item(17))
                    End If
                End While
                SQMRs.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' A failure while closing is swallowed so it cannot replace an error already
                ' reported.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reruns the search from scratch, replacing the list contents with the matching active
    ''' customers.
    ''' </summary>
    Private Sub RefreshForm()
        ' Rejects an empty search box before touching the database, so the length test on the name
        ' branch is always true once reached.
        If Len(txtSearch.Text) = 0 Then
            MessageBox.Show("Please enter characters to search for.", _
                Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Exit Sub
        End If
        Try
            If cn.State = ConnectionState.Open Then
            Else
                cn.Open()
            End If
            ' BeginUpdate is paired with EndUpdate in Finally, so the list resumes painting even
            ' when the query fails.
            lvwMaster.BeginUpdate()
            lvwMaster.Items.Clear()
            Dim SQCommand As New SqlClient.SqlCommand
            SQCommand.Connection = cn
            ' The base query limits every search to rows with bitInactive = 0; each branch below
            ' appends its AND clause and ORDER BY to it.
            Dim SQtext As String = "SELECT strCustName, strContact, strStreet1, " & _
                "strStreet2, strCity, strProvince, strPostal, strPhone, " & _
                "strCellPhone, strFax, strField1, strField2, strField3, " & _
                "strField4, strField5, strField6 " & _
                "FROM tblCustomers WHERE bitInactive = 0"

            ' The text is wrapped in %, so "smi" becomes "%smi%" and matches "Goldsmith". One
            ' parameter can be referenced several times within the same statement.
            If optForName.Checked And Len(txtSearch.Text) > 0 Then
                SQtext &= " AND (strCustName LIKE @SQName OR strContact LIKE @SQName) " & _
                    "ORDER BY strCustName"
                SQCommand.Parameters.AddWithValue("@SQName", _
                    "%" & txtSearch.Text & "%")
            ElseIf optForAllAddress.Checked Then
                SQtext &= " AND (strStreet1 LIKE @SQAddr OR strStreet2 LIKE @SQAddr OR " & _
                    "strCity LIKE @SQAddr OR strProvince LIKE @SQAddr OR " & _
                    "strPostal LIKE @SQAddr) " & _
                    "ORDER BY strCustName"
                SQCommand.Parameters.AddWithValue("@SQAddr", _
                    "%" & txtSearch.Text & "%")
            ElseIf optForAllPhone.Checked Then
                SQtext &= " AND (strPhone LIKE @SQPhone OR strCellPhone LIKE @SQPhone OR " & _
                    "strFax LIKE @SQPhone) ORDER BY strCustName"
                SQCommand.Parameters.AddWithValue("@SQPhone", _
                    "%" & txtSearch.Text & "%")
            ElseIf optFilt1.Checked Then
                ' Searches on an optional field sort by that field rather than by customer name.
                SQtext &= " AND strField1 LIKE @SQOptField ORDER BY strField1"
                SQCommand.Parameters.AddWithValue("@SQOptField", _
                    "%" & txtSearch.Text & "%")
            ElseIf optFilt2.Checked Then
                SQtext &= " AND strField2 LIKE @SQOptField ORDER BY strField2"
                SQCommand.Parameters.AddWithValue("@SQOptField", _
                    "%" & txtSearch.Text & "%")
            ElseIf optFilt3.Checked Then
                SQtext &= " AND strField3 LIKE @SQOptField ORDER BY strField3"
                SQCommand.Parameters.AddWithValue("@SQOptField", _
                    "%" & txtSearch.Text & "%")
            ElseIf optFilt4.Checked Then
                SQtext &= " AND strField4 LIKE @SQOptField ORDER BY strField4"
                SQCommand.Parameters.AddWithValue("@SQOptField", _
                    "%" & txtSearch.Text & "%")
            ElseIf optFilt5.Checked Then
                SQtext &= " AND strField5 LIKE @SQOptField ORDER BY strField5"
                SQCommand.Parameters.AddWithValue("@SQOptField", _
                    "%" & txtSearch.Text & "%")
            ElseIf optFilt6.Checked Then
                SQtext &= " AND strField6 LIKE @SQOptField ORDER BY strField6"
                SQCommand.Parameters.AddWithValue("@SQOptField", _
                    "%" & txtSearch.Text & "%")
            End If
            ' If no option is checked, no clause is appended and every active customer is returned
            ' in no set order.
            SQCommand.CommandText = SQtext
            Using SQReader As SqlDataReader = SQCommand.ExecuteReader
                While SQReader.Read
                    Dim itmX As ListViewItem = _
                        lvwMaster.Items.Add(CStr(SQReader.Item(0)))
                    ' Subitems 1 to 15 follow the SELECT order, so the list's columns must match
                    ' it, with clhF1 to clhF6 heading the last six.
                    For I As Integer = 1 To 15
                        itmX.SubItems.Add(CStr(SQReader.Item(I)))
                    Next I
                End While
                SQReader.Close()
            End Using
            ' OK is disabled because the refilled list has no selection; the selection handler
            ' enables it again.
            OK_Button.Enabled = False
        Catch ex As Exception
            ' Clears any rows already added, so a failed search leaves an empty list rather than a
            ' partial one.
            lvwMaster.Items.Clear()
            ErrorDialog.Show(ex, Me)
        Finally
            lvwMaster.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        RefreshForm()
    End Sub

    Private Sub txtSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps Enter from being processed further by the text box,
            ' so it only triggers the search.
            e.SuppressKeyPress = True
            e.Handled = True
            RefreshForm()
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' DialogResult is set before Close, so the outcome is available once the form closes.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Resets the search text and results but keeps the chosen filter option, then returns focus
    ''' for new input.
    ''' </summary>
    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        txtSearch.Clear()
        lvwMaster.BeginUpdate()
        lvwMaster.Items.Clear()
        lvwMaster.EndUpdate()
        txtSearch.Focus()
    End Sub

    Private Sub lvwMaster_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.ItemActivate
        ' Activating a row, for example by double-clicking it, has the same effect as pressing OK.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwMaster_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.SelectedIndexChanged
        ' Keeps OK enabled exactly while at least one row is selected.
        If lvwMaster.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub

End Class
