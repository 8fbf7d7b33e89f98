' Moves customer records between the tblCustomers table, a C1FlexGrid and Excel files. Get Data
' fills the grid with the active customers. Export writes the grid to an .xls file whose top row
' holds the column names. Load File reads such a file back into the grid, checks the header and
' fixes bad values, and Import then updates or inserts each grid row inside one transaction. All
' four share one fixed grid layout: column 0 holds row numbers and columns 1 to 28 hold
' strCustName through bitCreditHold in the order of the SELECT. Get Data and Import open and close
' the shared connection cn themselves.
Option Explicit On
Option Strict On
Imports NorreLio.Obberen
Imports NorreLio.Obberen.Controls
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.DAL
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings.CommonConstants
Imports NorreLio.Obberen.Common.Settings.MessageConstants
Imports NorreLio.Obberen.Common.Settings.DefaultConstants
Imports C1.Win.C1FlexGrid

Public Class frmCustomersImportExport

    ''' <summary>
    ''' Puts the current company name into the status strip label when the form opens.
    ''' </summary>
    Private Sub frmCustomersImportExport_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        tslCoName.Text = mSysVariables.PL_CurrentCompanyName

    End Sub

    ''' <summary>
    ''' Brings the main window forward, restoring it first if it is minimized, so the user can go
    ''' back to it without closing this form.
    ''' </summary>
    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click

        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()

    End Sub

    ''' <summary>
    ''' Rebuilds the grid from the database. It adds one grid column per reader field, with the
    ''' field name in header row 0, and then one grid row per active customer ordered by name. The
    ''' result has the layout that Export writes and that Load File checks.
    ''' </summary>
    Private Sub btnGetData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetData.Click

        Dim pbStatus As New frmProgressDialog
        Dim Cmd As SqlCommand

        With flxImportExport

            Try

                ' Redraw stays off while rows are added, and the Finally block turns it back on
                ' even if the read fails.
                .Redraw = False
                ' Clearing down to the one fixed row and the one row-number column leaves only the
                ' headers, so a second Get Data does not add columns to the previous ones.
                .Rows.Count = 1
                .Cols.Count = 1

                ' cn is opened only when it is not already open. The Finally block closes it
                ' again.
                If cn.State <> ConnectionState.Open Then cn.Open()

                pbStatus.proStatusBar.Value = 0
                ' The progress maximum comes from a count of every tblCustomers row, while the
                ' reader below returns only rows with bitInactive = 0. If inactive customers
                ' exist, the bar stops short of its maximum.
                Cmd = New SqlCommand("SELECT COUNT(strCustName) FROM tblCustomers", cn)
                Dim RowCount As Integer = CInt(Cmd.ExecuteScalar)

                pbStatus.proStatusBar.Maximum = RowCount
                pbStatus.Show()

                ' The order of these 28 fields fixes the grid layout: field k goes to grid column
                ' k + 1, so strCustName is column 1 and bitCreditHold is column 28.
                ' btnLoadFile_Click and btnImport_Click address cells by these same column
                ' numbers.
                Cmd = New SqlCommand("SELECT strCustName, strContact, strStreet1, strStreet2, strCity, strProvince, strPostal, strPhone, strCellPhone, strFax, strEmail, strEmailInv, strEmailStat, strVAT, strCK, strField1, strField2, strField3, strField4, strField5, strField6, strNotes, decDiscPercent, intDiscDays, intNetDue, bitCreditCtrl, decCreditLimit, bitCreditHold FROM tblCustomers WHERE bitInactive = 0 ORDER BY strCustName", cn)
                Using rdrSource As SqlDataReader = Cmd.ExecuteReader

                    ' The loop runs from 1 so that grid column i lines up with reader field i - 1.
                    ' Column 0 is kept for row numbers.
                    For i As Integer = 1 To rdrSource.FieldCount

                        .Cols.Add.Item(0) = rdrSource.GetName(i - 1)

                        Select Case i - 1
                            ' Field indexes 22, 23, 24 and 26 are decDiscPercent, intDiscDays,
                            ' intNetDue and decCreditLimit. Their grid columns 23, 24, 25 and 27
                            ' get right-aligned headers.
                            Case 22 To 24, 26  'Numbers, Left as-is and right align

                                .Cols(i).TextAlignFixed = TextAlignEnum.RightCenter

                        End Select

                    Next

                    Do While rdrSource.Read

                        ' Each row read moves the bar by one, and DoEvents lets the progress
                        ' dialog repaint during the loop. It also lets other UI events run while
                        ' the reader is still open.
                        pbStatus.proStatusBar.Value += 1
                        pbStatus.lblStatus.Text = "Reading Items (" & pbStatus.proStatusBar.Value & ") of (" & pbStatus.proStatusBar.Maximum & ")"
                        Application.DoEvents()

                        Dim Rows As Row = .Rows.Add

                        ' Column 0 shows the row's own index, so the first customer is numbered 1
                        ' because row 0 is the header.
                        Rows.Item(0) = Rows.Index

                        For w As Integer = 1 To rdrSource.FieldCount

                            Rows.Item(w) = rdrSource(w - 1)

                        Next

                    Loop

                    rdrSource.Close()

                End Using

            Catch ex As Exception

                ' The dialog is closed before the error is shown so it does not stay over the
                ' error box. The Finally block closes it a second time.
                pbStatus.Close()
                mSystemVariables.ErrorDialog.Show(ex, Me)

            Finally

                .Redraw = True
                pbStatus.Close()

                Try
                    ' Errors while closing the connection are ignored so they cannot hide the
                    ' original exception or the grid reset above.
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch : End Try

            End Try

        End With

    End Sub

    ''' <summary>
    ''' Writes the grid to an Excel file chosen by the user. It exports nothing when the grid holds
    ''' only headers or only the row-number column.
    ''' </summary>
    Private Sub btnExport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport.Click

        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub

        Try

            'Set Row Headers and Hide
            With flxImportExport
                ' Column 0 is made non-fixed and hidden so that VisibleOnly leaves the row numbers
                ' out, while IncludeFixedCells still writes header row 0. The sheet's first column
                ' is then strCustName, which is what btnLoadFile_Click expects after it inserts
                ' its own column 0.
                .Cols.Fixed = 0
                .Cols(0).Visible = False
            End With

            ' The file name defaults to the form's caption, and the caption is also used as the
            ' sheet name in SaveExcel.
            sfdExcel.FileName = Me.Text & ".xls"
            ' Exit Sub from inside the Try still runs the Finally block, so the row-number column
            ' comes back even when the user cancels.
            If sfdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            Dim ExportLine As String = sfdExcel.FileName : If Len(ExportLine) = 0 Then Exit Sub
            flxImportExport.SaveExcel(ExportLine, Me.Text, FileFlags.IncludeFixedCells Or FileFlags.VisibleOnly)

        Catch ex As Exception

            mSystemVariables.ErrorDialog.Show(ex, Me)

        Finally

            'Restore Row Headers and Show
            With flxImportExport
                ' Restores the fixed, visible row-number column in every case, whether the save
                ' succeeded, failed or was cancelled.
                .Cols.Fixed = 1
                .Cols(0).Visible = True
            End With

        End Try

    End Sub

    ''' <summary>
    ''' Loads an Excel sheet into the grid, checks that its top row holds the 28 expected column
    ''' names in order, and normalises the numeric and flag columns so that btnImport_Click can
    ''' convert them. Any failure, including a cell that cannot be converted, empties the grid and
    ''' shows the error.
    ''' </summary>
    Private Sub btnLoadFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLoadFile.Click

        Try

            With flxImportExport
                ' The grid is emptied and set to no fixed columns, so the sheet's first column is
                ' loaded into grid column 0.
                .Rows.Count = 1
                .Cols.Count = 0
                .Cols.Fixed = 0
            End With

            If ofdExcel.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

            Dim ExportLine As String = ofdExcel.FileName
            If Len(ExportLine) = 0 Then Exit Sub
            flxImportExport.LoadExcel(ExportLine, FileFlags.IncludeFixedCells)
            ' Inserting a new column 0 shifts the loaded data one place to the right, so the
            ' sheet's first column becomes grid column 1. That is the same layout Get Data
            ' produces.
            flxImportExport.Cols.Insert(0)

            With flxImportExport

                .Cols.Fixed = 1
                .Cols(0).Width = 24

                ' Rows are numbered 1 to n below the header row to match the numbering in Get
                ' Data.
                For i As Integer = 1 To .Rows.Count - 1
                    .Item(i, 0) = i
                Next

            End With

            If flxImportExport.Cols.Count = 0 Then Throw New Settings.ImportArgumentException("Excel sheet appears to be blank and is therefore rejected.")

            ' Each check compares the header cell in row 0 with the expected field name, ignoring
            ' case. The first mismatch throws, so the error names only that column. A sheet with
            ' its columns in another order or with a column missing is rejected even if every name
            ' is present.
            If StrComp("strCustName", CStr(flxImportExport.Item(0, 1)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Customer Name): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strContact", CStr(flxImportExport.Item(0, 2)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Contact): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strStreet1", CStr(flxImportExport.Item(0, 3)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Street1): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strStreet2", CStr(flxImportExport.Item(0, 4)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Street2): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCity", CStr(flxImportExport.Item(0, 5)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(City): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strProvince", CStr(flxImportExport.Item(0, 6)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Province): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strPostal", CStr(flxImportExport.Item(0, 7)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Postal): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strPhone", CStr(flxImportExport.Item(0, 8)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Phone): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCellPhone", CStr(flxImportExport.Item(0, 9)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Cell Phone): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strFax", CStr(flxImportExport.Item(0, 10)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Fax): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strEmail", CStr(flxImportExport.Item(0, 11)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Email): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strEmailInv", CStr(flxImportExport.Item(0, 12)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Invoice Email): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strEmailStat", CStr(flxImportExport.Item(0, 13)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Statment Email): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strVAT", CStr(flxImportExport.Item(0, 14)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(VAT): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strCK", CStr(flxImportExport.Item(0, 15)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(CK): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strField1", CStr(flxImportExport.Item(0, 16)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Field1): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strField2", CStr(flxImportExport.Item(0, 17)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Field2): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strField3", CStr(flxImportExport.Item(0, 18)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Field3): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strField4", CStr(flxImportExport.Item(0, 19)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Field4): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strField5", CStr(flxImportExport.Item(0, 20)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Field5): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strField6", CStr(flxImportExport.Item(0, 21)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Field6): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("strNotes", CStr(flxImportExport.Item(0, 22)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Notes): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decDiscPercent", CStr(flxImportExport.Item(0, 23)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Discount Pct): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("intDiscDays", CStr(flxImportExport.Item(0, 24)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Discount Days): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("intNetDue", CStr(flxImportExport.Item(0, 25)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Net Due): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("bitCreditCtrl", CStr(flxImportExport.Item(0, 26)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Credit Control): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("decCreditLimit", CStr(flxImportExport.Item(0, 27)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Credit Limit): Import file is missing header (top row) and is therefore rejected.")
            If StrComp("bitCreditHold", CStr(flxImportExport.Item(0, 28)), CompareMethod.Text) <> 0 Then Throw New Settings.ImportArgumentException("(Credit Hold): Import file is missing header (top row) and is therefore rejected.")

            ' Columns past 28 are removed from the right. For example, a sheet with 30 columns
            ' becomes 31 grid columns (0 to 30) after the insert, and this loop removes columns 30
            ' and 29, leaving 0 to 28.
            For i As Integer = flxImportExport.Cols.Count - 1 To 29 Step -1

                flxImportExport.Cols.Remove(i)

            Next

            ' Fixes up each data row. Empty numeric cells get defaults, and out-of-range values
            ' are replaced. A text value that CDec or CInt cannot convert throws here, and the
            ' outer Catch then clears the whole grid.
            For i As Integer = 1 To flxImportExport.Rows.Count - 1

                ' Column 23 holds the discount percent and must stay between 0 and 100. For
                ' example, 150 or -5 both become decZero.
                If flxImportExport.Item(i, 23) Is Nothing Then
                    flxImportExport.Item(i, 23) = decZero
                ElseIf CDec(flxImportExport.Item(i, 23)) < decZero Or CDec(flxImportExport.Item(i, 23)) > 100D Then
                    flxImportExport.Item(i, 23) = decZero
                End If

                ' Column 24 holds the discount days and column 25 below holds the net days. Empty
                ' or negative values become 0.
                If flxImportExport.Item(i, 24) Is Nothing Then
                    flxImportExport.Item(i, 24) = 0
                ElseIf CInt(flxImportExport.Item(i, 24)) < 0D Then
                    flxImportExport.Item(i, 24) = 0
                End If

                If flxImportExport.Item(i, 25) Is Nothing Then
                    flxImportExport.Item(i, 25) = 0
                ElseIf CInt(flxImportExport.Item(i, 25)) < 0D Then
                    flxImportExport.Item(i, 25) = 0
                End If

                ' The flag in column 26 is only tested with CBool. A value that converts, such as
                ' "True" or "1", is left in the cell as it is, and only a value that throws, such
                ' as "abc", is replaced with False.
                If flxImportExport.Item(i, 26) Is Nothing Then
                    flxImportExport.Item(i, 26) = False
                Else
                    Try
                        Dim isValid As Boolean = CBool(flxImportExport.Item(i, 26))
                    Catch ex As Exception
                        flxImportExport.Item(i, 26) = False
                    End Try
                End If

                ' Column 27 holds the credit limit. An empty or negative value becomes 100000, so
                ' a value of -1 is stored as 100000.
                If flxImportExport.Item(i, 27) Is Nothing Then
                    flxImportExport.Item(i, 27) = 100000D
                ElseIf CDec(flxImportExport.Item(i, 27)) < decZero Then
                    flxImportExport.Item(i, 27) = 100000D
                End If

                ' Column 28 is checked the same way as column 26, so any value that CBool cannot
                ' convert becomes False.
                If flxImportExport.Item(i, 28) Is Nothing Then
                    flxImportExport.Item(i, 28) = False
                Else
                    Try
                        Dim isValid As Boolean = CBool(flxImportExport.Item(i, 28))
                    Catch ex As Exception
                        flxImportExport.Item(i, 28) = False
                    End Try
                End If

            Next

        Catch ex As Exception

            ' Resets the grid to one fixed header row and one fixed row-number column, so a
            ' rejected file leaves nothing that Import could write.
            With flxImportExport
                .Rows.Count = 1
                .Cols.Count = 1
                .Cols.Fixed = 1
            End With
            mSystemVariables.ErrorDialog.Show(ex, Me)

        End Try

    End Sub

    ''' <summary>
    ''' Writes every grid row with a non-empty customer name to tblCustomers, matching on
    ''' strCustName. A matching row is updated, and if no row matches a new customer is inserted.
    ''' Everything runs in one transaction, so any error rolls back all rows, and the counts are
    ''' shown only after a commit.
    ''' </summary>
    Private Sub btnImport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImport.Click

        If flxImportExport.Rows.Count <= 1 Or flxImportExport.Cols.Count <= 1 Then Exit Sub

        If MessageBox.Show("This action cannot be undone. Please make sure you have a backup before you continue. Do you wish to continue and import data?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub

        ' Empty cells are set to "" so that the CStr and Len calls below see an empty string for
        ' blank text columns.
        For c As Integer = 1 To flxImportExport.Cols.Count - 1

            For r As Integer = 1 To flxImportExport.Rows.Count - 1
                If flxImportExport(r, c) Is Nothing Then flxImportExport(r, c) = ""
            Next

        Next

        Dim SQLTrans As SqlTransaction = Nothing
        Dim Updates As Integer = 0, Inserts As Integer = 0
        Dim i As Integer

        Dim pbStatus As New frmProgressDialog

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The transaction starts on the shared connection, and every command below is created
            ' with it, so all updates and inserts commit or roll back together.
            SQLTrans = cn.BeginTransaction

            pbStatus.proStatusBar.Value = 0
            ' The maximum is the number of data rows, including rows whose customer name is empty
            ' and is later skipped.
            pbStatus.proStatusBar.Maximum = flxImportExport.Rows.Count - 1
            pbStatus.Show()

            ' ===================================================================================
            ' Check whether we need the Default Tax Code
            ' ===================================================================================
            Dim Cmd As New SqlCommand("SELECT strTaxCode FROM tblTaxCodes WHERE bitDefCustomers = 1", cn, SQLTrans)
            Dim customerTaxCode As String = ""
            ' If more than one tax code is marked bitDefCustomers, the last one read is kept. If
            ' none is marked, the string stays empty and new customers get a NULL tax code.
            Using rdr As SqlDataReader = Cmd.ExecuteReader
                Do While rdr.Read
                    customerTaxCode = CStr(rdr(0))
                Loop
            End Using
            ' ===================================================================================

            For i = 1 To flxImportExport.Rows.Count - 1

                With pbStatus.proStatusBar
                    .Value += 1 : pbStatus.lblStatus.Text = "Importing Items (" & .Value & ") of (" & .Maximum & ")"
                    Application.DoEvents()
                End With

                ' A row with an empty customer name is skipped. It is neither updated nor
                ' inserted, but it still moves the progress bar.
                If Len(CStr(flxImportExport.Item(i, 1))) > 0 Then

                    'Try to Update
                    Cmd = New SqlCommand("UPDATE tblCustomers SET strContact = @SQstrContact,strStreet1 = @SQstrStreet1,strStreet2 = @SQstrStreet2,strCity = @SQstrCity,strProvince = @SQstrProvince,strPostal = @SQstrPostal,strPhone = @SQstrPhone,strCellPhone = @SQstrCellPhone,strFax = @SQstrFax,strEmail = @SQstrEmail, strEmailInv = @SQstrEmailInv, strEmailStat = @SQstrEmailStat, strVAT = @SQstrVAT,strCK = @SQstrCK,dteUpdated = GetDate(),strField1 = @SQstrField1,strField2 = @SQstrField2,strField3 = @SQstrField3,strField4 = @SQstrField4,strField5 = @SQstrField5,strField6 = @SQstrField6,strNotes = @SQstrNotes,decDiscPercent = @SQdecDiscPercent,intDiscDays = @SQintDiscDays,intNetDue = @SQintNetDue,bitCreditCtrl = @SQbitCreditCtrl,decCreditLimit = @SQdecCreditLimit,bitCreditHold = @SQbitCreditHold WHERE strCustName = @SQstrCustName", cn, SQLTrans)
                    cmd.Parameters.AddWithValue("@SQstrContact", CStr(flxImportExport.Item(i, 2)))
                    cmd.Parameters.AddWithValue("@SQstrStreet1", CStr(flxImportExport.Item(i, 3)))
                    cmd.Parameters.AddWithValue("@SQstrStreet2", CStr(flxImportExport.Item(i, 4)))
                    cmd.Parameters.AddWithValue("@SQstrCity", CStr(flxImportExport.Item(i, 5)))
                    cmd.Parameters.AddWithValue("@SQstrProvince", CStr(flxImportExport.Item(i, 6)))
                    cmd.Parameters.AddWithValue("@SQstrPostal", CStr(flxImportExport.Item(i, 7)))
                    cmd.Parameters.AddWithValue("@SQstrPhone", CStr(flxImportExport.Item(i, 8)))
                    cmd.Parameters.AddWithValue("@SQstrCellPhone", mSysFunctions.StripCharsFromNumber(CStr(flxImportExport.Item(i, 9))))
                    cmd.Parameters.AddWithValue("@SQstrFax", CStr(flxImportExport.Item(i, 10)))
                    cmd.Parameters.AddWithValue("@SQstrEmail", CStr(flxImportExport.Item(i, 11)))
                    cmd.Parameters.AddWithValue("@SQstrEmailInv", CStr(flxImportExport.Item(i, 12)))
                    cmd.Parameters.AddWithValue("@SQstrEmailStat", CStr(flxImportExport.Item(i, 13)))
                    cmd.Parameters.AddWithValue("@SQstrVAT", CStr(flxImportExport.Item(i, 14)))
                    cmd.Parameters.AddWithValue("@SQstrCK", CStr(flxImportExport.Item(i, 15)))
                    cmd.Parameters.AddWithValue("@SQstrField1", CStr(flxImportExport.Item(i, 16)))
                    cmd.Parameters.AddWithValue("@SQstrField2", CStr(flxImportExport.Item(i, 17)))
                    cmd.Parameters.AddWithValue("@SQstrField3", CStr(flxImportExport.Item(i, 18)))
                    cmd.Parameters.AddWithValue("@SQstrField4", CStr(flxImportExport.Item(i, 19)))
                    cmd.Parameters.AddWithValue("@SQstrField5", CStr(flxImportExport.Item(i, 20)))
                    cmd.Parameters.AddWithValue("@SQstrField6", CStr(flxImportExport.Item(i, 21)))
                    cmd.Parameters.AddWithValue("@SQstrNotes", CStr(flxImportExport.Item(i, 22)))
                    cmd.Parameters.AddWithValue("@SQdecDiscPercent", CDec(flxImportExport.Item(i, 23)))
                    cmd.Parameters.AddWithValue("@SQintDiscDays", CInt(flxImportExport.Item(i, 24)))
                    cmd.Parameters.AddWithValue("@SQintNetDue", CInt(flxImportExport.Item(i, 25)))
                    cmd.Parameters.AddWithValue("@SQbitCreditCtrl", CBool(flxImportExport.Item(i, 26)))
                    cmd.Parameters.AddWithValue("@SQdecCreditLimit", CDec(flxImportExport.Item(i, 27)))
                    cmd.Parameters.AddWithValue("@SQbitCreditHold", CBool(flxImportExport.Item(i, 28)))
                    cmd.Parameters.AddWithValue("@SQstrCustName", CStr(flxImportExport.Item(i, 1)))

                    ' Updates adds the number of rows affected, not 1. If several tblCustomers
                    ' rows share the name, one grid row adds that many.
                    Dim numUpd As Integer = cmd.ExecuteNonQuery()
                    Updates += numUpd

                    ' The insert runs only when no existing row has this name. If the same name
                    ' appears twice in the grid, the first occurrence inserts and the second
                    ' updates that new row inside the same transaction.
                    If numUpd = 0 Then

                        'Can't Update, so Insert
                        Cmd = New SqlCommand("INSERT INTO tblCustomers VALUES (@SQstrCustName,@SQstrStreet1,@SQstrStreet2,@SQstrCity,@SQstrProvince,@SQstrPostal,@SQstrPhone,@SQstrCellPhone,@SQstrFax,@SQstrEmail,@SQstrVAT,@SQstrCK,0,0,0,@SQdecDiscPercent,@SQintDiscDays,@SQintNetDue,@SQintDelMethod,@SQbitCreditCtrl,@SQdecCreditLimit,@SQbitCreditHold,@SQbitInactive,GetDate(),@SQstrContact,@SQstrField1,@SQstrField2,@SQstrField3,@SQstrField4,@SQstrField5,@SQstrField6,@SQstrTaxCode,@SQdteSince,@SQstrNotes,'REGULAR',NEWID(),@SQstrEmailInv,@SQstrEmailStat)", cn, SQLTrans)
                        cmd.Parameters.AddWithValue("@SQstrCustName", CStr(flxImportExport.Item(i, 1)))
                        cmd.Parameters.AddWithValue("@SQstrStreet1", CStr(flxImportExport.Item(i, 3)))
                        cmd.Parameters.AddWithValue("@SQstrStreet2", CStr(flxImportExport.Item(i, 4)))
                        cmd.Parameters.AddWithValue("@SQstrCity", CStr(flxImportExport.Item(i, 5)))
                        cmd.Parameters.AddWithValue("@SQstrProvince", CStr(flxImportExport.Item(i, 6)))
                        cmd.Parameters.AddWithValue("@SQstrPostal", CStr(flxImportExport.Item(i, 7)))
                        cmd.Parameters.AddWithValue("@SQstrPhone", CStr(flxImportExport.Item(i, 8)))
                        cmd.Parameters.AddWithValue("@SQstrCellPhone", mSysFunctions.StripCharsFromNumber(CStr(flxImportExport.Item(i, 9))))
                        cmd.Parameters.AddWithValue("@SQstrFax", CStr(flxImportExport.Item(i, 10)))
                        cmd.Parameters.AddWithValue("@SQstrEmail", CStr(flxImportExport.Item(i, 11)))
                        cmd.Parameters.AddWithValue("@SQstrVAT", CStr(flxImportExport.Item(i, 14)))
                        cmd.Parameters.AddWithValue("@SQstrCK", CStr(flxImportExport.Item(i, 15)))
                        cmd.Parameters.AddWithValue("@SQdecDiscPercent", CDec(flxImportExport.Item(i, 23)))
                        cmd.Parameters.AddWithValue("@SQintDiscDays", CInt(flxImportExport.Item(i, 24)))
                        cmd.Parameters.AddWithValue("@SQintNetDue", CInt(flxImportExport.Item(i, 25)))
                        ' The delivery method is 0 when the main email in column 11 is empty and 1
                        ' otherwise.
                        If Len(CStr(flxImportExport.Item(i, 11))) = 0 Then cmd.Parameters.AddWithValue("@SQintDelMethod", 0) Else cmd.Parameters.AddWithValue("@SQintDelMethod", 1)
                        cmd.Parameters.AddWithValue("@SQbitCreditCtrl", CBool(flxImportExport.Item(i, 26)))
                        cmd.Parameters.AddWithValue("@SQdecCreditLimit", CDec(flxImportExport.Item(i, 27)))
                        cmd.Parameters.AddWithValue("@SQbitCreditHold", CBool(flxImportExport.Item(i, 28)))
                        ' Imported customers are always inserted as active, and their start date
                        ' is today's date.
                        cmd.Parameters.AddWithValue("@SQbitInactive", CBool(False))
                        cmd.Parameters.AddWithValue("@SQstrContact", CStr(flxImportExport.Item(i, 2)))
                        cmd.Parameters.AddWithValue("@SQstrField1", CStr(flxImportExport.Item(i, 16)))
                        cmd.Parameters.AddWithValue("@SQstrField2", CStr(flxImportExport.Item(i, 17)))
                        cmd.Parameters.AddWithValue("@SQstrField3", CStr(flxImportExport.Item(i, 18)))
                        cmd.Parameters.AddWithValue("@SQstrField4", CStr(flxImportExport.Item(i, 19)))
                        cmd.Parameters.AddWithValue("@SQstrField5", CStr(flxImportExport.Item(i, 20)))
                        cmd.Parameters.AddWithValue("@SQstrField6", CStr(flxImportExport.Item(i, 21)))
                        If Len(customerTaxCode) = 0 Then cmd.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value) Else cmd.Parameters.AddWithValue("@SQstrTaxCode", customerTaxCode)
                        cmd.Parameters.AddWithValue("@SQdteSince", Date.Today)
                        cmd.Parameters.AddWithValue("@SQstrNotes", CStr(flxImportExport.Item(i, 22)))
                        cmd.Parameters.AddWithValue("@SQstrEmailInv", CStr(flxImportExport.Item(i, 12)))
                        cmd.Parameters.AddWithValue("@SQstrEmailStat", CStr(flxImportExport.Item(i, 13)))

                        cmd.ExecuteNonQuery()
                        Inserts += 1

                    End If

                End If

            Next

            'Commit the transaction 
            SQLTrans.Commit()
            ' The other open forms are refreshed only after a successful commit, so they never
            ' show rows that were rolled back.
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As SqlException When ex.Number = 8152

            'Exceeds Text Length Limits
            pbStatus.Close()
            Try
                ' The rollback is attempted only if the transaction was started. Its own errors
                ' are ignored so the user still sees the original message.
                If SQLTrans IsNot Nothing Then SQLTrans.Rollback()
            Catch : End Try
            MessageBox.Show("Text length limit exceeded on row: " & i & vbCrLf & "Import Cancelled", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            ' Exit Sub skips the summary message, but the Finally block still runs and closes the
            ' dialog and the connection.
            Exit Sub

        Catch ex As Exception

            pbStatus.Close()
            Try
                If SQLTrans IsNot Nothing Then SQLTrans.Rollback()
            Catch : End Try
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub

        Finally

            ' Closing the dialog here covers the success path. On the error paths it has already
            ' been closed once.
            pbStatus.Close()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try

        End Try

        ' Reached only after a commit. The counts show rows affected by updates and rows inserted.
        MessageBox.Show("Updated: " & CStr(Updates) & " Added: " & CStr(Inserts), Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    ''' <summary>
    ''' Renumbers column 0 after a row is deleted so the numbers stay 1 to n. For example, deleting
    ''' row 2 of 4 turns the old 3 and 4 into 2 and 3.
    ''' </summary>
    Private Sub flxImportExport_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxImportExport.AfterDeleteRow

        For i As Integer = 1 To flxImportExport.Rows.Count - 1
            flxImportExport.Item(i, 0) = i
        Next

    End Sub

End Class
