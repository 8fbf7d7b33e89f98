' A dialog that works out a discount amount from decOrderTotal and a percentage and ties it to a
' discount inventory item. The constructor stores whether sales or purchase discounts apply, and
' Load uses that to prefill the item. Every change to the percentage or to the rounding option
' reruns DoIt, which writes decDisValue and shows it in lblDiscValue. decOrderTotal is not
' assigned here, so it must be set before the form loads.
Imports NorreLio.Obberen.Common.Tax

Friend Class frmDiscount

    Friend decOrderTotal As Decimal
    Friend decDisValue As Decimal
    Private FormDiscountType As modTxFunctions.PL_TaxType
    
    Sub New(ByVal DiscountType As modTxFunctions.PL_TaxType)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        FormDiscountType = DiscountType

    End Sub

    Private Sub frmDiscount_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As SqlClient.SqlCommand = Nothing

            ' Only items of intType 5 whose expense account is flagged as a sales or a purchase
            ' discount account, depending on the type, are offered.
            Select Case FormDiscountType
                Case modTxFunctions.PL_TaxType.Sales
                    cmd = New SqlClient.SqlCommand("SELECT strPartNumber, strDesc FROM tblInv WHERE (bitInactive = 0) AND (intType = 5) AND (intExpAcct IN (SELECT ISNULL(intGLNumber,0) FROM tblAccounts WHERE bitLinkSalesDisc = 1))", cn)
                Case modTxFunctions.PL_TaxType.Purchases
                    cmd = New SqlClient.SqlCommand("SELECT strPartNumber, strDesc FROM tblInv WHERE (bitInactive = 0) AND (intType = 5) AND (intExpAcct IN (SELECT ISNULL(intGLNumber,0) FROM tblAccounts WHERE bitLinkPurDisc = 1))", cn)
            End Select

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' Only the first matching row is used. When it is found, the find button is hidden
                ' and OK is enabled. When nothing matches, the user must pick an item through
                ' cmdFind.
                If dr.HasRows = True Then
                    dr.Read()
                    txtPartNumber.Text = dr.Item(0)
                    txtDesc.Text = dr.Item(1)
                    cmdFind.Visible = False
                    OK_Button.Enabled = True
                    nudPercent.Focus()
                End If
                dr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' This runs even if the lookup fails, so the label always shows a value. Errors from
            ' closing the connection are ignored so they cannot hide an earlier one.
            DoIt()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub nudPercent_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPercent.Enter
        ' Selecting a long range selects the whole entry, so typing replaces the old value.
        nudPercent.Select(0, 1000)
    End Sub

    Private Sub nudPercent_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPercent.ValueChanged
        DoIt()
    End Sub

    Private Sub DoIt()
        ' At 100% the exact total is used and no rounding applies.
        If nudPercent.Value = 100 Then
            decDisValue = decOrderTotal
        ElseIf optWholeNumber.Checked = True Then
            decDisValue = Math.Round((decOrderTotal * (nudPercent.Value / 100)), 0)
        ElseIf optTenth.Checked = True Then
            decDisValue = Math.Round((decOrderTotal * (nudPercent.Value / 100)), 1)
        ElseIf optFiveCents.Checked = True Then
            ' Worked example: a total of 123.45 at 10% gives 12.345. Rounding to two places gives
            ' 12.34. Dividing by 0.05 gives 246.8, which rounds to 247, so the result is 12.35.
            decDisValue = Math.Round((decOrderTotal * (nudPercent.Value / 100)), 2)
            decDisValue = Math.Round((decDisValue / 0.05D), 0) * 0.05
        Else
            decDisValue = Math.Round((decOrderTotal * (nudPercent.Value / 100)), 2)
        End If

        lblDiscValue.Text = Format(decDisValue, "#,##0.00")

    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ' Picking an item enables OK but leaves cmdFind visible.
        Dim frm As New frmInvPicker(frmInvPicker.InvTypeFind.Journal, "", "")
        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            OK_Button.Enabled = True
            txtPartNumber.Text = frm.strPickedPart
            txtDesc.Text = frm.strPickedPartDesc
        End If
    End Sub

    ''' <summary>
    ''' CheckedChanged fires for both the option being cleared and the one being set, so DoIt runs
    ''' twice on each switch, with the same result.
    ''' </summary>
    Private Sub optNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optNone.CheckedChanged
        DoIt()
    End Sub

    Private Sub optTenth_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTenth.CheckedChanged
        DoIt()
    End Sub

    Private Sub optWholeNumber_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optWholeNumber.CheckedChanged
        DoIt()
    End Sub

    Private Sub optFiveCents_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optFiveCents.CheckedChanged
        DoIt()
    End Sub

End Class
