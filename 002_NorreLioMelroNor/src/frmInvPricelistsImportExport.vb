' Reads the selling prices of one active pricelist into a grid, exports that grid to an Excel
' file, loads an edited Excel file back into the grid, and writes its prices to the database. The
' grid is the state the handlers share. Getting data or loading a file fills it, and export and
' import read it. Changing the pricelist or the match mode empties it. Column 0 holds row numbers,
' and columns 1 to 3 hold the key (part number or barcode), the description and the selling price.
' All database work uses the shared connection cn, which each handler opens and then closes in its
' Finally block.
Imports NorreLio.Obberen.Common.localization
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient

Public Class frmInvPricelistsImportExport
    Private Sub btnHome_Click(sender As System.Object, e As System.EventArgs) Handles btnHome.Click
        ' BringToFront alone does not show a minimized window, so the main form is restored first.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub frm_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub frmInvPricelistsImportExport_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Only active pricelists (bitInactive = 0) are offered in cboFilter.
            Dim cmd As New SqlCommand("SELECT strPricelist FROM tblPricelists WHERE bitInactive = 0", cn)
            Using drf As SqlDataReader = cmd.ExecuteReader
                Do While drf.Read
                    cboFilter.Items.Add(CType(drf(0), String))
                Loop
                drf.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Exit Sub still runs the Finally block, so the connection is closed. The default
            ' "REGULAR" selection below is skipped.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' FindStringExact returns -1 when no "REGULAR" item exists, which leaves no pricelist
        ' selected. Setting either index raises the matching SelectedIndexChanged handler, which
        ' clears the grid.
        cboFilter.SelectedIndex = cboFilter.FindStringExact("REGULAR")
        ' Index 0 means match by part number, and any other index means match by barcode. Get,
        ' load and import all branch on this.
        cboMatch.SelectedIndex = 0
    End Sub

    Private Sub cboFilter_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboFilter.SelectedIndexChanged
        ' Resets the grid to the header row and the row-number column. Export and import then do
        ' nothing, so data fetched under one pricelist or match mode cannot be written under
        ' another.
        flxImportExport.Rows.Count = 1
        flxImportExport.Cols.Count = 1
        flxImportExport.Cols.Fixed = 1
    End Sub

    Private Sub cboMatch_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cboMatch.SelectedIndexChanged
        flxImportExport.Rows.Count = 1
        flxImportExport.Cols.Count = 1
        flxImportExport.Cols.Fixed = 1
    End Sub

    Private Sub btnGetData_Click(sender As System.Object, e As System.EventArgs) Handles btnGetData.Click
        Dim myProgress As New frmProgressDialog
        Try
            ' Redraw is turned back on in Finally, even if the read fails.
            flxImportExport.Redraw = False
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            If cn.State <> ConnectionState.Open Then cn.Open()
            myProgress.proStatusBar.Value = 0
            ' The count spans all items with intType <> 5, not only those priced in the selected
            ' list. It serves only as the progress bar's maximum.
            Dim cmdx As New SqlCommand("SELECT COUNT(strPartNumber) FROM tblInv WHERE (intType <> 5)", cn)
            cmdx.Parameters.AddWithValue("@SQPriceList", cboFilter.Text)
            Dim iCount As Integer = CInt(cmdx.ExecuteScalar)

            myProgress.proStatusBar.Maximum = iCount
            myProgress.Show()

            Dim cmd As New SqlCommand
            cmd.Connection = cn
            ' The SQL column names become the grid's header captions. btnLoadFile checks for
            ' exactly these names: strPartNumber or strBarCode, then strDesc, then decSelling.
            If cboMatch.SelectedIndex = 0 Then
                cmd.CommandText = "SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvPrice.decSelling " & _
                                  "FROM tblInv INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber " & _
                                  "WHERE (tblInv.intType <> 5) AND (tblInvPrice.strPricelist = @SQPriceList)"
            Else
                cmd.CommandText = "SELECT tblInv.strBarCode, tblInv.strDesc, tblInvPrice.decSelling " & _
                                  "FROM tblInv INNER JOIN tblInvPrice ON tblInv.strPartNumber = tblInvPrice.strPartNumber " & _
                                  "WHERE (tblInv.intType <> 5) AND (tblInvPrice.strPricelist = @SQPriceList)"
            End If
            cmd.Parameters.AddWithValue("@SQPriceList", cboFilter.Text)

            If mSystemVariables.PL_InvSortDescription = False Then
                cmd.CommandText &= " ORDER BY tblInv.strPartNumber"
            Else
                cmd.CommandText &= " ORDER BY tblInv.strDesc"
            End If

            Using dr As SqlDataReader = cmd.ExecuteReader
                Dim i As Integer
                ' Cols.Add()(0) adds a column and writes the field name into its header cell. Grid
                ' column i holds reader field i-1, so decSelling (field 2) lands in column 3 and
                ' gets a right-aligned header.
                For i = 1 To dr.FieldCount
                    flxImportExport.Cols.Add()(0) = dr.GetName(i - 1)
                    Select Case i - 1
                        Case 2
                            flxImportExport.Cols(i).TextAlignFixed = C1.Win.C1FlexGrid.TextAlignEnum.RightCenter
                    End Select
                Next

                Dim objRow As C1.Win.C1FlexGrid.Row
                Do While dr.Read
                    myProgress.proStatusBar.Value += 1
                    myProgress.lblStatus.Text = "Reading Items (" & CStr(myProgress.proStatusBar.Value) & ") of (" & CStr(myProgress.proStatusBar.Maximum) & ")"

                    ' DoEvents lets the progress dialog repaint during a long read.
                    Application.DoEvents()

                    objRow = flxImportExport.Rows.Add
                    ' Column 0 shows the row's own index, which is the row number that import
                    ' error messages use.
                    objRow(0) = objRow.Index

                    For i = 1 To dr.FieldCount
                        objRow(i) = dr(i - 1)
                    Next i
                Loop
                dr.Close()
            End Using
        Catch ex As Exception
            myProgress.Close()
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            flxImportExport.Redraw = True
            myProgress.Close()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub btnExport_Click(sender As System.Object, e As System.EventArgs) Handles btnExport.Click
        ' Exports only when there is at least one data row and one data column.
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub
        Try
            ' Hiding column 0 lets the VisibleOnly flag leave row numbers out of the sheet, so the
            ' sheet starts with the key column, which is the layout btnLoadFile expects. The
            ' Finally block restores the column even when the dialog is cancelled.
            flxImportExport.Cols.Fixed = 0
            flxImportExport.Cols(0).Visible = False

            ' The form caption supplies both the default file name and the sheet name.
            sfdExcel.FileName = Me.Text & ".xls"

            If sfdExcel.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim szFile As String = sfdExcel.FileName
            If Len(szFile) = 0 Then Exit Sub

            flxImportExport.SaveExcel(szFile, Me.Text, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells Or C1.Win.C1FlexGrid.FileFlags.VisibleOnly)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Visible = True
        End Try
    End Sub

    Private Sub btnLoadFile_Click(sender As System.Object, e As System.EventArgs) Handles btnLoadFile.Click
        Try
            flxImportExport.Rows.Count = 1
            ' Zero columns lets LoadExcel put the sheet's first column at grid column 0.
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0

            If ofdExcel.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Dim szFile As String = ofdExcel.FileName
            If Len(szFile) = 0 Then Exit Sub

            ' IncludeFixedCells loads the sheet's first row into grid row 0, which is the header
            ' checked below.
            flxImportExport.LoadExcel(szFile, C1.Win.C1FlexGrid.FileFlags.IncludeFixedCells)

            ' The inserted column shifts the sheet's columns to 1..n, matching the layout
            ' btnGetData builds. Then each row is numbered.
            flxImportExport.Cols.Insert(0)
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Width = 24
            Dim i As Integer
            For i = 1 To flxImportExport.Rows.Count - 1
                flxImportExport(i, 0) = i
            Next

            ' After the insert, a count of 1 means the sheet had no columns.
            If flxImportExport.Cols.Count <= 1 Then
                Throw New ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")
            End If

            If cboMatch.SelectedIndex = 0 Then
                ' CompareMethod.Text makes the header check case-insensitive. A sheet exported in
                ' barcode mode fails here in part-number mode, because its first header is
                ' strBarCode.
                If StrComp("strPartNumber", CStr(flxImportExport(0, 1)), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Part Number): Import file is missing header (top row) and is therefore rejected.")
                End If
            Else
                If StrComp("strBarCode", CStr(flxImportExport(0, 1)), CompareMethod.Text) <> 0 Then
                    Throw New ImportArgumentException("(Barcode): Import file is missing header (top row) and is therefore rejected.")
                End If
            End If
            If StrComp("strDesc", CStr(flxImportExport(0, 2)), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Desc): Import file is missing header (top row) and is therefore rejected.")
            End If
            If StrComp("decSelling", CStr(flxImportExport(0, 3)), CompareMethod.Text) <> 0 Then
                Throw New ImportArgumentException("(Selling): Import file is missing header (top row) and is therefore rejected.")
            End If
            ' Removes columns past decSelling from the right so the remaining indices stay valid.
            ' For example, a 5-column sheet gives Cols.Count 6, so columns 5 and 4 are removed.
            For i = flxImportExport.Cols.Count - 1 To 4 Step -1
                flxImportExport.Cols.Remove(i)
            Next
        Catch ex As Exception
            ' Any failure leaves the grid empty, so import cannot run on a partly loaded or
            ' rejected sheet.
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try
    End Sub

    Private Sub btnImport_Click(sender As System.Object, e As System.EventArgs) Handles btnImport.Click
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub
        If MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub
        Dim i As Integer, ii As Integer

        ' Blank cells come back as Nothing and are set to empty strings before the import reads
        ' keys and prices.
        For i = 1 To flxImportExport.Cols.Count - 1
            For ii = 1 To flxImportExport.Rows.Count - 1
                If flxImportExport(ii, i) Is Nothing Then
                    flxImportExport(ii, i) = ""
                End If
            Next
        Next

        Dim tx As SqlTransaction = Nothing
        Dim iModified As Integer = 0

        Dim myProgress As New frmProgressDialog
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' A single transaction covers every row, so either all updates commit or all are
            ' rolled back.
            tx = cn.BeginTransaction

            myProgress.proStatusBar.Value = 0
            myProgress.proStatusBar.Maximum = flxImportExport.Rows.Count - 1
            myProgress.Show()

            For i = 1 To flxImportExport.Rows.Count - 1
                myProgress.proStatusBar.Value += 1
                myProgress.lblStatus.Text = "Importing Items (" & CStr(myProgress.proStatusBar.Value) & ") of (" & CStr(myProgress.proStatusBar.Maximum) & ")"
                Application.DoEvents()

                ' Rows with an empty key are skipped without counting as a mismatch.
                If Len(CStr(flxImportExport(i, 1))) > 0 Then
                    Dim cmd As New SqlCommand
                    cmd.Connection = cn
                    cmd.Transaction = tx

                    If cboMatch.SelectedIndex = 0 Then
                        cmd.CommandText = "UPDATE tblInvPrice SET decSelling = @SQSell WHERE strPartNumber = @SQPart AND strPricelist = @SQPricelist"
                    Else
                        cmd.CommandText = "UPDATE tblInvPrice SET decSelling = @SQSell WHERE strPartNumber = (SELECT strPartNumber FROM tblInv WHERE strBarCode = @SQPart) AND strPricelist = @SQPricelist"
                    End If

                    ' Blank or non-numeric prices become 0, values are rounded to 4 decimals, and
                    ' negatives are clamped to 0. For example, "12.34567" becomes 12.3457, "-5"
                    ' becomes 0 and "abc" becomes 0.
                    Dim decSelling As Decimal = 0
                    Dim szAmount As String = CStr(flxImportExport(i, 3))
                    If (Len(szAmount) > 0 And IsNumeric(szAmount)) Then
                        decSelling = CDec(szAmount)
                    End If
                    decSelling = Math.Round(decSelling, 4)
                    If decSelling < 0 Then decSelling = 0

                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@SQSell", decSelling)
                    cmd.Parameters.AddWithValue("@SQPart", CStr(flxImportExport(i, 1)))
                    cmd.Parameters.AddWithValue("@SQPricelist", cboFilter.Text)
                    Dim iCurrent As Integer = cmd.ExecuteNonQuery

                    ' When an update matches no rows, the whole import is aborted and rolled back
                    ' unless chkIgnore is checked. The row number in the message is the one shown
                    ' in column 0. iModified counts only rows the database reports as changed.
                    If iCurrent = 0 And chkIgnore.Checked = False Then
                        Throw New InvalidUserOperationException("Item Number or pricelist not matched on Row: " & i & ". Import Cancelled.")
                    ElseIf iCurrent > 0 Then
                        iModified += iCurrent
                    End If

                End If
            Next
            tx.Commit()
            ' Other open forms are refreshed only after the commit succeeds.
            mSystemVariables.MainForm.RefreshAllForms()
        Catch ex As Exception
            myProgress.Close()
            Try
                ' tx is still Nothing if opening the connection or starting the transaction
                ' failed.
                If Not tx Is Nothing Then
                    tx.Rollback()
                End If
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ' Exit Sub skips the summary message but still runs Finally.
            Exit Sub
        Finally
            myProgress.Close()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Reports the total number of price rows updated, which can differ from the grid's row
        ' count when rows are skipped or unmatched.
        MessageBox.Show("Updated: " & iModified, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Renumbers column 0 after a row is deleted so the numbers stay equal to row indices, which
    ''' import error messages refer to.
    ''' </summary>
    Private Sub flxImportExport_AfterDeleteRow(sender As System.Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportExport.AfterDeleteRow
        Dim i As Integer
        For i = 1 To flxImportExport.Rows.Count - 1
            flxImportExport(i, 0) = i
        Next
    End Sub

End Class
