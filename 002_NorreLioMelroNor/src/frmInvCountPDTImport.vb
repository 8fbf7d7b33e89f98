' Lets the user resolve imported count rows against inventory before accepting the import. Column
' 0 holds a barcode and column 2 the matched part, and a true value in column 3 locks a row.
' Picking a part fills every row with the same barcode, writes that barcode to the part in tblInv,
' and refreshes the matched and unresolved counts that OK then checks.
Option Compare Text

Public Class frmInvCountPDTImport

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' UpdateMatchedResolved sets this label to the number of rows with an empty column 2. At
        ' zero the dialog closes without asking.
        If CInt(lblToResolve.Text) = 0 Then

            Me.DialogResult = DialogResult.OK
            Me.Close()

        ElseIf MessageBox.Show("Items left unresolved will not be imported. Do you wish to continue?", _
                               Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then

            Me.DialogResult = DialogResult.OK
            Me.Close()

        End If
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmInvCountPDTImport_Load(sender As Object, e As EventArgs) Handles MyBase.Load


    End Sub

    Private Sub flxImport_BeforeEdit(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImport.BeforeEdit
        ' Row 0 is the header, so only data rows are checked for the lock flag.
        If e.Row <> 0 AndAlso CBool(flxImport.Item(e.Row, 3)) Then e.Cancel = True
    End Sub

    Private Sub flxImport_CellButtonClick(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImport.CellButtonClick

        ' Only the button in column 2, the part column, opens the picker.
        If e.Col <> 2 Then Exit Sub

        Using _InvPicker As New frmInvPicker(frmInvPicker.InvTypeFind.NoBarcodeInvItemsOnly, "", "")

        If _InvPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            flxImport.Item(e.Row, 2) = _InvPicker.strPickedPart

            'Try see if part is matched on other rows
            For i = 1 To flxImport.Rows.Count - 1
                ' Option Compare Text makes StrComp ignore case here, so barcodes that differ only
                ' in case get the same part.
                If StrComp(CStr(flxImport.Item(i, 0)), CStr(flxImport.Item(e.Row, 0))) = 0 Then
                    flxImport.Item(i, 2) = _InvPicker.strPickedPart
                End If
            Next

            Try

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim cmd As New SqlClient.SqlCommand("UPDATE tblInv SET strBarCode = @SQBarCode WHERE strPartNumber = @SQPart", cn)

                cmd.Parameters.AddWithValue("@SQBarCode", CStr(flxImport.Item(e.Row, 0)))
                cmd.Parameters.AddWithValue("@SQPart", _InvPicker.strPickedPart)
                cmd.ExecuteNonQuery()

            Catch ex As Exception

                ErrorDialog.Show(ex, Me)
                ' Leaving here skips the recount, even though the grid already shows the picked
                ' part.
                Exit Sub

            Finally

                Try
                    If cn.State Then cn.Close()
                Catch
                End Try

            End Try

            UpdateMatchedResolved()

        End If
        End Using

    End Sub

    Private Sub UpdateMatchedResolved()
        Dim Matched As Integer = 0, ToResolve As Integer = 0

        For i = 1 To flxImport.Rows.Count - 1
            ' An empty or null cell counts as unresolved.
            If Len(CStr(flxImport.Item(i, 2))) > 0 Then
                Matched += 1
            Else
                ToResolve += 1
            End If
        Next

        lblMatched.Text = CStr(Matched)
        lblToResolve.Text = CStr(ToResolve)
    End Sub

End Class
