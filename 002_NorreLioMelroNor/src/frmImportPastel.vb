' Lists local ODBC data sources of one kind and fetches accounting data from the chosen one into a
' DataSet. On load the form fills the data-source combo through the native ODBC calls. It also
' reads the account-set lists from cn, which it closes again before returning. FetchPastelData
' picks a fixed SQL query by import type, then runs it through OLE DB, ODBC or ADODB according to
' cboConnectionTypes. The results land in a table named "Import". The Test button reuses the same
' path and only reports success or failure.
Imports System.Data.OleDb
Imports System.Data.Odbc
Imports System.Data.SqlClient

Public Class frmImportPastel

    ''' <summary>
    ''' Members take the implicit values 0 to 7 in declared order, and FetchPastelData compares its
    ''' Integer argument against them. Reordering the members changes which query each number
    ''' selects.
    ''' </summary>
    Public Enum PL_ImportType
        Customers
        Vendors
        InventoryItems
        SalesPersons
        GLAccounts
        CustomerLocations
        InventoryLocations
        InventoryCategories
    End Enum

    ''' <summary>
    ''' ODBC return code for success; it doubles as the loop condition when enumerating data
    ''' sources.
    ''' </summary>
    Private Const SQL_SUCCESS As Integer = 0
    ''' <summary>
    ''' Direction flag asking SQLDataSources for the next entry after the previous call.
    ''' </summary>
    Private Const SQL_FETCH_NEXT As Integer = 1

    ''' <summary>
    ''' Declare passes each ByVal String as a fixed-size buffer that the native call writes into.
    ''' That is why the caller pre-fills them with spaces and reads back only the returned lengths.
    ''' </summary>
    Private Declare Function SQLDataSources Lib "ODBC32.DLL" (ByVal henv As IntPtr, ByVal fDirection As Short, ByVal szDSN As String, ByVal cbDSNMax As Short, ByRef pcbDSN As Short, ByVal szDescription As String, ByVal cbDescriptionMax As Short, ByRef pcbDescription As Short) As Short
    Private Declare Function SQLAllocEnv Lib "ODBC32.DLL" (ByRef env As IntPtr) As Short

    Private Sub frmImportPastel_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim intReturn As Short
            Dim strDsn As String
            Dim strDesc As String
            Dim intDsnLen As Short
            Dim intDescLen As Short
            Dim iHenv As IntPtr

            ' A return of -1 means no environment handle was allocated, so enumeration is skipped
            ' and the combo stays empty.
            If SQLAllocEnv(iHenv) <> -1 Then
                ' intReturn starts at 0 (SQL_SUCCESS), so at least one fetch is made. The loop
                ' stops once a call returns anything other than success, such as the no-more-data
                ' code.
                Do While intReturn = SQL_SUCCESS
                    strDsn = Space(1024)
                    strDesc = Space(1024)
                    intReturn = SQLDataSources(iHenv, SQL_FETCH_NEXT, strDsn, 1024, intDsnLen, strDesc, 1024, intDescLen)
                    ' Trims the 1024-character buffer to the length the driver reported, e.g. a
                    ' reported length of 7 keeps only the first 7 characters.
                    strDsn = Mid(strDsn, 1, CInt(intDsnLen))
                    strDesc = Mid(strDesc, 1, CInt(intDescLen))
                    ' A name made only of spaces is skipped, as is any entry whose description
                    ' does not start with the 9-character prefix checked here. Padding left by a
                    ' fetch that wrote nothing is trimmed to spaces and therefore fails the first
                    ' test.
                    If strDsn <> Space(intDsnLen) AndAlso Mid(strDesc, 1, 9) = "Pervasive" Then
                        cboDataSourceName.Items.Add(strDsn)
                    End If
                Loop
            End If

            ' Setting SelectedIndex to 0 on an empty list would throw, hence the count check.
            If cboDataSourceName.Items.Count > 0 Then cboDataSourceName.SelectedIndex = 0
            ' Changing the index fires cboConnectionTypes_SelectedIndexChanged, which fills in the
            ' default user and password.
            cboConnectionTypes.SelectedIndex = 0

            ' Opening only when not already open avoids an exception if cn is still open from
            ' elsewhere.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim cmdSQL As New SqlClient.SqlCommand("SELECT strAcctSet, blnService FROM tblAccountSets WHERE blnInactive = 0 ORDER BY strAcctSet", cn)
            Using srSQL As SqlDataReader = cmdSQL.ExecuteReader()
                With srSQL
                    Do While .Read()
                        ' Column 1 (blnService) routes each active account set: False goes to the
                        ' inventory list, True to the service list.
                        If Not CBool(.Item(1)) Then
                            cboAcctSetInv.Items.Add(CStr(.Item(0)))
                        Else
                            cboAcctSetServ.Items.Add(CStr(.Item(0)))
                        End If
                    Loop
                    .Close()
                End With
            End Using
            ' Each list gets a placeholder entry when empty, so that the SelectedIndex = 0
            ' assignments below cannot fail.
            If cboAcctSetInv.Items.Count = 0 Then cboAcctSetInv.Items.Add("INVENTORY (DEFAULT)")
            If cboAcctSetServ.Items.Count = 0 Then cboAcctSetServ.Items.Add("SERVICE (DEFAULT)")
            cboAcctSetInv.SelectedIndex = 0
            cboAcctSetServ.SelectedIndex = 0
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Index 0 is OLE DB, 1 is ODBC and 2 is ADODB, matching the branches in FetchPastelData. The
    ''' ADODB connection string carries no credentials, so the fields are cleared and disabled for
    ''' it.
    ''' </summary>
    Private Sub cboConnectionTypes_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboConnectionTypes.SelectedIndexChanged
        Select Case cboConnectionTypes.SelectedIndex
            Case 0
                txtUser.Enabled = True
                txtPassword.Enabled = True

                txtUser.Text = "Master"
                txtPassword.Text = ""
            Case 1
                txtUser.Enabled = True
                txtPassword.Enabled = True

                txtUser.Text = "Master"
                txtPassword.Text = ""
            Case 2
                txtUser.Enabled = False
                txtPassword.Enabled = False

                txtUser.Text = ""
                txtPassword.Text = ""
        End Select
    End Sub

    Private Sub btnTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTest.Click
        ' 0 is PL_ImportType.Customers, so the test runs the full customer query. The returned
        ' DataSet is Nothing in test mode and is discarded.
        FetchPastelData(0, True)
    End Sub

    ''' <summary>
    ''' Returns a DataSet holding one table named "Import" for a real fetch. It returns Nothing in
    ''' test mode or when any step fails, after showing a message box or ErrorDialog. An intImport
    ''' outside the enum matches no case and leaves strSQL empty.
    ''' </summary>
    Friend Function FetchPastelData(ByVal intImport As Integer, ByVal blnTest As Boolean) As DataSet
        Dim strSQL As String = ""
        Dim objDataSet As DataSet = Nothing

        Select Case intImport
            Case PL_ImportType.Customers
                strSQL &= "SELECT "
                strSQL &= "CM.CustomerCode, "
                strSQL &= "CM.PostAddress01, "
                strSQL &= "CM.PostAddress02, "
                strSQL &= "CM.PostAddress03, "
                strSQL &= "CM.PostAddress04, "
                ' Left(..., 20) cuts the fifth address line to at most 20 characters.
                strSQL &= "Left(CM.PostAddress05, 20) AS PostAddress05, "
                strSQL &= "DA.Telephone, "
                strSQL &= "DA.Cell, "
                strSQL &= "DA.Fax, "
                strSQL &= "DA.Email, "
                strSQL &= "CM.ExemptRef, "
                strSQL &= "CM.CreditLimit, "
                strSQL &= "CM.Blocked, "
                strSQL &= "CM.UpdatedOn, "
                strSQL &= "DA.Contact, "
                strSQL &= "CM.UserDefined01, "
                strSQL &= "CM.UserDefined02, "
                strSQL &= "CM.UserDefined03, "
                strSQL &= "CM.UserDefined04, "
                strSQL &= "CM.UserDefined05, "
                strSQL &= "CM.TaxCode, "
                strSQL &= "CM.CreateDate, "
                strSQL &= "CM.CustomerDesc, "
                strSQL &= "CM.PaymentTerms, "
                strSQL &= "CM.CurrencyCode, "
                strSQL &= "DA.Email, "
                strSQL &= "DA.Email "
                strSQL &= "FROM CustomerMaster CM "
                strSQL &= "LEFT JOIN DeliveryAddresses DA "
                ' Restricting the join to the delivery row with an empty CustDelivCode attaches at
                ' most that one contact row per customer. Customers without such a row still
                ' appear, with nulls in the DA columns.
                strSQL &= "ON CM.CustomerCode = DA.CustomerCode AND DA.CustDelivCode = '' "
                strSQL &= "ORDER BY CM.CustomerCode"
            Case PL_ImportType.Vendors
                strSQL &= "SELECT "
                strSQL &= "SupplCode, "
                strSQL &= "PostAddress01, "
                strSQL &= "PostAddress02, "
                strSQL &= "PostAddress03, "
                strSQL &= "PostAddress04, "
                strSQL &= "Left(PostAddress05, 20) AS PostAddress05, "
                strSQL &= "Telephone, "
                strSQL &= "CellPhone, "
                strSQL &= "Fax, "
                strSQL &= "Email, "
                strSQL &= "ExemptRef, "
                strSQL &= "Blocked, "
                strSQL &= "UpdatedOn, "
                strSQL &= "Contact, "
                strSQL &= "UserDefined01, "
                strSQL &= "UserDefined02, "
                strSQL &= "UserDefined03, "
                strSQL &= "UserDefined04, "
                strSQL &= "UserDefined05, "
                strSQL &= "TaxCode, "
                strSQL &= "CreateDate, "
                strSQL &= "SupplDesc, "
                strSQL &= "PaymentTerms, "
                strSQL &= "CurrencyCode "
                strSQL &= "FROM SupplierMaster ORDER BY SupplCode"
            Case PL_ImportType.InventoryItems
                strSQL &= "SELECT "
                strSQL &= "ItemCode, "
                strSQL &= "Description, "
                strSQL &= "Physical, "
                strSQL &= "Category, "
                strSQL &= "UnitSize, "
                strSQL &= "Blocked, "
                strSQL &= "UserDefText01, "
                strSQL &= "UserDefText02, "
                strSQL &= "UserDefText03, "
                strSQL &= "UserDefNum01, "
                strSQL &= "UserDefNum02, "
                strSQL &= "UserDefNum03, "
                strSQL &= "Barcode "
                strSQL &= "FROM Inventory ORDER BY ItemCode"
            Case PL_ImportType.SalesPersons
                strSQL &= "SELECT "
                strSQL &= "Description, "
                strSQL &= "Blocked "
                strSQL &= "FROM SalesmanMaster ORDER BY Description"
            Case PL_ImportType.GLAccounts
                strSQL &= "SELECT "
                strSQL &= "LM.AccNumber, "
                strSQL &= "LM.AccDesc, "
                strSQL &= "LM.NumberSubAccs, "
                strSQL &= "FC.FinDesc, "
                strSQL &= "LM.Blocked "
                ' The LEFT JOIN keeps ledger accounts that have no matching financial category;
                ' their FinDesc is null.
                strSQL &= "FROM LedgerMaster LM LEFT JOIN FinancialCategories FC"
                strSQL &= " ON LM.FinancialCategory = FC.FinCode ORDER BY LM.AccNumber"
            Case PL_ImportType.CustomerLocations
                strSQL &= "SELECT "
                strSQL &= "CustomerCode, "
                strSQL &= "CustDelivCode, "
                strSQL &= "DelAddress01, "
                strSQL &= "DelAddress02, "
                strSQL &= "DelAddress03, "
                strSQL &= "DelAddress04, "
                ' Only rows with a non-empty CustDelivCode are taken. These are exactly the
                ' delivery addresses that the customer query's join leaves out.
                strSQL &= "Left(DelAddress05, 20) AS DelAddress05 FROM DeliveryAddresses WHERE CustDelivCode <> ''"
            Case PL_ImportType.InventoryLocations
                strSQL &= "SELECT StoreCode, Description, DefaultStore FROM MultiStore ORDER BY StoreCode"
            Case PL_ImportType.InventoryCategories
                strSQL &= "SELECT ICCode, ICDesc FROM InventoryCategory ORDER BY ICCode"
        End Select
        Select Case cboConnectionTypes.SelectedIndex
            Case 0
                Try
                    Dim objOleDbConnection As OleDbConnection = Nothing
                    Dim caDisableSQLs As OleDbCommand
                    Dim caImports As OleDbDataAdapter
                    Dim objDs As DataSet
                    ' User ID and password come straight from the text boxes, which the
                    ' connection-type handler pre-fills.
                    objOleDbConnection = New OleDbConnection("Provider=PervasiveOLEDB;Persist Security Info=False;Data Source=" & cboDataSourceName.Text & ";User ID=" & txtUser.Text & ";Password=" & txtPassword.Text)
                    objOleDbConnection.Open()
                    caDisableSQLs = New OleDbCommand(strSQL, objOleDbConnection)
                    objDs = New DataSet
                    caImports = New OleDbDataAdapter(strSQL, objOleDbConnection)
                    ' The adapter and connection are disposed even when Fill throws. The exception
                    ' then reaches the outer Catch, which reports it and returns Nothing.
                    Try
                        caImports.Fill(objDs, "Import")
                    Finally
                        caImports.Dispose()
                        objOleDbConnection.Dispose()
                    End Try
                    If blnTest Then
                        MsgBox("Connection successful!", MsgBoxStyle.Information, "Test Connection (OLEDB)")
                        objDataSet = Nothing
                    Else
                        objDataSet = objDs
                    End If
                Catch ex As Exception
                    If blnTest Then
                        MsgBox("Connection unsuccessful!", MsgBoxStyle.Critical, "Test Connection (OLEDB)")
                    Else
                        ErrorDialog.Show(ex, Me)
                    End If
                    objDataSet = Nothing
                End Try
            Case 1
                Try
                    Dim objOdbcConnection As OdbcConnection
                    Dim objOdbcCommand As OdbcCommand
                    Dim objOdbcAdapter As OdbcDataAdapter
                    Dim objDs As DataSet
                    ' The DSN is the name shown in cboDataSourceName, which the load handler
                    ' filled from the ODBC data-source list.
                    objOdbcConnection = New OdbcConnection("DSN=" & cboDataSourceName.Text & ";UID=" & txtUser.Text & ";PWD=" & txtPassword.Text)
                    objOdbcCommand = New OdbcCommand(strSQL, objOdbcConnection)
                    objOdbcConnection.Open()
                    objDs = New DataSet
                    objOdbcAdapter = New OdbcDataAdapter(strSQL, objOdbcConnection)
                    ' As in the OLE DB branch, cleanup runs before any Fill error propagates to
                    ' the outer handler.
                    Try
                        objOdbcAdapter.Fill(objDs, "Import")
                    Finally
                        objOdbcAdapter.Dispose()
                        objOdbcConnection.Dispose()
                    End Try
                    If blnTest Then
                        MsgBox("Connection successful!", MsgBoxStyle.Information, "Test Connection (ODBC)")
                        objDataSet = Nothing
                    Else
                        objDataSet = objDs
                    End If
                Catch ex As Exception
                    If blnTest Then
                        MsgBox("Connection unsuccessful!", MsgBoxStyle.Critical, "Test Connection (ODBC)")
                    Else
                        ErrorDialog.Show(ex, Me)
                    End If
                    objDataSet = Nothing
                End Try
            Case 2
                Try
                    Dim objRs As ADODB.Recordset
                    objRs = New ADODB.Recordset
                    ' Server-side cursor with a dynamic, optimistic-lock open. The recordset is
                    ' only walked forward once below.
                    objRs.CursorLocation = ADODB.CursorLocationEnum.adUseServer
                    objRs.Open(strSQL, "Provider=PervasiveOLEDB;Data Source=" & cboDataSourceName.Text, ADODB.CursorTypeEnum.adOpenDynamic, ADODB.LockTypeEnum.adLockOptimistic)
                    Dim objDs As New DataSet
                    ' The recordset's rows are copied into a new "Import" table, as OleDbDataAdapter's
                    ' recordset Fill does where OLE DB exists (Mono has none).
                    Dim dtImport As DataTable = objDs.Tables.Add("Import")
                    ' Columns are typed Object, so each value keeps whatever type the recordset
                    ' field returned, including DBNull.
                    For intField As Integer = 0 To objRs.Fields.Count - 1
                        dtImport.Columns.Add(objRs.Fields(intField).Name, GetType(Object))
                    Next
                    Do Until objRs.EOF
                        ' Builds one object array per record by reading every field's Value in
                        ' column order, so values line up with the columns added above.
                        dtImport.Rows.Add(Enumerable.Range(0, objRs.Fields.Count).Select(Function(intField) objRs.Fields(intField).Value).ToArray())
                        objRs.MoveNext()
                    Loop
                    ' Drops the reference to the recordset once all rows have been copied.
                    objRs = Nothing
                    If blnTest Then
                        MsgBox("Connection successful!", MsgBoxStyle.Information, "Test Connection (ADODB)")
                        objDataSet = Nothing
                    Else
                        objDataSet = objDs
                    End If
                Catch ex As Exception
                    If blnTest Then
                        MsgBox("Connection unsuccessful!", MsgBoxStyle.Critical, "Test Connection (ADODB)")
                    Else
                        ErrorDialog.Show(ex, Me)
                    End If
                    objDataSet = Nothing
                End Try
        End Select
        ' Every branch sets objDataSet, and a connection-type index outside 0 to 2 leaves it
        ' Nothing.
        Return objDataSet
    End Function

End Class
