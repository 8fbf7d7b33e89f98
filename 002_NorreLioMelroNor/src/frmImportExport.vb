Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

''' <summary>
''' The import and export window the list imports share (ledger accounts, vendors, inventory): Get Data
''' lists the table with its column names as header, Export writes that to an Excel sheet, Load File
''' reads such a sheet back and Import writes its rows, updating by key or adding, in one
''' transaction. Each derived form names its table and columns and writes its own rows.
''' </summary>
Public MustInherit Class frmImportExport

#Region "What a derived form gives"
    ''' <summary>The exported columns, in sheet order; the first is the key.</summary>
    Protected MustOverride ReadOnly Property ExportColumns As String()
    ''' <summary>FROM, WHERE and ORDER BY of Get Data.</summary>
    Protected MustOverride ReadOnly Property SelectFrom As String
    ''' <summary>Writes sheet row intRow inside the transaction; returns True when it added a new record.</summary>
    Protected MustOverride Function ImportRow(ByVal intRow As Integer, ByVal trnImport As SqlTransaction) As Boolean
#End Region

#Region "Sheet"
    Private Sub frmImportExport_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
    End Sub

    Protected Function ColumnOf(ByVal strName As String) As Integer
        For intCol As Integer = 1 To flxImportExport.Cols.Count - 1
            If String.Equals(CStr(flxImportExport(0, intCol)), strName, StringComparison.OrdinalIgnoreCase) Then Return intCol
        Next
        Return -1
    End Function

    ''' <summary>
    ''' The row's value of a column, typed by the column's prefix; a column the sheet lacks, or a blank
    ''' cell, gives 0, False or "". A number or flag that cannot be read stops the import on that row.
    ''' </summary>
    Protected Overridable Function CellValue(ByVal intRow As Integer, ByVal strName As String) As Object
        Dim intCol As Integer = ColumnOf(strName)
        Dim strValue As String = If(intCol < 0, "", Trim(CStr(flxImportExport(intRow, intCol))))
        Try
            If strName.StartsWith("dec") Then Return If(Len(strValue) = 0, 0D, CDec(strValue))
            If strName.StartsWith("int") Then Return If(Len(strValue) = 0, 0, CInt(strValue))
            If strName.StartsWith("bit") Then Return If(Len(strValue) = 0, False, CBool(strValue))
        Catch ex As InvalidCastException
            Throw New ImportArgumentException("Row " & intRow & ": " & strName & " value '" & strValue & "' is not valid.")
        End Try
        Return strValue
    End Function

    ''' <summary>
    ''' The UPDATE of the record with the row's key, setting the sheet's columns (but the key and
    ''' astrSkip) and strExtraSet, with the row's values as parameters; the caller adds its own
    ''' parameters and runs it, and no record changed means the key is new.
    ''' </summary>
    Protected Function UpdateCommand(ByVal strTable As String, ByVal intRow As Integer, ByVal trnImport As SqlTransaction, ByVal strExtraSet As String, ParamArray astrSkip() As String) As SqlCommand
        Dim lstSet As New List(Of String)
        For Each strColumn As String In ExportColumns.Skip(1)
            If ColumnOf(strColumn) >= 0 AndAlso Not astrSkip.Contains(strColumn) Then lstSet.Add(strColumn & " = @" & strColumn)
        Next
        lstSet.Add(strExtraSet)
        Dim cmd As New SqlCommand("UPDATE " & strTable & " SET " & String.Join(", ", lstSet) & " WHERE " & ExportColumns(0) & " = @" & ExportColumns(0), cn, trnImport)
        AddCellParameters(cmd, intRow)
        Return cmd
    End Function

    ''' <summary>Adds the row's value of every exported column as the parameter @column.</summary>
    Protected Sub AddCellParameters(ByVal cmd As SqlCommand, ByVal intRow As Integer)
        For Each strColumn As String In ExportColumns
            cmd.Parameters.AddWithValue("@" & strColumn, CellValue(intRow, strColumn))
        Next
    End Sub
#End Region

#Region "Toolbar"
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnGetData_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetData.Click
        With flxImportExport
            Try
                .Redraw = False
                .Rows.Count = 1
                .Cols.Count = 1
                If cn.State <> ConnectionState.Open Then cn.Open()
                Using rdr As SqlDataReader = New SqlCommand("SELECT " & String.Join(", ", ExportColumns) & " " & SelectFrom, cn).ExecuteReader
                    For intField As Integer = 0 To rdr.FieldCount - 1
                        .Cols.Add.Item(0) = rdr.GetName(intField)
                    Next
                    While rdr.Read
                        Dim rowNew As Row = .Rows.Add
                        rowNew(0) = rowNew.Index
                        For intField As Integer = 0 To rdr.FieldCount - 1
                            rowNew(intField + 1) = If(rdr.IsDBNull(intField), "", rdr(intField))
                        Next
                    End While
                End Using
                tslStatus.Text = .Rows.Count - 1 & " rows"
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

    ''' <summary>The row numbers stay out of the sheet, so column A is the key.</summary>
    Private Sub btnExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnExport.Click
        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub
        Try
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

    ''' <summary>Reads a sheet laid out as the export writes it; one without the key column is refused.</summary>
    Private Sub btnLoadFile_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnLoadFile.Click
        Try
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 0
            flxImportExport.Cols.Fixed = 0
            If ofdExcel.ShowDialog(Me) <> DialogResult.OK OrElse Len(ofdExcel.FileName) = 0 Then Exit Sub
            flxImportExport.LoadExcel(ofdExcel.FileName, FileFlags.IncludeFixedCells)
            flxImportExport.Cols.Insert(0)
            flxImportExport.Cols.Fixed = 1
            RenumberRows()
            If ColumnOf(ExportColumns(0)) < 0 Then Throw New ImportArgumentException("The sheet has no " & ExportColumns(0) & " column (top row) and is therefore rejected.")
            tslStatus.Text = flxImportExport.Rows.Count - 1 & " rows loaded"
        Catch ex As Exception
            flxImportExport.Rows.Count = 1
            flxImportExport.Cols.Count = 1
            flxImportExport.Cols.Fixed = 1
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        If flxImportExport.Rows.Count <= 1 OrElse ColumnOf(ExportColumns(0)) < 0 Then Exit Sub
        If MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then Exit Sub
        Dim trnImport As SqlTransaction = Nothing
        Dim intUpdates As Integer = 0, intInserts As Integer = 0, intRow As Integer = 0
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            trnImport = cn.BeginTransaction
            For intRow = 1 To flxImportExport.Rows.Count - 1
                ' Rows without a key are skipped.
                If Len(Trim(CStr(flxImportExport(intRow, ColumnOf(ExportColumns(0)))))) = 0 Then Continue For
                If ImportRow(intRow, trnImport) Then intInserts += 1 Else intUpdates += 1
            Next
            trnImport.Commit()
        Catch ex As Exception
            Try
                If trnImport IsNot Nothing Then trnImport.Rollback()
            Catch
            End Try
            If TypeOf ex Is SqlException AndAlso CType(ex, SqlException).Number = 8152 Then
                MessageBox.Show("Text length limit exceeded on row: " & intRow & vbCrLf & "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Else
                ErrorDialog.Show(ex, Me)
            End If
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

    ''' <summary>A deleted row is simply not imported; the others keep numbers 1 to n.</summary>
    Private Sub RenumberRows() Handles flxImportExport.AfterDeleteRow
        For intRow As Integer = 1 To flxImportExport.Rows.Count - 1
            flxImportExport(intRow, 0) = intRow
        Next
    End Sub
#End Region

End Class
