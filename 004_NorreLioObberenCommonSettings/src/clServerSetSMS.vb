Imports Microsoft.VisualBasic
Imports System.Xml.Serialization
Imports System.Data
''' <summary>
''' Uses one passphrase and one file, with no edition choice.
''' </summary>
Public Class clServerSetSMS
    Private Const Ownership = "Obberen Accounting (c) 2014 NorreLio - All Rights Reserved"
    Private FolderLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\"
    Private SMSServerSet As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\SMSServSet14.xml"
    ''' <summary>
    ''' Store the User Name for SMS Account
    ''' </summary>
    ''' <remarks>Saved in SMS Server Settings file</remarks>
    Public UserName As String = ""
    ''' <summary>
    ''' Store the Password for SMS account
    ''' </summary>
    ''' <remarks>Saved in SMS Server Settings file</remarks>
    Public Password As String = ""

    ''' <summary>
    ''' Store the Last SMS Reply Received of SMS Account (Only for Plivo)
    ''' </summary>
    ''' <remarks>Saved in SMS Server Settings file</remarks>
    Public LastReplyID As Long = 0

    ''' <summary>
    ''' Store the settings of Dictionary to be used for Spell check
    ''' </summary>
    ''' <remarks>Default value = 0.</remarks>
    Public SpellCheckDict As Integer = 0

    ''' <summary>
    ''' Store the Provider
    ''' </summary>
    ''' <remarks>Obberen can support different SMS gateways. The user can specify which one is used.</remarks>
    Public Provider As String = ""

    ''' <summary>
    ''' Store the Default Sender Number
    ''' </summary>
    ''' <remarks>Usually a company can have multiple numbers. However, if there is a primary sender number, that is saved here. </remarks>
    Public SenderNumber As String = ""
    ''' <summary>
    ''' Nothing in the constructor is caught. A malformed file, or a credential that fails to
    ''' decrypt, throws out of New instead of leaving that field blank.
    ''' </summary>
    Public Sub New()
        If New System.IO.FileInfo(SMSServerSet).Exists = True Then
            Dim oEnc As New clEncryption
            Dim ServerSet As New dsServerSetSMS
            ServerSet.ReadXml(SMSServerSet, XmlReadMode.IgnoreSchema)
            If ServerSet.tblServerSet.Rows.Count > 0 Then
                Dim ServerSetRow As dsServerSetSMS.tblServerSetRow = DirectCast(ServerSet.tblServerSet.Rows(0), dsServerSetSMS.tblServerSetRow)
                If Not ServerSetRow.IsUserNameNull Then
                    Me.UserName = oEnc.uDecryptString(ServerSetRow.UserName, Ownership)
                End If
                If Not ServerSetRow.IsPasswordNull Then
                    Me.Password = oEnc.uDecryptString(ServerSetRow.Password, Ownership)
                End If
                ' Null columns keep the field defaults, so a file without LastReplyID starts
                ' at 0.
                If Not ServerSetRow.IsLastReplyIDNull Then
                    Me.LastReplyID = ServerSetRow.LastReplyID
                End If
                If Not ServerSetRow.IsSpellCheckDictNull Then
                    Me.SpellCheckDict = ServerSetRow.SpellCheckDict
                End If
                If Not ServerSetRow.IsProviderNull Then
                    Me.Provider = ServerSetRow.Provider
                End If
                If Not ServerSetRow.IsSenderNumberNull Then
                    Me.SenderNumber = ServerSetRow.SenderNumber
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes every field, so saving after changing only LastReplyID also re-encrypts and
    ''' rewrites the credentials. The file is replaced with one row.
    ''' </summary>
    Public Sub SaveSettings()
        Dim ServerSet As New dsServerSetSMS
        Dim ServerSetRow As dsServerSetSMS.tblServerSetRow
        Dim oEnc As New clEncryption
        ServerSetRow = ServerSet.tblServerSet.NewtblServerSetRow
        ServerSetRow.UserName = oEnc.uEncryptString(Me.UserName, Ownership)
        ServerSetRow.Password = oEnc.uEncryptString(Me.Password, Ownership)
        ' LastReplyID, SpellCheckDict, Provider and SenderNumber are stored unencrypted; only
        ' the account credentials use Ownership.
        ServerSetRow.LastReplyID = Me.LastReplyID
        ServerSetRow.SpellCheckDict = Me.SpellCheckDict
        ServerSetRow.Provider = Me.Provider
        ServerSetRow.SenderNumber = Me.SenderNumber
        ServerSet.tblServerSet.AddtblServerSetRow(ServerSetRow)
        If System.IO.Directory.Exists(FolderLocation) = False Then
            System.IO.Directory.CreateDirectory(FolderLocation)
        End If
        ServerSet.WriteXml(SMSServerSet, XmlWriteMode.IgnoreSchema)
    End Sub
End Class
