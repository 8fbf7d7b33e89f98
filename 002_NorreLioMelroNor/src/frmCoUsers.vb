' Lists the server processes connected to the current database and lets the user kill a selected
' one. RefreshForm runs sp_who on the shared connection cn and fills lvwDBUsers; cmdKill_Click
' issues KILL for the selected process and then refreshes. Each operation opens cn if needed and
' closes it in its Finally, so cn is left closed between calls.
#Region " Imports "

Imports System.Data
Imports System.Data.SqlClient
#End Region

Public Class frmCoUsers

    Private Sub frmCoUsers_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from sp_who's result, keeping only rows whose database column (index 6)
    ''' matches cn.Database, ignoring case. Columns 0, 2, 3, 4 and 7 (spid, status, login, host,
    ''' command) become the item text and its four subitems.
    ''' </summary>
    Private Sub RefreshForm()

        Try

            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Ensure no item selected
            lvwDBUsers.Items.Clear()

            Dim cmd As New SqlClient.SqlCommand("sp_who", cn)
            cmd.CommandType = CommandType.StoredProcedure

            Using rd As SqlClient.SqlDataReader = cmd.ExecuteReader
                While rd.Read
                    ' Rows with no database are skipped before StrComp compares them.
                    If Not rd.IsDBNull(6) Then
                        If StrComp(rd.Item(6), cn.Database, CompareMethod.Text) = 0 Then
                            Dim li As ListViewItem
                            li = lvwDBUsers.Items.Add(Trim(rd.Item(0)))
                            li.SubItems.Add(Trim(rd.Item(2)))
                            li.SubItems.Add(Trim(rd.Item(3)))
                            li.SubItems.Add(Trim(rd.Item(4)))
                            li.SubItems.Add(Trim(rd.Item(7)))
                        End If
                    End If
                End While
                rd.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' Errors on close are swallowed so they cannot hide the outcome of the main Try.
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch : End Try
        End Try

    End Sub

    Private Sub cmdRefresh_Click(sender As Object, e As System.EventArgs) Handles cmdRefresh.Click
        RefreshForm()
    End Sub

    Private Sub lvwDBUsers_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles lvwDBUsers.SelectedIndexChanged
        Try
            ' SubItems(3) holds the host name taken from rd.Item(4). Kill stays disabled for
            ' processes from this machine, when nothing is selected, or if reading the item
            ' throws.
            If lvwDBUsers.SelectedItems.Count = 0 Then
                cmdKill.Enabled = False
            ElseIf StrComp(lvwDBUsers.SelectedItems.Item(0).SubItems(3).Text, Environment.MachineName, CompareMethod.Text) = 0 Then
                cmdKill.Enabled = False
            Else
                cmdKill.Enabled = True
            End If
        Catch ex As Exception
            cmdKill.Enabled = False
        End Try
    End Sub

    Private Sub cmdKill_Click(sender As Object, e As System.EventArgs) Handles cmdKill.Click

        If lvwDBUsers.SelectedItems.Count = 0 Then
            Exit Sub
        End If

        Dim result As System.Windows.Forms.DialogResult

        result = MessageBox.Show("Warning: Killing a server process may result in your " & _
                                 "database becoming unstable or unusable. Please use " & _
                                 "this feature with extreme care. It is preferable for " & _
                                 "you to ask the user to logout of the system themselves " & _
                                 "versus killing a user’s process. Do you wish to continue?", _
                                 Application.ProductName, _
                                 MessageBoxButtons.OKCancel, _
                                 MessageBoxIcon.Question)

        If result = Windows.Forms.DialogResult.OK Then

            Try

                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                ' Integer.Parse turns the spid text into a number before it is put in the SQL, so
                ' non-numeric text throws into the Catch. For example, "53" becomes "KILL 53".
                Dim cmd As New SqlClient.SqlCommand("KILL " & Integer.Parse(lvwDBUsers.SelectedItems.Item(0).Text).ToString(), cn)
                cmd.ExecuteNonQuery()

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch : End Try
            End Try

            ' Runs after cn is closed; RefreshForm reopens it and reloads the list so the killed
            ' process drops out.
            RefreshForm()

        End If

    End Sub

End Class
