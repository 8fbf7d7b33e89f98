' Reads and writes one instance name with an encrypted user name and password, kept in the first
' row of an XML file under the user's application data folder. The constructor picks the file and
' the constant by edition, and IsSetup reports whether a row was loaded. SaveSettings writes the
' current fields back as a one-row file.
Imports Microsoft.VisualBasic
Imports System.data
Imports System.Security.Cryptography
Public Class clServerSetRST
    Public Enum ObberenApplication
        ''' <summary>
        ''' The values matter only to the Select Case blocks that choose the file and the constant.
        ''' </summary>
        RST2014 = 0
        RST2013 = 10
        RST2012 = 20
    End Enum
    ''' <summary>
    ''' Set only by the constructor when the file exists; SaveSettings declares its own local
    ''' instance instead.
    ''' </summary>
    Private oEnc As clEncryption
    Private AppSettingFor As ObberenApplication
    Private Const Ownership = "Obberen Accounting (c) 2014 NorreLio - All Rights Reserved"
    Private Const Ownership2013 = "Obberen Accounting (c) 2013 NorreLio - All Rights Reserved"
    Private Const Ownership2012 = "Obberen Accounting (c) 2012 NorreLio - All Rights Reserved"
    Private FolderLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\"
    Private RSTServerSet As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\RSTServSet14.xml"
    Private RSTServerSet2013 As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\RSTServSet13.xml"
    Private RSTServerSet2012 As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\RSTServSet12.xml"
    ''' <summary>
    ''' True only after the first row is read without a cryptographic exception reaching the outer
    ''' handler; a decrypt failure on one field still leaves it True with that field blank.
    ''' </summary>
    Public IsSetup As Boolean = False
    Public InstanceName As String = ""
    Public UserName As String = ""
    Public Password As String = ""
    Public Sub New(ByVal CalneroApp As ObberenApplication)
        AppSettingFor = CalneroApp
        Dim ConfigFile As String = ""
        Select Case AppSettingFor
            Case ObberenApplication.RST2014
                ConfigFile = RSTServerSet
            Case ObberenApplication.RST2013
                ConfigFile = RSTServerSet2013
            Case ObberenApplication.RST2012
                ConfigFile = RSTServerSet2012
        End Select
        ' The field-level Try blocks absorb every exception from decrypting, so this outer handler
        ' sees only a CryptographicException raised elsewhere in the load. Any other exception,
        ' such as one from malformed XML or an empty path, reaches the caller.
        Try
            Dim oFile As New System.IO.FileInfo(ConfigFile)
            If oFile.Exists = True Then
                oEnc = New clEncryption
                Dim ServerSet As New dsServerSetRST
                ServerSet.ReadXml(ConfigFile, XmlReadMode.IgnoreSchema)
                If ServerSet.tblServerSet.Rows.Count > 0 Then
                    ' Only the first row is read; any later rows are ignored.
                    Dim ServerSetRow As dsServerSetRST.tblServerSetRow = DirectCast(ServerSet.tblServerSet.Rows(0), dsServerSetRST.tblServerSetRow)
                    If Not ServerSetRow.IsInstanceNameNull Then
                        Me.InstanceName = ServerSetRow.InstanceName
                    End If
                    If Not ServerSetRow.IsUserNameNull Then
                        Try
                            Select Case AppSettingFor
                                Case ObberenApplication.RST2014
                                    Me.UserName = oEnc.uDecryptString(ServerSetRow.UserName, Ownership)
                                Case ObberenApplication.RST2013
                                    Me.UserName = oEnc.uDecryptString(ServerSetRow.UserName, Ownership2013)
                                Case ObberenApplication.RST2012
                                    Me.UserName = oEnc.uDecryptString(ServerSetRow.UserName, Ownership2012)
                            End Select
                        Catch ex As Exception
                            Me.UserName = ""
                        End Try
                    End If
                    If Not ServerSetRow.IsPasswordNull Then
                        Try
                            Select Case AppSettingFor
                                Case ObberenApplication.RST2014
                                    Me.Password = oEnc.uDecryptString(ServerSetRow.Password, Ownership)
                                Case ObberenApplication.RST2013
                                    Me.Password = oEnc.uDecryptString(ServerSetRow.Password, Ownership2013)
                                Case ObberenApplication.RST2012
                                    Me.Password = oEnc.uDecryptString(ServerSetRow.Password, Ownership2012)
                            End Select
                        Catch ex As Exception
                            Me.Password = ""
                        End Try
                    End If
                    ' Set after the fields are read, so a row whose columns are all null still
                    ' counts as set up, with empty values.
                    Me.IsSetup = True
                Else
                    Me.IsSetup = False
                End If
            Else
                Me.IsSetup = False
            End If
        Catch ex As CryptographicException
            ' Fields read before the exception keep their values, but callers are told the
            ' settings are not set up.
            Me.IsSetup = False
        End Try

    End Sub
    Public Sub SaveSettings()
        Dim ServerSet As New dsServerSetRST
        Dim ServerSetRow As dsServerSetRST.tblServerSetRow
        Dim oEnc As New clEncryption
        ServerSetRow = ServerSet.tblServerSet.NewtblServerSetRow
        ServerSetRow.InstanceName = Me.InstanceName
        ' Saving uses the Ownership constant and, below, the first path whatever edition was
        ' loaded, so an older edition's file is never rewritten here.
        ServerSetRow.UserName = oEnc.uEncryptString(Me.UserName, Ownership)
        ServerSetRow.Password = oEnc.uEncryptString(Me.Password, Ownership)
        ServerSet.tblServerSet.AddtblServerSetRow(ServerSetRow)
        If System.IO.Directory.Exists(FolderLocation) = False Then
            System.IO.Directory.CreateDirectory(FolderLocation)
        End If
        ' Replaces the whole file with this single row.
        ServerSet.WriteXml(RSTServerSet, XmlWriteMode.IgnoreSchema)
    End Sub
End Class
