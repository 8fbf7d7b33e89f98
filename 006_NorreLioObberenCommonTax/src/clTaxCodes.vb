Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Tax.modTxFunctions
''' <summary>
''' Serializable because clTaxLine holds a reference to this collection, and BinaryFormatter
''' writes every object reachable from the line.
''' </summary>
<Serializable()> _
Public Class clTaxCodes
    Inherits CollectionBase

    Private m_TaxNotSetup As Boolean

    ''' <summary>
    ''' New object allows setup for tax.
    ''' </summary>
    ''' <param name="TransactionType">Type of transaction for object to return (Account, Service, etc.)</param>
    ''' <remarks>Program will generate tax codes for the specific transaction type. Tax definitions linked
    ''' to the tax codes will have relative account numbers for that transaction type.  
    ''' <example>If Purchases is selected, Tax Definitions will have the purchase account number in Linked
    ''' Account.
    ''' </example>
    ''' </remarks>
    Public Sub New(ByVal TransactionType As PL_TaxType, ByRef cn As SqlConnection)
        ' Records the state on entry so the Finally block closes only a connection this
        ' constructor opened.
        Dim ConnOpen As Boolean
        If cn.State = ConnectionState.Open Then ConnOpen = True Else ConnOpen = False
        'Open the database.
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            'We first of all want to return a list of tax codes available to this transaction type.  
            Dim SQTaxCodes As New SqlCommand("SELECT strTaxCode,strDescription " & _
                                                "FROM tblTaxCodes " & _
                                                "WHERE ((tblTaxCodes.intAllowedJournals = @SQJournal) OR (tblTaxCodes.intAllowedJournals = 0)) " & _
                                                "ORDER BY strTaxCode", cn)
            ' PL_TaxType Sales = 1 and Purchases = 2 match PL_TaxCodeJournalAllowedIn
            ' SalesJournals and PurchasesJournals, so the enum is passed as the journal value
            ' directly.
            SQTaxCodes.Parameters.AddWithValue("@SQJournal", TransactionType)
            Using TaxCodesReader As SqlDataReader = SQTaxCodes.ExecuteReader()
                ' With no rows the collection stays empty, TaxNotSetup is True, and no
                ' definitions are queried.
                If Not TaxCodesReader.HasRows Then
                    m_TaxNotSetup = True
                Else
                    m_TaxNotSetup = False
                    While TaxCodesReader.Read
                        Dim newTaxCode As New clTaxCode
                        newTaxCode.Code = CStr(TaxCodesReader(0))
                        newTaxCode.Description = CStr(TaxCodesReader(1))
                        Me.InnerList.Add(newTaxCode)
                    End While
                End If
                TaxCodesReader.Close()
            End Using
            'Now return the definitions for the tax codes.
            If m_TaxNotSetup Then Exit Sub
            ' The definition queries run only after the codes reader is closed, because
            ' without MARS a SqlConnection allows one open reader at a time.
            For intCode As Integer = 0 To Me.InnerList.Count - 1
                Dim CurCode As clTaxCode = CType(Me.InnerList(intCode), clTaxCode)
                ' The inner join drops any definition whose name has no tblTaxDef row.
                Dim SQDefinitions As New SqlCommand("SELECT tblTaxCodeExt.strTaxName, tblTaxCodeExt.intStatus, tblTaxCodeExt.decRate, " & _
                                        "tblTaxCodeExt.bitIncluded, tblTaxCodeExt.bitRefundable, " & _
                                        "tblTaxDef.intPurchAcct, tblTaxDef.intSalesAcct " & _
                                        "FROM tblTaxCodeExt INNER JOIN tblTaxDef ON tblTaxCodeExt.strTaxName = tblTaxDef.strTaxName " & _
                                        "WHERE (tblTaxCodeExt.strTaxCode = @SQTaxCode)", cn)
                SQDefinitions.Parameters.AddWithValue("@SQTaxCode", CurCode.Code)
                Using DefinitionsReader As SqlDataReader = SQDefinitions.ExecuteReader
                    While DefinitionsReader.Read
                        Dim newDef As New clTaxCodeDefinition
                        newDef.DefinitionName = CStr(DefinitionsReader(0))
                        newDef.Status = CType(DefinitionsReader(1), PL_TaxStatus)
                        newDef.Rate = CDec(DefinitionsReader(2))
                        newDef.Included = CBool(DefinitionsReader(3))
                        newDef.Refundable = CBool(DefinitionsReader(4))
                        ' The linked account column follows the transaction type. Any other
                        ' type throws, but only once some code returns at least one
                        ' definition.
                        If TransactionType = PL_TaxType.Purchases Then
                            newDef.LinkedAccount = CInt(DefinitionsReader(5))
                        ElseIf TransactionType = PL_TaxType.Sales Then
                            newDef.LinkedAccount = CInt(DefinitionsReader(6))
                        Else
                            Throw New ArgumentException("Taxes transaction type not valid.")
                        End If
                        CurCode.Add(newDef)
                    End While
                End Using
            Next
        Catch ex As Exception
            Throw ex
        Finally
            ' Errors from Close are swallowed so they cannot replace an exception already
            ' being thrown.
            If Not ConnOpen Then
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                End Try
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns True if Tax Codes are not setup for transaction type.
    ''' </summary>
    Public ReadOnly Property TaxNotSetup() As Boolean
        Get
            Return m_TaxNotSetup
        End Get
    End Property
    ''' <summary>
    ''' Checks list and returns True if Tax Code exists.
    ''' </summary>
    Public Function CodeExists(ByVal Code As String) As Boolean
        For Each codeObject As clTaxCode In Me.InnerList
            ' CompareMethod.Text makes the match case-insensitive.
            If StrComp(Code, codeObject.Code, CompareMethod.Text) = 0 Then
                Return True
            End If
        Next
        Return False
    End Function
    ''' <summary>
    ''' Returns tax code from array based on the Index.
    ''' </summary>
    ''' <param name="Index">Numeric index value which to locate the code.
    ''' </param>
    Public Default ReadOnly Property Code(ByVal Index As Integer) As clTaxCode
        Get
            ' An index outside 0 to Count - 1 raises the ArrayList's
            ' ArgumentOutOfRangeException.
            Return CType(Me.InnerList(Index), clTaxCode)
        End Get
    End Property
    ''' <summary>
    ''' Returns tax code from array based on the tax code string.
    ''' </summary>
    ''' <param name="TaxCode">String holding the tax code which to search for.</param>
    Public Default ReadOnly Property Code(ByVal TaxCode As String) As clTaxCode
        Get
            ' Returns the first case-insensitive match, or Nothing when the code is not in the
            ' list.
            For Each MatObj As clTaxCode In Me.InnerList
                If StrComp(TaxCode, MatObj.Code, CompareMethod.Text) = 0 Then
                    Return MatObj
                End If
            Next
            Return Nothing
        End Get
    End Property
End Class
''' <summary>
''' A tax code with its definitions, in the order the database returned them.
''' </summary>
<Serializable()> _
Public Class clTaxCode
    Inherits CollectionBase

    Public Code As String
    Public Description As String

    Sub New()
        'nothing to do.
    End Sub


    ''' <summary>
    ''' No duplicate check is made. The same object is returned to the caller.
    ''' </summary>
    Public Function Add(ByVal DefObject As clTaxCodeDefinition) As clTaxCodeDefinition
        Me.InnerList.Add(DefObject)
        Return DefObject
    End Function
    ''' <summary>
    ''' Returns definition object from array based on the Index.
    ''' </summary>
    ''' <param name="Index">Numeric index value which to locate the definition.
    ''' </param>
    Public Default ReadOnly Property Definition(ByVal Index As Integer) As clTaxCodeDefinition
        Get
            Return CType(Me.InnerList(Index), clTaxCodeDefinition)
        End Get
    End Property
    ''' <summary>
    ''' Returns definition object from array based on the definition name string.
    ''' </summary>
    ''' <param name="DefName">String holding the definition name for which to search.</param>
    Public Default ReadOnly Property Definition(ByVal DefName As String) As clTaxCodeDefinition
        Get
            ' Returns the first case-insensitive match on definition name, or Nothing.
            For Each prod As clTaxCodeDefinition In Me.InnerList
                If StrComp(DefName, prod.DefinitionName, CompareMethod.Text) = 0 Then
                    Return prod
                End If
            Next
            Return Nothing
        End Get
    End Property

End Class
''' <summary>
''' Rate is a percentage; clTaxLineDetail multiplies it by 0.01. LinkedAccount holds the
''' purchase or sales account chosen when the codes were loaded.
''' </summary>
<Serializable()> _
Public Class clTaxCodeDefinition

    Public DefinitionName As String
    Public Status As PL_TaxStatus
    Public Rate As Decimal
    Public Included As Boolean
    Public Refundable As Boolean
    Public LinkedAccount As Integer

    Sub New()
        'nothing to do.
    End Sub
End Class
