''' <summary>
''' Returns SHA-384 hashes of two fixed module constants, one per function, each computed through a
''' new clHash instance.
''' </summary>
Public Module mCalneroWeb

    Const Vala As String = "<SERVICE_SECRET_1>"
    Const Val2a As String = "<SERVICE_SECRET_2>"

    Public Function CalneroVal() As String

        Dim hsh As New clHash

        ' Assigning to the function name sets the return value.
        CalneroVal = hsh.Compute(Vala, clHash.GenOp.ghdoSHA384)

    End Function


    Public Function CalneroVal2() As String

        Dim hsh As New clHash

        ' Same steps as CalneroVal, applied to the second constant.
        CalneroVal2 = hsh.Compute(Val2a, clHash.GenOp.ghdoSHA384)

    End Function

End Module
