' Loads a list of SQL Server connection entries from an XML file under the user's application data
' folder and writes the list back. The constructor uses the edition value to pick a file and the
' matching ownership constant. It reads each row of a typed dataset into a clServerSetDT, passing
' the text fields through clEncryption with that constant. Fields that cannot be read back become
' blanks. Callers find entries by index, by name or by the active flag, edit the public fields,
' and call SaveSettings, which rebuilds the whole file from the in-memory list.
Imports Microsoft.VisualBasic
Imports System.data
Imports System.data.sqlclient
''' <summary>
''' Class to hold server settings in form of collection of clServerSetDT class
''' </summary>
''' <remarks>This class has the functions to read the setting file from User application data. Individual connection info if saved as user setting to deal with multiple SQL server 
''' connections.</remarks>
Public Class clServerSet
    Inherits CollectionBase
    ''' <summary>
    ''' Created in the constructor and reused by SaveSettings for every encrypt and decrypt call.
    ''' </summary>
    Private oEnc As clEncryption
    ''' <summary>
    ''' Enumeration to differentiate product version of obberen
    ''' </summary>
    ''' <remarks>To be used when reading configuration from the setting file.</remarks>
    Public Enum ObberenApplication

        ''' <summary>
        ''' Select Case works on the numeric value, so every member set to 0 takes the same branch
        ''' as this one everywhere in the class.
        ''' </summary>
        Business2023 = 0
        ''' <summary>
        ''' The main program's names for the current edition, so that they read and write
        ''' BusServSet23.xml.
        ''' </summary>
        Business = 0
        ''' <summary>
        ''' Regulatory and ObberenEnterprise share value 0, so they read and write exactly the same
        ''' file with the same constant as the first member; a separate edition needs a distinct
        ''' value.
        ''' </summary>
        Regulatory = 0
        ObberenEnterprise = 0
        Business2022 = 10
        Business2014 = 20
        Business2013 = 30
        Business2012 = 40
    End Enum

    ''' <summary>
    ''' Edition chosen at construction; on load it picks both the file path and the constant handed
    ''' to clEncryption.
    ''' </summary>
    Private AppSettingFor As ObberenApplication
    ''' <summary>
    ''' Set when the file was there but not read in full, so the next save keeps a copy of it.
    ''' </summary>
    Private LoadFailed As Boolean = False
    ''' <summary>
    ''' The load path pairs each file with exactly one of these constants, so their text must stay
    ''' unchanged for files already written with them.
    ''' </summary>
    Private Const Ownership = "Obberen Accounting (c) 2023 NorreLio - All Rights Reserved"
    Private Const Ownership2022 = "Obberen Accounting (c) 2022 NorreLio - All Rights Reserved"
    Private Const Ownership2014 = "Obberen Accounting (c) 2014 NorreLio - All Rights Reserved"
    Private Const Ownership2013 = "Obberen Accounting (c) 2013 NorreLio - All Rights Reserved"
    Private Const Ownership2012 = "Obberen Accounting (c) 2012 NorreLio - All Rights Reserved"
    ''' <summary>
    ''' Folder that SaveSettings creates on demand; every file path below sits inside it.
    ''' </summary>
    Private FolderLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\"
    ''' <summary>
    ''' Each edition has its own file in the same folder; the constructor can read any of them,
    ''' while SaveSettings sets a path only for the value-0 editions.
    ''' </summary>
    Private BusinessServerSet As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\BusServSet23.xml"
    Private BusinessServerSet2022 As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\BusServSet22.xml"
    Private BusinessServerSet2014 As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\BusServSet14.xml"
    Private BusinessServerSet2013 As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\BusServSet13.xml"
    Private BusinessServerSet2012 As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\BusServSet12.xml"

    ''' <summary>
    ''' Constructor to read the CFG data for the application/version selected
    ''' </summary>
    ''' <param name="CalneroApp">Enumeration to select product version of Obberen </param>
    Public Sub New(ByVal CalneroApp As ObberenApplication)
        oEnc = New clEncryption
        AppSettingFor = CalneroApp
        ' Stays empty if the edition value matches no case, for example an integer cast to the
        ' enum; FileInfo on an empty path throws, and the Catch below then leaves LoadFailed
        ' False.
        Dim ConfigFile As String = ""
        Select Case AppSettingFor
            Case ObberenApplication.Business2023
                ConfigFile = BusinessServerSet
            Case ObberenApplication.Business2022
                ConfigFile = BusinessServerSet2022
            Case ObberenApplication.Business2014
                ConfigFile = BusinessServerSet2014
            Case ObberenApplication.Business2013
                ConfigFile = BusinessServerSet2013
            Case ObberenApplication.Business2012
                ConfigFile = BusinessServerSet2012
        End Select
        ' One Try covers the whole load. Any exception while reading the XML or converting a row
        ' stops the loop but keeps the entries already added, so the list can be partial.
        Try
            Dim oFile As New System.IO.FileInfo(ConfigFile)
            If oFile.Exists = True Then
                Dim ServerSet As New dsServerSet
                ' IgnoreSchema reads the data into the typed dataset's own tables and columns,
                ' skipping any schema written in the file.
                ServerSet.ReadXml(ConfigFile, XmlReadMode.IgnoreSchema)
                ' A file with no rows leaves the collection empty and flags no failure.
                If ServerSet.tblServers.Rows.Count > 0 Then
                    Dim ServerSetRow As dsServerSet.tblServersRow
                    For nCounter As Integer = 0 To ServerSet.tblServers.Rows.Count - 1
                        ' Each row becomes one clServerSetDT; columns missing from the XML keep
                        ' that class's defaults, for example Port 1433 and empty text.
                        ServerSetRow = DirectCast(ServerSet.tblServers.Rows(nCounter), dsServerSet.tblServersRow)
                        Dim oServerDT As New clServerSetDT
                        If Not ServerSetRow.IsServerNameNull Then
                            oServerDT.ServerName = ServerSetRow.ServerName
                        End If
                        If Not ServerSetRow.IsServerLocationNull Then
                            ' Each encrypted field has its own Try, so one unreadable value blanks
                            ' only that field and the rest of the row still loads.
                            Try
                                Select Case AppSettingFor
                                    Case ObberenApplication.Business2023
                                        oServerDT.ServerLocation = oEnc.uDecryptString(ServerSetRow.ServerLocation, Ownership)
                                    Case ObberenApplication.Business2022
                                        oServerDT.ServerLocation = oEnc.uDecryptString(ServerSetRow.ServerLocation, Ownership2022)
                                    Case ObberenApplication.Business2014
                                        oServerDT.ServerLocation = oEnc.uDecryptString(ServerSetRow.ServerLocation, Ownership2014)
                                    Case ObberenApplication.Business2013
                                        oServerDT.ServerLocation = oEnc.uDecryptString(ServerSetRow.ServerLocation, Ownership2013)
                                    Case ObberenApplication.Business2012
                                        oServerDT.ServerLocation = oEnc.uDecryptString(ServerSetRow.ServerLocation, Ownership2012)
                                End Select
                            Catch exx As Exception
                                ' A decrypt failure is read two ways. A row that carries the
                                ' IsEncrypted column is taken as encrypted but unreadable, and its
                                ' location is blanked. A row without that column is taken as plain
                                ' text, and the stored value is kept as it is.
                                If Not ServerSetRow.IsIsEncryptedNull Then
                                    oServerDT.ServerLocation = ""
                                Else
                                    oServerDT.ServerLocation = ServerSetRow.ServerLocation
                                    oServerDT.IsEncrypted = False
                                End If
                            End Try
                        End If
                        ' The remaining text fields follow the same pattern but have no plain-text
                        ' fallback, so any decrypt failure leaves them empty.
                        If Not ServerSetRow.IsUserNameNull Then
                            Try
                                Select Case AppSettingFor
                                    Case ObberenApplication.Business2023
                                        oServerDT.UserName = oEnc.uDecryptString(ServerSetRow.UserName, Ownership)
                                    Case ObberenApplication.Business2022
                                        oServerDT.UserName = oEnc.uDecryptString(ServerSetRow.UserName, Ownership2022)
                                    Case ObberenApplication.Business2014
                                        oServerDT.UserName = oEnc.uDecryptString(ServerSetRow.UserName, Ownership2014)
                                    Case ObberenApplication.Business2013
                                        oServerDT.UserName = oEnc.uDecryptString(ServerSetRow.UserName, Ownership2013)
                                    Case ObberenApplication.Business2012
                                        oServerDT.UserName = oEnc.uDecryptString(ServerSetRow.UserName, Ownership2012)
                                End Select
                            Catch ex As Exception
                                oServerDT.UserName = ""
                            End Try
                        End If
                        If Not ServerSetRow.IsPasswordNull Then
                            Try
                                Select Case AppSettingFor
                                    Case ObberenApplication.Business2023
                                        oServerDT.Password = oEnc.uDecryptString(ServerSetRow.Password, Ownership)
                                    Case ObberenApplication.Business2022
                                        oServerDT.Password = oEnc.uDecryptString(ServerSetRow.Password, Ownership2022)
                                    Case ObberenApplication.Business2014
                                        oServerDT.Password = oEnc.uDecryptString(ServerSetRow.Password, Ownership2014)
                                    Case ObberenApplication.Business2013
                                        oServerDT.Password = oEnc.uDecryptString(ServerSetRow.Password, Ownership2013)
                                    Case ObberenApplication.Business2012
                                        oServerDT.Password = oEnc.uDecryptString(ServerSetRow.Password, Ownership2012)
                                End Select
                            Catch ex As Exception
                                oServerDT.Password = ""
                            End Try
                        End If
                        If Not ServerSetRow.IsCloudUsernameNull Then
                            Try
                                Select Case AppSettingFor
                                    Case ObberenApplication.Business2023
                                        oServerDT.CloudUsername = oEnc.uDecryptString(ServerSetRow.CloudUsername, Ownership)
                                    Case ObberenApplication.Business2022
                                        oServerDT.CloudUsername = oEnc.uDecryptString(ServerSetRow.CloudUsername, Ownership2022)
                                    Case ObberenApplication.Business2014
                                        oServerDT.CloudUsername = oEnc.uDecryptString(ServerSetRow.CloudUsername, Ownership2014)
                                    Case ObberenApplication.Business2013
                                        oServerDT.CloudUsername = oEnc.uDecryptString(ServerSetRow.CloudUsername, Ownership2013)
                                    Case ObberenApplication.Business2012
                                        oServerDT.CloudUsername = oEnc.uDecryptString(ServerSetRow.CloudUsername, Ownership2012)
                                End Select
                            Catch ex As Exception
                                oServerDT.CloudUsername = ""
                            End Try
                        End If
                        If Not ServerSetRow.IsCloudPasswordNull Then
                            Try
                                Select Case AppSettingFor
                                    Case ObberenApplication.Business2023
                                        oServerDT.CloudPassword = oEnc.uDecryptString(ServerSetRow.CloudPassword, Ownership)
                                    Case ObberenApplication.Business2022
                                        oServerDT.CloudPassword = oEnc.uDecryptString(ServerSetRow.CloudPassword, Ownership2022)
                                    Case ObberenApplication.Business2014
                                        oServerDT.CloudPassword = oEnc.uDecryptString(ServerSetRow.CloudPassword, Ownership2014)
                                    Case ObberenApplication.Business2013
                                        oServerDT.CloudPassword = oEnc.uDecryptString(ServerSetRow.CloudPassword, Ownership2013)
                                    Case ObberenApplication.Business2012
                                        oServerDT.CloudPassword = oEnc.uDecryptString(ServerSetRow.CloudPassword, Ownership2012)
                                End Select
                            Catch ex As Exception
                                oServerDT.CloudPassword = ""
                            End Try
                        End If
                        If Not ServerSetRow.IsSerialNumberNull Then
                            Try
                                Select Case AppSettingFor
                                    Case ObberenApplication.Business2023
                                        oServerDT.SerialNumber = oEnc.uDecryptString(ServerSetRow.SerialNumber, Ownership)
                                    Case ObberenApplication.Business2022
                                        oServerDT.SerialNumber = oEnc.uDecryptString(ServerSetRow.SerialNumber, Ownership2022)
                                    Case ObberenApplication.Business2014
                                        oServerDT.SerialNumber = oEnc.uDecryptString(ServerSetRow.SerialNumber, Ownership2014)
                                    Case ObberenApplication.Business2013
                                        oServerDT.SerialNumber = oEnc.uDecryptString(ServerSetRow.SerialNumber, Ownership2013)
                                    Case ObberenApplication.Business2012
                                        oServerDT.SerialNumber = oEnc.uDecryptString(ServerSetRow.SerialNumber, Ownership2012)
                                End Select
                            Catch ex As Exception
                                oServerDT.SerialNumber = ""
                            End Try
                        End If

                        ' Port, active flag and VPN mode are stored unencrypted and copied
                        ' directly.
                        If Not ServerSetRow.IsPortNull Then
                            oServerDT.Port = ServerSetRow.Port
                        End If
                        If Not ServerSetRow.IsActiveServerNull Then
                            oServerDT.ActiveServer = ServerSetRow.ActiveServer
                        End If
                        If Not ServerSetRow.IsVPNModeNull Then
                            oServerDT.VPNMode = ServerSetRow.VPNMode
                        End If
                        ' A row without the IsEncrypted column ends up False even when its
                        ' location did decrypt. Example: a row with a plain location and no
                        ' IsEncrypted element loads its text with False; after SaveSettings, the
                        ' file holds it encrypted with IsEncrypted True.
                        If Not ServerSetRow.IsIsEncryptedNull Then
                            oServerDT.IsEncrypted = ServerSetRow.IsEncrypted
                        Else
                            oServerDT.IsEncrypted = False
                        End If
                        ' Entries are appended in file order, so list positions match row order in
                        ' the file.
                        Me.Add(oServerDT)
                    Next
                End If
            End If
        Catch ex As Exception
            ' Only a load with a chosen path counts as failed. SaveSettings then copies the
            ' existing file before overwriting it, since the list may hold only the rows read
            ' before the error.
            LoadFailed = (ConfigFile <> "")
        End Try
    End Sub

    ''' <summary>
    ''' Saves settings to the setting file in application data
    ''' </summary>
    Public Sub SaveSettings()
        ' Builds a fresh dataset from the current list instead of editing the loaded one, so
        ' removed entries disappear from the file and row order follows list order.
        Dim ServerSet As New dsServerSet
        Dim ServerSetRow As dsServerSet.tblServersRow
        For nCounter As Integer = 0 To Me.InnerList.Count - 1
            Dim ServerDT As clServerSetDT = DirectCast(Me.InnerList(nCounter), clServerSetDT)
            ServerSetRow = ServerSet.tblServers.NewtblServersRow
            ServerSetRow.ServerName = ServerDT.ServerName
            Try
                ' Every field is encrypted with the Ownership constant whatever edition was
                ' loaded; a field that fails to encrypt is written empty instead of stopping the
                ' save.
                ServerSetRow.ServerLocation = oEnc.uEncryptString(ServerDT.ServerLocation, Ownership)
            Catch ex As Exception
                ServerSetRow.ServerLocation = ""
            End Try
            Try
                ServerSetRow.UserName = oEnc.uEncryptString(ServerDT.UserName, Ownership)
            Catch ex As Exception
                ServerSetRow.UserName = ""
            End Try
            Try
                ServerSetRow.Password = oEnc.uEncryptString(ServerDT.Password, Ownership)
            Catch ex As Exception
                ServerSetRow.Password = ""
            End Try
            Try
                ServerSetRow.CloudUsername = oEnc.uEncryptString(ServerDT.CloudUsername, Ownership)
            Catch ex As Exception
                ServerSetRow.CloudUsername = ""
            End Try

            Try
                ServerSetRow.CloudPassword = oEnc.uEncryptString(ServerDT.CloudPassword, Ownership)
            Catch ex As Exception
                ServerSetRow.CloudPassword = ""
            End Try
            Try
                ServerSetRow.SerialNumber = oEnc.uEncryptString(ServerDT.SerialNumber, Ownership)
            Catch ex As Exception
                ServerSetRow.SerialNumber = ""
            End Try
            ServerSetRow.Port = ServerDT.Port
            ServerSetRow.ActiveServer = ServerDT.ActiveServer
            ServerSetRow.VPNMode = ServerDT.VPNMode
            ' Every written row is marked encrypted, so after one save no row in the file goes
            ' through the plain-text fallback on load.
            ServerSetRow.IsEncrypted = True
            ServerSet.tblServers.AddtblServersRow(ServerSetRow)
        Next
        ' The path is set only for the value-0 editions, whose constant is the Ownership used for
        ' encryption above.
        Dim ConfigFilePath As String = ""
        Select Case AppSettingFor
            Case ObberenApplication.Business2023
                ConfigFilePath = BusinessServerSet
        End Select
        ' CreateDirectory also builds any missing parent folders.
        If System.IO.Directory.Exists(FolderLocation) = False Then
            System.IO.Directory.CreateDirectory(FolderLocation)
        End If
        ' A file that was not read in full is copied first, so the servers it lost on loading
        ' are not overwritten for good.
        If LoadFailed AndAlso System.IO.File.Exists(ConfigFilePath) Then
            ' The overwrite flag replaces any older .bak file. Clearing LoadFailed means only the
            ' first save after a failed load makes a copy; later saves on this instance overwrite
            ' the file directly.
            System.IO.File.Copy(ConfigFilePath, ConfigFilePath & ".bak", True)
            LoadFailed = False
        End If
        ' Replaces the whole file with the rows built above.
        ServerSet.WriteXml(ConfigFilePath, XmlWriteMode.IgnoreSchema)
    End Sub

    ''' <summary>
    ''' Position lookup straight into the underlying list; an index outside 0 to Count-1 throws from
    ''' the list.
    ''' </summary>
    Default Public ReadOnly Property Server(ByVal Index As Integer) As clServerSetDT
        Get
            Return DirectCast(Me.InnerList(Index), clServerSetDT)
        End Get
    End Property

    ''' <summary>
    ''' Name lookup ignores letter case and returns the first match. On a miss it returns a new
    ''' blank entry rather than Nothing, and that entry is never added to the list, so edits to it
    ''' are not saved. Use Contains to tell a hit from a miss.
    ''' </summary>
    Default Public ReadOnly Property Server(ByVal ServerName As String) As clServerSetDT
        Get
            For nCounter As Integer = 0 To Me.InnerList.Count - 1
                Dim ServerSetDT As clServerSetDT
                ServerSetDT = DirectCast(Me.InnerList(nCounter), clServerSetDT)
                If StrComp(ServerSetDT.ServerName, ServerName, CompareMethod.Text) = 0 Then
                    Return ServerSetDT
                End If
            Next
            Return New clServerSetDT
        End Get
    End Property
    ''' <summary>
    ''' Appends without checking names, so duplicates are possible: the name lookup then finds the
    ''' first of them, while Remove deletes the last.
    ''' </summary>
    Public Sub Add(ByVal Entry As clServerSetDT)
        Me.InnerList.Add(Entry)
    End Sub
    ''' <summary>
    ''' Returns the first entry flagged active, in list order; nothing here keeps the flag unique.
    ''' With no active entry, the result is a new blank entry with ActiveServer False and Port 1433.
    ''' </summary>
    Public ReadOnly Property ActiveServer() As clServerSetDT
        Get
            For nCounter As Integer = 0 To Me.InnerList.Count - 1
                Dim ServerSetDT As clServerSetDT
                ServerSetDT = DirectCast(Me.InnerList(nCounter), clServerSetDT)
                If ServerSetDT.ActiveServer = True Then
                    Return ServerSetDT
                End If
            Next
            Return New clServerSetDT
        End Get
    End Property
    ''' <summary>
    ''' Uses the same case-insensitive comparison as the name lookup, so Contains and Server(name)
    ''' agree on what counts as a match.
    ''' </summary>
    Public Function Contains(ByVal ServerName As String) As Boolean
        For nCounter As Integer = 0 To Me.InnerList.Count - 1
            Dim ServerSetDT As clServerSetDT
            ServerSetDT = DirectCast(Me.InnerList(nCounter), clServerSetDT)
            If StrComp(ServerSetDT.ServerName, ServerName, CompareMethod.Text) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Sub Remove(ByVal ServerName As String)
        ' Scans from the end and stops at the first hit, so with duplicate names only the last one
        ' is removed; a name with no match leaves the list unchanged.
        For nCounter As Integer = Me.InnerList.Count - 1 To 0 Step -1
            Dim ServerSetDT As clServerSetDT
            ServerSetDT = DirectCast(Me.InnerList(nCounter), clServerSetDT)
            If StrComp(ServerSetDT.ServerName, ServerName, CompareMethod.Text) = 0 Then
                Me.InnerList.RemoveAt(nCounter)
                Exit Sub
            End If
        Next
    End Sub
End Class
''' <summary>
''' Holder for one connection entry; clServerSet fills and saves its public fields, and the text
''' fields hold decrypted values while in memory.
''' </summary>
Public Class clServerSetDT
    Public ServerName As String
    Public ServerLocation As String
    Public UserName As String
    Public Password As String
    Public Port As Integer
    Public ActiveServer As Boolean
    Public VPNMode As Boolean
    Public CloudUsername As String
    Public CloudPassword As String
    Public SerialNumber As String
    Public IsEncrypted As Boolean

    Public Sub New()
        Me.ServerName = ""
        Me.ServerLocation = ""
        Me.UserName = ""
        Me.Password = ""
        ' 1433 is the SQL Server default port, and PortString returns no suffix for exactly this
        ' value.
        Me.Port = 1433
        Me.ActiveServer = False
        Me.VPNMode = False
        Me.CloudUsername = ""
        Me.CloudPassword = ""
        Me.SerialNumber = ""
        ' New entries start flagged as encrypted, which matches what SaveSettings writes for every
        ' row.
        Me.IsEncrypted = True
    End Sub

    ''' <summary>
    ''' Suffix for a location in SQL Server's server,port form: port 1433 gives an empty string,
    ''' while any other port, such as 1500, gives ",1500".
    ''' </summary>
    Public ReadOnly Property PortString As String
        Get
            If StrComp(CStr(Me.Port), "1433", CompareMethod.Binary) = 0 Then
                Return ""
            Else
                Return "," & CStr(Me.Port)
            End If
        End Get
    End Property

End Class
