' Assigns a scanned or typed barcode to one inventory item. Pressing Enter in the box runs the
' save button, which first looks in tblInv for an item already holding that barcode and stops with
' a message if one exists. Otherwise it opens a part picker and writes the barcode to the chosen
' part. The shared connection cn is opened on demand and closed in Finally, and the box is cleared
' and refocused after every attempt so the next scan starts empty.
Imports System.Data.SqlClient

Public Class frmInvBarcodeLoader

    Private Sub txtBarcode_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarcode.KeyDown
        ' Enter is swallowed so the box gets no beep or newline, and a scanner's trailing Enter
        ' triggers the save directly.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
            cmdSave.PerformClick()
        End If
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A non-empty barcode gives a nonzero length, which converts to True, so empty input does
        ' nothing.
        If Len(txtBarcode.Text) Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmd As New SqlClient.SqlCommand("SELECT strPartNumber FROM tblInv WHERE strBarCode = @SQBarCode", cn)
                cmd.Parameters.AddWithValue("@SQBarCode", txtBarcode.Text)
                Using rdr = cmd.ExecuteReader
                    If rdr.HasRows Then
                        rdr.Read()
                        Dim itemPart As String = rdr.Item(0)
                        ' Throwing here lands in the Catch, so the duplicate is reported through
                        ' ErrorDialog and no picker is shown.
                        Throw New Obberen.Common.Settings.InvalidUserOperationException("Barcode already exists in Item Number: " & itemPart)
                    End If
                    rdr.Close()
                End Using

                Using f1 As New frmInvPicker(frmInvPicker.InvTypeFind.NoExpenseNoBarcode, "", "")
                ' Cancelling the picker exits, but Finally still clears the box and closes the
                ' connection.
                If f1.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmd2 As New SqlCommand("UPDATE tblInv SET strBarCode = @SQBarCode WHERE strPartNumber = @SQPart", cn)
                cmd2.Parameters.AddWithValue("@SQBarCode", txtBarcode.Text)
                cmd2.Parameters.AddWithValue("@SQPart", f1.strPickedPart)
                cmd2.ExecuteNonQuery()
                End Using

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                txtBarcode.Clear()
                txtBarcode.Focus()
                Try
                    If cn.State Then cn.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    Private Sub txtBarcode_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtBarcode.TextChanged
        Try
            If Len(txtBarcode.Text) > 0 Then
                Me.barBarcode.Text = txtBarcode.Text
            Else
                Me.barBarcode.Text = "0123456789"
            End If
        Catch
            Me.barBarcode.Text = "0123456789"
        End Try
    End Sub

    Private Sub cmdDone_Click(sender As System.Object, e As System.EventArgs) Handles cmdDone.Click
        Close()
    End Sub
End Class
