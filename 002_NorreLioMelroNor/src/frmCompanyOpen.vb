Imports System.Data.SqlClient

''' <summary>
''' The company choice of the start-up path: Open returns OK with the database in
''' strPickedDatabase, New Company returns Yes, Sample Company returns Retry, Exit returns Cancel.
''' The companies are the "paldb" databases of the server that cn (on master) reaches.
''' </summary>
Public Class frmCompanyOpen

    Friend strPickedDatabase As String = ""

    Private Sub frmCompanyOpen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdCompanies As New SqlCommand("SELECT name FROM sys.databases WHERE name LIKE @SQPrefix ORDER BY name", cn)
            cmdCompanies.Parameters.AddWithValue("@SQPrefix", "paldb%")
            Using dr As SqlDataReader = cmdCompanies.ExecuteReader
                While dr.Read
                    ' The list shows the company name; the item keeps the database name.
                    lvwCompanies.Items.Add(Mid(CStr(dr(0)), Len("paldb") + 1)).Tag = CStr(dr(0))
                End While
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub lvwCompanies_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCompanies.SelectedIndexChanged
        cmdOpen.Enabled = lvwCompanies.SelectedItems.Count > 0
    End Sub

    Private Sub lvwCompanies_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCompanies.ItemActivate
        cmdOpen.PerformClick()
    End Sub

    Private Sub cmdOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOpen.Click
        If lvwCompanies.SelectedItems.Count = 0 Then Exit Sub
        strPickedDatabase = CStr(lvwCompanies.SelectedItems(0).Tag)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

    Private Sub cmdSample_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSample.Click
        Me.DialogResult = DialogResult.Retry
        Me.Close()
    End Sub

    Private Sub cmdExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
