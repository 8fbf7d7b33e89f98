''' <summary>
''' Tax for one line amount under one tax code, with one detail per definition of that code. The
''' referenced codes and exemptions are serialized with the line.
''' </summary>
<Serializable()> _
Public Class clTaxLine
    Inherits CollectionBase

    Private oTaxCodes As clTaxCodes
    Private oSourceExemptions As clTaxExemptions
    Private oItemExemptions As clTaxExemptions
    Private m_decLineAmount As Decimal = 0
    Private m_strTaxCode As String = ""

    ''' <summary>
    ''' The collections are stored by reference, not copied. Changes made to them later are used
    ''' by the next rebuild. Without item exemptions only source exemptions apply.
    ''' </summary>
    Sub New(ByRef TaxCodes As clTaxCodes, ByRef SourceExemptions As clTaxExemptions, Optional ByRef ItemExemptions As clTaxExemptions = Nothing)
        oTaxCodes = TaxCodes
        oSourceExemptions = SourceExemptions
        If Not ItemExemptions Is Nothing Then
            oItemExemptions = ItemExemptions
        Else
            oItemExemptions = Nothing
        End If

    End Sub


    ''' <summary>
    ''' Returns tax line detail object from array based on the Index.
    ''' </summary>
    ''' <param name="Index">Numeric index value which to locate the tax detail line.
    ''' </param>
    Public Default ReadOnly Property DetailLine(ByVal Index As Integer) As clTaxLineDetail
        Get
            Return CType(Me.InnerList(Index), clTaxLineDetail)
        End Get
    End Property
    ''' <summary>
    ''' Returns tax line detail object from array based on the tax code string.
    ''' </summary>
    ''' <param name="TaxCode">String holding the code name for which to search.</param>
    Public Default ReadOnly Property DetailLine(ByVal TaxCode As String) As clTaxLineDetail
        Get
            For Each mat As clTaxLineDetail In Me.InnerList
                If StrComp(TaxCode, mat.DefinitionName, CompareMethod.Text) = 0 Then
                    Return mat
                End If
            Next
            Return Nothing
        End Get
    End Property
    ''' <summary>
    ''' Enter the line amount for which to calculate tax.
    ''' </summary>
    ''' <remarks>Must pass this before entering tax code.</remarks>
    Public WriteOnly Property InputLineAmount() As Decimal
        Set(ByVal value As Decimal)
            ' Every set rebuilds the details, which discards manual tax entries and any
            ' per-detail reversal.
            m_decLineAmount = Math.Round(value, 2)
            SetupObject()
        End Set
    End Property
    ''' <summary>
    ''' Enter the tax code to setup the lines object.
    ''' </summary>
    ''' <remarks>Once a valid tax code is added, the tax is attached to a string and cannot be changed.
    ''' You must enter a new tax object to "change" the tax code.
    ''' </remarks>
    Public WriteOnly Property InputTaxCode() As String
        Set(ByVal value As String)
            ' Setting a code rebuilds the details. A code missing from oTaxCodes fails inside
            ' SetupObject and leaves no details, so tax is 0 and the totals equal the line
            ' amount.
            m_strTaxCode = value
            SetupObject()
        End Set
    End Property
    ''' <summary>
    ''' Returns the tax code attached to the object.
    ''' </summary>        
    Public ReadOnly Property ReadTaxCode() As String
        Get
            Return m_strTaxCode
        End Get
    End Property
    ''' <summary>
    ''' Return True is line is invalid (no tax code object)
    ''' </summary>        
    Public ReadOnly Property LineNotValid() As Boolean
        Get
            ' Checks only that a code string is set, not that it was found.
            If Len(m_strTaxCode) = 0 Then Return True Else Return False
        End Get
    End Property
    ''' <summary>
    ''' Reverses the tax amounts, so compatible with notes. Also reserves manual tax entries.
    ''' </summary>
    ''' <remarks>Should be called before calculations have begun.</remarks>
    Public Sub ReverseTax()
        ' Calling this twice restores the original signs. A later rebuild keeps the negated
        ' amount but loses manual entries.
        If LineNotValid Then Exit Sub
        m_decLineAmount = Math.Round(m_decLineAmount * -1, 2)
        For intDef As Integer = 0 To InnerList.Count - 1
            DetailLine(intDef).ReverseTax()
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds all details from the current code and amount. Source and item exemptions each
    ''' force Exempt status, and the two flags record which one applied.
    ''' </summary>
    Private Sub SetupObject()
        Me.InnerList.Clear()
        If LineNotValid Then Exit Sub
        Try
            Dim objTaxCode As clTaxCode = oTaxCodes(m_strTaxCode)
            For intDef As Integer = 0 To objTaxCode.Count - 1
                Dim objDetailLine As New clTaxLineDetail
                objDetailLine.DefinitionName = objTaxCode(intDef).DefinitionName
                objDetailLine.Status = objTaxCode(intDef).Status
                If oSourceExemptions.IsExempt(objDetailLine.DefinitionName) Then
                    objDetailLine.Status = PL_TaxStatus.Exempt
                    objDetailLine.Refundable = False
                    objDetailLine.SourceIsExempt = True
                Else
                    objDetailLine.SourceIsExempt = False
                End If
                If Not oItemExemptions Is Nothing Then
                    If oItemExemptions.IsExempt(objDetailLine.DefinitionName) Then
                        objDetailLine.Status = PL_TaxStatus.Exempt
                        objDetailLine.Refundable = False
                        objDetailLine.ItemIsExempt = True
                    Else
                        objDetailLine.ItemIsExempt = False
                    End If
                Else
                    objDetailLine.ItemIsExempt = False
                End If
                objDetailLine.Rate = objTaxCode(intDef).Rate
                objDetailLine.Included = objTaxCode(intDef).Included
                objDetailLine.Refundable = objTaxCode(intDef).Refundable AndAlso Not (objDetailLine.SourceIsExempt OrElse objDetailLine.ItemIsExempt)
                objDetailLine.LinkedAccount = objTaxCode(intDef).LinkedAccount
                objDetailLine.AmountFromForm = m_decLineAmount
                Me.InnerList.Add(objDetailLine)
            Next
            ' The combined rate is set after all details exist, because included tax divides
            ' by the whole line's taxable rate.
            Dim decTotalRate As Decimal = ReturnTotalRate()
            For intDetail As Integer = 0 To Me.InnerList.Count - 1
                DetailLine(intDetail).TotalRate = decTotalRate
            Next
        Catch ex As Exception
            ' Any failure leaves no details rather than a partial set.
            Me.InnerList.Clear()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the total of all rates from the lines.
    ''' </summary>        
    Public Function ReturnTotalRate() As Decimal
        ' Only Taxable rates count. Example: 5% and 8% taxable plus 7% exempt gives 13.
        If LineNotValid Then Return 0
        Dim decTotal As Decimal = 0
        For intDetail As Integer = 0 To Me.InnerList.Count - 1
            Dim objLine As clTaxLineDetail = DetailLine(intDetail)
            If objLine.Status = PL_TaxStatus.Taxable Then
                decTotal = decTotal + objLine.Rate
            End If
        Next
        Return decTotal
    End Function
    ''' <summary>
    ''' Returns the sub total for the tax line. If included, removes tax from the total.
    ''' </summary>        
    Public Function ReturnSubTotal() As Decimal
        ' With tax included, each definition's tax is removed. Example: 113.00 at 5% + 8%
        ' included gives 113.00 - 5.00 - 8.00 = 100.00. With tax added the amount itself is
        ' the subtotal.
        If LineNotValid Then Return 0
        Dim decTotal As Decimal = m_decLineAmount
        For intDetail As Integer = 0 To Me.InnerList.Count - 1
            Dim objLine As clTaxLineDetail = DetailLine(intDetail)
            If objLine.Included Then
                decTotal = decTotal - objLine.ReturnTaxAmount
            End If
        Next
        Return decTotal
    End Function
    ''' <summary>
    ''' Returns all tax for the tax line.
    ''' </summary>        
    Public Function ReturnTotalTax() As Decimal
        ' Includes manual amounts where they were entered.
        If LineNotValid Then Return 0
        Dim decTotal As Decimal = 0
        For intDetail As Integer = 0 To Me.InnerList.Count - 1
            Dim objLine As clTaxLineDetail = DetailLine(intDetail)
            decTotal = decTotal + objLine.ReturnTaxAmount
        Next
        Return decTotal
    End Function
    ''' <summary>
    ''' Returns total amount for the line tax.
    ''' </summary>        
    Public Function ReturnTotal() As Decimal
        If LineNotValid Then Return 0
        ' Example: 100.00 with 5% + 8% added gives 100.00 + 13.00 = 113.00.
        Return ReturnSubTotal() + ReturnTotalTax()
    End Function

    Public Function ReturnTaxIncluded() As Boolean
        ' Only the first detail is examined. With no details the result is False.
        For intLine As Integer = 0 To InnerList.Count - 1
            Dim objLine As clTaxLineDetail = DetailLine(intLine)
            Return objLine.ReturnTaxIncl
        Next
        Return False
    End Function

    Public Function ReturnManualTax() As Boolean
        ' Only the first detail is examined. With no details the result is False.
        For intLine As Integer = 0 To InnerList.Count - 1
            Dim objLine As clTaxLineDetail = DetailLine(intLine)
            Return objLine.ReturnTaxManual
        Next
        Return False
    End Function

End Class
''' <summary>
''' One definition applied to the line amount.
''' </summary>
<Serializable()> _
Public Class clTaxLineDetail

    Public DefinitionName As String
    Public Status As PL_TaxStatus
    Public Rate As Decimal
    ''' <summary>
    ''' The sum of the whole line's taxable rates, set by clTaxLine. It is needed to strip
    ''' included tax.
    ''' </summary>
    Public TotalRate As Decimal
    Public Included As Boolean
    Public Refundable As Boolean
    Public LinkedAccount As Integer
    Public AmountFromForm As Decimal
    ''' <summary>
    ''' Once set, this stays True until the line rebuilds its details.
    ''' </summary>
    Private m_blnManualTax As Boolean = False
    Private m_decManualTaxAmount As Decimal = 0
    Public SourceIsExempt As Boolean
    Public ItemIsExempt As Boolean


    Public Sub ReverseTax()
        AmountFromForm = AmountFromForm * -1
        ' Other statuses can only hold a manual amount of 0, so they need no negation.
        If Status = PL_TaxStatus.Taxable Then
            m_decManualTaxAmount = m_decManualTaxAmount * -1
        End If
    End Sub
    ''' <summary>
    ''' Enter Tax Amount for a particular rate.
    ''' </summary>
    Public WriteOnly Property EnterTaxAmount() As Decimal
        Set(ByVal value As Decimal)
            ' Zero is accepted for any status and still marks the amount as manual.
            If Not Status = PL_TaxStatus.Taxable And Not value = 0 Then Throw New ArgumentException("Manual Tax Entry can't be performed on Exempt / No Tax Item.")
            m_decManualTaxAmount = Math.Round(value, 2)
            m_blnManualTax = True
        End Set
    End Property
    ''' <summary>
    ''' Returns tax amount for a line definition
    ''' </summary>
    Public Function ReturnTaxAmount() As Decimal
        ' Included example: amount 113.00, TotalRate 13, Rate 5 gives Round(113.00 / 1.13, 2)
        ' = 100.00, then 100.00 × 0.05 = 5.00. The base is rounded first so every definition
        ' uses the same two-place base. Math.Round on Decimal rounds half to even, so 0.125
        ' becomes 0.12.
        If Not m_blnManualTax AndAlso Status = PL_TaxStatus.Taxable Then
            Dim decDefRate As Decimal = Rate * 0.01D
            Dim decTotalRate As Decimal = TotalRate * 0.01D
            Dim decResult As Decimal
            If Included Then
                decResult = Math.Round((AmountFromForm / (decTotalRate + 1)), 2) * decDefRate
                decResult = Math.Round(decResult, 2)
            Else
                decResult = AmountFromForm * decDefRate
                decResult = Math.Round(decResult, 2)
            End If
            Return decResult
        ElseIf m_blnManualTax Then
            Return m_decManualTaxAmount
        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Returns the amount subject to tax for the line. If included then removes tax
    ''' </summary>        
    Public Function ReturnAmountSubjectToTax() As Decimal
        ' Status is not checked, so exempt definitions also report an amount.
        If Included Then
            Dim decTotalRate As Decimal = TotalRate * 0.01D
            Return Math.Round(AmountFromForm / (decTotalRate + 1), 2)
        Else
            Return AmountFromForm
        End If
    End Function

    Public Function ReturnTaxIncl() As Boolean
        Return Included
    End Function

    Public Function ReturnTaxManual() As Boolean
        Return m_blnManualTax
    End Function

End Class
