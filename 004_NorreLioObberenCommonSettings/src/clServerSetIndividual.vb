' Reads and writes one instance name with an encrypted user name and password, kept in the first
' row of a small XML file under the user's application data folder. The constructor picks the file
' and the constant by edition, and IsSetup tells callers whether a row was found. SaveSettings
' writes the current fields back as a one-row file.
Imports Microsoft.VisualBasic
Public Class clServerSetIndividual
    Public Enum ObberenApplication
        ''' <summary>
        ''' The values matter only to the Select Case blocks that choose the file and the constant.
        ''' </summary>
        Individual2014 = 1
        Individual2013 = 12
    End Enum
    Private AppSettingFor As ObberenApplication
    Private Const Ownership = "Obberen Accounting (c) 2014 NorreLio - All Rights Reserved"
    Private Const Ownership2013 = "Obberen Accounting (c) 2013 NorreLio - All Rights Reserved"
    Private FolderLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\"
    Private IndividualServerSet As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\IndServSet14.xml"
    Private IndividualServerSet2013 As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\IndServSet13.xml"
    ''' <summary>
    ''' True only when the file exists and holds at least one row; it stays True even when a decrypt
    ''' fails and blanks the user name or password.
    ''' </summary>
    Public IsSetup As Boolean = False
    Public InstanceName As String = ""
    Public UserName As String = ""
    Public Password As String = ""
    Public Sub New(ByVal CalneroApp As ObberenApplication)
        AppSettingFor = CalneroApp
        Dim ConfigFile As String = ""
        Select Case AppSettingFor
            Case ObberenApplication.Individual2014
                ConfigFile = IndividualServerSet
            Case ObberenApplication.Individual2013
                ConfigFile = IndividualServerSet2013
        End Select
        ' There is no outer Try, so a missing file only leaves IsSetup False, but malformed XML or
        ' an empty path throws to the caller.
        Dim oFile As New System.IO.FileInfo(ConfigFile)
        If oFile.Exists = True Then
            Dim oEnc As New clEncryption
            Dim ServerSet As New dsServerSetBasic
            ServerSet.ReadXml(ConfigFile, XmlReadMode.IgnoreSchema)
            If ServerSet.tblServerSet.Rows.Count > 0 Then
                ' Only the first row is read; any later rows are ignored.
                Dim ServerSetRow As dsServerSetBasic.tblServerSetRow = DirectCast(ServerSet.tblServerSet.Rows(0), dsServerSetBasic.tblServerSetRow)
                If Not ServerSetRow.IsInstanceNameNull Then
                    Me.InstanceName = ServerSetRow.InstanceName
                End If
                If Not ServerSetRow.IsUserNameNull Then
                    Try
                        Select Case AppSettingFor
                            Case ObberenApplication.Individual2014
                                Me.UserName = oEnc.uDecryptString(ServerSetRow.UserName, Ownership)
                            Case ObberenApplication.Individual2013
                                Me.UserName = oEnc.uDecryptString(ServerSetRow.UserName, Ownership2013)
                        End Select
                    Catch ex As Exception
                        Me.UserName = ""
                    End Try
                End If
                If Not ServerSetRow.IsPasswordNull Then
                    Try
                        Select Case AppSettingFor
                            Case ObberenApplication.Individual2014
                                Me.Password = oEnc.uDecryptString(ServerSetRow.Password, Ownership)
                            Case ObberenApplication.Individual2013
                                Me.Password = oEnc.uDecryptString(ServerSetRow.Password, Ownership2013)
                        End Select
                    Catch ex As Exception
                        Me.Password = ""
                    End Try
                End If
                ' Set after the fields are read, so a row whose columns are all null still counts
                ' as set up, with empty values.
                Me.IsSetup = True
            Else
                Me.IsSetup = False
            End If
        Else
            Me.IsSetup = False
        End If
    End Sub
    Public Sub SaveSettings()
        Dim ServerSet As New dsServerSetBasic
        Dim ServerSetRow As dsServerSetBasic.tblServerSetRow
        Dim oEnc As New clEncryption
        ServerSetRow = ServerSet.tblServerSet.NewtblServerSetRow
        ServerSetRow.InstanceName = Me.InstanceName
        ' Saving uses the Ownership constant and, below, the first path for every edition, so a
        ' loaded second-edition file is saved to the first edition's file.
        ServerSetRow.UserName = oEnc.uEncryptString(Me.UserName, Ownership)
        ServerSetRow.Password = oEnc.uEncryptString(Me.Password, Ownership)
        ServerSet.tblServerSet.AddtblServerSetRow(ServerSetRow)
        If System.IO.Directory.Exists(FolderLocation) = False Then
            System.IO.Directory.CreateDirectory(FolderLocation)
        End If
        ' Replaces the whole file with this single row.
        ServerSet.WriteXml(IndividualServerSet, XmlWriteMode.IgnoreSchema)
    End Sub

End Class
