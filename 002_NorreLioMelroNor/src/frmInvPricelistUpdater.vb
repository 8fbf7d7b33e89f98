' Loads the active price lists into a source and a target combo box, fills a grid with part
' number, description and selling price from the source list, computes new prices by a percentage
' with a chosen rounding, and writes them to the target list in one transaction. Every handler
' opens the shared connection cn only if needed and closes it in Finally, so none relies on
' another leaving it open. Grid column 2 holds the loaded price and column 3 the new price; the
' calculation reads only column 2, so repeated runs do not compound.
Imports System.Data.SqlClient

Public Class frmInvPricelistUpdater
    Private Sub frmFixedSellingPriceUpdater_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim comGetPricelists As New SqlCommand("SELECT strPricelist FROM tblPricelists WHERE bitInactive = 0", cn)

            ' Both combo boxes get the same names in query order.
            Using PricelistReader As SqlDataReader = comGetPricelists.ExecuteReader()
                With PricelistReader
                    Do While .Read
                        cboUpdateList.Items.Add(CStr(.Item(0)))
                        cboIncDecList.Items.Add(CStr(.Item(0)))
                    Loop
                    .Close()
                End With
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Skips the default selections below, though Finally still closes the connection.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' FindStringExact returns -1 when no REGULAR list exists, leaving nothing selected.
        cboUpdateList.SelectedIndex = cboUpdateList.FindStringExact("REGULAR")
        ' Changing this index raises SelectedIndexChanged, which loads the grid; cn is already
        ' closed here, so that handler opens it itself.
        cboIncDecList.SelectedIndex = cboIncDecList.FindStringExact("REGULAR")
        ' Index 0 means increase, as the calculation tests.
        cboDirection.SelectedIndex = 0
    End Sub

    Private Sub cboIncDecList_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboIncDecList.SelectedIndexChanged
        Dim rowNew As C1.Win.C1FlexGrid.Row

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            flxSelling.Redraw = False

            ' Keeps only the header row, dropping rows from an earlier list.
            flxSelling.Rows.Count = 1

            Dim comGet As New SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvPrice.decSelling FROM tblInv INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber WHERE (tblInv.intType <> 5) AND (tblInv.bitInactive = 0) AND (tblInvPrice.strPricelist = @SQPriceList)", cn)
            comGet.Parameters.AddWithValue("@SQPriceList", cboIncDecList.Text)

            If PL_InvSortDescription = False Then
                comGet.CommandText &= " ORDER BY tblInv.strPartNumber"
            Else
                comGet.CommandText &= " ORDER BY tblInv.strDesc"
            End If

            Using InvReader As SqlDataReader = comGet.ExecuteReader()
                With InvReader
                    Do While .Read
                        rowNew = flxSelling.Rows.Add
                        rowNew(0) = CStr(.Item(0))
                        rowNew(1) = CStr(.Item(1))
                        rowNew(2) = CDec(.Item(2))
                        ' The new-price column starts equal to the old price until a calculation
                        ' or edit changes it.
                        rowNew(3) = CDec(.Item(2))
                    Loop
                    .Close()
                End With
            End Using

            ' Hidden on failure so a partly loaded grid cannot be saved.
            OK_Button.Visible = True

        Catch ex As Exception
            OK_Button.Visible = False
            ErrorDialog.Show(ex, Me)
        Finally
            flxSelling.Redraw = True

            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdCalc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCalc.Click
        Try
            ' A spinner value of 12.5 gives 0.125.
            Dim decPercentage As Decimal = nudPercent.Value / 100
            Dim rowCalc As Integer
            Dim decPriceOld As Decimal
            Dim decPriceNew As Decimal

            For rowCalc = 1 To flxSelling.Rows.Count - 1
                decPriceOld = flxSelling(rowCalc, 2)
                decPriceNew = 0

                If cboDirection.SelectedIndex = 0 Then
                    ' With an old price of 10.00 and 12.5 percent, up gives 11.25 and down gives
                    ' 8.75.
                    decPriceNew = (1 + decPercentage) * decPriceOld
                Else
                    decPriceNew = (1 - decPercentage) * decPriceOld
                End If

                If optWhole.Checked Then
                    decPriceNew = Math.Round(decPriceNew, 0)
                ElseIf optFive.Checked Then
                    decPriceNew = Math.Round(decPriceNew, 2)
                    ' Snaps to the nearest 0.05: 11.27 / 0.05 = 225.4, rounded to 225, times 0.05
                    ' gives 11.25.
                    decPriceNew = Math.Round(decPriceNew / 0.05D, 0) * 0.05
                ElseIf optOne.Checked Then
                    decPriceNew = Math.Round(decPriceNew, 2)
                ElseIf optZeroOne.Checked Then
                    decPriceNew = Math.Round(decPriceNew, 4)
                End If

                ' A decrease above 100 percent would go negative, so it is held at zero.
                If decPriceNew < 0 Then decPriceNew = 0

                flxSelling(rowCalc, 3) = decPriceNew
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Dim strComm As String
        Dim traSave As SqlTransaction = Nothing
        Dim comSaveInvPrice As SqlCommand

        Dim decSelling As Decimal
        Dim intRowID As Integer

        ' Commits a cell still being edited so its value is saved.
        flxSelling.FinishEditing()

        ' Only the header row means there is nothing to save.
        If flxSelling.Rows.Count = 1 Then
            Me.Close()
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            traSave = cn.BeginTransaction

            strComm = "UPDATE tblInvPrice SET decSelling = @SQSell WHERE strPartNumber = @SQPart AND strPricelist = @SQPricelist"
            comSaveInvPrice = New SqlCommand(strComm, cn, traSave)

            For intRowID = 1 To flxSelling.Rows.Count - 1
                decSelling = flxSelling(intRowID, 3)

                ' Saved prices are rounded to 4 or 2 places whatever rounding was chosen, so
                ' hand-typed values are rounded too.
                If optZeroOne.Checked Then
                    decSelling = Math.Round(decSelling, 4)
                Else
                    decSelling = Math.Round(decSelling, 2)
                End If

                With comSaveInvPrice
                    .Parameters.Clear()

                    .Parameters.AddWithValue("@SQSell", decSelling)
                    .Parameters.AddWithValue("@SQPart", CStr(flxSelling(intRowID, 0)))
                    ' The target list comes from cboUpdateList, which may differ from the loaded
                    ' list, so prices can be copied into another list; parts with no row in that
                    ' list are not changed.
                    .Parameters.AddWithValue("@SQPricelist", cboUpdateList.Text)

                    .ExecuteNonQuery()
                End With
            Next

            ' All updates commit together; any failed row throws to the Catch and none are kept.
            traSave.Commit()

            Me.Close()

        Catch ex As Exception
            Try
                ' A failing rollback is ignored so the original error is the one shown.
                If traSave IsNot Nothing Then traSave.Rollback()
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

    Private Sub flxSelling_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSelling.AfterEdit
        Dim decSell As Decimal

        If e.Col = 3 Then
            decSell = flxSelling(e.Row, 3)

            ' Only the new-price column is checked; a typed -4.50 becomes 4.50.
            If decSell < 0 Then
                decSell = decSell * -1
                flxSelling(e.Row, 3) = decSell
            End If
        End If
    End Sub

    Private Sub nudPercent_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudPercent.Enter
        ' Selects the whole value on entry so typing replaces it.
        nudPercent.Select(0, 1000)
    End Sub
End Class
