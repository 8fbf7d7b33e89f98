' Loads and saves the general ledger accounts flagged for fixed roles such as retained earnings,
' AP, AR and default bank, in either the current-year or the previous-year accounts table. The
' constructor picks the table from a transaction date, reads every row marked as a linked account
' and keeps each role's GL number and description in paired fields. Role properties expose the
' numbers and throw when a role was never found; their setters let a caller change numbers before
' SaveLinkedAccounts rewrites the flags in that same table. An optional transaction passed to the
' constructor is shared by the load and by later saves.
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient


Friend Class clLinkedAccounts

#Region "Member Variables"

    ''' <summary>
    ''' True selects tblAccounts and False tblAccountsLY; set once by the constructor and reused by
    ''' SaveLinkedAccounts, so one instance always reads and writes the same year's table.
    ''' </summary>
    Private blnCurrentYear As Boolean
    ''' <summary>
    ''' Holds the constructor's transaction or, during SaveLinkedAccounts, one created there; each
    ''' command attaches it only when it is not Nothing.
    ''' </summary>
    Private Trans As SqlTransaction = Nothing

    'Holds the values of the linked accounts from database
    Private intLinkREarnings As Integer = 0
    ''' <summary>
    ''' Zero marks a role with no account: the getters and SaveLinkedAccounts throw on it, so a GL
    ''' number of 0 cannot serve any role.
    ''' </summary>
    Private intLinkCEarnings As Integer = 0
    Private intLinkAP As Integer = 0
    Private intLinkPurDisc As Integer = 0
    Private intLinkAR As Integer = 0
    Private intLinkSalesDisc As Integer = 0
    Private intLinkAssCosts As Integer = 0
    Private intLinkAdjWriteOff As Integer = 0
    Private intDefBank As Integer = 0
    Private intLinkDeposit As Integer = 0
    Private intLinkPrePay As Integer = 0

    ''' <summary>
    ''' Descriptions come only from the constructor's read of strDesc and stay empty for a role no
    ''' row was flagged for.
    ''' </summary>
    Private strLinkREarnings As String = ""
    Private strLinkCEarnings As String = ""
    Private strLinkAP As String = ""
    Private strLinkPurDisc As String = ""
    Private strLinkAR As String = ""
    Private strLinkSalesDisc As String = ""
    Private strLinkAssCosts As String = ""
    Private strLinkAdjWriteOff As String = ""
    Private strDefBank As String = ""
    Private strLinkDeposit As String = ""
    Private strLinkPrePay As String = ""

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Decides the year from TransDate, then reads every linked-account row of that year's table
    ''' into the role fields. A date outside both ranges throws DateOutOfRangeException before any
    ''' database work, and a date inside both ranges counts as previous year because that test runs
    ''' first.
    ''' </summary>
    Friend Sub New(ByVal TransDate As Date, Optional ByRef SQLTrans As SqlTransaction = Nothing)

        ' take tansaction date and check what year it is in
        If TransDate >= mSysVariables.dteLYStarted And TransDate <= mSysVariables.dteLYEnded Then
            blnCurrentYear = False
        ElseIf TransDate >= mSysVariables.dteCurrentYearBegan And TransDate <= mSysVariables.dteCurrentYearEnds Then
            blnCurrentYear = True
        Else
            Throw New DateOutOfRangeException("Transaction date is out of range (Current Year / Previous Year).")
        End If

        ' A supplied transaction must belong to mSystemVariables.cn, since every command here and
        ' in SaveLinkedAccounts runs on that connection.
        If Not SQLTrans Is Nothing Then
            Trans = SQLTrans
        End If

        ' Records whether the shared connection was already open so the Finally block closes it
        ' only when this constructor opened it.
        Dim blnConnWasOpen As Boolean = False

        Try

            If Not (mSystemVariables.cn.State = ConnectionState.Open) Then
                mSystemVariables.cn.Open()
            Else
                blnConnWasOpen = True
            End If

            ' Chech whether date is in LY or CY
            If blnCurrentYear = False Then
                ' A previous-year date is rejected when tblAccountsLY has no rows at all, as there
                ' is then no previous-year chart to read links from.
                Dim oSQLCmda As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("SELECT ISNULL(COUNT(intGLNumber),0) FROM tblAccountsLY", mSystemVariables.cn)
                If Not Trans Is Nothing Then
                    oSQLCmda.Transaction = Trans
                End If
                Dim tst As Long = CLng(oSQLCmda.ExecuteScalar)
                If tst = 0 Then
                    Throw New DateOutOfRangeException("Transaction date is in Previous Year but Previous Year does not exist.")
                End If
            End If

            ' Both SELECT texts list the same columns, so the reader indexes below fit either
            ' table: 0 is the GL number, 1 the description, 2 to 12 the role flags.
            Dim oSQLCmd As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand
            oSQLCmd.Connection = mSystemVariables.cn

            If Not Trans Is Nothing Then
                oSQLCmd.Transaction = Trans
            End If

            If blnCurrentYear Then
                oSQLCmd.CommandText = "SELECT intGLNumber, strDesc, bitLinkREarnings, bitLinkCEarnings, bitLinkAP, bitLinkPurDisc, bitLinkAR, bitLinkSalesDisc, bitLinkAssCosts, bitLinkAdjWriteOff, bitDefBank, bitLinkPrePay, bitLinkDeposit FROM tblAccounts WHERE (bitIsLinkedAccount = 1)"
            Else
                oSQLCmd.CommandText = "SELECT intGLNumber, strDesc, bitLinkREarnings, bitLinkCEarnings, bitLinkAP, bitLinkPurDisc, bitLinkAR, bitLinkSalesDisc, bitLinkAssCosts, bitLinkAdjWriteOff, bitDefBank, bitLinkPrePay, bitLinkDeposit FROM tblAccountsLY WHERE (bitIsLinkedAccount = 1)"
            End If

            Using myReader As SqlDataReader = oSQLCmd.ExecuteReader
                While (myReader.Read())
                    ' Each flag is tested on its own, so one account can fill several roles; when
                    ' more than one row carries the same flag, the last row read wins.
                    If CBool(myReader.Item(2)) Then
                        intLinkREarnings = CInt(myReader.Item(0))
                        strLinkREarnings = CStr(myReader.Item(1))
                    End If
                    If CBool(myReader.Item(3)) Then
                        intLinkCEarnings = CInt(myReader.Item(0))
                        strLinkCEarnings = CStr(myReader.Item(1))
                    End If
                    If CBool(myReader.Item(4)) Then
                        intLinkAP = CInt(myReader.Item(0))
                        strLinkAP = CStr(myReader.Item(1))
                    End If
                    If CBool(myReader.Item(5)) Then
                        intLinkPurDisc = CInt(myReader.Item(0))
                        strLinkPurDisc = CStr(myReader.Item(1))
                    End If
                    If CBool(myReader.Item(6)) Then
                        intLinkAR = CInt(myReader.Item(0))
                        strLinkAR = CStr(myReader.Item(1))
                    End If
                    If CBool(myReader.Item(7)) Then
                        intLinkSalesDisc = CInt(myReader.Item(0))
                        strLinkSalesDisc = CStr(myReader.Item(1))
                    End If
                    If CBool(myReader.Item(8)) Then
                        intLinkAssCosts = CInt(myReader.Item(0))
                        strLinkAssCosts = CStr(myReader.Item(1))
                    End If
                    If CBool(myReader.Item(9)) Then
                        intLinkAdjWriteOff = CInt(myReader.Item(0))
                        strLinkAdjWriteOff = CStr(myReader.Item(1))
                    End If
                    If CBool(myReader.Item(10)) Then
                        intDefBank = CInt(myReader.Item(0))
                        strDefBank = CStr(myReader.Item(1))
                    End If
                    If CBool(myReader.Item(11)) Then
                        intLinkPrePay = CInt(myReader.Item(0))
                        strLinkPrePay = CStr(myReader.Item(1))
                    End If
                    If CBool(myReader.Item(12)) Then
                        intLinkDeposit = CInt(myReader.Item(0))
                        strLinkDeposit = CStr(myReader.Item(1))
                    End If
                End While
                ' Always call Close when done reading.
                myReader.Close()
            End Using

        Catch oException As Exception
            Throw oException
        Finally
            Try
                ' Closing errors are swallowed so they never replace an exception already thrown
                ' from the Try block.
                If blnConnWasOpen = False AndAlso mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Every role property follows this pattern: the getter throws LinkedAccountsNotSetupException
    ''' while the number is 0, and the setter stores any value, 0 included, without changing the
    ''' description or the database until SaveLinkedAccounts runs.
    ''' </summary>
    Friend Property RetainedEarnings As Integer
        Get
            If intLinkREarnings = 0 Then
                Throw New LinkedAccountsNotSetupException("Retained Earnings Account not found.")
            End If
            Return intLinkREarnings
        End Get
        Set(value As Integer)
            intLinkREarnings = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the description loaded by the constructor, or an empty string when no account
    ''' carried this flag; setting RetainedEarnings does not change it.
    ''' </summary>
    Friend ReadOnly Property RetainedEarningsDESC As String
        Get
            Return strLinkREarnings
        End Get
    End Property

    Friend Property CurrentEarnings As Integer
        Get
            If intLinkCEarnings = 0 Then
                Throw New LinkedAccountsNotSetupException("Current Earnings Account not found.")
            End If
            Return intLinkCEarnings
        End Get
        Set(value As Integer)
            intLinkCEarnings = value
        End Set
    End Property

    Friend ReadOnly Property CurrentEarningsDESC As String
        Get
            Return strLinkCEarnings
        End Get
    End Property

    Friend Property AP As Integer
        Get
            If intLinkAP = 0 Then
                Throw New LinkedAccountsNotSetupException("AP Account not found.")
            End If
            Return intLinkAP
        End Get
        Set(value As Integer)
            intLinkAP = value
        End Set
    End Property

    Friend ReadOnly Property APDESC As String
        Get
            Return strLinkAP
        End Get
    End Property

    Friend Property PurchaseDiscount As Integer
        Get
            If intLinkPurDisc = 0 Then
                Throw New LinkedAccountsNotSetupException("Purchase Discount Account not found.")
            End If
            Return intLinkPurDisc
        End Get
        Set(value As Integer)
            intLinkPurDisc = value
        End Set
    End Property

    Friend ReadOnly Property PurchaseDiscountDESC As String
        Get
            Return strLinkPurDisc
        End Get
    End Property

    Friend Property AR As Integer
        Get
            If intLinkAR = 0 Then
                Throw New LinkedAccountsNotSetupException("AR Account not found.")
            End If
            Return intLinkAR
        End Get
        Set(value As Integer)
            intLinkAR = value
        End Set
    End Property

    Friend ReadOnly Property ARDESC As String
        Get
            Return strLinkAR
        End Get
    End Property

    Friend Property SalesDiscount As Integer
        Get
            If intLinkSalesDisc = 0 Then
                Throw New LinkedAccountsNotSetupException("Sales Discount Account not found.")
            End If
            Return intLinkSalesDisc
        End Get
        Set(value As Integer)
            intLinkSalesDisc = value
        End Set
    End Property

    Friend ReadOnly Property SalesDiscountDESC As String
        Get
            Return strLinkSalesDisc
        End Get
    End Property

    Friend Property AssemblyCosts As Integer
        Get
            If intLinkAssCosts = 0 Then
                Throw New LinkedAccountsNotSetupException("Assembly Costs Account not found.")
            End If
            Return intLinkAssCosts
        End Get
        Set(value As Integer)
            intLinkAssCosts = value
        End Set
    End Property

    Friend ReadOnly Property AssemblyCostsDESC As String
        Get
            Return strLinkAssCosts
        End Get
    End Property

    Friend Property AdjustmentWriteoff As Integer
        Get
            If intLinkAdjWriteOff = 0 Then
                Throw New LinkedAccountsNotSetupException("Adjustment / Writeoff Account not found.")
            End If
            Return intLinkAdjWriteOff
        End Get
        Set(value As Integer)
            intLinkAdjWriteOff = value
        End Set
    End Property

    Friend ReadOnly Property AdjustmentWriteoffDESC As String
        Get
            Return strLinkAdjWriteOff
        End Get
    End Property

    ''' <summary>
    ''' A table with no account flagged as default bank leaves this at 0, so reading it throws
    ''' instead of returning 0.
    ''' </summary>
    Friend Property DefaultBank As Integer
        Get
            If intDefBank = 0 Then
                Throw New LinkedAccountsNotSetupException("Default Bank Account not found.")
            End If
            Return intDefBank
        End Get
        Set(value As Integer)
            intDefBank = value
        End Set
    End Property

    Friend ReadOnly Property DefaultBankDESC As String
        Get
            Return strDefBank
        End Get
    End Property

    ''' <summary>
    ''' Prepayments reads column 11 and Deposits column 12 in the constructor, the reverse of their
    ''' field order; the save commands match by flag name, so the order does not matter there.
    ''' </summary>
    Friend Property Prepayments As Integer
        Get
            If intLinkPrePay = 0 Then
                Throw New LinkedAccountsNotSetupException("Prepayments Account not found.")
            End If
            Return intLinkPrePay
        End Get
        Set(value As Integer)
            intLinkPrePay = value
        End Set
    End Property

    Friend ReadOnly Property PrepaymentsDESC As String
        Get
            Return strLinkPrePay
        End Get
    End Property

    Friend Property Deposits As Integer
        Get
            If intLinkDeposit = 0 Then
                Throw New LinkedAccountsNotSetupException("Deposits Account not found.")
            End If
            Return intLinkDeposit
        End Get
        Set(value As Integer)
            intLinkDeposit = value
        End Set
    End Property

    Friend ReadOnly Property DepositsDESC As String
        Get
            Return strLinkDeposit
        End Get
    End Property

#End Region

#Region "Functions"

    ''' <summary>
    ''' Writes the in-memory role numbers back as flags in the year's table. All roles are validated
    ''' first, so a missing one throws before the connection is opened or any row changes; then the
    ''' flags are cleared and each role's flag set on its account, all inside one transaction.
    ''' </summary>
    Friend Sub SaveLinkedAccounts()

        Dim blnConnWasOpen As Boolean = False
        Dim blnNewTrans As Boolean = False

        'Check for missing accounts
        Try
            ' The checks run in a fixed order, so only the first missing role is reported.
            If intLinkREarnings = 0 Then
                Throw New LinkedAccountsNotSetupException("Retained Earnings Account not provided.")
            End If
            If intLinkCEarnings = 0 Then
                Throw New LinkedAccountsNotSetupException("Current Earnings Account not provided.")
            End If
            If intLinkAP = 0 Then
                Throw New LinkedAccountsNotSetupException("AP Account not provided.")
            End If
            If intLinkPurDisc = 0 Then
                Throw New LinkedAccountsNotSetupException("Purchase Discount Account not provided.")
            End If
            If intLinkAR = 0 Then
                Throw New LinkedAccountsNotSetupException("AR Account not provided.")
            End If
            If intLinkSalesDisc = 0 Then
                Throw New LinkedAccountsNotSetupException("Sales Discount Account not provided.")
            End If
            If intLinkAssCosts = 0 Then
                Throw New LinkedAccountsNotSetupException("Assembly Costs Account not provided.")
            End If
            If intLinkAdjWriteOff = 0 Then
                Throw New LinkedAccountsNotSetupException("Adjustment / Writeoff Account not provided.")
            End If
            If intDefBank = 0 Then
                Throw New LinkedAccountsNotSetupException("Default Bank Account not provided.")
            End If
            If intLinkPrePay = 0 Then
                Throw New LinkedAccountsNotSetupException("Prepayments Account not provided.")
            End If
            If intLinkDeposit = 0 Then
                Throw New LinkedAccountsNotSetupException("Deposits Account not provided.")
            End If
        Catch oException As Exception
            Throw oException
        End Try

        Try

            ' Same open-and-remember rule as the constructor, so the Finally block closes only a
            ' connection opened here.
            If Not (mSystemVariables.cn.State = ConnectionState.Open) Then
                mSystemVariables.cn.Open()
            Else
                blnConnWasOpen = True
            End If

            'Create transaction if necessary
            If Trans Is Nothing Then
                ' Without a caller transaction one is started, committed and rolled back here;
                ' with a caller transaction this method neither commits nor rolls back, leaving
                ' both to the caller.
                Trans = mSystemVariables.cn.BeginTransaction()
                blnNewTrans = True
            End If

            ' Remove link flag from all accounts
            Dim oSqlCmd2 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkREarnings = 0, bitLinkAP = 0, bitLinkCEarnings = 0, bitLinkPurDisc = 0, bitLinkAR = 0, bitLinkSalesDisc = 0, bitLinkAssCosts = 0, bitLinkAdjWriteOff = 0, bitDefBank = 0, bitLinkDeposit = 0, bitLinkPrePay = 0, bitIsLinkedAccount = 0", mSystemVariables.cn, Trans)
            ' Each role update sets only its own flag plus bitIsLinkedAccount, so two roles given
            ' the same GL number leave that account flagged for both; a GL number matching no row
            ' updates nothing and raises no error.
            Dim oSqlCmd3 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkREarnings = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn, Trans)
            Dim oSqlCmd4 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkCEarnings = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn, Trans)
            Dim oSqlCmd5 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkAP = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn, Trans)
            Dim oSqlCmd6 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkPurDisc = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn, Trans)
            Dim oSqlCmd7 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkAR = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn, Trans)
            Dim oSqlCmd8 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkSalesDisc = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn, Trans)
            Dim oSqlCmd9 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkAssCosts = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn, Trans)
            Dim oSqlCmd10 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkAdjWriteOff = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn, Trans)
            Dim oSqlCmd11 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitDefBank = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn, Trans)
            Dim oSqlCmd12 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkPrePay = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn, Trans)
            Dim oSqlCmd13 As Data.SqlClient.SqlCommand = New Data.SqlClient.SqlCommand("UPDATE tblAccounts SET bitLinkDeposit = 1, bitIsLinkedAccount = 1 WHERE intGLNumber = @SQGLNumber", mSystemVariables.cn, Trans)

            If blnCurrentYear = False Then
                ' Previous-year saves run the same statements against tblAccountsLY; Replace swaps
                ' every occurrence of the table name in each text.
                oSqlCmd2.CommandText = oSqlCmd2.CommandText.Replace("tblAccounts", "tblAccountsLY")
                oSqlCmd3.CommandText = oSqlCmd3.CommandText.Replace("tblAccounts", "tblAccountsLY")
                oSqlCmd4.CommandText = oSqlCmd4.CommandText.Replace("tblAccounts", "tblAccountsLY")
                oSqlCmd5.CommandText = oSqlCmd5.CommandText.Replace("tblAccounts", "tblAccountsLY")
                oSqlCmd6.CommandText = oSqlCmd6.CommandText.Replace("tblAccounts", "tblAccountsLY")
                oSqlCmd7.CommandText = oSqlCmd7.CommandText.Replace("tblAccounts", "tblAccountsLY")
                oSqlCmd8.CommandText = oSqlCmd8.CommandText.Replace("tblAccounts", "tblAccountsLY")
                oSqlCmd9.CommandText = oSqlCmd9.CommandText.Replace("tblAccounts", "tblAccountsLY")
                oSqlCmd10.CommandText = oSqlCmd10.CommandText.Replace("tblAccounts", "tblAccountsLY")
                oSqlCmd11.CommandText = oSqlCmd11.CommandText.Replace("tblAccounts", "tblAccountsLY")
                oSqlCmd12.CommandText = oSqlCmd12.CommandText.Replace("tblAccounts", "tblAccountsLY")
                oSqlCmd13.CommandText = oSqlCmd13.CommandText.Replace("tblAccounts", "tblAccountsLY")
            End If

            ' The clear has no WHERE, so it resets every row, and it must run before the role
            ' updates: run afterwards it would wipe the flags just set, and skipped it would leave
            ' old flags on accounts that no longer hold a role.
            oSqlCmd2.ExecuteNonQuery()

            'Update RETAINED EARNINGS
            oSqlCmd3.Parameters.AddWithValue("@SQGLNumber", intLinkREarnings).SqlDbType = SqlDbType.Int
            oSqlCmd3.ExecuteNonQuery()

            'Update CURRENT EARNINGS
            oSqlCmd4.Parameters.AddWithValue("@SQGLNumber", intLinkCEarnings).SqlDbType = SqlDbType.Int
            oSqlCmd4.ExecuteNonQuery()

            'Update AP
            oSqlCmd5.Parameters.AddWithValue("@SQGLNumber", intLinkAP).SqlDbType = SqlDbType.Int
            oSqlCmd5.ExecuteNonQuery()

            'Update PURCHASE DISCOUNT
            oSqlCmd6.Parameters.AddWithValue("@SQGLNumber", intLinkPurDisc).SqlDbType = SqlDbType.Int
            oSqlCmd6.ExecuteNonQuery()

            'Update AR
            oSqlCmd7.Parameters.AddWithValue("@SQGLNumber", intLinkAR).SqlDbType = SqlDbType.Int
            oSqlCmd7.ExecuteNonQuery()

            'Update SALES DISCOUNT
            oSqlCmd8.Parameters.AddWithValue("@SQGLNumber", intLinkSalesDisc).SqlDbType = SqlDbType.Int
            oSqlCmd8.ExecuteNonQuery()

            'Update ASSEMBLY COSTS
            oSqlCmd9.Parameters.AddWithValue("@SQGLNumber", intLinkAssCosts).SqlDbType = SqlDbType.Int
            oSqlCmd9.ExecuteNonQuery()

            'Update ADJUSTMENT WRITEOFF
            oSqlCmd10.Parameters.AddWithValue("@SQGLNumber", intLinkAdjWriteOff).SqlDbType = SqlDbType.Int
            oSqlCmd10.ExecuteNonQuery()

            'Update DEFAULT BANK
            oSqlCmd11.Parameters.AddWithValue("@SQGLNumber", intDefBank).SqlDbType = SqlDbType.Int
            oSqlCmd11.ExecuteNonQuery()

            'Update PREPAYMENTS
            oSqlCmd12.Parameters.AddWithValue("@SQGLNumber", intLinkPrePay).SqlDbType = SqlDbType.Int
            oSqlCmd12.ExecuteNonQuery()

            'Update DEPOSITS
            oSqlCmd13.Parameters.AddWithValue("@SQGLNumber", intLinkDeposit).SqlDbType = SqlDbType.Int
            oSqlCmd13.ExecuteNonQuery()

            'Commit transaction
            If blnNewTrans = True Then
                ' Commits only a transaction created in this call.
                Trans.Commit()
            End If

        Catch oException As Exception

            'Rollback Transaction
            If blnNewTrans = True Then
                ' Rollback errors are ignored so the original exception is the one rethrown.
                Try
                    If Not (Trans Is Nothing) Then
                        Trans.Rollback()
                    End If
                Catch
                End Try
            End If

            Throw oException
        Finally
            ' Clearing the field only for a transaction made here lets the next save start a fresh
            ' one, while a caller's transaction stays stored for later calls.
            If blnNewTrans = True Then
                Trans = Nothing
            End If
            Try
                ' Closes only a connection this method opened, swallowing any error from closing.
                If blnConnWasOpen = False AndAlso mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

    End Sub

#End Region

End Class
