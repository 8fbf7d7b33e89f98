''' <summary>
''' Definition names exempt for a supplier/customer or an item. clTaxLine matches them
''' case-insensitively against each definition in its tax code.
''' </summary>
<Serializable()> _
Public Class clTaxExemptions
    Inherits CollectionBase


    Sub New()
        'nothing to do.
    End Sub


    Public Function Add(ByVal DefObject As clTaxExemption) As clTaxExemption
        Me.InnerList.Add(DefObject)
        Return DefObject
    End Function
    ''' <summary>
    ''' Add an exemption line to the collection.
    ''' </summary>
    Public Function Add(ByVal Exemption As String) As clTaxExemption
        Dim DefObject As New clTaxExemption
        DefObject.TaxDefName = Exemption
        Me.InnerList.Add(DefObject)
        Return DefObject
    End Function
    ''' <summary>
    ''' Returns definition object from array based on the Index.
    ''' </summary>
    ''' <param name="Index">Numeric index value which to locate the definition.
    ''' </param>
    Public Default ReadOnly Property Exemption(ByVal Index As Integer) As clTaxExemption
        Get
            Return CType(Me.InnerList(Index), clTaxExemption)
        End Get
    End Property
    ''' <summary>
    ''' Returns definition object from array based on the definition name string.
    ''' </summary>
    ''' <param name="TaxDef">String holding the exemption for which to search.</param>
    Public Default ReadOnly Property Exemption(ByVal TaxDef As String) As clTaxExemption
        Get
            ' Returns the first case-insensitive match, or Nothing.
            For Each prod As clTaxExemption In Me.InnerList
                If StrComp(TaxDef, prod.TaxDefName, CompareMethod.Text) = 0 Then
                    Return prod
                End If
            Next
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Checks a passed exemption name is exempt from tax.
    ''' </summary>
    ''' <returns>Returns True if exempt False if not.</returns>
    Public Function IsExempt(ByVal TaxDefinition As String) As Boolean
        ' An empty collection exempts nothing and returns False.
        For Each prod As clTaxExemption In Me.InnerList
            If StrComp(TaxDefinition, prod.TaxDefName, CompareMethod.Text) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function

End Class
<Serializable()> _
Public Class clTaxExemption

    Public TaxDefName As String

    Sub New()
        'Nothing to do.
    End Sub
End Class
