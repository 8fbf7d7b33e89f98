Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

''' <summary>
''' Imports and exports the customers' delivery locations (tblCustomerLoc) through an Excel sheet
''' laid out as the grid: customer, location, two street lines, city, province, postal code.
''' </summary>
Public Class frmCustomersImportDelLoc

#Region " Export "
    ''' <summary>Shows the delivery locations on file, to check or to export as a starting sheet.</summary>
    Private Sub btnGetData_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGetData.Click
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Setting the count to 1 keeps only the fixed title row, so results from an earlier
            ' load or a loaded sheet are dropped first.
            flxDelLoc.Rows.Count = 1
            ' The ORDER BY keeps each customer's locations together. The seven selected columns
            ' fill grid columns 0 to 6 by position.
            Using rdrLoc As SqlDataReader = New SqlCommand("SELECT strCustName, strLocName, strStreet1, strStreet2, strCity, strProvince, strPostal FROM tblCustomerLoc ORDER BY strCustName, strLocName", cn).ExecuteReader
                While rdrLoc.Read
                    Dim r As Row = flxDelLoc.Rows.Add()
                    For intCol As Integer = 0 To 6
                        ' A NULL becomes a blank cell, so the exported sheet has empty cells
                        ' instead of nulls.
                        r(intCol) = If(IsDBNull(rdrLoc(intCol)), "", CStr(rdrLoc(intCol)))
                    Next
                End While
                rdrLoc.Close()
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

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnExport.Click
        ' A grid holding only the title row has nothing to export.
        If flxDelLoc.Rows.Count <= 1 Then Exit Sub
        ' The window title gives the default file name and, below, the sheet name.
        sfdExcel.FileName = Me.Text & ".xls"
        If sfdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            ' IncludeFixedCells writes the title row, which matches btnLoadFile reading a sheet
            ' whose first row holds the titles.
            flxDelLoc.SaveExcel(sfdExcel.FileName, Me.Text, FileFlags.IncludeFixedCells)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub
#End Region

#Region " Import "
    ''' <summary>Loads a sheet whose first row holds the column titles; the grid keeps its seven columns.</summary>
    Private Sub btnLoadFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click
        If ofdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            ' IncludeFixedCells reads the sheet's first row into the fixed title row, so data
            ' starts at grid row 1.
            flxDelLoc.LoadExcel(ofdExcel.FileName, FileFlags.IncludeFixedCells)
            ' The import reads columns 0 to 6, so fewer columns are refused; extra columns are
            ' loaded but never read.
            If flxDelLoc.Cols.Count < 7 Then Throw New ImportArgumentException("The sheet needs seven columns: customer, location, street 1, street 2, city, province and postal code.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' Emptying the grid to its title row means a refused sheet cannot be imported.
            flxDelLoc.Rows.Count = 1
        End Try
    End Sub

    ''' <summary>
    ''' Writes every line to tblCustomerLoc in one transaction, replacing a location of the same
    ''' name; a line naming an unknown customer stops the import and nothing is kept.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click
        If flxDelLoc.Rows.Count <= 1 Then Exit Sub
        Dim sqlTrans As SqlTransaction = Nothing
        Dim intCount As Integer = 0
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction
            ' Row 0 holds the titles, so the lines start at row 1.
            For intRow As Integer = 1 To flxDelLoc.Rows.Count - 1
                Dim strCust As String = Trim(CStr(flxDelLoc(intRow, 0)))
                Dim strLoc As String = Trim(CStr(flxDelLoc(intRow, 1)))
                ' A line with neither a customer nor a location, such as a trailing blank row, is
                ' skipped and not counted.
                If Len(strCust) = 0 AndAlso Len(strLoc) = 0 Then Continue For
                If Len(strLoc) = 0 Then Throw New ImportArgumentException("Line " & intRow & " has no location name.")
                ' Each command is given sqlTrans, because SqlClient refuses to execute a command
                ' on a connection that has an open transaction unless the command is enlisted in
                ' it.
                Dim cmdCust As New SqlCommand("SELECT COUNT(strCustName) FROM tblCustomers WHERE strCustName = @SQCust", cn, sqlTrans)
                cmdCust.Parameters.AddWithValue("@SQCust", strCust)
                If CInt(cmdCust.ExecuteScalar) = 0 Then Throw New ImportArgumentException("Line " & intRow & ": customer not found: " & strCust)
                ' The delete-then-insert replaces an existing location. Two sheet lines naming the
                ' same customer and location leave one row, the later one, yet intCount counts
                ' both.
                Dim cmdDel As New SqlCommand("DELETE FROM tblCustomerLoc WHERE strCustName = @SQCust AND strLocName = @SQLoc", cn, sqlTrans)
                cmdDel.Parameters.AddWithValue("@SQCust", strCust)
                cmdDel.Parameters.AddWithValue("@SQLoc", strLoc)
                cmdDel.ExecuteNonQuery()
                Dim cmdAdd As New SqlCommand("INSERT INTO tblCustomerLoc (strCustName, strLocName, strStreet1, strStreet2, strCity, strProvince, strPostal) VALUES (@SQCust, @SQLoc, @SQ2, @SQ3, @SQ4, @SQ5, @SQ6)", cn, sqlTrans)
                cmdAdd.Parameters.AddWithValue("@SQCust", strCust)
                cmdAdd.Parameters.AddWithValue("@SQLoc", strLoc)
                For intCol As Integer = 2 To 6
                    ' The parameter names @SQ2 to @SQ6 are built from the column index and match
                    ' the VALUES list of the insert.
                    cmdAdd.Parameters.AddWithValue("@SQ" & intCol, Trim(CStr(flxDelLoc(intRow, intCol))))
                Next
                cmdAdd.ExecuteNonQuery()
                intCount += 1
            Next
            ' The commit is reached only after every line has passed. Any exception above skips
            ' it, and the Catch rolls the transaction back.
            sqlTrans.Commit()
            ' The count excludes the blank lines that were skipped.
            MessageBox.Show(intCount & " delivery location(s) imported.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            Try
                ' The rollback has its own Try, so a failure there cannot replace the original
                ' error shown below.
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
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
#End Region

End Class
