' Fills a list view with distinct customer names from uncleared order documents of type 2 and lets
' the user pick some or all before closing with OK or Cancel. The load opens the shared connection
' `cn` if needed and closes it again in every outcome. `GoodToGo` keeps OK enabled only while at
' least one name is selected. It runs after the load, after the select-all toggle and on every
' selection change.
Imports System.Data.SqlClient

Public Class frmRptOpenQUSet

#Region " Private Sub "

    Private Sub frmRptIncomeSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshForm()

    End Sub

#End Region

#Region " Private Function "

    Private Sub RefreshForm()

        Try
            ' The connection is opened here only if it is not already open, and the Finally block
            ' closes it, so it ends up closed after the load.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Repainting is suspended while rows are added; EndUpdate in Finally restores it even
            ' when the query throws.
            lvwNames.BeginUpdate()
            lvwNames.Items.Clear()

            Dim lcmd As New SqlCommand
            lcmd.Connection = cn
            ' DISTINCT lists each customer once, however many qualifying documents they have.
            lcmd.CommandText = "SELECT DISTINCT strCustName FROM tblOrderDoc WHERE (intDocType = 2) AND (bitCleared = 0) " & _
                                                         "ORDER BY strCustName"
            Using rs As SqlDataReader = lcmd.ExecuteReader
                While rs.Read
                    lvwNames.Items.Add(rs(0))
                End While
                rs.Close()
            End Using

            'See if we can activate the OK button
            Call GoodToGo()

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwNames.EndUpdate()

            Try
                ' Errors from closing are swallowed so they do not replace the error already
                ' shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try

        End Try
    End Sub

#End Region

#Region " Private Events "

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OK_Button.Click
        ' The caller reads DialogResult to learn which button closed the dialog.
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSelectAll.Click
        If lvwNames.Items.Count <> 0 Then

            ' This acts as a toggle: if all items are selected, a click clears them; any partial
            ' or empty selection becomes a full one.
            If lvwNames.SelectedItems.Count = lvwNames.Items.Count Then
                'Deselect them all
                For Each elem As ListViewItem In lvwNames.Items
                    elem.Selected = False
                Next
            Else
                'Select them all
                For Each elem As ListViewItem In lvwNames.Items
                    elem.Selected = True
                Next
                lvwNames.Focus()
            End If

            'See if we can activate the OK button
            Call GoodToGo()

        End If
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lvwNames.SelectedIndexChanged
        Call GoodToGo()
    End Sub

#End Region

#Region " Private Function "

        Private Sub GoodToGo()
            ' Set the OK button enable status according to 
            ' whether there are items selected

            If lvwNames.SelectedItems.Count = 0 Then
                OK_Button.Enabled = False
            Else
                OK_Button.Enabled = True
            End If

        End Sub

#End Region

End Class
