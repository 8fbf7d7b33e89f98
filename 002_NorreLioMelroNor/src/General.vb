' Resets a ledger account's opening balance inside a caller's SQL transaction and passes the
' difference on to the linked retained-earnings and current-earnings accounts. It works either on
' the current-year tables, or on the previous-year tables plus the carried-forward columns of the
' current year. clGLOpenBal stores the transaction once, and every command it builds uses that
' transaction with the shared connection cn, so nothing is committed here. The file also reads a
' hardware identifier for the system drive through WMI, falling back to the machine name. It also
' defines a typed collection of inventory adjustment lines.
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Settings.mEnums
Imports System.Data.SqlClient

''' <summary>
''' Wraps one opening-balance operation; the caller creates it with an open transaction and decides
''' whether to commit or roll back after DoOpenBalance returns or throws.
''' </summary>
Class clGLOpenBal

    ''' <summary>
    ''' Every SqlCommand below is created with this transaction, so all reads and writes see each
    ''' other's uncommitted changes and roll back together.
    ''' </summary>
    Dim Trans As SqlTransaction

    ''' <summary>
    ''' Only stores the reference; the transaction has to belong to cn before DoOpenBalance is
    ''' called, since every command pairs the two.
    ''' </summary>
    Friend Sub New(ByRef ACTIVETRNS As SqlTransaction)
        Trans = ACTIVETRNS
    End Sub

    ''' <summary>
    ''' Replaces the opening balance of Account with Amount by subtracting the stored opening
    ''' balance and then adding Amount, so only the difference reaches the running balance. The same
    ''' difference goes to the linked earnings accounts, with a sign chosen by the account type.
    ''' CurrentYear True works on tblAccounts only; False works on tblAccountsLY and then carries
    ''' the change into the current year's last-year columns and balances.
    ''' </summary>
    Friend Sub DoOpenBalance(ByVal Account As Integer, ByVal Amount As Decimal, ByVal CurrentYear As Boolean)

        'Open Balance Function 	
        Dim Type As PL_AccountType = AccountType(Account)

        'Get the Retained Earnings Account 
        Dim RetEarnAcct As Integer
        ' ExecuteScalar takes the first row flagged as linked; no row gives Nothing and a NULL
        ' number gives 0, and both become 0 in the Integer, which triggers the exception below.
        Dim RetEarnCmd As New SqlCommand("SELECT ISNULL(intGLNumber,0) FROM tblAccounts WHERE bitLinkREarnings = 1", cn, Trans)
        RetEarnAcct = RetEarnCmd.ExecuteScalar

        ' All linked accounts are checked before any UPDATE runs, so a missing link throws while
        ' the tables are still untouched.
        If RetEarnAcct = 0 Then
            Throw New LinkedAccountsNotSetupException("Retained Earnings Account.")
        End If

        'Get the Current Earnings 
        Dim CurnetEranAcct As Integer
        Dim CurEarnCmd As New SqlCommand("SELECT ISNULL(intGLNumber,0) FROM tblAccounts WHERE bitLinkCEarnings = 1", cn, Trans)
        CurnetEranAcct = CurEarnCmd.ExecuteScalar

        If CurnetEranAcct = 0 Then
            Throw New LinkedAccountsNotSetupException("Current Earnings Account.")
        End If


        'Get the Retained Earnings Account from previous year if needed. 
        Dim RetEarnAcctLY As Integer
        Dim CurnetEranAcctLY As Integer
        ' The previous-year link lookups run only for CurrentYear False; the current-year
        ' RetEarnAcct and CurnetEranAcct found above are still used in that branch when it writes
        ' into tblAccounts.
        If CurrentYear = False Then
            Dim RetEarnLYCmd As New SqlCommand("SELECT ISNULL(intGLNumber,0) FROM tblAccountsLY WHERE bitLinkREarnings = 1", cn, Trans)
            RetEarnAcctLY = RetEarnLYCmd.ExecuteScalar

            If RetEarnAcctLY = 0 Then
                Throw New LinkedAccountsNotSetupException("Retained Earnings Account (Previous Year).")
            End If

            'Get the Current Earnings from previous year if needed.
            Dim CurEarnLYCmd As New SqlCommand("SELECT ISNULL(intGLNumber,0) FROM tblAccountsLY WHERE bitLinkCEarnings = 1", cn, Trans)
            CurnetEranAcctLY = CurEarnLYCmd.ExecuteScalar

            If CurnetEranAcctLY = 0 Then
                Throw New LinkedAccountsNotSetupException("Current Earnings Account (Previous Year).")
            End If
        End If


        'Get the current amount in the account. 
        If CurrentYear Then
            Dim CurrentOpen As Decimal = 0
            Dim CurrentBalance As Decimal

            ' The stored opening balance read here is the value the updates back out before adding
            ' Amount.
            Dim CheckCurCmd As New SqlCommand("SELECT decOpenBalance, decBalance FROM tblAccounts WHERE (intGLNumber = @SQAccount)", cn, Trans)
            CheckCurCmd.Parameters.AddWithValue("@SQAccount", Account)
            Using Reader As SqlDataReader = CheckCurCmd.ExecuteReader()
                ' An unknown GL number throws before any write, since the earnings lookups above
                ' only read.
                If Reader.HasRows = False Then
                    Throw New AccountNotFoundException(Account)
                End If
                Reader.Read()
                CurrentOpen = Reader.Item(0)
                CurrentBalance = Reader.Item(1)
                ' SqlClient allows one open reader per connection unless multiple active result
                ' sets are enabled, so the reader has to be closed before the UPDATE commands run
                ' on cn.
                Reader.Close()
            End Using

            ' Paired commands: the first adds its parameters and sets bitUsed, the second
            ' subtracts them. Both change decOpenBalance and decBalance by the same value, so the
            ' running balance moves exactly as far as the opening balance.
            Dim OpenUpdateCmd1 As New SqlCommand("UPDATE tblAccounts SET decOpenBalance = decOpenBalance + @SQOpen, decBalance = decBalance + @SQBalance, bitUsed = 1 WHERE intGLNumber = @SQAcctNumber", cn, Trans)
            Dim OpenUpdateCmd As New SqlCommand("UPDATE tblAccounts SET decOpenBalance = decOpenBalance - @SQOpen, decBalance = decBalance - @SQBalance WHERE intGLNumber = @SQAcctNumber", cn, Trans)

            ' Backing out the old opening first and then adding Amount leaves decOpenBalance equal
            ' to Amount whatever it held before. Example: open 100, balance 250, Amount 150 gives
            ' 0 and 150 after this step, then 150 and 300.
            OpenUpdateCmd.Parameters.Clear()
            OpenUpdateCmd.Parameters.AddWithValue("@SQOpen", CurrentOpen)
            OpenUpdateCmd.Parameters.AddWithValue("@SQBalance", CurrentOpen)
            OpenUpdateCmd.Parameters.AddWithValue("@SQAcctNumber", Account)
            OpenUpdateCmd.ExecuteNonQuery()

            OpenUpdateCmd1.Parameters.Clear()
            OpenUpdateCmd1.Parameters.AddWithValue("@SQOpen", Amount)
            OpenUpdateCmd1.Parameters.AddWithValue("@SQBalance", Amount)
            OpenUpdateCmd1.Parameters.AddWithValue("@SQAcctNumber", Account)
            OpenUpdateCmd1.ExecuteNonQuery()

            'Load The new opening amounts into the Retained and Current Earning accounts 
            Dim SQRetEarnAmt As Decimal = 0
            ' For ASSET and EXPENDITURE the retained-earnings account gets minus the old opening
            ' plus Amount; for any other type both signs flip. Example: old opening 100 and Amount
            ' 150 move retained earnings by +50 for an asset and by -50 for an income account.
            Dim SQCurEarnAmt As Decimal = 0
            'UPDATES
            If Type = PL_AccountType.ASSET Or Type = PL_AccountType.EXPENDITURE Then
                SQRetEarnAmt = Amount
                SQCurEarnAmt = CurrentOpen

            Else
                SQRetEarnAmt = Amount * -1
                SQCurEarnAmt = CurrentOpen * -1
            End If

            ' Subtract before add, as for the account itself; with the negated values of the Else
            ' branch the subtraction raises the balance instead.
            OpenUpdateCmd.Parameters.Clear()
            OpenUpdateCmd.Parameters.AddWithValue("@SQOpen", SQCurEarnAmt)
            OpenUpdateCmd.Parameters.AddWithValue("@SQBalance", SQCurEarnAmt)
            OpenUpdateCmd.Parameters.AddWithValue("@SQAcctNumber", RetEarnAcct)
            OpenUpdateCmd.ExecuteNonQuery()

            OpenUpdateCmd1.Parameters.Clear()
            OpenUpdateCmd1.Parameters.AddWithValue("@SQOpen", SQRetEarnAmt)
            OpenUpdateCmd1.Parameters.AddWithValue("@SQBalance", SQRetEarnAmt)
            OpenUpdateCmd1.Parameters.AddWithValue("@SQAcctNumber", RetEarnAcct)
            OpenUpdateCmd1.ExecuteNonQuery()


            'Then if Profit And Loss Move into the Current Year
            If Type = PL_AccountType.INCOME Or Type = PL_AccountType.EXPENDITURE Then

                ' Signs here are the reverse of the retained-earnings step for these two types:
                ' INCOME puts +difference here after -difference went to retained earnings, and
                ' EXPENDITURE the other way round. Example: income 100 to 150 gives retained
                ' earnings -50 and current earnings +50.
                If Type = PL_AccountType.INCOME Then
                    SQRetEarnAmt = Amount
                    SQCurEarnAmt = CurrentOpen
                ElseIf Type = PL_AccountType.EXPENDITURE Then
                    SQRetEarnAmt = Amount * -1
                    SQCurEarnAmt = CurrentOpen * -1
                End If

                OpenUpdateCmd.Parameters.Clear()
                OpenUpdateCmd.Parameters.AddWithValue("@SQOpen", SQCurEarnAmt)
                OpenUpdateCmd.Parameters.AddWithValue("@SQBalance", SQCurEarnAmt)
                OpenUpdateCmd.Parameters.AddWithValue("@SQAcctNumber", CurnetEranAcct)
                OpenUpdateCmd.ExecuteNonQuery()

                ' This add also sets bitUsed on the current-earnings account, as the earlier add
                ' did on retained earnings.
                OpenUpdateCmd1.Parameters.Clear()
                OpenUpdateCmd1.Parameters.AddWithValue("@SQOpen", SQRetEarnAmt)
                OpenUpdateCmd1.Parameters.AddWithValue("@SQBalance", SQRetEarnAmt)
                OpenUpdateCmd1.Parameters.AddWithValue("@SQAcctNumber", CurnetEranAcct)
                OpenUpdateCmd1.ExecuteNonQuery()
            End If
        Else

            'Get the current amount in the account. 
            Dim CurrentOpenPY As Decimal = 0
            Dim CurrentBalancePY As Decimal

            'Get the amount in the account. 
            Dim CheckCurPYCmd As New SqlCommand("SELECT decOpenBalance, decBalance FROM tblAccountsLY WHERE (intGLNumber = @SQAccount)", cn, Trans)
            CheckCurPYCmd.Parameters.AddWithValue("@SQAccount", Account)
            ' Same read as the current-year branch but against tblAccountsLY; the reader is closed
            ' before the updates for the same single-reader reason.
            Using Reader As SqlDataReader = CheckCurPYCmd.ExecuteReader()
                If Reader.HasRows = False Then
                    Throw New AccountNotFoundException(Account)
                End If
                Reader.Read()
                CurrentOpenPY = Reader.Item(0)
                CurrentBalancePY = Reader.Item(1)
                Reader.Close()
            End Using

            ' Same add/subtract pair as the current-year branch, pointed at tblAccountsLY; the add
            ' command sets bitUsed in that table.
            Dim OpenUpdateCmd1LY As New SqlCommand("UPDATE tblAccountsLY SET decOpenBalance = decOpenBalance + @SQOpen, decBalance = decBalance + @SQBalance, bitUsed = 1 WHERE intGLNumber = @SQAcctNumber", cn, Trans)
            Dim OpenUpdateCmdLY As New SqlCommand("UPDATE tblAccountsLY SET decOpenBalance = decOpenBalance - @SQOpen, decBalance = decBalance - @SQBalance WHERE intGLNumber = @SQAcctNumber", cn, Trans)

            OpenUpdateCmdLY.Parameters.Clear()
            OpenUpdateCmdLY.Parameters.AddWithValue("@SQOpen", CurrentOpenPY)
            OpenUpdateCmdLY.Parameters.AddWithValue("@SQBalance", CurrentOpenPY)
            OpenUpdateCmdLY.Parameters.AddWithValue("@SQAcctNumber", Account)
            OpenUpdateCmdLY.ExecuteNonQuery()

            OpenUpdateCmd1LY.Parameters.Clear()
            OpenUpdateCmd1LY.Parameters.AddWithValue("@SQOpen", Amount)
            OpenUpdateCmd1LY.Parameters.AddWithValue("@SQBalance", Amount)
            OpenUpdateCmd1LY.Parameters.AddWithValue("@SQAcctNumber", Account)
            OpenUpdateCmd1LY.ExecuteNonQuery()

            'Load The new opening amounts into the Retained and Current Earning accounts 
            Dim SQRetEarnAmtLY As Decimal = 0
            ' Same sign rule as the current-year branch, applied to the previous-year opening;
            ' these values are reused below when the change is carried into tblAccounts.
            Dim SQCurEarnAmtLY As Decimal = 0
            'UPDATES
            If Type = PL_AccountType.ASSET Or Type = PL_AccountType.EXPENDITURE Then
                SQRetEarnAmtLY = Amount
                SQCurEarnAmtLY = CurrentOpenPY

            Else
                SQRetEarnAmtLY = Amount * -1
                SQCurEarnAmtLY = CurrentOpenPY * -1
            End If

            ' Targets RetEarnAcctLY, the retained-earnings account linked in tblAccountsLY, which
            ' is looked up separately from RetEarnAcct.
            OpenUpdateCmdLY.Parameters.Clear()
            OpenUpdateCmdLY.Parameters.AddWithValue("@SQOpen", SQCurEarnAmtLY)
            OpenUpdateCmdLY.Parameters.AddWithValue("@SQBalance", SQCurEarnAmtLY)
            OpenUpdateCmdLY.Parameters.AddWithValue("@SQAcctNumber", RetEarnAcctLY)
            OpenUpdateCmdLY.ExecuteNonQuery()

            OpenUpdateCmd1LY.Parameters.Clear()
            OpenUpdateCmd1LY.Parameters.AddWithValue("@SQOpen", SQRetEarnAmtLY)
            OpenUpdateCmd1LY.Parameters.AddWithValue("@SQBalance", SQRetEarnAmtLY)
            OpenUpdateCmd1LY.Parameters.AddWithValue("@SQAcctNumber", RetEarnAcctLY)
            OpenUpdateCmd1LY.ExecuteNonQuery()

            'Then if Profit And Loss Move into the Current Year
            Dim SQRetEarnAmtLY1 As Decimal = 0
            ' Kept apart from SQRetEarnAmtLY and SQCurEarnAmtLY because both sets are needed again
            ' in the tblAccounts updates; for types other than INCOME and EXPENDITURE they stay 0
            ' and are not used.
            Dim SQCurEarnAmtLY1 As Decimal = 0
            If Type = PL_AccountType.INCOME Or Type = PL_AccountType.EXPENDITURE Then

                If Type = PL_AccountType.INCOME Then
                    SQRetEarnAmtLY1 = Amount
                    SQCurEarnAmtLY1 = CurrentOpenPY
                ElseIf Type = PL_AccountType.EXPENDITURE Then
                    SQRetEarnAmtLY1 = Amount * -1
                    SQCurEarnAmtLY1 = CurrentOpenPY * -1
                End If

                OpenUpdateCmdLY.Parameters.Clear()
                OpenUpdateCmdLY.Parameters.AddWithValue("@SQOpen", SQCurEarnAmtLY1)
                OpenUpdateCmdLY.Parameters.AddWithValue("@SQBalance", SQCurEarnAmtLY1)
                OpenUpdateCmdLY.Parameters.AddWithValue("@SQAcctNumber", CurnetEranAcctLY)
                OpenUpdateCmdLY.ExecuteNonQuery()

                OpenUpdateCmd1LY.Parameters.Clear()
                OpenUpdateCmd1LY.Parameters.AddWithValue("@SQOpen", SQRetEarnAmtLY1)
                OpenUpdateCmd1LY.Parameters.AddWithValue("@SQBalance", SQRetEarnAmtLY1)
                OpenUpdateCmd1LY.Parameters.AddWithValue("@SQAcctNumber", CurnetEranAcctLY)
                OpenUpdateCmd1LY.ExecuteNonQuery()
            End If

            'Change last years totals only by doing the following:


            'Account Updates
            Dim AllUpdateCmd1LY As New SqlCommand("UPDATE tblAccounts SET decOpenBalance = decOpenBalance + @SQAmtChange2, decBalance = decBalance + @SQAmtChange, decLYOpenBalance = decLYOpenBalance + @SQAmtChange3, decLYEndBalance = decLYEndBalance + @SQAmtChange1, bitUsedLY = 1 WHERE intGLNumber = @SQGLNumber", cn, Trans)
            ' Add/subtract pair over four columns of the current-year table: opening, running
            ' balance, last-year opening and last-year ending balance; the add command also sets
            ' bitUsedLY.
            Dim AllUpdateCmdLY As New SqlCommand("UPDATE tblAccounts SET decOpenBalance = decOpenBalance - @SQAmtChange2, decBalance = decBalance - @SQAmtChange, decLYOpenBalance = decLYOpenBalance - @SQAmtChange3, decLYEndBalance = decLYEndBalance - @SQAmtChange1 WHERE intGLNumber = @SQGLNumber", cn, Trans)

            ' For INCOME and EXPENDITURE only the last-year columns of the account move, so its
            ' current opening and balance stay as they are. Other types move all four, carrying
            ' the previous-year change into this year's opening. Example: asset 100 to 150 raises
            ' all four by 50; income 100 to 150 raises only decLYOpenBalance and decLYEndBalance
            ' by 50.
            If Type = PL_AccountType.INCOME Or Type = PL_AccountType.EXPENDITURE Then
                AllUpdateCmdLY.Parameters.Clear()
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange2", Decimal.Zero)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange", Decimal.Zero)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange3", CurrentOpenPY)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange1", CurrentOpenPY)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQGLNumber", Account)
                AllUpdateCmdLY.ExecuteNonQuery()

                AllUpdateCmd1LY.Parameters.Clear()
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange2", Decimal.Zero)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange", Decimal.Zero)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange3", Amount)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange1", Amount)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQGLNumber", Account)
                AllUpdateCmd1LY.ExecuteNonQuery()

            Else
                AllUpdateCmdLY.Parameters.Clear()
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange2", CurrentOpenPY)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange", CurrentOpenPY)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange3", CurrentOpenPY)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange1", CurrentOpenPY)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQGLNumber", Account)
                AllUpdateCmdLY.ExecuteNonQuery()

                AllUpdateCmd1LY.Parameters.Clear()
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange2", Amount)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange", Amount)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange3", Amount)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange1", Amount)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQGLNumber", Account)
                AllUpdateCmd1LY.ExecuteNonQuery()
            End If

            'Retained EarningsUpdates
            AllUpdateCmdLY.Parameters.Clear()
            ' Retained earnings in tblAccounts, found through the current-year link, gets the same
            ' signed difference as RetEarnAcctLY did, on all four columns.
            AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange2", SQCurEarnAmtLY)
            AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange", SQCurEarnAmtLY)
            AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange3", SQCurEarnAmtLY)
            AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange1", SQCurEarnAmtLY)
            AllUpdateCmdLY.Parameters.AddWithValue("@SQGLNumber", RetEarnAcct)
            AllUpdateCmdLY.ExecuteNonQuery()

            AllUpdateCmd1LY.Parameters.Clear()
            AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange2", SQRetEarnAmtLY)
            AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange", SQRetEarnAmtLY)
            AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange3", SQRetEarnAmtLY)
            AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange1", SQRetEarnAmtLY)
            AllUpdateCmd1LY.Parameters.AddWithValue("@SQGLNumber", RetEarnAcct)
            AllUpdateCmd1LY.ExecuteNonQuery()


            'Then if Profit And Loss Move into the Current Year
            If Type = PL_AccountType.INCOME Or Type = PL_AccountType.EXPENDITURE Then

                ' For income and expenditure accounts the current-earnings account gets the
                ' difference in its last-year columns only.
                AllUpdateCmdLY.Parameters.Clear()
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange2", Decimal.Zero)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange", Decimal.Zero)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange3", SQCurEarnAmtLY1)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange1", SQCurEarnAmtLY1)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQGLNumber", CurnetEranAcct)
                AllUpdateCmdLY.ExecuteNonQuery()

                AllUpdateCmd1LY.Parameters.Clear()
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange2", Decimal.Zero)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange", Decimal.Zero)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange3", SQRetEarnAmtLY1)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange1", SQRetEarnAmtLY1)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQGLNumber", CurnetEranAcct)
                AllUpdateCmd1LY.ExecuteNonQuery()

                ' The same signed difference then goes to the current opening and balance of
                ' retained earnings. This cancels what those two columns received above and leaves
                ' only its last-year columns moved. Example: income 100 to 150 puts -50 then +50
                ' on the retained-earnings opening, net 0, while its last-year columns stay at
                ' -50.
                AllUpdateCmdLY.Parameters.Clear()
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange2", SQCurEarnAmtLY1)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange", SQCurEarnAmtLY1)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange3", Decimal.Zero)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQAmtChange1", Decimal.Zero)
                AllUpdateCmdLY.Parameters.AddWithValue("@SQGLNumber", RetEarnAcct)
                AllUpdateCmdLY.ExecuteNonQuery()

                AllUpdateCmd1LY.Parameters.Clear()
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange2", SQRetEarnAmtLY1)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange", SQRetEarnAmtLY1)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange3", Decimal.Zero)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQAmtChange1", Decimal.Zero)
                AllUpdateCmd1LY.Parameters.AddWithValue("@SQGLNumber", RetEarnAcct)
                AllUpdateCmd1LY.ExecuteNonQuery()

            End If
        End If

    End Sub

End Class

''' <summary>
''' Produces a per-machine identifier string from WMI disk data, with the machine name as the
''' fallback.
''' </summary>
Public Class clHDDInfo

    ''' <summary>
    ''' Walks every physical disk to its partitions and their logical disks, recording which
    ''' physical disk holds each logical disk. It then looks up the system drive and reads its
    ''' serial from Win32_PhysicalMedia. Any failure along the way, including a blank serial, lands
    ''' in the Catch, so the function returns the machine name instead of throwing.
    ''' </summary>
    Public Function GetSerialOrName() As String
        '** Retrive serial number of the C: drive, or the machine name
        ' --> Has to be run as Admin user

        Dim sHDSerial As String = ""
        Try
            'Make a list of all PhysicalDrives that is linked to the system Drive (C:)
            ' for a case that C: is spawned over several physical drives. 
            Dim sysDrive As String = System.Environment.GetEnvironmentVariable("windir").Substring(0, 2)
            ' Keys are logical-disk DeviceIDs and values physical-disk DeviceIDs; sysDrive above
            ' is the first two characters of windir, so "C:\Windows" gives "C:" for the lookup.
            Dim PhysicalList As New Dictionary(Of String, String)
            Dim disks = New Management.ManagementObjectSearcher("select DeviceID, MediaType,InterfaceType from Win32_DiskDrive").Get()
            For Each disk As Management.ManagementObject In disks

                ' The doubled braces are String.Format escapes, so the WQL receives single braces
                ' around the object path.
                For Each partition As Management.ManagementObject In New Management.ManagementObjectSearcher(String.Format("associators of {{Win32_DiskDrive.DeviceID='{0}'}} " + "where AssocClass = Win32_DiskDriveToDiskPartition", disk("DeviceID"))).Get()

                    If (partition Is Nothing = False) Then
                        ' Link partitions to logical discs (drive letters)
                        For Each logicalDisk As Management.ManagementObject In New Management.ManagementObjectSearcher(String.Format("associators of {{Win32_DiskPartition.DeviceID='{0}'}} " + "where AssocClass= Win32_LogicalDiskToPartition", partition("DeviceID"))).Get()
                            If (logicalDisk Is Nothing = False) Then
                                ' Queries Win32_LogicalDisk again by Name and uses the first
                                ' result's DeviceID as the key; Add throws on a logical disk
                                ' reached a second time, which also ends in the machine-name
                                ' fallback.
                                Dim physicalEnum As Management.ManagementObjectCollection.ManagementObjectEnumerator = New Management.ManagementObjectSearcher(String.Format("select DeviceID from Win32_LogicalDisk where Name='{0}'", logicalDisk("Name"))).Get().GetEnumerator()
                                physicalEnum.MoveNext()
                                Dim physical As Management.ManagementObject = physicalEnum.Current
                                PhysicalList.Add(physical("DeviceID"), disk("DeviceID"))
                            End If
                        Next
                    End If
                Next
            Next
            Dim PhysicalDrive As String = String.Empty

            ' If the system drive was not found, TryGetValue sets PhysicalDrive to Nothing. The
            ' Trim call in the loop then throws whenever the media list has entries, and an empty
            ' list leaves the serial blank and hits the explicit throw; both reach the Catch.
            PhysicalList.TryGetValue(sysDrive, PhysicalDrive)

            Dim target_data As New Management.ManagementObjectSearcher("SELECT * FROM Win32_PhysicalMedia")
            Dim queryCollection As Management.ManagementObjectCollection = target_data.Get()

            For Each m As Management.ManagementObject In queryCollection
                ' Tag on each physical medium is compared with the physical disk DeviceID after
                ' trimming both; entries without a serial are skipped.
                If Convert.ToString(m("Tag")).Trim() = PhysicalDrive.Trim() AndAlso m("SerialNumber") IsNot Nothing Then
                    sHDSerial = m("SerialNumber").ToString().Trim()
                    ' Stops at the first non-blank serial; a serial of only spaces trims to empty
                    ' and the search goes on.
                    If Len(sHDSerial) > 0 Then Exit For
                End If
            Next
            ' A blank result is turned into an exception so it reaches the same Catch fallback as
            ' the other failures.
            If Len(sHDSerial) = 0 Then
                Throw New Exception("Hardware Code is blank")
            End If
        Catch ex As Exception
            sHDSerial = System.Environment.MachineName
        End Try
        Return sHDSerial
    End Function
End Class

''' <summary>
''' Typed wrapper over CollectionBase holding clInvAdjItem entries in insertion order; Add and the
''' default indexer give typed access to the inner list.
''' </summary>
Class clInvAdj
    Inherits CollectionBase

    Friend Sub Add(ByVal Entry As clInvAdjItem)
        Me.InnerList.Add(Entry)
    End Sub

    ''' <summary>
    ''' Default property, so a collection can be indexed directly; an index outside 0 to Count-1
    ''' makes the inner list throw ArgumentOutOfRangeException.
    ''' </summary>
    Default Friend ReadOnly Property Entry(ByVal Index As Integer) As clInvAdjItem
        Get
            Return CType(Me.InnerList.Item(Index), clInvAdjItem)
        End Get
    End Property

End Class

''' <summary>
''' Plain field holder for one adjustment line with no validation, so the numbers start at 0 and the
''' strings at Nothing until set.
''' </summary>
Class clInvAdjItem
    Friend PartNumber As String
    Friend Location As String
    Friend Qty As Decimal
    Friend LineNo As Integer
    Friend LineValue As Decimal
End Class
