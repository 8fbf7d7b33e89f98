Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MelleMex

    ''' <summary>
    ''' Client for the registration (licence) SOAP service that clProdSet calls, with the operations
    ''' clProdSet uses. Its address is the ObberenCommonSettings_MelleMex_CalneroWebWPF setting. Any
    ''' fault or transport error is thrown to clProdSet, which then treats the product as not
    ''' registered, so an unreachable service never unlocks anything.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CalneroWebWPFSoap", [Namespace]:="http://services.example/")>  _
    Public Class CalneroWebWPF
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol

        Public Sub New()
            MyBase.New
            ' The setting is read once per instance, so a changed setting reaches only clients
            ' made after it, while assigning Url on an existing instance redirects that instance
            ' alone.
            Me.Url = My.MySettings.Default.ObberenCommonSettings_MelleMex_CalneroWebWPF
        End Sub

#Region "Registration"
        ''' <summary>
        ''' Invoke looks up this method's SOAP attributes by the name string it is given, so that
        ''' string, the method name and the action must stay in step. The arguments go out as child
        ''' elements of a wrapping Register element, each named after its parameter.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://services.example/Register", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function Register(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal CoName As String, ByVal Contact As String, ByVal Address As String, ByVal City As String, ByVal Prov As String, ByVal Postal As String, ByVal Country As String, ByVal Phone As String, ByVal Fax As String, ByVal Email As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal ProductNumber As Integer, ByVal SEDAClient As Boolean, ByVal MajorDivision As String, ByVal MajorGroup As String) As clRegister
            ' The array must follow the signature's order. If two strings were swapped here, each
            ' would be sent under the other's element name and nothing would report an error.
            Dim results() As Object = Me.Invoke("Register", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber, SEDAClient, MajorDivision, MajorGroup})
            ' results(0) is the reply's return element deserialized as clRegister. If the reply
            ' has no return element, this yields Nothing rather than throwing.
            Return CType(results(0),clRegister)
        End Function

        ''' <summary>
        ''' Takes the same values as Register, with the earlier release's key placed first, and
        ''' leaves out Register's last three values: SEDAClient, MajorDivision and MajorGroup.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://services.example/RegisterUsingPrevRelease", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function RegisterUsingPrevRelease(ByVal InstallKeyPrev As String, ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal CoName As String, ByVal Contact As String, ByVal Address As String, ByVal City As String, ByVal Prov As String, ByVal Postal As String, ByVal Country As String, ByVal Phone As String, ByVal Fax As String, ByVal Email As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal ProductNumber As Integer) As clRegister
            ' Same ordering rule as Register: InstallKeyPrev leads the array because it leads the
            ' signature.
            Dim results() As Object = Me.Invoke("RegisterUsingPrevRelease", New Object() {InstallKeyPrev, InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber})
            Return CType(results(0),clRegister)
        End Function

        ''' <summary>
        ''' Sends no contact or address details, only the key, disk serial, product and uid values,
        ''' machine values, Pwd and the product number.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://services.example/ActivateOnly", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function ActivateOnly(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal Pwd As String, ByVal ProductNumber As Integer) As clRegister
            ' Pwd sits between SoftV and ProductNumber, matching its place in the signature.
            Dim results() As Object = Me.Invoke("ActivateOnly", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV, Pwd, ProductNumber})
            Return CType(results(0),clRegister)
        End Function

        ''' <summary>
        ''' ReActivation and DeActivation send the same eight values in the same order, so on the
        ''' wire they differ only in the operation name and SOAP action.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://services.example/ReActivation", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function ReActivation(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String) As clRegister
            Dim results() As Object = Me.Invoke("ReActivation", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV})
            Return CType(results(0),clRegister)
        End Function

        ''' <summary>
        ''' Same eight values and order as ReActivation; only the name and action select which
        ''' operation the service runs.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://services.example/DeActivation", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function DeActivation(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String) As clRegister
            Dim results() As Object = Me.Invoke("DeActivation", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV})
            Return CType(results(0),clRegister)
        End Function

        ''' <summary>
        ''' Sends no disk serial or machine values. The service gets only the key, the two uid
        ''' values, and the old and new passwords.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://services.example/ChangeActPassword", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function ChangeActPassword(ByVal InstallKey As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal OldPwd As String, ByVal NewPwd As String) As clRegister
            ' OldPwd precedes NewPwd in both the signature and the array; swapping them would send
            ' each password under the other's element name.
            Dim results() As Object = Me.Invoke("ChangeActPassword", New Object() {InstallKey, uidVal, uidVal2, OldPwd, NewPwd})
            Return CType(results(0),clRegister)
        End Function
#End Region

#Region "Key status"
        ''' <summary>
        ''' A fault or transport error throws out of Invoke, so the return line runs only when a
        ''' reply arrived.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://services.example/ReturnProductActiveFlag", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function ReturnProductActiveFlag(ByVal InstallKey As String) As Boolean
            Dim results() As Object = Me.Invoke("ReturnProductActiveFlag", New Object() {InstallKey})
            ' CType turns a missing return value into False as well, so False here does not by
            ' itself tell a "not active" answer from an empty one.
            Return CType(results(0),Boolean)
        End Function

        <SoapDocumentMethodAttribute("http://services.example/GetRegisteredUserDetails", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function GetRegisteredUserDetails(ByVal InstallKey As String) As System.Data.DataTable
            ' The DataTable arrives with its schema inside the reply, so the service, not this
            ' client, decides its columns.
            Dim results() As Object = Me.Invoke("GetRegisteredUserDetails", New Object() {InstallKey})
            Return CType(results(0),System.Data.DataTable)
        End Function

        <SoapDocumentMethodAttribute("http://services.example/GetExpirationDate", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function GetExpirationDate(ByVal InstallKey As String) As System.Data.DataTable
            ' Same shape as GetRegisteredUserDetails: one key in, and a DataTable whose columns
            ' the service defines.
            Dim results() As Object = Me.Invoke("GetExpirationDate", New Object() {InstallKey})
            Return CType(results(0),System.Data.DataTable)
        End Function

        ''' <summary>
        ''' clProdSet calls this before a deactivation only to learn that the service answers.
        ''' </summary>
        <SoapDocumentMethodAttribute("http://services.example/FindAccountants", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)>  _
        Public Function FindAccountants() As System.Data.DataSet
            ' New Object(-1) {} is an array with no elements, since the operation takes no
            ' parameters. The call still makes a full request and response round trip.
            Dim results() As Object = Me.Invoke("FindAccountants", New Object(-1) {})
            ' The DataSet is cast and returned even though a reachability check needs only the
            ' call to complete without throwing.
            Return CType(results(0),System.Data.DataSet)
        End Function
#End Region
    End Class

    ''' <summary>
    ''' The service's answer to a registration call: whether it succeeded, why not, and on success
    ''' the registered company name and the activation password.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3062.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute([Namespace]:="http://services.example/")>  _
    Partial Public Class clRegister

        ''' <summary>
        ''' XmlSerializer fills these fields through the public properties below. A reply without a
        ''' Success element leaves this False, so such a reply reads as a failure.
        ''' </summary>
        Private successField As Boolean

        ''' <summary>
        ''' Left Nothing when the reply carries no ErrorMessage element, as well as on success.
        ''' </summary>
        Private errorMessageField As String

        ''' <summary>
        ''' Left Nothing when the reply omits the element.
        ''' </summary>
        Private companyNameField As String

        ''' <summary>
        ''' Holds the password text exactly as the reply carried it; it is Nothing when the element
        ''' is absent.
        ''' </summary>
        Private passwordField As String

        ''' <summary>
        ''' Each property name is the XML element name in the XmlType namespace. Renaming one makes
        ''' the serializer skip that element, and the field keeps its default without any error.
        ''' </summary>
        Public Property Success() As Boolean
            Get
                Return Me.successField
            End Get
            Set
                Me.successField = value
            End Set
        End Property

        ''' <summary>
        ''' Matched to the ErrorMessage element of the reply; the same renaming rule as Success
        ''' applies.
        ''' </summary>
        Public Property ErrorMessage() As String
            Get
                Return Me.errorMessageField
            End Get
            Set
                Me.errorMessageField = value
            End Set
        End Property

        ''' <summary>
        ''' Matched to the CompanyName element; the same renaming rule as Success applies.
        ''' </summary>
        Public Property CompanyName() As String
            Get
                Return Me.companyNameField
            End Get
            Set
                Me.companyNameField = value
            End Set
        End Property

        ''' <summary>
        ''' Matched to the Password element; the same renaming rule as Success applies.
        ''' </summary>
        Public Property Password() As String
            Get
                Return Me.passwordField
            End Get
            Set
                Me.passwordField = value
            End Set
        End Property
    End Class

End Namespace
