' Keeps a list of database server settings that is read from, and written back to, an XML file in
' the user's roaming application data folder. The constructor picks the file from the application
' value and reads it through the dsServerSet dataset. It turns each tblServers row into a
' clServerSetDB, decrypting the user name and password with a fixed passphrase. SaveSettings
' rebuilds a fresh dataset from every entry and overwrites the file, first keeping a .bak copy if
' the earlier load threw. Name lookups ignore case, and lookups that find nothing return a new
' default entry rather than Nothing.
Imports System.IO

''' <summary>
''' Entries live in the InnerList of CollectionBase. Add does no duplicate check, so two entries may
''' share a name; the name indexer then finds the first of them and Remove drops the last.
''' </summary>
Public Class clServerSetDBSMS
    Inherits CollectionBase

    Enum ObberenApplication
        ''' <summary>
        ''' Both the constructor and SaveSettings test this value to pick the file path.
        ''' </summary>
        SMS2014 = 5
    End Enum

    Private oEnc As New clEncryption
    Private AppSettingFor As ObberenApplication
    ''' <summary>
    ''' Set only when reading threw while a path was in use. SaveSettings then backs up the existing
    ''' file once before overwriting it, so the unread contents are not lost.
    ''' </summary>
    Private LoadFailed As Boolean = False

    ''' <summary>
    ''' Passed to every encrypt and decrypt call, so stored credentials read back only with this
    ''' same value.
    ''' </summary>
    Private Const Ownership As String = "<encryption-passphrase>"

    Private FolderLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\"
    ''' <summary>
    ''' Lives inside FolderLocation, which SaveSettings creates if it is missing.
    ''' </summary>
    Private SMSDBServerSet As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\SMSDBServSet14.xml"

    Public Sub New(ByVal ObberenApplication As Object)
        AppSettingFor = ObberenApplication
        ' Stays empty when the application value does not match. FileInfo then throws on the empty
        ' path, the catch runs, and LoadFailed stays False because there is no file to protect.
        Dim fullpath As String = ""
        If AppSettingFor = ObberenApplication.SMS2014 Then
            fullpath = SMSDBServerSet
        End If
        Try
            Dim FileinFolder As New FileInfo(fullpath)
            If FileinFolder.Exists() Then
                Dim ServerSet As New dsServerSet
                ServerSet.ReadXml(fullpath, XmlReadMode.IgnoreSchema)
                If ServerSet.tblServers.Rows.Count > 0 Then
                    Dim ServerLine As dsServerSet.tblServersRow
                    For i As Integer = 0 To ServerSet.tblServers.Rows.Count - 1
                        ServerLine = ServerSet.tblServers.Rows(i)
                        Dim Server As New clServerSetDB : With Server
                            ' Each column is copied only when it is not null, so a missing column
                            ' keeps the clServerSetDB default; for example, Port stays 1433.
                            If ServerLine.IsServerNameNull() = False Then .ServerName = ServerLine.ServerName
                            If ServerLine.IsServerLocationNull() = False Then .ServerLocation = ServerLine.ServerLocation
                            If ServerLine.IsUserNameNull() = False Then
                                ' A value that fails to decrypt blanks just that field, and the
                                ' row is still added.
                                Try
                                    .UserName = oEnc.uDecryptString(ServerLine.UserName, Ownership)
                                Catch ex As Exception
                                    .UserName = ""
                                End Try
                            End If
                            If ServerLine.IsPasswordNull() = False Then
                                Try
                                    .Password = oEnc.uDecryptString(ServerLine.Password, Ownership)
                                Catch ex As Exception
                                    .Password = ""
                                End Try
                            End If
                            If ServerLine.IsPortNull() = False Then .Port = ServerLine.Port
                            If ServerLine.IsDatabaseNameNull() = False Then .DatabaseName = ServerLine.DatabaseName
                            If ServerLine.IsTableNameNull() = False Then .TableName = ServerLine.TableName
                            ' CBool and CInt throw on values they cannot convert. That ends the
                            ' whole load in the outer catch, and the entries added before that row
                            ' stay in the list.
                            If ServerLine.IsFilter1Null() = False Then .mFilter1Checked = CBool(ServerLine.Filter1)
                            If ServerLine.IsFilter2Null() = False Then .mFilter2Checked = CBool(ServerLine.Filter2)
                            If ServerLine.IsFilter3Null() = False Then .mFilter3Checked = CBool(ServerLine.Filter3)
                            If ServerLine.IsFilter4Null() = False Then .mFilter4Checked = CBool(ServerLine.Filter4)
                            If ServerLine.IsField1Null() = False Then .mField1 = ServerLine.Field1
                            If ServerLine.IsField2Null() = False Then .mField2 = ServerLine.Field2
                            If ServerLine.IsField3Null() = False Then .mField3 = ServerLine.Field3
                            If ServerLine.IsField4Null() = False Then .mField4 = ServerLine.Field4
                            If ServerLine.IsOperator1Null() = False Then .mOperator1 = CInt(ServerLine.Operator1)
                            If ServerLine.IsOperator2Null() = False Then .mOperator2 = CInt(ServerLine.Operator2)
                            If ServerLine.IsOperator3Null() = False Then .mOperator3 = CInt(ServerLine.Operator3)
                            If ServerLine.IsOperator4Null() = False Then .mOperator4 = CInt(ServerLine.Operator4)
                            If ServerLine.IsFiltText1Null() = False Then .mFiltText1 = ServerLine.FiltText1
                            If ServerLine.IsFiltText2Null() = False Then .mFiltText2 = ServerLine.FiltText2
                            If ServerLine.IsFiltText3Null() = False Then .mFiltText3 = ServerLine.FiltText3
                            If ServerLine.IsFiltText4Null() = False Then .mFiltText4 = ServerLine.FiltText4
                            If ServerLine.IsNameFieldNull() = False Then .mNameField = ServerLine.NameField
                            If ServerLine.IsCellFieldNull() = False Then .mCellField = ServerLine.CellField
                            If ServerLine.IsCompanyFieldNull() = False Then .mCompanyField = ServerLine.CompanyField
                            If ServerLine.IsSortFieldNull() = False Then .mSortField = ServerLine.SortField

                        End With
                        Me.Add(Server)
                    Next
                End If
            End If
        Catch ex As Exception
            ' Note that the file was not read in full, so the next save keeps a copy of it.
            LoadFailed = (fullpath <> "")
        End Try
    End Sub

    Public Sub SaveSettings()

        ' The dataset is built fresh, so the file ends up holding exactly the current entries, and
        ' anything removed from the list is gone from the file.
        Dim ServerSet As New dsServerSet
        For i As Integer = 0 To Me.InnerList.Count - 1
            Dim Server As clServerSetDB = Me.InnerList(i)
            Dim ServerRow As dsServerSet.tblServersRow = ServerSet.tblServers.NewtblServersRow
            ' Every column is written, defaults included, so a later load finds no nulls in these
            ' rows. ActiveServer and VPNMode are not written.
            ServerRow.ServerName = Server.ServerName
            ServerRow.ServerLocation = Server.ServerLocation
            Try
                ' If encryption throws, the column is saved empty, and the next load gives an
                ' empty value for it.
                ServerRow.UserName = oEnc.uEncryptString(Server.UserName, Ownership)
            Catch ex As Exception
                ServerRow.UserName = ""
            End Try
            Try
                ServerRow.Password = oEnc.uEncryptString(Server.Password, Ownership)
            Catch ex As Exception
                ServerRow.Password = ""
            End Try
            ServerRow.Port = Server.Port
            ServerRow.DatabaseName = Server.DatabaseName
            ServerRow.TableName = Server.TableName
            ServerRow.Filter1 = Server.mFilter1Checked
            ServerRow.Filter2 = Server.mFilter2Checked
            ServerRow.Filter3 = Server.mFilter3Checked
            ServerRow.Filter4 = Server.mFilter4Checked
            ServerRow.Field1 = Server.mField1
            ServerRow.Field2 = Server.mField2
            ServerRow.Field3 = Server.mField3
            ServerRow.Field4 = Server.mField4
            ServerRow.Operator1 = Server.mOperator1
            ServerRow.Operator2 = Server.mOperator2
            ServerRow.Operator3 = Server.mOperator3
            ServerRow.Operator4 = Server.mOperator4
            ServerRow.FiltText1 = Server.mFiltText1
            ServerRow.FiltText2 = Server.mFiltText2
            ServerRow.FiltText3 = Server.mFiltText3
            ServerRow.FiltText4 = Server.mFiltText4
            ServerRow.NameField = Server.mNameField
            ServerRow.CellField = Server.mCellField
            ServerRow.CompanyField = Server.mCompanyField
            ServerRow.SortField = Server.mSortField

            ServerSet.tblServers.AddtblServersRow(ServerRow)
        Next
        Dim fullpath As String = ""
        Select Case AppSettingFor
            Case ObberenApplication.SMS2014
                fullpath = SMSDBServerSet
        End Select
        ' Creating the folder first lets WriteXml succeed on the very first save, before any
        ' settings file exists.
        If Directory.Exists(FolderLocation) = False Then
            Directory.CreateDirectory(FolderLocation)
        End If
        ' The copy replaces any older .bak. Clearing the flag keeps later saves in this session
        ' from overwriting that backup with data this object wrote.
        If LoadFailed AndAlso File.Exists(fullpath) Then
            File.Copy(fullpath, fullpath & ".bak", True)
            LoadFailed = False
        End If
        ' When fullpath is empty, WriteXml throws, and nothing here catches it, so the error
        ' reaches the caller.
        ServerSet.WriteXml(fullpath, XmlWriteMode.IgnoreSchema)

    End Sub

    Public Sub Add(ByVal Entry As clServerSetDB)
        Me.InnerList.Add(Entry)
    End Sub
    ''' <summary>
    ''' Index goes straight to InnerList, so a value outside 0 to Count - 1 throws.
    ''' </summary>
    Default Public ReadOnly Property Server(ByVal Index As Integer) As clServerSetDB
        Get
            Return Me.InnerList(Index)
        End Get
    End Property
    ''' <summary>
    ''' CompareMethod.Text makes the match case-insensitive, and the first match wins. With no
    ''' match, a new default entry is returned that is not in the list, so changes to it are never
    ''' saved.
    ''' </summary>
    Default Public ReadOnly Property Server(ByVal ServerName As String) As clServerSetDB
        Get
            For i As Integer = 0 To Me.InnerList.Count - 1
                Dim ServerEntry As clServerSetDB = Me.InnerList(i)
                If StrComp(ServerEntry.ServerName, ServerName, CompareMethod.Text) = 0 Then
                    Return ServerEntry
                End If
            Next
            Return New clServerSetDB
        End Get
    End Property
    ''' <summary>
    ''' The loop returns on its first pass, so this is the first entry in the list whatever its
    ''' ActiveServer field holds. An empty list gives a new default entry that is not in the list.
    ''' </summary>
    Public ReadOnly Property ActiveServer() As clServerSetDB
        Get
            For i As Integer = 0 To Me.InnerList.Count - 1
                Return Me.InnerList(i)
            Next
            Return New clServerSetDB
        End Get
    End Property

    Public Function Contains(ByVal ServerName As String) As Boolean
        For i As Integer = 0 To Me.InnerList.Count - 1
            Dim Server As clServerSetDB = Me.InnerList(i)
            If StrComp(Server.ServerName, ServerName, CompareMethod.Text) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function
    Public Sub Remove(ByVal ServerName As String)
        ' Scanning from the end and exiting on the first hit removes only the last entry with that
        ' name, and earlier duplicates remain.
        For i As Integer = Me.InnerList.Count - 1 To 0 Step -1
            Dim Server As clServerSetDB = Me.InnerList(i)
            If StrComp(Server.ServerName, ServerName, CompareMethod.Text) = 0 Then
                Me.InnerList.RemoveAt(i)
                Exit Sub
            End If
        Next
    End Sub

End Class
''' <summary>
''' Holds one server's connection details and four filter slots, each slot being a checked flag, a
''' field, an operator number and a filter text, plus name, cell, company and sort field texts.
''' </summary>
Public Class clServerSetDB
    Public ServerName As String = ""
    Public ServerLocation As String = ""
    Public UserName As String = ""
    Public Password As String = ""
    Public DatabaseName As String = ""
    Public TableName As String = ""
    Public Port As Integer = 1433
    ''' <summary>
    ''' Neither this nor VPNMode is read or written by clServerSetDBSMS, so both are False on every
    ''' loaded entry.
    ''' </summary>
    Public ActiveServer As Boolean = False
    Public VPNMode As Boolean = False
    Public mFilter1Checked As Boolean = False
    Public mFilter2Checked As Boolean = False
    Public mFilter3Checked As Boolean = False
    Public mFilter4Checked As Boolean = False


    Public mField1 As String = ""
    Public mField2 As String = ""
    Public mField3 As String = ""
    Public mField4 As String = ""
    Public mOperator1 As Integer = 0
    Public mOperator2 As Integer = 0
    Public mOperator3 As Integer = 0
    Public mOperator4 As Integer = 0
    Public mFiltText1 As String = ""
    Public mFiltText2 As String = ""
    Public mFiltText3 As String = ""
    Public mFiltText4 As String = ""

    Public mNameField As String = ""
    Public mCellField As String = ""
    Public mCompanyField As String = ""
    Public mSortField As String = ""


    Public ReadOnly Property PortString() As String
        Get
            ' StrComp compares Port in its string form. Port 1433 gives an empty string, while
            ' port 1500 gives ",1500", ready to append to a server name.
            If StrComp(Me.Port, "1433") = 0 Then Return ""
            Return "," & Me.Port
        End Get
    End Property
End Class
