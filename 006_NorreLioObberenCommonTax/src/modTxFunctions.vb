Option Explicit On
Option Strict On

Imports System.IO
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary


Public Module modTxFunctions
    ''' <summary>
    ''' Serializes the Tax object to a Byte String. Useful for passing object between forms.
    ''' </summary>
    ''' <param name="Obj">Tax object to serialize.</param>
    ''' <returns>Byte string holding tax data.</returns>
    Function TaxObjectSerialize(ByVal Obj As clTaxLine) As Byte()
        Dim ms As New MemoryStream
        Dim bf As New BinaryFormatter
        bf.Serialize(ms, Obj)
        ms.Seek(0, SeekOrigin.Begin)
        Return ms.ToArray
    End Function
    ''' <summary>
    ''' Returns a Tax object from a Byte string.
    ''' </summary>
    ''' <param name="Bytes">Byte holding serialized object.</param>
    ''' <returns>Tax object</returns>
    Function TaxObjectDeserialize(ByVal Bytes() As Byte) As clTaxLine
        Dim ms As New MemoryStream
        ms.Write(Bytes, 0, Bytes.Length)
        ms.Seek(0, SeekOrigin.Begin)
        Dim bf As New BinaryFormatter
        ' The binder limits which types deserialization may create.
        bf.Binder = New TaxSerializationBinder
        Return CType(bf.Deserialize(ms), clTaxLine)
    End Function

    Private Class TaxSerializationBinder
        Inherits SerializationBinder

        Public Overrides Function BindToType(ByVal assemblyName As String, ByVal typeName As String) As Type
            Dim ownAssembly As Reflection.Assembly = GetType(clTaxLine).Assembly
            ' FullName includes the version, so bytes from another build of this assembly fall
            ' through to the allowed list and are rejected.
            If assemblyName = ownAssembly.FullName Then
                Return ownAssembly.GetType(typeName, True)
            End If
            Select Case typeName
                ' These cover CollectionBase's ArrayList storage and the field types used. A
                ' new field of any other framework type must be added here or deserialization
                ' throws.
                Case "System.Collections.ArrayList", "System.Object[]", "System.Decimal", "System.String", "System.Boolean", "System.Int32"
                    Return Type.GetType(typeName & ", " & assemblyName, True)
            End Select
            Throw New SerializationException("Type not allowed: " & typeName)
        End Function
    End Class

    ''' <summary>
    ''' Read straight from tblTaxCodeExt.intStatus, so the numbers must match the stored values.
    ''' </summary>
    Public Enum PL_TaxStatus
        Taxable = 0
        NonTaxable = 1
        Exempt = 2
    End Enum

    Public Enum PL_TaxType
        Sales = 1
        Purchases = 2
    End Enum

    ''' <summary>
    ''' These numbers are the values stored in tblTaxCodes.intAllowedJournals.
    ''' </summary>
    Public Enum PL_TaxCodeJournalAllowedIn
        AllJournals = 0
        SalesJournals = 1
        PurchasesJournals = 2
        ' frmTaxes reads the same stored values under the short names.
        Sales = 1
        Purchases = 2
    End Enum

    ''' <summary>
    ''' Different modules in the system which can call the tax functions.
    ''' </summary>        
    ''' <remarks>Used to work out which accounts to return.</remarks>
    Public Enum PL_TaxModule
        Purchases = 1
        Sales = 2
        Payments = 3
        DirectPayments = 4
        Receipts = 5
        General = 6
        BankRecon = 7
        ' The payment screens write the purchases module under this name.
        tsVendorsAndPurchases = 1
    End Enum

End Module
