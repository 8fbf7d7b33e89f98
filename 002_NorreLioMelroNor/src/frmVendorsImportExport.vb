Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

''' <summary>
''' Vendors to and from an Excel sheet, as frmCustomersImportExport does for customers: the sheet's
''' header row holds the tblVendors column names of EXPORT_COLUMNS, and an import updates the vendor
''' of each row by name or adds it when it is new.
''' </summary>
Public Class frmVendorsImportExport

    ''' <summary>The exported columns, in sheet order; the first is the key.</summary>
    Private Shared ReadOnly EXPORT_COLUMNS As String() = {"strVendName", "strContact", "strStreet1", "strStreet2", "strCity", "strProvince", "strPostal", "strPhone", "strCellPhone", "strFax", "strEmail", "strVAT", "strCK", "strField1", "strField2", "strField3", "strField4", "strField5", "strField6", "strNotes", "decDiscPercent", "intDiscDays", "intNetDue"}

    Private Sub frmVendorsImportExport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        tslCoName.Text = PL_CurrentCompanyName
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    ''' <summary>Lists the active vendors, one row each, with the column names as header.</summary>
    Private Sub btnGetData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetData.Click
        With flxImportExport
            Try
                .Redraw = False
                .Rows.Count = 1
                .Cols.Count = 1
                If cn.State <> ConnectionState.Open Then cn.Open()
                Dim cmdGet As New SqlCommand("SELECT " & String.Join(", ", EXPORT_COLUMNS) & " FROM tblVendors WHERE bitInactive = 0 ORDER BY strVendName", cn)
                Using drGet As SqlDataReader = cmdGet.ExecuteReader
                    For intField As Integer = 0 To drGet.FieldCount - 1
                        .Cols.Add.Item(0) = drGet.GetName(intField)
                    Next
                    While drGet.Read
                        Dim rowVendor As Row = .Rows.Add
                        rowVendor(0) = rowVendor.Index
                        For intField As Integer = 0 To drGet.FieldCount - 1
                            rowVendor(intField + 1) = If(drGet.IsDBNull(intField), "", drGet(intField))
                        Next
                    End While
                    drGet.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                .Redraw = True
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End Try
        End With
    End Sub

    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub
        Try
            ' The row numbers stay out of the sheet, so column A is the vendor name.
            flxImportExport.Cols.Fixed = 0
            flxImportExport.Cols(0).Visible = False
            sfdExcel.FileName = Me.Text & ".xls"
            If sfdExcel.ShowDialog(Me) <> DialogResult.OK OrElse Len(sfdExcel.FileName) = 0 Then Exit Sub
            flxImportExport.SaveExcel(sfdExcel.FileName, Me.Text, FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            flxImportExport.Cols.Fixed = 1
            flxImportExport.Cols(0).Visible = True
        End Try
    End Sub

    ''' <summary>Reads a sheet laid out as the export writes it; a sheet without the key column is refused.</summary>
    Private Sub btnLoadFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadFile.Click
        Try
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0
            If ofdExcel.ShowDialog(Me) <> DialogResult.OK OrElse Len(ofdExcel.FileName) = 0 Then Exit Sub
            flxImportExport.LoadExcel(ofdExcel.FileName, FileFlags.IncludeFixedCells)
            flxImportExport.Cols.Insert(0)
            flxImportExport.Cols.Fixed = 1
            For intRow As Integer = 1 To flxImportExport.Rows.Count - 1
                flxImportExport(intRow, 0) = intRow
            Next
            If ColumnOf(EXPORT_COLUMNS(0)) < 0 Then Throw New InvalidUserOperationException("The sheet has no strVendName column and is therefore rejected.")
        Catch ex As Exception
            flxImportExport.Rows.Count = 1
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Function ColumnOf(ByVal Name As String) As Integer
        For intCol As Integer = 1 To flxImportExport.Cols.Count - 1
            If String.Equals(CStr(flxImportExport(0, intCol)), Name, StringComparison.OrdinalIgnoreCase) Then Return intCol
        Next
        Return -1
    End Function

    ''' <summary>The row's value for a column of the sheet, typed for its tblVendors column.</summary>
    Private Function CellValue(ByVal Row As Integer, ByVal Name As String) As Object
        Dim intCol As Integer = ColumnOf(Name)
        Dim strValue As String = If(intCol < 0, "", CStr(flxImportExport(Row, intCol)))
        If Name.StartsWith("dec") Then Return If(IsNumeric(strValue), CDec(strValue), 0D)
        If Name.StartsWith("int") Then Return If(IsNumeric(strValue), CInt(strValue), 0)
        If Name = "strCellPhone" Then Return mSysFunctions.StripCharsFromNumber(strValue)
        Return If(strValue, "")
    End Function

    ''' <summary>
    ''' Updates each vendor of the sheet by name with the columns the sheet holds, or adds it with
    ''' the company's default vendor tax code; all rows in one transaction.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        If flxImportExport.Rows.Count <= 1 Or ColumnOf(EXPORT_COLUMNS(0)) < 0 Then Exit Sub
        If MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub
        Dim trnImport As SqlTransaction = Nothing
        Dim intUpdates As Integer = 0, intInserts As Integer = 0, intRow As Integer = 0
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trnImport = cn.BeginTransaction
            Dim objTax As Object = New SqlCommand("SELECT MIN(strTaxCode) FROM tblTaxCodes WHERE bitDefVendors = 1", cn, trnImport).ExecuteScalar
            Dim lstSet As New List(Of String)
            For Each strColumn As String In EXPORT_COLUMNS
                If strColumn <> EXPORT_COLUMNS(0) AndAlso ColumnOf(strColumn) >= 0 Then lstSet.Add(strColumn & " = @" & strColumn)
            Next
            For intRow = 1 To flxImportExport.Rows.Count - 1
                Dim strName As String = CStr(CellValue(intRow, EXPORT_COLUMNS(0)))
                If Len(strName) = 0 Then Continue For
                Dim cmdUpdate As New SqlCommand("UPDATE tblVendors SET " & String.Join(", ", lstSet) & If(lstSet.Count > 0, ", ", "") & "dteLastUpdated = GETDATE() WHERE strVendName = @strVendName", cn, trnImport)
                Dim cmdInsert As New SqlCommand("INSERT INTO tblVendors (" & String.Join(", ", EXPORT_COLUMNS) & ", decBalDue, decYTDPurch, decOpenOrders, intDelMethod, bitInventoryVendor, bitExpenseVendor, bitInactive, dteLastUpdated, strTaxCode, dteSince, uID) VALUES (@" & String.Join(", @", EXPORT_COLUMNS) & ", 0, 0, 0, @SQDelMethod, 1, 0, 0, GETDATE(), @SQTaxCode, @SQSince, NEWID())", cn, trnImport)
                For Each strColumn As String In EXPORT_COLUMNS
                    cmdUpdate.Parameters.AddWithValue("@" & strColumn, CellValue(intRow, strColumn))
                    cmdInsert.Parameters.AddWithValue("@" & strColumn, CellValue(intRow, strColumn))
                Next
                If cmdUpdate.ExecuteNonQuery() > 0 Then
                    intUpdates += 1
                Else
                    cmdInsert.Parameters.AddWithValue("@SQDelMethod", If(Len(CStr(CellValue(intRow, "strEmail"))) = 0, 0, 1))
                    cmdInsert.Parameters.AddWithValue("@SQTaxCode", If(objTax Is Nothing, DBNull.Value, objTax))
                    cmdInsert.Parameters.AddWithValue("@SQSince", Date.Today)
                    cmdInsert.ExecuteNonQuery()
                    intInserts += 1
                End If
            Next
            trnImport.Commit()
        Catch ex As SqlException When ex.Number = 8152
            Try
                If trnImport IsNot Nothing Then trnImport.Rollback()
            Catch
            End Try
            MessageBox.Show("Text length limit exceeded on row: " & intRow & vbCrLf & "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        Catch ex As Exception
            Try
                If trnImport IsNot Nothing Then trnImport.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        MainForm.RefreshAllForms()
        MessageBox.Show("Updated: " & intUpdates & " Added: " & intInserts, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub flxImportExport_AfterDeleteRow(ByVal sender As Object, ByVal e As RowColEventArgs) Handles flxImportExport.AfterDeleteRow
        For intRow As Integer = 1 To flxImportExport.Rows.Count - 1
            flxImportExport(intRow, 0) = intRow
        Next
    End Sub

End Class
