Imports System.Security.Cryptography
Imports System.IO
Imports NorreLio.Obberen.Common.Settings

Friend Class clEncryption2

    Friend Enum CryptoAction
        ActionEncrypt = 1
        ActionDecrypt = 2
    End Enum

    ''' <summary>
    ''' Each character becomes one byte through Asc, and the bytes are hashed with SHA-512. The
    ''' first 32 of the 64 hash bytes form a 256-bit key. An empty password gives a zero-length
    ''' array, so the empty input is hashed.
    ''' </summary>
    Private Function CreateKey(ByVal strPassword As String) As Byte()
        'Purpose: Generate a Key based upon a Password. 
        '         Returns a Byte Array representing the Key.

        Dim chrData() As Char = strPassword.ToCharArray
        Dim bytDataToHash(chrData.GetUpperBound(0)) As Byte

        For i As Integer = 0 To chrData.GetUpperBound(0)
            bytDataToHash(i) = CByte(Asc(chrData(i)))
        Next

        Dim SHA512 As New SHA512Managed
        Dim bytResult As Byte() = SHA512.ComputeHash(bytDataToHash)
        Dim bytKey(31) As Byte

        For i As Integer = 0 To 31
            bytKey(i) = bytResult(i)
        Next

        Return bytKey
    End Function

    ''' <summary>
    ''' This hashes the password the same way CreateKey does, so the same password always yields the
    ''' same key and IV pair, which decryption depends on.
    ''' </summary>
    Private Function CreateIV(ByVal strPassword As String) As Byte()
        'Purpose: Generate an Initialization Vector (IV) based 
        '         upon a Password. 
        '         Returns a Byte Array representing the IV.

        Dim chrData() As Char = strPassword.ToCharArray
        Dim bytDataToHash(chrData.GetUpperBound(0)) As Byte

        For i As Integer = 0 To chrData.GetUpperBound(0)
            bytDataToHash(i) = CByte(Asc(chrData(i)))
        Next

        Dim SHA512 As New SHA512Managed
        Dim bytResult As Byte() = SHA512.ComputeHash(bytDataToHash)
        Dim bytIV(15) As Byte

        ' Hash bytes 32 to 47 become IV bytes 0 to 15, so the IV never shares bytes with the key
        ' taken from bytes 0 to 31.
        For i As Integer = 32 To 47
            bytIV(i - 32) = bytResult(i)
        Next

        Return bytIV
    End Function


    ''' <summary>
    ''' Input is read in chunks and written through a CryptoStream in write mode into ReturnMS,
    ''' while a progress dialog shows the share done. Any failure is replaced by an
    ''' InvalidUserOperationException whose message depends on Direction.
    ''' </summary>
    Friend Function EncryptOrDecrypt(ByVal InputBytes() As Byte, ByVal Password As String, ByVal Direction As CryptoAction) As Byte()

        Dim ReturnMS As MemoryStream = Nothing
        Dim InputMS As MemoryStream = Nothing
        Dim frmProgressDia As New frmProgressDialog
        Try


            'Method inputs
            '   InputBytes - byte array to be encrypted/decrypted
            '   Password - Password used to generate Key and IV. Note that the
            '              same Password must be given to encrypt and to decrypt the InputBytes.
            '   Direction - either CryptoAction.ActionEncrypt to Encrypt the InputBytes, 
            '               or CryptoAction.ActionDecrypt to Decrypt the InputBytes.
            '   Returns the encrypted/decrypted byte array
            InputMS = New IO.MemoryStream(InputBytes)

            If Direction = CryptoAction.ActionDecrypt Then
                frmProgressDia.lblStatus.Text = "Decryption in Progress..."
            Else
                frmProgressDia.lblStatus.Text = "Encryption in Progress..."
            End If


            frmProgressDia.proStatusBar.Minimum = 0
            frmProgressDia.proStatusBar.Maximum = 100
            frmProgressDia.proStatusBar.Value = 0
            frmProgressDia.Show()
            Application.DoEvents()

            Dim Key() As Byte = CreateKey(Password)
            Dim IV() As Byte = CreateIV(Password)
            Cursor.Current = Cursors.WaitCursor
            ReturnMS = New MemoryStream
            ReturnMS.SetLength(0)
            ' The upper bound of 4096 makes this array 4097 bytes long, while each read asks for
            ' at most 4096.
            Dim strBuffer(4096) As Byte
            Dim int As Integer
            Dim lngPosition As Long = 0
            Dim lngFileLength As Long = InputBytes.Length
            Dim MsCryptoStream As CryptoStream = Nothing
            ' RijndaelManaged defaults to a 128-bit block, CBC mode and PKCS7 padding, and the
            ' 32-byte key selects a 256-bit key size.
            Dim TripDes As New RijndaelManaged
            Select Case Direction
                Case CryptoAction.ActionEncrypt
                    MsCryptoStream = New CryptoStream(ReturnMS, TripDes.CreateEncryptor(Key, IV), CryptoStreamMode.Write)
                Case CryptoAction.ActionDecrypt
                    MsCryptoStream = New CryptoStream(ReturnMS, TripDes.CreateDecryptor(Key, IV), CryptoStreamMode.Write)

            End Select
            Dim bytesCopied() As Byte = Nothing

            ' With a 10,000-byte input, the first pass reads 4096 bytes, and 4096 / 10000 * 100 =
            ' 40.96 is rounded by CInt to 41. With empty input the loop is skipped entirely.
            Do While lngPosition < lngFileLength
                int = InputMS.Read(strBuffer, 0, 4096)
                MsCryptoStream.Write(strBuffer, 0, int)
                lngPosition = lngPosition + int
                frmProgressDia.proStatusBar.Value = CInt((lngPosition / lngFileLength) * 100)
                Application.DoEvents()

            Loop
            ' Close writes the final padded block, so it must come before ToArray. When
            ' decrypting, the padding is checked here, so a wrong password usually raises its
            ' error at this point.
            MsCryptoStream.Close()

            InputMS.Close()
            bytesCopied = CType(ReturnMS.ToArray(), Byte())

            Return bytesCopied
        Catch
            ' The input buffer and output stream are closed before the low-level error is replaced
            ' by a user-facing message.
            frmProgressDia.Close()
            If InputMS IsNot Nothing Then InputMS.Close()
            If ReturnMS IsNot Nothing Then ReturnMS.Close()
            If Direction = CryptoAction.ActionDecrypt Then
                Throw New InvalidUserOperationException("Password Failed...")
            Else
                Throw New InvalidUserOperationException("This file cannot be encrypted...")
            End If

        Finally
            ' This runs after both the return and the throw, so the dialog is closed and the
            ' cursor is restored in every case.
            frmProgressDia.Close()
            Cursor.Current = Cursors.Default
        End Try

    End Function

End Class
