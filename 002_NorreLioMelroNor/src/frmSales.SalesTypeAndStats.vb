' Drives the customer statistics panel of the sales form. Each statistics button opens a modal
' detail dialog for the customer named in the name box. The quote and credit buttons are enabled
' only when the number held in their text box's Tag is non-zero. The document type label is
' recoloured whenever its text changes.
Imports C1.Win.C1FlexGrid
Imports C1.C1Report
Imports C1.C1Excel
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The explicit values 0, 1 and 2 let a sales type be converted to and from a plain integer.
    ''' </summary>
    Friend Enum SalesType
        Invoice = 0
        SalesOrder = 1
        Quote = 2
    End Enum

    Private Sub btnStatsOpenOrders_Click(sender As System.Object, e As System.EventArgs) Handles btnStatsOpenOrders.Click
        ' With no customer name there is nothing to look up, so no dialog opens.
        If Len(txtCustName.Text) = 0 Then Exit Sub

        Dim _OpenOrders As New frmSalesDocInfo
        _OpenOrders.LoadOpenOrders(txtCustName.Text)
        _OpenOrders.ShowDialog(Me)
    End Sub

    Private Sub txtStatsOpenQuotes_TextChanged(sender As Object, e As System.EventArgs) Handles txtStatsOpenQuotes.TextChanged
        If txtStatsOpenQuotes.Text.Length = 0 Then
            btnStatsOpenQuotes.Enabled = False : Exit Sub
        End If

        ' The button state comes from the Tag, not the displayed text, so the text may be
        ' formatted while the Tag holds the raw number: a Tag of 0 disables the button, 3 enables
        ' it; a non-numeric Tag string makes CDec throw.
        Dim decQuotes As Decimal = 0 : decQuotes = CDec(txtStatsOpenQuotes.Tag)
        btnStatsOpenQuotes.Enabled = IIf(decQuotes <> 0, True, False)
    End Sub

    Private Sub btnStatsOpenQuotes_Click(sender As System.Object, e As System.EventArgs) Handles btnStatsOpenQuotes.Click
        If Len(txtCustName.Text) = 0 Then Exit Sub
        Dim _Quotes As New frmSalesDocInfo
        _Quotes.LoadQuotes(txtCustName.Text)
        _Quotes.ShowDialog(Me)
    End Sub

    Private Sub txtStatsCreditAvailable_TextChanged(sender As Object, e As System.EventArgs) Handles txtStatsCreditAvailable.TextChanged

        ' "N/A" means there is no credit figure, so the button is disabled before the Tag is ever
        ' converted.
        If txtStatsCreditAvailable.Text.Length = 0 Or txtStatsCreditAvailable.Text = "N/A" Then
            btnStatsCreditAvailable.Enabled = False : Exit Sub
        End If

        Dim decCreditAvailable As Decimal = 0 : decCreditAvailable = CDec(txtStatsCreditAvailable.Tag)
        btnStatsCreditAvailable.Enabled = IIf(decCreditAvailable <> 0, True, False)
    End Sub

    Private Sub btnStatsCreditAvailable_Click(sender As System.Object, e As System.EventArgs) Handles btnStatsCreditAvailable.Click
        Dim _Credit As New frmCreditInfo

        ' Only the credit limit is formatted here, from the decimal field; the other figures are
        ' passed as the text already shown.
        _Credit.LoadCreditInfo(frmCreditInfo.ModuleType.AR, _
                               txtCustName.Text, _
                               Format(decCreditLimitAmount, "CURRENCY"), _
                               txtStatsAccBalance.Text, _
                               txtStatsOpenOrders.Text, _
                               txtStatsCreditAvailable.Text, _
                               False, Now)
        _Credit.ShowDialog(Me)
    End Sub

    Private Sub lblDocType_TextChanged(sender As System.Object, e As System.EventArgs) Handles lblDocType.TextChanged
        ' UCase makes the match case-insensitive, and any unlisted text falls through to dark
        ' grey.
        Select Case UCase(lblDocType.Text)
            Case "SALES INVOICE"
                lblDocType.ForeColor = Color.Black
            Case "SALES ORDER"
                lblDocType.ForeColor = Color.Blue
            Case "SALES QUOTE"
                lblDocType.ForeColor = Color.Green
            Case Else
                lblDocType.ForeColor = Color.DarkGray
        End Select
    End Sub
End Class
