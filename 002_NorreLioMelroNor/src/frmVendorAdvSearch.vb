''' <summary>
''' Dialog for finding active vendors by a text fragment. On load it reads the labels for up to six
''' optional fields and puts them on the filter option buttons and list columns. A search, from the
''' button or Enter in the text box, builds a LIKE query scoped by whichever option is checked and
''' fills the list view with one row per vendor. Selecting a row enables OK, and activating a row
''' clicks OK, so the dialog closes with OK or Cancel. Each database step opens the shared
''' connection cn if needed and closes it in its Finally block.
''' </summary>
Public Class frmVendorAdvSearch
    Private Sub frmVendorAdvSearch_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Try

            ' The connection is opened only when not already open, because Open on an open
            ' connection throws.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Only column positions 6 to 11 of tblOptFields are read, by index, so reordering that
            ' table's columns would shift which label lands on which filter.
            Dim cm As New SqlClient.SqlCommand("SELECT * FROM tblOptFields", cn)
            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                While dr.Read
                    ' An empty label keeps the designer caption. With several rows, each later
                    ' non-empty value overwrites the earlier one, so the last row read wins for
                    ' each field.
                    If Len(CStr(dr(6))) > 0 Then
                        optFilt1.Text = dr(6)
                        ' The same text names both the option button and the matching list column,
                        ' so that filter and column stay paired.
                        clhF1.Text = dr(6)
                    End If
                    If Len(CStr(dr(7))) > 0 Then
                        optFilt2.Text = dr(7)
                        clhF2.Text = dr(7)
                    End If
                    If Len(CStr(dr(8))) > 0 Then
                        optFilt3.Text = dr(8)
                        clhF3.Text = dr(8)
                    End If
                    If Len(CStr(dr(9))) > 0 Then
                        optFilt4.Text = dr(9)
                        clhF4.Text = dr(9)
                    End If
                    If Len(CStr(dr(10))) > 0 Then
                        optFilt5.Text = dr(10)
                        clhF5.Text = dr(10)
                    End If
                    If Len(CStr(dr(11))) > 0 Then
                        optFilt6.Text = dr(11)
                        clhF6.Text = dr(11)
                    End If
                End While
                dr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' State converts to a Boolean that is True for any non-zero state. Any state other
                ' than Closed therefore triggers Close, and an error from Close is swallowed so it
                ' cannot hide the earlier one.
                If cn.State Then cn.Close()
            Catch

            End Try
        End Try

    End Sub

    Private Sub RefreshForm()
        ' An empty search is rejected before touching the database. The option checks below can
        ' then assume text is present.
        If Len(txtSearch.Text) = 0 Then
            MessageBox.Show("Please enter characters to search for.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Try
            ' Open the connection.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' BeginUpdate stops the list from repainting during the reload. The Finally block
            ' always pairs it with EndUpdate, even on error.
            lvwMaster.BeginUpdate()
            lvwMaster.Items.Clear()
            Dim cm As New SqlClient.SqlCommand()

            cm.Connection = cn
            ' The 16 columns selected here line up with the list layout: strVendName is the item
            ' text and the other 15 become subitems.
            Dim strQ As String = "SELECT strVendName, strContact, strStreet1, strStreet2, " & _
                "strCity, strProvince, strPostal, strPhone, strCellPhone, strFax, strField1, " & _
                "strField2, strField3, strField4, strField5, strField6 FROM tblVendors WHERE bitInactive = 0"

            If optForName.Checked And Len(txtSearch.Text) > 0 Then
                ' The text is wrapped in % on both sides to make a substring match. For example,
                ' "ac" becomes "%ac%" and matches "Acme" in either the name or the contact. The
                ' value goes in as a parameter, never spliced into the SQL.
                strQ = strQ & " AND (strVendName LIKE @SQName OR strContact LIKE @SQName) ORDER BY strVendName"
                cm.Parameters.AddWithValue("@SQName", "%" & txtSearch.Text & "%")
            ElseIf optForAllAddress.Checked Then
                strQ = strQ & " AND (strStreet1 LIKE @SQAddr OR strStreet2 LIKE @SQAddr OR " & _
                    "strCity LIKE @SQAddr OR strProvince LIKE @SQAddr OR strPostal LIKE @SQAddr) " & _
                        "ORDER BY strVendName"
                cm.Parameters.AddWithValue("@SQAddr", "%" & txtSearch.Text & "%")
            ElseIf optForAllPhone.Checked Then
                strQ = strQ & " AND (strPhone LIKE @SQPhone OR strCellPhone LIKE @SQPhone OR " & _
                    "strFax LIKE @SQPhone) ORDER BY strVendName"
                cm.Parameters.AddWithValue("@SQPhone", "%" & txtSearch.Text & "%")
            ElseIf optFilt1.Checked Then
                ' Optional-field searches sort by the searched field instead of the vendor name.
                strQ = strQ & " AND strField1 LIKE @SQOptField ORDER BY strField1"
                cm.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt2.Checked Then
                strQ = strQ & " AND strField2 LIKE @SQOptField ORDER BY strField2"
                cm.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt3.Checked Then
                strQ = strQ & " AND strField3 LIKE @SQOptField ORDER BY strField3"
                cm.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt4.Checked Then
                strQ = strQ & " AND strField4 LIKE @SQOptField ORDER BY strField4"
                cm.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt5.Checked Then
                strQ = strQ & " AND strField5 LIKE @SQOptField ORDER BY strField5"
                cm.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            ElseIf optFilt6.Checked Then
                strQ = strQ & " AND strField6 LIKE @SQOptField ORDER BY strField6"
                cm.Parameters.AddWithValue("@SQOptField", "%" & txtSearch.Text & "%")
            End If

            cm.CommandText = strQ
            Using dr As SqlClient.SqlDataReader = cm.ExecuteReader
                While dr.Read
                    Dim lvw As ListViewItem = lvwMaster.Items.Add(CStr(dr(0)))
                    ' Indexes 1 to 15 must match the SELECT list. Adding a column means changing
                    ' this bound and the list columns together.
                    For i As Integer = 1 To 15
                        lvw.SubItems.Add(CStr(dr(i)))
                    Next
                End While
                dr.Close()
            End Using
            ' The reloaded list has no selection, so OK stays disabled until SelectedIndexChanged
            ' enables it.
            OK_Button.Enabled = False
            Exit Sub
        Catch Ex As Exception
            ' A failed read clears any partly filled rows so the list never shows an incomplete
            ' result.
            lvwMaster.Items.Clear()
            ErrorDialog.Show(Ex, Me)
            Exit Sub
        Finally
            lvwMaster.EndUpdate()

            Try
                If cn.State Then cn.Close()
            Catch

            End Try
        End Try
    End Sub

    Private Sub cmdSearch_Click(sender As System.Object, e As System.EventArgs) Handles cmdSearch.Click
        RefreshForm()
    End Sub

    Private Sub txtSearch_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles txtSearch.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps the Enter key from reaching the text box after it
            ' has started a search.
            e.SuppressKeyPress = True
            e.Handled = True
            RefreshForm()
        End If
    End Sub

    Private Sub OK_Button_Click(sender As System.Object, e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(sender As System.Object, e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdClear_Click(sender As System.Object, e As System.EventArgs) Handles cmdClear.Click
        txtSearch.Clear()
        lvwMaster.BeginUpdate()
        lvwMaster.Items.Clear()
        lvwMaster.EndUpdate()
        txtSearch.Focus()
    End Sub

    Private Sub lvwMaster_ItemActivate(sender As System.Object, e As System.EventArgs) Handles lvwMaster.ItemActivate
        ' Activating a row reuses the OK button's handler, so both paths close the dialog the same
        ' way.
        OK_Button.PerformClick()
    End Sub

    Private Sub lvwMaster_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lvwMaster.SelectedIndexChanged
        ' OK is enabled only while at least one row is selected.
        If lvwMaster.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If
    End Sub
End Class
