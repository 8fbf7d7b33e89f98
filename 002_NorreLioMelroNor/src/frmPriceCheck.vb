Imports System.Data.SqlClient

''' <summary>
''' Answers "what does this item cost and is it in stock" without opening a document: the item's
''' description, its stock and its selling price on every price list.
''' </summary>
Public Class frmPriceCheck

#Region " Lookup "
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Using frmPicker As New frmInvPicker(frmInvPicker.InvTypeFind.ItemServiceAndJournal, txtPartNumber.Text)
            If frmPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                txtPartNumber.Text = frmPicker.strPickedPart
                ShowPrices()
            End If
        End Using
    End Sub

    ''' <summary>Enter in the item box looks the item up, by part number or bar code.</summary>
    Private Sub txtPartNumber_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtPartNumber.KeyDown
        If e.KeyCode = Keys.Enter Then
            e.SuppressKeyPress = True
            ShowPrices()
        End If
    End Sub

    Private Sub ShowPrices()
        lblDesc.Text = ""
        lblStock.Text = ""
        lvwPrices.Items.Clear()
        If Len(Trim(txtPartNumber.Text)) = 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdItem As New SqlCommand("SELECT strPartNumber, strDesc, decSumOnHand, decSumAvail, strStockUnit FROM tblInv WHERE strPartNumber = @SQPart OR strBarCode = @SQPart", cn)
            cmdItem.Parameters.AddWithValue("@SQPart", Trim(txtPartNumber.Text))
            Using rdrItem As SqlDataReader = cmdItem.ExecuteReader
                If Not rdrItem.Read Then
                    lblDesc.Text = "Item not found."
                    Exit Sub
                End If
                txtPartNumber.Text = CStr(rdrItem(0))
                lblDesc.Text = CStr(rdrItem(1))
                lblStock.Text = "On hand: " & Format(CDec(rdrItem(2)), "#,##0.00") & "   Available: " & Format(CDec(rdrItem(3)), "#,##0.00") & " " & CStr(rdrItem(4))
                rdrItem.Close()
            End Using
            Dim cmdPrices As New SqlCommand("SELECT strPricelist, decSelling FROM tblInvPrice WHERE strPartNumber = @SQPart ORDER BY strPricelist", cn)
            cmdPrices.Parameters.AddWithValue("@SQPart", txtPartNumber.Text)
            Using rdrPrices As SqlDataReader = cmdPrices.ExecuteReader
                While rdrPrices.Read
                    lvwPrices.Items.Add(CStr(rdrPrices(0))).SubItems.Add(Format(CDec(rdrPrices(1)), "#,##0.00"))
                End While
                rdrPrices.Close()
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
#End Region

    ''' <summary>The main window shows the check modeless, where the button's Cancel result alone closes nothing.</summary>
    Private Sub Close_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Close_Button.Click
        Me.Close()
    End Sub

End Class
