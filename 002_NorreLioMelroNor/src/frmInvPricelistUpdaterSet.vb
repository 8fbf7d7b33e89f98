' Lets the user reprice, in bulk, every active item with intType 1 on one active price list. Load
' fills the price list combo and selects "REGULAR" if it exists, which raises the selection
' handler that fills the grid. Grid columns are part, description, unit cost, selling price,
' margin % and markup %. Editing a price or pressing Calc recomputes margin and markup per row,
' and OK writes column 3 back to tblInvPrice in one transaction. Every handler shares the
' connection cn, opening it on demand and closing it in Finally.
Imports System.Data.SqlClient

Public Class frmInvPricelistUpdaterSet

    Private Sub frmPricelistUpdaterSet_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Inactive price lists are not offered.
            Dim cmdFillPricelists As New SqlCommand("SELECT strPricelist FROM tblPricelists WHERE bitInactive = 0", cn)
            Using dr As SqlDataReader = cmdFillPricelists.ExecuteReader
                While dr.Read
                    cboPricelist.Items.Add(CStr(dr(0)))
                End While
                dr.Close()
            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Finally still closes the connection, but the combo defaults below are skipped after
            ' a failed load.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' FindStringExact returns -1 when no list is named REGULAR, which leaves nothing selected.
        ' A found index raises cboPricelist_SelectedIndexChanged, which loads the grid. Index 0 of
        ' cboMarginMarkup means margin in cmdCalc_Click.
        cboPricelist.SelectedIndex = cboPricelist.FindStringExact("REGULAR")
        cboMarginMarkup.SelectedIndex = 0
    End Sub


    Private Sub cboPricelist_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboPricelist.SelectedIndexChanged
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Shown again here because a failed earlier load hides it.
            OK_Button.Visible = True
            flxSelling.Redraw = False
            ' Keeps only the header row, so data rows start at index 1, as every loop below
            ' assumes.
            flxSelling.Rows.Count = 1

            Dim cmd As New SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInv.decLastPPUnit, " & _
                    "tblInv.decBuyToStock, tblInvPrice.decSelling FROM tblInv INNER JOIN tblInvPrice " & _
                    "ON tblInv.strPartNumber = tblInvPrice.strPartNumber WHERE (tblInv.intType = 1) " & _
                    "AND (tblInvPrice.strPricelist = @SQPriceList) AND (tblInv.bitInactive = 0)", cn)
            cmd.Parameters.AddWithValue("@SQPriceList", cboPricelist.Text)

            ' The shared setting PL_InvSortDescription picks sorting by description instead of
            ' part number.
            If PL_InvSortDescription = False Then
                cmd.CommandText &= " ORDER BY tblInv.strPartNumber"
            Else
                cmd.CommandText &= " ORDER BY tblInv.strDesc"
            End If

            Using dr As SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    Dim r As C1.Win.C1FlexGrid.Row

                    r = flxSelling.Rows.Add
                    r.Item(0) = CStr(dr(0))
                    r.Item(1) = CStr(dr(1))

                    ' Cost per stocking unit: a last purchase price of 24 for a buy-to-stock of 12
                    ' gives 2. A zero decBuyToStock makes the division throw, which ends the load
                    ' in the Catch below.
                    Dim decLP As Decimal = CDec(dr(2)) / CDec(dr(3))
                    r.Item(2) = decLP

                    Dim decSell As Decimal = CDec(dr(4))
                    r.Item(3) = decSell

                    Dim decGPMon As Decimal
                    ' GP% on selling price, e.g. cost 8, sell 10 gives (1 - 0.8) * 100 = 20. A
                    ' price at or below cost shows 0.
                    If decSell > 0 And (decSell - decLP) > 0 Then
                        decGPMon = (1 - (decLP / decSell)) * 100
                    ElseIf (decSell - decLP) <= 0 Then
                        decGPMon = 0
                    Else : decGPMon = 100
                    End If
                    ' Rounded to two decimals for display only. Nothing here is saved.
                    decGPMon = Math.Round(decGPMon, 2)
                    r.Item(4) = decGPMon

                    Dim decMarkup As Decimal
                    ' Markup is on cost: cost 8, sell 10 gives (2 / 8) * 100 = 25. A zero cost
                    ' with a positive price falls to the Else branch and shows 100.
                    If decLP > 0 And (decSell - decLP) > 0 Then
                        decMarkup = ((decSell - decLP) / decLP) * 100
                    ElseIf (decSell - decLP) <= 0 Then
                        decMarkup = 0
                    Else : decMarkup = 100
                    End If
                    decMarkup = Math.Round(decMarkup, 2)
                    r.Item(5) = decMarkup

                End While
                dr.Close()
            End Using

        Catch ex As Exception
            ' Hiding OK stops a partly filled grid from being saved.
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me)
        Finally
            ' Redraw is restored even when loading fails.
            flxSelling.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub flxSelling_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSelling.AfterEdit
        ' Only edits to the selling price column trigger a recalculation.
        If e.Col = 3 Then
            Try
                Dim decSell As Decimal = CDec(flxSelling(e.Row, 3))
                Dim decLastCost As Decimal = CDec(flxSelling(e.Row, 2))

                ' A negative entry is made positive. The cell gets the price rounded to cents, but
                ' margin and markup use the unrounded value, so 10.006 is shown as 10.01 with its
                ' margin taken from 10.006.
                If decSell < 0 Then decSell *= -1
                flxSelling(e.Row, 3) = Math.Round(decSell, 2)
                Dim decGPMon As Decimal
                If decSell > 0 And (decSell - decLastCost) > 0 Then
                    decGPMon = (1 - (decLastCost / decSell)) * 100
                ElseIf (decSell - decLastCost) <= 0 Then
                    decGPMon = 0
                Else : decGPMon = 100
                End If
                decGPMon = Math.Round(decGPMon, 2)
                flxSelling(e.Row, 4) = decGPMon

                Dim decMarkup As Decimal
                If decLastCost > 0 And (decSell - decLastCost) > 0 Then
                    decMarkup = ((decSell - decLastCost) / decLastCost) * 100
                ElseIf (decSell - decLastCost) <= 0 Then
                    decMarkup = 0
                Else : decMarkup = 100
                End If
                decMarkup = Math.Round(decMarkup, 2)
                flxSelling(e.Row, 5) = decMarkup


            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            End Try

        End If
    End Sub

    Private Sub cmdCalc_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCalc.Click
        Try
            ' A spinner value of 25 becomes 0.25.
            Dim decPercent As Decimal = nudPercent.Value / 100

            If cboMarginMarkup.SelectedIndex = 0 Then ' percent is margin
                ' A 100% margin would make 1 - decPercent zero in the division below, so it is
                ' capped at 99.99%.
                If decPercent >= 1 Then
                    decPercent = 0.9999D
                    MessageBox.Show("Maximum margin percent is 99.99%", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If

            For intRow As Integer = 1 To flxSelling.Rows.Count - 1
                Dim decSell As Decimal = CDec(flxSelling(intRow, 3))
                Dim decLP As Decimal = CDec(flxSelling(intRow, 2))
                Dim decPrice As Decimal = 0

                ' A zero or negative cost leaves the new price at 0.
                If decLP > 0 Then
                    If cboMarginMarkup.SelectedIndex = 0 Then ' percent is margin
                        ' Margin is on price and markup on cost: at 20%, cost 8 gives 8 / 0.8 = 10
                        ' as margin and 8 * 1.2 = 9.6 as markup.
                        decPrice = decLP / (1 - decPercent)
                    Else
                        decPrice = decLP * (1 + decPercent)
                    End If
                End If

                ' With no option checked the price stays unrounded. Decimal Math.Round rounds
                ' halves to even, so 2.5 becomes 2.
                If optWhole.Checked = True Then
                    decPrice = Math.Round(decPrice, 0)
                ElseIf optFive.Checked = True Then
                    decPrice = Math.Round(decPrice, 2)
                    ' Nearest 0.05: 9.62 / 0.05 = 192.4, which rounds to 192, giving 9.60.
                    decPrice = Math.Round(decPrice / 0.05D, 0) * 0.05
                ElseIf optOne.Checked = True Then
                    decPrice = Math.Round(decPrice, 2)
                ElseIf optZeroOne.Checked = True Then
                    decPrice = Math.Round(decPrice, 4)
                End If

                If decPrice < 0 Then decPrice = 0

                ' Margin and markup below use the rounded price just stored.
                flxSelling(intRow, 3) = decPrice

                Dim decGPMon As Decimal
                If decPrice > 0 And (decPrice - decLP) > 0 Then
                    decGPMon = (1 - (decLP / decPrice)) * 100
                ElseIf (decPrice - decLP) <= 0 Then
                    decGPMon = 0
                Else : decGPMon = 100
                End If
                decGPMon = Math.Round(decGPMon, 2)
                flxSelling(intRow, 4) = decGPMon

                Dim decMarkup As Decimal
                If decLP > 0 And (decPrice - decLP) > 0 Then
                    decMarkup = ((decPrice - decLP) / decLP) * 100
                ElseIf (decPrice - decLP) <= 0 Then
                    decMarkup = 0
                Else : decMarkup = 100
                End If
                decMarkup = Math.Round(decMarkup, 2)
                flxSelling(intRow, 5) = decMarkup
            Next

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        ' Commits any open cell edit so AfterEdit runs and the typed value is included in the
        ' save.
        flxSelling.FinishEditing()

        ' An empty grid closes the form without touching the database.
        If flxSelling.Rows.Count = 1 Then Me.Close() : Exit Sub

        Dim trans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trans = cn.BeginTransaction

            ' One command is reused for every row, with its parameters cleared each pass.
            Dim cmd As New SqlCommand("UPDATE tblInvPrice SET decSelling = @SQSell WHERE strPartNumber = @SQPart AND strPricelist = @SQPricelist", cn, trans)

            ' Every row is written, changed or not.
            For intRow As Integer = 1 To flxSelling.Rows.Count - 1
                Dim decSell As Decimal = CDec(flxSelling(intRow, 3))

                ' Prices are always saved to cents, so a four-decimal rounding choice in Calc is
                ' cut to two here.
                decSell = Math.Round(decSell, 2)

                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@SQSell", decSell)
                cmd.Parameters.AddWithValue("@SQPart", CStr(flxSelling(intRow, 0)))
                ' Uses the combo's current text, the same list that filled the grid.
                cmd.Parameters.AddWithValue("@SQPricelist", cboPricelist.Text)
                cmd.ExecuteNonQuery()
            Next

            ' Committed only after every row updates, so any failure leaves all prices unchanged.
            trans.Commit()
            Me.Close()

        Catch ex As Exception
            Try
                ' A failed rollback is ignored so that the original error is the one shown.
                If trans IsNot Nothing Then trans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub nudPercent_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudPercent.Enter
        ' Selecting all the text on entry lets typing replace the whole value.
        nudPercent.Select(0, 1000)
    End Sub


End Class
