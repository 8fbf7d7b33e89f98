' Lists the invoice documents flagged as reserved so the user can pick one. Load fills lvwReserved
' from tblInvoiceDoc using the shared connection cn. OK returns DialogResult OK only when a row is
' selected, and activating a row takes that same path.
Imports System.Data.SqlClient
Public Class frmSalesReserveUse

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' With nothing selected, the dialog stays open instead of returning OK with no item.
        If Me.lvwReserved.SelectedItems.Count = 0 Then
            Exit Sub
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmSalesReserveUse_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Me.lvwReserved.BeginUpdate()
            Dim cm As New SqlCommand("SELECT strInvDocID, dteSystemDate, strUserName, strNotes FROM tblInvoiceDoc WHERE (bitReserved = 1) ORDER BY strInvDocID", cn)
            Using rdr As SqlDataReader = cm.ExecuteReader
                Do While rdr.Read
                    ' Each row shows the document ID as the item text, followed by the date, user
                    ' name and notes as sub-items.
                    Dim itmX As ListViewItem = Me.lvwReserved.Items.Add(CStr(rdr(0)))
                    itmX.SubItems.Add(Format(CDate(rdr(1)), "SHORT DATE"))
                    itmX.SubItems.Add(CStr(rdr(2)))
                    itmX.SubItems.Add(CStr(rdr(3)))
                Loop
                rdr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' This runs even after an error, so the list is always released from BeginUpdate and
            ' repaints.
            Me.lvwReserved.EndUpdate()
            Try
                If cn.State Then cn.Close()
            Catch x As Exception
            End Try
        End Try
    End Sub

    Private Sub lvwReserved_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwReserved.ItemActivate
        Me.OK_Button.PerformClick()
    End Sub


End Class
