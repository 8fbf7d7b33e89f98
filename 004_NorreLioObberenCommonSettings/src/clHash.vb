Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' One-way digests for the licence files and the service secrets. The text is hashed as UTF-16
''' and returned as Base64, the same encoding the user passwords use, so a stored digest can be
''' compared as a plain string.
''' </summary>
Public Class clHash

    ''' <summary>
    ''' SHA-384 gives the product ID and the service values; SHA-512 the lease-file check chain.
    ''' </summary>
    Public Enum GenOp
        ghdoSHA384 = 384
        ghdoSHA512 = 512
    End Enum

    Public Function Compute(ByVal Text As String, ByVal Operation As GenOp) As String
        Dim bytText() As Byte = Encoding.Unicode.GetBytes(Text)
        Select Case Operation
            Case GenOp.ghdoSHA384
                Using oSha As New SHA384Managed
                    Return Convert.ToBase64String(oSha.ComputeHash(bytText))
                End Using
            Case GenOp.ghdoSHA512
                Using oSha As New SHA512Managed
                    Return Convert.ToBase64String(oSha.ComputeHash(bytText))
                End Using
        End Select
        Throw New ArgumentException("Unknown hash operation.")
    End Function

End Class
