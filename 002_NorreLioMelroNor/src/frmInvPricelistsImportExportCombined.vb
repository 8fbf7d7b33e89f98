' Shows selling prices for active items across every active pricelist in one grid, and round-trips
' them through Excel. Get Data fills the grid in a fixed layout: column 0 is a row number, columns
' 1 and 2 hold part number and description under the headers strPartNumber and strDesc, and each
' later column is a pricelist named in its header cell. Export writes that layout to a sheet. Load
' File reads a sheet back into the same layout. Import then writes every price cell to tblInvPrice
' in one transaction. All database work shares the connection cn, which is opened when needed and
' closed in Finally blocks.
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient
Public Class frmInvPricelistsImportExportCombined
    Private Sub frmInvPricelistsImportExportCombined_Load(sender As Object, e As EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
    End Sub

    Private Sub btnHome_Click(sender As Object, e As EventArgs) Handles btnHome.Click
        ' A minimized main form must be restored first, or BringToFront would leave it invisible.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub frm_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    ''' <summary>
    ''' Resets the grid to just the header row and the number column, which discards any loaded or
    ''' fetched data.
    ''' </summary>
    Private Sub cboFilter_SelectedIndexChanged(sender As Object, e As EventArgs)
        flxImportExport.Rows.Count = 1
        flxImportExport.Cols.Count = 1
        flxImportExport.Cols.Fixed = 1
    End Sub

    ''' <summary>
    ''' Works in two passes: it reads items into rows, then fills one pricelist column at a time
    ''' with one price query per cell.
    ''' </summary>
    Private Sub btnGetData_Click(sender As Object, e As EventArgs) Handles btnGetData.Click
        Dim frmProgDialog As New frmProgressDialog
        Try
            flxImportExport.Redraw = False

            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1

            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim cmdCount As New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInv WHERE (intType <> 5) AND (bitInactive = 0)", cn)
            ' Both counts set progress maxima. intPricelistsMax also sets how many header columns
            ' the price loop below reads.
            Dim intItemsMax As Integer = CInt(cmdCount.ExecuteScalar)

            cmdCount = New SqlCommand("SELECT COUNT(strPricelist) FROM tblPricelists WHERE (bitInactive = 0)", cn)
            Dim intPricelistsMax As Integer = CInt(cmdCount.ExecuteScalar)

            frmProgDialog.proStatusBar.Value = 0
            frmProgDialog.proStatusBar.Maximum = intItemsMax

            frmProgDialog.Show()

            ' These header texts are the exact strings that Load File checks, so a sheet exported
            ' from here can be loaded back.
            flxImportExport.Cols.Add()(0) = "strPartNumber"
            flxImportExport.Cols.Add()(0) = "strDesc"

            Dim cmd As New SqlCommand("SELECT strPartNumber, strDesc FROM tblInv WHERE (intType <> 5) AND (bitInactive = 0)", cn)
            If PL_InvSortDescription = False Then
                cmd.CommandText += " ORDER BY tblInv.strPartNumber"
            Else
                cmd.CommandText += " ORDER BY tblInv.strDesc"
            End If

            Using r As SqlDataReader = cmd.ExecuteReader
                Do While r.Read
                    frmProgDialog.proStatusBar.Value += 1
                    frmProgDialog.lblStatus.Text = "Reading Items (" & frmProgDialog.proStatusBar.Value & ") of (" & frmProgDialog.proStatusBar.Maximum & ")"
                    ' DoEvents lets the progress dialog repaint during the long read loop.
                    Application.DoEvents()

                    Dim row As C1.Win.C1FlexGrid.Row = flxImportExport.Rows.Add
                    ' The number column holds the grid row index, so it starts at 1 under the
                    ' header row.
                    row.Item(0) = row.Index
                    For i As Integer = 0 To 1
                        row.Item(i + 1) = CStr(r.Item(i))
                    Next
                Loop
                r.Close()
            End Using

            '********Pricelists********
            Dim cmdPricelists As New SqlCommand("SELECT strPricelist FROM tblPricelists WHERE (bitInactive = 0) ORDER BY strPricelist", cn)
            Using r As SqlDataReader = cmdPricelists.ExecuteReader
                Do While r.Read
                    flxImportExport.Cols.Add()(0) = CStr(r.Item(0))
                Loop
                r.Close()
            End Using

            frmProgDialog.proStatusBar.Value = 0
            ' The second pass takes one step per cell. For example, 200 items and 3 pricelists
            ' give 600 steps.
            frmProgDialog.proStatusBar.Maximum = intItemsMax * intPricelistsMax

            ' Columns 0 to 2 are the number, part and description, so the first pricelist is at
            ' column 3.
            Dim intPricelistStartPosition As Integer = 3
            For a As Integer = 1 To intPricelistsMax
                flxImportExport.Cols(intPricelistStartPosition).TextAlignFixed = TextAlignEnum.RightCenter

                For i As Integer = 1 To flxImportExport.Rows.Count - 1

                    frmProgDialog.proStatusBar.Value += 1
                    frmProgDialog.lblStatus.Text = "Reading Prices (" & frmProgDialog.proStatusBar.Value & ") of (" & frmProgDialog.proStatusBar.Maximum & ")"
                    Application.DoEvents()

                    Dim cmdGetPrices As New SqlCommand("SELECT decSelling FROM tblInvPrice WHERE strPartNumber = @SQPart AND strPricelist = @SQList", cn)
                    cmdGetPrices.Parameters.AddWithValue("@SQPart", CStr(flxImportExport(i, 1)))
                    ' The pricelist name comes from header row 0 of the column being filled.
                    cmdGetPrices.Parameters.AddWithValue("@SQList", CStr(flxImportExport(0, intPricelistStartPosition)))

                    ' When no price row exists, ExecuteScalar returns Nothing and CDec turns that
                    ' into 0.
                    flxImportExport(i, intPricelistStartPosition) = CDec(cmdGetPrices.ExecuteScalar)
                Next
                intPricelistStartPosition += 1
            Next

        Catch ex As Exception
            ' Closing the dialog here keeps it from covering the error. Closing it again in
            ' Finally is harmless.
            frmProgDialog.Close()
            ErrorDialog.Show(ex, Me)
        Finally
            flxImportExport.Redraw = True
            frmProgDialog.Close()
            Try
                ' Errors on close are swallowed so they cannot replace the error already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnExport_Click(sender As Object, e As EventArgs) Handles btnExport.Click
        ' There is nothing to export without at least one data row and more than the number
        ' column.
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub
        Try
            ' Unfixing and hiding the number column lets VisibleOnly leave it out, while
            ' IncludeFixedCells keeps the header row. The sheet then starts with strPartNumber, as
            ' Load File expects.
            flxImportExport.Cols.Fixed = 0
            flxImportExport.Cols(0).Visible = False

            sfdExcel.FileName = Me.Text & ".xls"
            If Not sfdExcel.ShowDialog(Me) = DialogResult.OK Then Exit Sub
            Dim fileName As String = sfdExcel.FileName
            If Len(fileName) = 0 Then Exit Sub
            flxImportExport.SaveExcel(fileName, "Pricelists", FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' This runs even when the save dialog is cancelled, because Exit Sub inside Try still
            ' passes through Finally.
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Visible = True
        End Try
    End Sub


    Private Sub btnLoadFile_Click(sender As Object, e As EventArgs) Handles btnLoadFile.Click
        Try
            ' The grid is cleared before the dialog, so cancelling leaves an empty grid, and
            ' Import will then exit.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0

            If Not ofdExcel.ShowDialog(Me) = DialogResult.OK Then Exit Sub
            Dim fileName As String = ofdExcel.FileName
            If Len(fileName) = 0 Then Exit Sub
            ' The sheet's first row lands in grid row 0, the header row that the checks below and
            ' Import read by name.
            flxImportExport.LoadExcel(fileName, FileFlags.IncludeFixedCells)
            If flxImportExport.Cols.Count = 0 Then Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")

            'Add Number column
            flxImportExport.Cols.Insert(0)
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Width = 24
            For r As Integer = 1 To flxImportExport.Rows.Count - 1 'number column
                flxImportExport.SetData(r, 0, r)
            Next

            ' Only the first two headers are checked, ignoring case. A wrong pricelist header only
            ' surfaces at import, when its update matches no row.
            If StrComp("strPartNumber", CStr(flxImportExport(0, 1)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strDesc", CStr(flxImportExport(0, 2)), CompareMethod.Text) <> 0 Then Throw New ImportArgumentException("(Desc): Import file is missing header (top row) and is therefore rejected.")


        Catch ex As Exception
            ' Any failure resets the grid to the empty layout, so a half-loaded sheet cannot be
            ' imported.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub btnImport_Click(sender As Object, e As EventArgs) Handles btnImport.Click
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub

        If MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish " & _
                         "to continue and import data?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.OK Then

            ' Convert nulls
            For c As Integer = 1 To flxImportExport.Cols.Count - 1
                For r As Integer = 1 To flxImportExport.Rows.Count - 1
                    If flxImportExport(r, c) Is Nothing Then flxImportExport(r, c) = ""
                Next
            Next

            Dim tran As SqlTransaction = Nothing
            Dim intRowsUpdated As Integer = 0
            Dim frmProgDialog As New frmProgressDialog
            Try

                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Every update shares this transaction, so a single unmatched cell rolls back the
                ' whole import.
                tran = cn.BeginTransaction
                frmProgDialog.proStatusBar.Value = 0
                ' One step per data cell: the data rows times the columns after number, part and
                ' description. For example, Rows.Count 11 and Cols.Count 5 give 10 × 2 = 20.
                ' Columns with blank headers never advance the bar.
                frmProgDialog.proStatusBar.Maximum = (flxImportExport.Rows.Count - 1) * (flxImportExport.Cols.Count - 3)
                frmProgDialog.Show()

                'Start x column after partnumber, name and number column 3
                For i As Integer = 3 To flxImportExport.Cols.Count - 1

                    'Select pricelists based on pricelist name in header
                    If Len(CStr(flxImportExport(0, i))) > 0 Then

                        'Create variable for current pricelist
                        Dim strCurrentPricelist As String = CStr(flxImportExport(0, i))

                        For x As Integer = 1 To flxImportExport.Rows.Count - 1

                            frmProgDialog.proStatusBar.Value += 1
                            frmProgDialog.lblStatus.Text = "Importing Items (" & frmProgDialog.proStatusBar.Value & ") of (" & frmProgDialog.proStatusBar.Maximum & ")"
                            Application.DoEvents()

                            'Continue with rows (items) if part number present
                            If Len(CStr(flxImportExport(x, 1))) > 0 Then

                                Dim cmd As New SqlCommand("UPDATE tblInvPrice SET decSelling = @SQSell WHERE strPartNumber = @SQPart AND strPricelist = @SQPricelist", cn, tran)

                                Dim decSellPrice As Decimal = 0
                                Dim strSellPrice As String = CStr(flxImportExport(x, i))
                                ' An empty or non-numeric cell becomes 0. Math.Round then keeps 4
                                ' decimals with midpoint-to-even, so "12.345678" gives 12.3457.
                                ' Negatives are raised to 0, so "-5" gives 0.
                                If Len(strSellPrice) > 0 And IsNumeric(strSellPrice) Then decSellPrice = CDec(strSellPrice)
                                decSellPrice = Math.Round(decSellPrice, 4)
                                If decSellPrice < 0 Then decSellPrice = 0

                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@SQSell", decSellPrice)
                                cmd.Parameters.AddWithValue("@SQPart", CStr(flxImportExport(x, 1)))
                                cmd.Parameters.AddWithValue("@SQPricelist", strCurrentPricelist)

                                Dim intUpdateSuccess As Integer = cmd.ExecuteNonQuery
                                intRowsUpdated += intUpdateSuccess
                                ' An update that changes nothing aborts the import. That covers an
                                ' unknown part, an unknown pricelist, or no existing price row for
                                ' the pair. x is the grid row, the same value shown in the number
                                ' column.
                                If intUpdateSuccess = 0 Then Throw New InvalidUserOperationException("Item Number or pricelist not matched on Row: " & x & ". Import Cancelled.")
                            End If
                        Next
                    End If
                Next

                tran.Commit()
                ' Other open forms are refreshed only after the commit, so they see the new
                ' prices.
                mSystemVariables.MainForm.RefreshAllForms()
            Catch ex As Exception
                frmProgDialog.Close()
                Try
                    If tran IsNot Nothing Then tran.Rollback()
                Catch
                End Try
                ErrorDialog.Show(ex, Me)
                ' Exit Sub skips the success message. Finally still closes the dialog and the
                ' connection.
                Exit Sub
            Finally
                frmProgDialog.Close()
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try

            ' The total adds the rows affected by every cell update across all pricelists.
            MessageBox.Show("Updated: " & intRowsUpdated, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' Renumbers after a user deletes a row, so the number column keeps matching the row numbers
    ''' that Import reports.
    ''' </summary>
    Private Sub flxImportExport_AfterDeleteRow(sender As Object, e As RowColEventArgs) Handles flxImportExport.AfterDeleteRow
        For i As Integer = 1 To flxImportExport.Rows.Count - 1 'number column
            flxImportExport(i, 0) = i
        Next
    End Sub
End Class
