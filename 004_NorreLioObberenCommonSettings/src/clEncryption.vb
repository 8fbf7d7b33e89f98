Option Strict On
Imports System.Text
Imports System.Security.Cryptography
Imports System.IO

Public Class clEncryption
    Public Function uEncryptString _
        (ByVal vstrTextToBeEncrypted As String, _
         ByVal vstrEncryptionKey As String) As String

        Try
            Dim bytValue() As Byte
            Dim bytKey() As Byte
            Dim bytEncoded() As Byte
            Dim bytIV() As Byte = {121, 241, 10, 1, 132, 74, 11, 39, 255, 91, 45, 78, _
                14, 211, 22, 62}
            Dim intLength As Integer
            Dim intRemaining As Integer
            Dim objMemoryStream As New MemoryStream
            Dim objCryptoStream As CryptoStream
            Dim objRijndaelManaged As RijndaelManaged

            'Strip any null characters from string
            vstrTextToBeEncrypted = StripNullCharacters(vstrTextToBeEncrypted)

            bytValue = Encoding.UTF8.GetBytes(vstrTextToBeEncrypted.ToCharArray)

            intLength = Len(vstrEncryptionKey)

            'Truncate or pad string to 32 characters so that
            'byte array can be passed to CreateEncryptor method.
            If intLength >= 32 Then
                vstrEncryptionKey = Left(vstrEncryptionKey, 32)
            Else
                intLength = Len(vstrEncryptionKey)
                intRemaining = 32 - intLength
                vstrEncryptionKey = vstrEncryptionKey & StrDup(intRemaining, "X")
            End If

            bytKey = Encoding.ASCII.GetBytes(vstrEncryptionKey.ToCharArray)

            objRijndaelManaged = New RijndaelManaged

            'Set the mode for operation of the algorithm
            objRijndaelManaged.Mode = CipherMode.CFB

            'Create the object used to encrypt the data path
            objCryptoStream = New CryptoStream(objMemoryStream, _
                                               objRijndaelManaged.CreateEncryptor(bytKey, bytIV), _
                                               CryptoStreamMode.Write)

            'Write the encrypted value to the end of the stream
            objCryptoStream.Write(bytValue, 0, bytValue.Length)

            'Write the last block of data
            objCryptoStream.FlushFinalBlock()

            'Store the encrypted value in array
            bytEncoded = objMemoryStream.ToArray

            'Close the Memory and Crypto streams
            objMemoryStream.Close()
            objCryptoStream.Close()

            'Return the encrypted value as a string
            Return Convert.ToBase64String(bytEncoded)

        Catch ex As Exception
            'Rethrow the exception so that the calling code knows
            'that something went wrong.
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Reverses uEncryptString: the same padded key, IV and CFB mode, from Base64 back to UTF-8
    ''' text; values stored when the text was ASCII read the same. A wrong key or damaged text
    ''' throws, which the callers take as "no value".
    ''' </summary>
    Public Function uDecryptString _
        (ByVal vstrStringToBeDecrypted As String, _
         ByVal vstrDecryptionKey As String) As String

        Dim bytDataToBeDecrypted() As Byte
        Dim bytDecryptionKey() As Byte
        Dim bytTemp() As Byte
        Dim bytIV() As Byte = {121, 241, 10, 1, 132, 74, 11, 39, 255, 91, 45, 78, _
            14, 211, 22, 62}
        Dim intLength As Integer

        bytDataToBeDecrypted = Convert.FromBase64String(vstrStringToBeDecrypted)

        'Same 32-character key as uEncryptString builds
        intLength = Len(vstrDecryptionKey)
        If intLength >= 32 Then
            vstrDecryptionKey = Left(vstrDecryptionKey, 32)
        Else
            vstrDecryptionKey = vstrDecryptionKey & StrDup(32 - intLength, "X")
        End If
        bytDecryptionKey = Encoding.ASCII.GetBytes(vstrDecryptionKey.ToCharArray)

        Using objRijndaelManaged As New RijndaelManaged
            objRijndaelManaged.Mode = CipherMode.CFB
            Using objMemoryStream As New MemoryStream(bytDataToBeDecrypted)
                Using objCryptoStream As New CryptoStream(objMemoryStream, _
                        objRijndaelManaged.CreateDecryptor(bytDecryptionKey, bytIV), CryptoStreamMode.Read)
                    Using objResult As New MemoryStream
                        ReDim bytTemp(bytDataToBeDecrypted.Length)
                        Dim intRead As Integer = objCryptoStream.Read(bytTemp, 0, bytTemp.Length)
                        Do While intRead > 0
                            objResult.Write(bytTemp, 0, intRead)
                            intRead = objCryptoStream.Read(bytTemp, 0, bytTemp.Length)
                        Loop
                        Return StripNullCharacters(Encoding.UTF8.GetString(objResult.ToArray))
                    End Using
                End Using
            End Using
        End Using
    End Function

    Private Function StripNullCharacters(ByVal vstrStringWithNulls As String) As String
        Dim intPosition As Integer
        Dim strStringWithOutNulls As String
        intPosition = 1
        strStringWithOutNulls = vstrStringWithNulls
        While intPosition > 0

            intPosition = InStr(intPosition, strStringWithOutNulls, vbNullChar)

            If intPosition > 0 Then
                strStringWithOutNulls = Left$(strStringWithOutNulls, intPosition - 1) & _
                                        Right$(strStringWithOutNulls, Len(strStringWithOutNulls) - intPosition)
            End If

            If intPosition > strStringWithOutNulls.Length Then
                Exit While
            End If

        End While

        Return strStringWithOutNulls
    End Function
End Class
