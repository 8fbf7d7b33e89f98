''' <summary>
''' Exposes two fixed string constants only in hashed form: each function passes its constant to
''' clHash.Compute with the SHA-384 option and returns the result.
''' </summary>
Module mCalneroWeb
    Private Const Vala As String = "YOUR_SERVICE_SECRET_1"
    Private Const Val2a As String = "YOUR_SERVICE_SECRET_2"

    Friend Function CalneroVal() As String
        Dim chx As New clHash
        Return chx.Compute(Vala, clHash.GenOp.ghdoSHA384)
    End Function

    Friend Function CalneroVal2() As String
        Dim chx As New clHash
        Return chx.Compute(Val2a, clHash.GenOp.ghdoSHA384)
    End Function
End Module
