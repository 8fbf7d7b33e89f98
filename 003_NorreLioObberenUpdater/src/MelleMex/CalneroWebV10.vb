' Client proxy through which the program calls a remote SOAP web service to compute hashes, issue
' install keys, register, activate, reactivate and deactivate installs, change activation
' passwords, send error reports, list dealers and accountants, and check for updates. Each of the
' eighteen operations has a blocking function that hands its operation name and an ordered
' argument array to the base class's Invoke and casts the first result. Each also has a pair of
' Async overloads that pass the same array to InvokeAsync together with a lazily created callback,
' and that callback turns the base class's completion data into an operation-specific Completed
' event. The endpoint comes from application settings. The shadowed Url and UseDefaultCredentials
' properties share one flag, so default credentials that were switched on only because the service
' is on localhost are switched off again when the URL moves to another host.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace MelleMex
    
    ''' <summary>
    ''' Inherits Invoke, InvokeAsync, CancelAsync, the base Url and the credential handling from
    ''' SoapHttpClientProtocol, and adds one typed member set per remote operation. The binding
    ''' attribute names the SOAP binding these operations belong to. DebuggerStepThrough makes the
    ''' debugger step over these members rather than into them. DesignerCategory("code") makes the
    ''' designer open the class as code.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="CalneroWebV10Soap", [Namespace]:="http://services.example/")>  _
    Public Class CalneroWebV10
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each OperationCompleted field holds the SendOrPostCallback for one async operation. It
        ''' stays Nothing until the first Async call for that operation creates it, and is then
        ''' reused for every later call, so repeated async calls do not allocate a new delegate each
        ''' time.
        ''' </summary>
        Private ComputeHashOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Points at OnReturnIndividualInstallKeyOperationCompleted once
        ''' ReturnIndividualInstallKeyAsync has run. Until then it is Nothing.
        ''' </summary>
        Private ReturnIndividualInstallKeyOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Shared by every RegisterAsync call on this instance. Which call finished is told apart
        ''' only by the userState that InvokeAsync returns with the completion arguments.
        ''' </summary>
        Private RegisterOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RegisterManualOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateOnlyOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ActivateOnlyManualOperationCompleted As System.Threading.SendOrPostCallback
        
        Private ReActivationOperationCompleted As System.Threading.SendOrPostCallback
        
        Private DeActivationOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ChangeActPasswordAsync. Like the other callback fields, it is assigned in
        ''' the Async overload and never cleared.
        ''' </summary>
        Private ChangeActPasswordOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ErrorReport2Async. Its handler raises an event whose arguments carry no
        ''' result, because the remote operation returns nothing.
        ''' </summary>
        Private ErrorReport2OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for ErrorReportAsync. Like ErrorReport2, its event carries only the error,
        ''' cancellation and userState.
        ''' </summary>
        Private ErrorReportOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindDealersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindAccountantsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindDealers2012OperationCompleted As System.Threading.SendOrPostCallback
        
        Private FindAccountants2012OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for UpdatesCheckAsync. UpdatesCheck2017 has its own field, so the two update
        ''' checks never share a completion route.
        ''' </summary>
        Private UpdatesCheckOperationCompleted As System.Threading.SendOrPostCallback
        
        Private UpdatesCheck2017OperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Callback for RegisterUsingPrevReleaseAsync, the last of the eighteen per-operation
        ''' callback fields.
        ''' </summary>
        Private RegisterUsingPrevReleaseOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' True when the current UseDefaultCredentials value was chosen by a caller, or was left
        ''' untouched because the starting URL was not on localhost. False only when the constructor
        ''' switched credentials on by itself for a localhost URL. While it is False, the Url setter
        ''' may switch them off again.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Builds the proxy against the configured endpoint and decides once whether default
        ''' credentials should follow the URL or stay as callers set them.
        ''' </summary>
        Public Sub New()
            MyBase.New
            ' The endpoint is read from the application settings entry, so it can be changed in
            ' configuration without touching this class. The assignment goes through the shadowed
            ' Url setter below.
            Me.Url = My.MySettings.Default.ObberenUpdater_MelleMex_CalneroWebV10
            ' Only a localhost URL on port 1024 or above counts as local here (see
            ' IsLocalFileSystemWebService). Such a service gets the process's default credentials
            ' without the caller asking for them.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed setter, which sets
                ' useDefaultCredentialsSetExplicitly to True as a side effect.
                Me.UseDefaultCredentials = true
                ' Must come after the previous line. It undoes the side effect so the Url setter
                ' still treats these credentials as automatic. If it came first or were dropped,
                ' moving to a remote URL would keep sending default credentials.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local starting URL, credentials are marked as caller-owned, so later
                ' Url changes never switch them on or off. Example: if the setting names a remote
                ' host, pointing Url at localhost afterwards leaves UseDefaultCredentials at its
                ' base value.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base Url. Code that holds this object through a SoapHttpClientProtocol
        ''' reference sets the base property directly and skips the credential adjustment below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' The condition reads the old MyBase.Url, not the new value. It needs all three
                ' parts: the old URL is local, the credentials were switched on automatically, and
                ' the new URL is not local. Example: localhost on port 8080 with flag False, then
                ' a remote host is assigned, so credentials go off. Localhost 8080 to localhost
                ' 9000 leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes MyBase directly rather than Me.UseDefaultCredentials, so the flag
                    ' stays False. Only the shadowed property marks credentials as caller-chosen.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Stored only after the check, because the check needs the previous URL still in
                ' MyBase.Url.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that any assignment made through this type also records
        ''' that the caller took control of credentials.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Set on every assignment, even one that repeats the current value. From then on
                ' the Url setter never changes credentials for this instance.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Raised from OnComputeHashOperationCompleted after a ComputeHashAsync call finishes,
        ''' fails or is cancelled. InvokeAsync posts the completion through the synchronization
        ''' context captured when the call started, so handlers attached from a UI thread run on
        ''' that thread.
        ''' </summary>
        Public Event ComputeHashCompleted As ComputeHashCompletedEventHandler
        
        ''' <summary>
        ''' Raised once per ReturnIndividualInstallKeyAsync call. Handlers receive the Results
        ''' array, Error, Cancelled flag and userState packed into
        ''' ReturnIndividualInstallKeyCompletedEventArgs.
        ''' </summary>
        Public Event ReturnIndividualInstallKeyCompleted As ReturnIndividualInstallKeyCompletedEventHandler
        
        ''' <summary>
        ''' Raised once per RegisterAsync call. Every Completed event in this class follows the same
        ''' route: InvokeAsync, then the cached callback, then an On...OperationCompleted method,
        ''' then RaiseEvent.
        ''' </summary>
        Public Event RegisterCompleted As RegisterCompletedEventHandler
        
        Public Event RegisterManualCompleted As RegisterManualCompletedEventHandler
        
        Public Event ActivateOnlyCompleted As ActivateOnlyCompletedEventHandler
        
        Public Event ActivateOnlyManualCompleted As ActivateOnlyManualCompletedEventHandler
        
        Public Event ReActivationCompleted As ReActivationCompletedEventHandler
        
        Public Event DeActivationCompleted As DeActivationCompletedEventHandler
        
        Public Event ChangeActPasswordCompleted As ChangeActPasswordCompletedEventHandler
        
        ''' <summary>
        ''' Its handler is raised with a plain AsyncCompletedEventArgs built in
        ''' OnErrorReport2OperationCompleted, because the operation has no return value.
        ''' </summary>
        Public Event ErrorReport2Completed As ErrorReport2CompletedEventHandler
        
        ''' <summary>
        ''' Like ErrorReport2Completed, this carries no Results, only Error, Cancelled and
        ''' userState.
        ''' </summary>
        Public Event ErrorReportCompleted As ErrorReportCompletedEventHandler
        
        Public Event FindDealersCompleted As FindDealersCompletedEventHandler
        
        Public Event FindAccountantsCompleted As FindAccountantsCompletedEventHandler
        
        Public Event FindDealers2012Completed As FindDealers2012CompletedEventHandler
        
        Public Event FindAccountants2012Completed As FindAccountants2012CompletedEventHandler
        
        ''' <summary>
        ''' Raised for UpdatesCheckAsync only. UpdatesCheck2017Async reports through its own event,
        ''' so a handler on one never sees completions of the other.
        ''' </summary>
        Public Event UpdatesCheckCompleted As UpdatesCheckCompletedEventHandler
        
        Public Event UpdatesCheck2017Completed As UpdatesCheck2017CompletedEventHandler
        
        Public Event RegisterUsingPrevReleaseCompleted As RegisterUsingPrevReleaseCompletedEventHandler
        
        ''' <summary>
        ''' The first argument is the SOAPAction header sent with the request. Literal use with
        ''' Wrapped style puts the parameters as child elements of a wrapper element named after the
        ''' operation, in the request namespace. Those child elements take the parameter names, so
        ''' renaming InputString changes the XML the service receives.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/ComputeHash", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ComputeHash(ByVal InputString As String) As String
            ' Invoke looks the operation up by this name among this class's SOAP methods, so the
            ' string must stay equal to the method's own name. It serializes the array in
            ' parameter order, sends the request over HTTP and blocks until the reply is read. A
            ' SOAP fault from the service surfaces as a SoapException, and transport failures
            ' surface as WebException.
            Dim results() As Object = Me.Invoke("ComputeHash", New Object() {InputString})
            ' results(0) holds the deserialized return value. Any out or ByRef values would follow
            ' it, but this signature has none. A nil element in the reply comes back as Nothing.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Convenience overload with no userState. The caller then has no distinct token for
        ''' telling its completion apart or for passing to CancelAsync.
        ''' </summary>
        Public Overloads Sub ComputeHashAsync(ByVal InputString As String)
            Me.ComputeHashAsync(InputString, Nothing)
        End Sub
        
        ''' <summary>
        ''' Starts ComputeHash without blocking. The result arrives only through
        ''' ComputeHashCompleted, so a handler must be attached before the call or the outcome,
        ''' including any error, is dropped.
        ''' </summary>
        Public Overloads Sub ComputeHashAsync(ByVal InputString As String, ByVal userState As Object)
            ' Creates the callback delegate on first use. Later calls reuse the cached instance.
            If (Me.ComputeHashOperationCompleted Is Nothing) Then
                Me.ComputeHashOperationCompleted = AddressOf Me.OnComputeHashOperationCompleted
            End If
            ' InvokeAsync returns at once. The request runs in the background and the callback
            ' fires once, with success, error or cancellation. userState travels with the call and
            ' is handed back unchanged.
            Me.InvokeAsync("ComputeHash", New Object() {InputString}, Me.ComputeHashOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Bridge between the base class's untyped callback and the typed ComputeHashCompleted
        ''' event.
        ''' </summary>
        Private Sub OnComputeHashOperationCompleted(ByVal arg As Object)
            ' ComputeHashCompletedEvent is the hidden delegate field Visual Basic creates for the
            ' event. Testing it skips building the arguments when nobody listens.
            If (Not (Me.ComputeHashCompletedEvent) Is Nothing) Then
                ' InvokeAsync hands its callback an InvokeCompletedEventArgs as a plain Object, so
                ' it is cast back here.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are copied into the operation-specific
                ' arguments. When Error is set or the call was cancelled, Results holds no usable
                ' reply.
                RaiseEvent ComputeHashCompleted(Me, New ComputeHashCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same Literal, Wrapped shape as ComputeHash. The wrapper element for this operation
        ''' carries two children, named uidVal and uidVal2.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/ReturnIndividualInstallKey", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReturnIndividualInstallKey(ByVal uidVal As String, ByVal uidVal2 As String) As String
            ' The two identifier strings are sent in this order. Swapping them in the array would
            ' send each value under the other parameter's element, because Invoke maps the array
            ' by position.
            Dim results() As Object = Me.Invoke("ReturnIndividualInstallKey", New Object() {uidVal, uidVal2})
            ' The reply is a single string. Nothing is returned if the service sends a nil value.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Forwards with a Nothing userState to the full overload below.
        ''' </summary>
        Public Overloads Sub ReturnIndividualInstallKeyAsync(ByVal uidVal As String, ByVal uidVal2 As String)
            Me.ReturnIndividualInstallKeyAsync(uidVal, uidVal2, Nothing)
        End Sub
        
        ''' <summary>
        ''' Both identifiers are captured in the argument array at call time, so changing the
        ''' caller's variables afterwards does not affect the request in flight.
        ''' </summary>
        Public Overloads Sub ReturnIndividualInstallKeyAsync(ByVal uidVal As String, ByVal uidVal2 As String, ByVal userState As Object)
            If (Me.ReturnIndividualInstallKeyOperationCompleted Is Nothing) Then
                Me.ReturnIndividualInstallKeyOperationCompleted = AddressOf Me.OnReturnIndividualInstallKeyOperationCompleted
            End If
            Me.InvokeAsync("ReturnIndividualInstallKey", New Object() {uidVal, uidVal2}, Me.ReturnIndividualInstallKeyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ReturnIndividualInstallKeyCompleted only when a handler is attached, and passes
        ''' the full completion data through.
        ''' </summary>
        Private Sub OnReturnIndividualInstallKeyOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReturnIndividualInstallKeyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReturnIndividualInstallKeyCompleted(Me, New ReturnIndividualInstallKeyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The largest request in this class: twenty-two parameters, each serialized as an element
        ''' named after its parameter. ProductNumber is sent as an XML integer and SEDAClient as an
        ''' XML boolean.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/Register", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function Register(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal CoName As String, ByVal Contact As String, ByVal Address As String, ByVal City As String, ByVal Prov As String, ByVal Postal As String, ByVal Country As String, ByVal Phone As String, ByVal Fax As String, ByVal Email As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal ProductNumber As Integer, ByVal SEDAClient As Boolean, ByVal MajorDivision As String, ByVal MajorGroup As String) As clRegister
            ' The array lists all twenty-two values in exactly the signature's order. Adding,
            ' removing or reordering a parameter means changing the signature, this array and the
            ' Async overload's array together.
            Dim results() As Object = Me.Invoke("Register", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber, SEDAClient, MajorDivision, MajorGroup})
            ' The reply element is deserialized into clRegister using the method's declared return
            ' type. The cast then only narrows the Object slot.
            Return CType(results(0),clRegister)
        End Function
        
        ''' <summary>
        ''' Passes every registration field through unchanged, adding only a Nothing userState.
        ''' </summary>
        Public Overloads Sub RegisterAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal CoName As String, ByVal Contact As String, ByVal Address As String, ByVal City As String, ByVal Prov As String, ByVal Postal As String, ByVal Country As String, ByVal Phone As String, ByVal Fax As String, ByVal Email As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal ProductNumber As Integer, ByVal SEDAClient As Boolean, ByVal MajorDivision As String, ByVal MajorGroup As String)
            Me.RegisterAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber, SEDAClient, MajorDivision, MajorGroup, Nothing)
        End Sub
        
        ''' <summary>
        ''' Mirrors Register, but the clRegister result is reached through RegisterCompleted rather
        ''' than returned.
        ''' </summary>
        Public Overloads Sub RegisterAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal CoName As String, ByVal Contact As String, ByVal Address As String, ByVal City As String, ByVal Prov As String, ByVal Postal As String, ByVal Country As String, ByVal Phone As String, ByVal Fax As String, ByVal Email As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal ProductNumber As Integer, ByVal SEDAClient As Boolean, ByVal MajorDivision As String, ByVal MajorGroup As String, ByVal userState As Object)
            If (Me.RegisterOperationCompleted Is Nothing) Then
                Me.RegisterOperationCompleted = AddressOf Me.OnRegisterOperationCompleted
            End If
            ' Must list the same twenty-two values in the same order as the blocking Register,
            ' because both go through the same operation description looked up by name.
            Me.InvokeAsync("Register", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber, SEDAClient, MajorDivision, MajorGroup}, Me.RegisterOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Wraps the completion data in RegisterCompletedEventArgs for RegisterCompleted
        ''' subscribers.
        ''' </summary>
        Private Sub OnRegisterOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegisterCompleted(Me, New RegisterCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Shares the first sixteen registration fields with Register. It then sends ActKey and
        ''' ProductNumber instead of OSv, SoftV, the SEDAClient flag and the two Major fields,
        ''' eighteen parameters in all.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/RegisterManual", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterManual(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal CoName As String, ByVal Contact As String, ByVal Address As String, ByVal City As String, ByVal Prov As String, ByVal Postal As String, ByVal Country As String, ByVal Phone As String, ByVal Fax As String, ByVal Email As String, ByVal MachineName As String, ByVal ActKey As String, ByVal ProductNumber As Integer) As clRegister
            ' ActKey sits between MachineName and ProductNumber in both the signature and this
            ' array. The two must keep matching.
            Dim results() As Object = Me.Invoke("RegisterManual", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, ActKey, ProductNumber})
            ' Returns the same clRegister type as Register, deserialized from the RegisterManual
            ' reply.
            Return CType(results(0),clRegister)
        End Function
        
        Public Overloads Sub RegisterManualAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal CoName As String, ByVal Contact As String, ByVal Address As String, ByVal City As String, ByVal Prov As String, ByVal Postal As String, ByVal Country As String, ByVal Phone As String, ByVal Fax As String, ByVal Email As String, ByVal MachineName As String, ByVal ActKey As String, ByVal ProductNumber As Integer)
            Me.RegisterManualAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, ActKey, ProductNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of RegisterManual. Its completion is reported on RegisterManualCompleted, not
        ''' RegisterCompleted.
        ''' </summary>
        Public Overloads Sub RegisterManualAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal CoName As String, ByVal Contact As String, ByVal Address As String, ByVal City As String, ByVal Prov As String, ByVal Postal As String, ByVal Country As String, ByVal Phone As String, ByVal Fax As String, ByVal Email As String, ByVal MachineName As String, ByVal ActKey As String, ByVal ProductNumber As Integer, ByVal userState As Object)
            If (Me.RegisterManualOperationCompleted Is Nothing) Then
                Me.RegisterManualOperationCompleted = AddressOf Me.OnRegisterManualOperationCompleted
            End If
            Me.InvokeAsync("RegisterManual", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, ActKey, ProductNumber}, Me.RegisterManualOperationCompleted, userState)
        End Sub
        
        Private Sub OnRegisterManualOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterManualCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegisterManualCompleted(Me, New RegisterManualCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends ten parameters and no company or contact details. Pwd is sent as a plain string
        ''' element inside the request body.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/ActivateOnly", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateOnly(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal Pwd As String, ByVal ProductNumber As Integer) As clRegister
            ' The array order matches the signature: InstallKey, HDDSerial, ProductID, the two uid
            ' values, MachineName, OSv, SoftV, Pwd, ProductNumber.
            Dim results() As Object = Me.Invoke("ActivateOnly", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV, Pwd, ProductNumber})
            Return CType(results(0),clRegister)
        End Function
        
        Public Overloads Sub ActivateOnlyAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal Pwd As String, ByVal ProductNumber As Integer)
            Me.ActivateOnlyAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV, Pwd, ProductNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of ActivateOnly. The same ten values, in the same order, go to InvokeAsync.
        ''' </summary>
        Public Overloads Sub ActivateOnlyAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal Pwd As String, ByVal ProductNumber As Integer, ByVal userState As Object)
            If (Me.ActivateOnlyOperationCompleted Is Nothing) Then
                Me.ActivateOnlyOperationCompleted = AddressOf Me.OnActivateOnlyOperationCompleted
            End If
            Me.InvokeAsync("ActivateOnly", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV, Pwd, ProductNumber}, Me.ActivateOnlyOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ActivateOnlyCompleted with the completion data once the call ends.
        ''' </summary>
        Private Sub OnActivateOnlyOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateOnlyCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateOnlyCompleted(Me, New ActivateOnlyCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Nine parameters: ActKey replaces the OSv and SoftV pair of ActivateOnly, and Pwd and
        ''' ProductNumber follow.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/ActivateOnlyManual", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ActivateOnlyManual(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal ActKey As String, ByVal Pwd As String, ByVal ProductNumber As Integer) As clRegister
            ' Invoked under its own operation name, so it reaches ActivateOnlyManual even though
            ' its parameters overlap heavily with ActivateOnly.
            Dim results() As Object = Me.Invoke("ActivateOnlyManual", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, ActKey, Pwd, ProductNumber})
            Return CType(results(0),clRegister)
        End Function
        
        Public Overloads Sub ActivateOnlyManualAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal ActKey As String, ByVal Pwd As String, ByVal ProductNumber As Integer)
            Me.ActivateOnlyManualAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, ActKey, Pwd, ProductNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of ActivateOnlyManual, completing through ActivateOnlyManualCompleted.
        ''' </summary>
        Public Overloads Sub ActivateOnlyManualAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal ActKey As String, ByVal Pwd As String, ByVal ProductNumber As Integer, ByVal userState As Object)
            If (Me.ActivateOnlyManualOperationCompleted Is Nothing) Then
                Me.ActivateOnlyManualOperationCompleted = AddressOf Me.OnActivateOnlyManualOperationCompleted
            End If
            Me.InvokeAsync("ActivateOnlyManual", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, ActKey, Pwd, ProductNumber}, Me.ActivateOnlyManualOperationCompleted, userState)
        End Sub
        
        Private Sub OnActivateOnlyManualOperationCompleted(ByVal arg As Object)
            If (Not (Me.ActivateOnlyManualCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ActivateOnlyManualCompleted(Me, New ActivateOnlyManualCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Eight parameters, the same shape as DeActivation below. Only the operation name and
        ''' SOAPAction tell the two apart on the wire.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/ReActivation", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ReActivation(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String) As clRegister
            ' Because DeActivation takes an identical argument list, a wrong name string here
            ' would still serialize and send cleanly, but to the other operation. The name is the
            ' only guard.
            Dim results() As Object = Me.Invoke("ReActivation", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV})
            Return CType(results(0),clRegister)
        End Function
        
        Public Overloads Sub ReActivationAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String)
            Me.ReActivationAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of ReActivation. Its result arrives as ReActivationCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub ReActivationAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal userState As Object)
            If (Me.ReActivationOperationCompleted Is Nothing) Then
                Me.ReActivationOperationCompleted = AddressOf Me.OnReActivationOperationCompleted
            End If
            Me.InvokeAsync("ReActivation", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV}, Me.ReActivationOperationCompleted, userState)
        End Sub
        
        Private Sub OnReActivationOperationCompleted(ByVal arg As Object)
            If (Not (Me.ReActivationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ReActivationCompleted(Me, New ReActivationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Identical eight-parameter signature to ReActivation, bound to its own SOAPAction and
        ''' wrapper element name.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/DeActivation", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function DeActivation(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String) As clRegister
            ' The name string selects DeActivation. The argument array is element for element the
            ' same as in ReActivation.
            Dim results() As Object = Me.Invoke("DeActivation", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV})
            Return CType(results(0),clRegister)
        End Function
        
        Public Overloads Sub DeActivationAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String)
            Me.DeActivationAsync(InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of DeActivation, reported through DeActivationCompleted.
        ''' </summary>
        Public Overloads Sub DeActivationAsync(ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal userState As Object)
            If (Me.DeActivationOperationCompleted Is Nothing) Then
                Me.DeActivationOperationCompleted = AddressOf Me.OnDeActivationOperationCompleted
            End If
            Me.InvokeAsync("DeActivation", New Object() {InstallKey, HDDSerial, ProductID, uidVal, uidVal2, MachineName, OSv, SoftV}, Me.DeActivationOperationCompleted, userState)
        End Sub
        
        Private Sub OnDeActivationOperationCompleted(ByVal arg As Object)
            If (Not (Me.DeActivationCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent DeActivationCompleted(Me, New DeActivationCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five parameters: the install key, both uid values, then the old and new passwords, in
        ''' that order. The reply is a clRegister like the registration calls.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/ChangeActPassword", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ChangeActPassword(ByVal InstallKey As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal OldPwd As String, ByVal NewPwd As String) As clRegister
            ' OldPwd precedes NewPwd in the array as in the signature. Swapping them would send
            ' each password under the other's element name.
            Dim results() As Object = Me.Invoke("ChangeActPassword", New Object() {InstallKey, uidVal, uidVal2, OldPwd, NewPwd})
            Return CType(results(0),clRegister)
        End Function
        
        Public Overloads Sub ChangeActPasswordAsync(ByVal InstallKey As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal OldPwd As String, ByVal NewPwd As String)
            Me.ChangeActPasswordAsync(InstallKey, uidVal, uidVal2, OldPwd, NewPwd, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of ChangeActPassword, completing through ChangeActPasswordCompleted.
        ''' </summary>
        Public Overloads Sub ChangeActPasswordAsync(ByVal InstallKey As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal OldPwd As String, ByVal NewPwd As String, ByVal userState As Object)
            If (Me.ChangeActPasswordOperationCompleted Is Nothing) Then
                Me.ChangeActPasswordOperationCompleted = AddressOf Me.OnChangeActPasswordOperationCompleted
            End If
            Me.InvokeAsync("ChangeActPassword", New Object() {InstallKey, uidVal, uidVal2, OldPwd, NewPwd}, Me.ChangeActPasswordOperationCompleted, userState)
        End Sub
        
        Private Sub OnChangeActPasswordOperationCompleted(ByVal arg As Object)
            If (Not (Me.ChangeActPasswordCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ChangeActPasswordCompleted(Me, New ChangeActPasswordCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' A Sub: the service returns no value. The call still blocks until the reply arrives, and
        ''' a fault still raises an exception.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/ErrorReport2", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ErrorReport2(ByVal uidVal As String, ByVal uidVal2 As String, ByVal EmailAddress As String, ByVal vMessage As String, ByVal vStack As String)
            ' The Results array Invoke returns is discarded because the operation declares no
            ' return value.
            Me.Invoke("ErrorReport2", New Object() {uidVal, uidVal2, EmailAddress, vMessage, vStack})
        End Sub
        
        Public Overloads Sub ErrorReport2Async(ByVal uidVal As String, ByVal uidVal2 As String, ByVal EmailAddress As String, ByVal vMessage As String, ByVal vStack As String)
            Me.ErrorReport2Async(uidVal, uidVal2, EmailAddress, vMessage, vStack, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of ErrorReport2. Completion still fires, and reports only success, error or
        ''' cancellation.
        ''' </summary>
        Public Overloads Sub ErrorReport2Async(ByVal uidVal As String, ByVal uidVal2 As String, ByVal EmailAddress As String, ByVal vMessage As String, ByVal vStack As String, ByVal userState As Object)
            If (Me.ErrorReport2OperationCompleted Is Nothing) Then
                Me.ErrorReport2OperationCompleted = AddressOf Me.OnErrorReport2OperationCompleted
            End If
            Me.InvokeAsync("ErrorReport2", New Object() {uidVal, uidVal2, EmailAddress, vMessage, vStack}, Me.ErrorReport2OperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Builds a plain AsyncCompletedEventArgs instead of a typed class, because there is no
        ''' result to expose.
        ''' </summary>
        Private Sub OnErrorReport2OperationCompleted(ByVal arg As Object)
            If (Not (Me.ErrorReport2CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' invokeArgs.Results is left unused here. Error carries any failure of the report
                ' call itself.
                RaiseEvent ErrorReport2Completed(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Four parameters: unlike ErrorReport2, no EmailAddress is sent, only the two uid values,
        ''' the message and the stack text.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/ErrorReport", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub ErrorReport(ByVal uidVal As String, ByVal uidVal2 As String, ByVal vMessage As String, ByVal vStack As String)
            ' Like ErrorReport2, the call blocks until the service answers, and its result array
            ' is dropped.
            Me.Invoke("ErrorReport", New Object() {uidVal, uidVal2, vMessage, vStack})
        End Sub
        
        Public Overloads Sub ErrorReportAsync(ByVal uidVal As String, ByVal uidVal2 As String, ByVal vMessage As String, ByVal vStack As String)
            Me.ErrorReportAsync(uidVal, uidVal2, vMessage, vStack, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of ErrorReport. A caller that never subscribes to ErrorReportCompleted gets
        ''' no signal at all if the report fails.
        ''' </summary>
        Public Overloads Sub ErrorReportAsync(ByVal uidVal As String, ByVal uidVal2 As String, ByVal vMessage As String, ByVal vStack As String, ByVal userState As Object)
            If (Me.ErrorReportOperationCompleted Is Nothing) Then
                Me.ErrorReportOperationCompleted = AddressOf Me.OnErrorReportOperationCompleted
            End If
            Me.InvokeAsync("ErrorReport", New Object() {uidVal, uidVal2, vMessage, vStack}, Me.ErrorReportOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises ErrorReportCompleted with a result-less AsyncCompletedEventArgs, as
        ''' OnErrorReport2OperationCompleted does.
        ''' </summary>
        Private Sub OnErrorReportOperationCompleted(ByVal arg As Object)
            If (Not (Me.ErrorReportCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent ErrorReportCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes no parameters, so the request wrapper element is sent with no children.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/FindDealers", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindDealers() As System.Data.DataSet
            ' New Object(-1) {} is a zero-length array: upper bound -1 gives no elements, matching
            ' an operation with no parameters.
            Dim results() As Object = Me.Invoke("FindDealers", New Object(-1) {})
            ' The reply is read as a DataSet. Its tables and columns come from the schema the
            ' service sends, so readers of the result must not assume a layout this class does not
            ' define.
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FindDealersAsync()
            Me.FindDealersAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of FindDealers. An empty argument array is sent here as well.
        ''' </summary>
        Public Overloads Sub FindDealersAsync(ByVal userState As Object)
            If (Me.FindDealersOperationCompleted Is Nothing) Then
                Me.FindDealersOperationCompleted = AddressOf Me.OnFindDealersOperationCompleted
            End If
            Me.InvokeAsync("FindDealers", New Object(-1) {}, Me.FindDealersOperationCompleted, userState)
        End Sub
        
        Private Sub OnFindDealersOperationCompleted(ByVal arg As Object)
            If (Not (Me.FindDealersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FindDealersCompleted(Me, New FindDealersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Parameterless like FindDealers. The reply is deserialized as a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/FindAccountants", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindAccountants() As System.Data.DataSet
            ' Empty argument array, as in FindDealers.
            Dim results() As Object = Me.Invoke("FindAccountants", New Object(-1) {})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FindAccountantsAsync()
            Me.FindAccountantsAsync(Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of FindAccountants, reported through FindAccountantsCompleted.
        ''' </summary>
        Public Overloads Sub FindAccountantsAsync(ByVal userState As Object)
            If (Me.FindAccountantsOperationCompleted Is Nothing) Then
                Me.FindAccountantsOperationCompleted = AddressOf Me.OnFindAccountantsOperationCompleted
            End If
            Me.InvokeAsync("FindAccountants", New Object(-1) {}, Me.FindAccountantsOperationCompleted, userState)
        End Sub
        
        Private Sub OnFindAccountantsOperationCompleted(ByVal arg As Object)
            If (Not (Me.FindAccountantsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FindAccountantsCompleted(Me, New FindAccountantsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one integer, intCountryType, as an XML int element. Otherwise it behaves like
        ''' FindDealers.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/FindDealers2012", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindDealers2012(ByVal intCountryType As Integer) As System.Data.DataSet
            ' A single-element array carrying the boxed integer.
            Dim results() As Object = Me.Invoke("FindDealers2012", New Object() {intCountryType})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FindDealers2012Async(ByVal intCountryType As Integer)
            Me.FindDealers2012Async(intCountryType, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of FindDealers2012. The boxed intCountryType is its only argument.
        ''' </summary>
        Public Overloads Sub FindDealers2012Async(ByVal intCountryType As Integer, ByVal userState As Object)
            If (Me.FindDealers2012OperationCompleted Is Nothing) Then
                Me.FindDealers2012OperationCompleted = AddressOf Me.OnFindDealers2012OperationCompleted
            End If
            Me.InvokeAsync("FindDealers2012", New Object() {intCountryType}, Me.FindDealers2012OperationCompleted, userState)
        End Sub
        
        Private Sub OnFindDealers2012OperationCompleted(ByVal arg As Object)
            If (Not (Me.FindDealers2012CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FindDealers2012Completed(Me, New FindDealers2012CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Takes the same single intCountryType integer as FindDealers2012 and also returns a
        ''' DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/FindAccountants2012", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function FindAccountants2012(ByVal intCountryType As Integer) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("FindAccountants2012", New Object() {intCountryType})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub FindAccountants2012Async(ByVal intCountryType As Integer)
            Me.FindAccountants2012Async(intCountryType, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of FindAccountants2012, completing through FindAccountants2012Completed.
        ''' </summary>
        Public Overloads Sub FindAccountants2012Async(ByVal intCountryType As Integer, ByVal userState As Object)
            If (Me.FindAccountants2012OperationCompleted Is Nothing) Then
                Me.FindAccountants2012OperationCompleted = AddressOf Me.OnFindAccountants2012OperationCompleted
            End If
            Me.InvokeAsync("FindAccountants2012", New Object() {intCountryType}, Me.FindAccountants2012OperationCompleted, userState)
        End Sub
        
        Private Sub OnFindAccountants2012OperationCompleted(ByVal arg As Object)
            If (Not (Me.FindAccountants2012CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent FindAccountants2012Completed(Me, New FindAccountants2012CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Five parameters: the two uid strings followed by YearRelease, Product and BuildOn as XML
        ''' integers. The reply is deserialized into clUpdate.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/UpdatesCheck", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatesCheck(ByVal uidVal As String, ByVal uidVal2 As String, ByVal YearRelease As Integer, ByVal Product As Integer, ByVal BuildOn As Integer) As clUpdate
            ' The three integers are boxed into the array in signature order. Their values are
            ' passed through unchecked, so any range rules belong to the service.
            Dim results() As Object = Me.Invoke("UpdatesCheck", New Object() {uidVal, uidVal2, YearRelease, Product, BuildOn})
            Return CType(results(0),clUpdate)
        End Function
        
        Public Overloads Sub UpdatesCheckAsync(ByVal uidVal As String, ByVal uidVal2 As String, ByVal YearRelease As Integer, ByVal Product As Integer, ByVal BuildOn As Integer)
            Me.UpdatesCheckAsync(uidVal, uidVal2, YearRelease, Product, BuildOn, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of UpdatesCheck. The clUpdate result arrives only through
        ''' UpdatesCheckCompleted.
        ''' </summary>
        Public Overloads Sub UpdatesCheckAsync(ByVal uidVal As String, ByVal uidVal2 As String, ByVal YearRelease As Integer, ByVal Product As Integer, ByVal BuildOn As Integer, ByVal userState As Object)
            If (Me.UpdatesCheckOperationCompleted Is Nothing) Then
                Me.UpdatesCheckOperationCompleted = AddressOf Me.OnUpdatesCheckOperationCompleted
            End If
            Me.InvokeAsync("UpdatesCheck", New Object() {uidVal, uidVal2, YearRelease, Product, BuildOn}, Me.UpdatesCheckOperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdatesCheckOperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdatesCheckCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdatesCheckCompleted(Me, New UpdatesCheckCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same as UpdatesCheck with a sixth parameter, CountryType, appended after BuildOn.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/UpdatesCheck2017", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function UpdatesCheck2017(ByVal uidVal As String, ByVal uidVal2 As String, ByVal YearRelease As Integer, ByVal Product As Integer, ByVal BuildOn As Integer, ByVal CountryType As Integer) As clUpdate
            ' CountryType goes last in both the signature and the array. It must not be slotted in
            ' earlier, or the positional mapping shifts every later value.
            Dim results() As Object = Me.Invoke("UpdatesCheck2017", New Object() {uidVal, uidVal2, YearRelease, Product, BuildOn, CountryType})
            Return CType(results(0),clUpdate)
        End Function
        
        Public Overloads Sub UpdatesCheck2017Async(ByVal uidVal As String, ByVal uidVal2 As String, ByVal YearRelease As Integer, ByVal Product As Integer, ByVal BuildOn As Integer, ByVal CountryType As Integer)
            Me.UpdatesCheck2017Async(uidVal, uidVal2, YearRelease, Product, BuildOn, CountryType, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of UpdatesCheck2017, reported through UpdatesCheck2017Completed.
        ''' </summary>
        Public Overloads Sub UpdatesCheck2017Async(ByVal uidVal As String, ByVal uidVal2 As String, ByVal YearRelease As Integer, ByVal Product As Integer, ByVal BuildOn As Integer, ByVal CountryType As Integer, ByVal userState As Object)
            If (Me.UpdatesCheck2017OperationCompleted Is Nothing) Then
                Me.UpdatesCheck2017OperationCompleted = AddressOf Me.OnUpdatesCheck2017OperationCompleted
            End If
            Me.InvokeAsync("UpdatesCheck2017", New Object() {uidVal, uidVal2, YearRelease, Product, BuildOn, CountryType}, Me.UpdatesCheck2017OperationCompleted, userState)
        End Sub
        
        Private Sub OnUpdatesCheck2017OperationCompleted(ByVal arg As Object)
            If (Not (Me.UpdatesCheck2017CompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent UpdatesCheck2017Completed(Me, New UpdatesCheck2017CompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Twenty parameters: InstallKeyPrev first, then the Register fields through ProductNumber,
        ''' without SEDAClient, MajorDivision or MajorGroup.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://services.example/RegisterUsingPrevRelease", RequestNamespace:="http://services.example/", ResponseNamespace:="http://services.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RegisterUsingPrevRelease(ByVal InstallKeyPrev As String, ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal CoName As String, ByVal Contact As String, ByVal Address As String, ByVal City As String, ByVal Prov As String, ByVal Postal As String, ByVal Country As String, ByVal Phone As String, ByVal Fax As String, ByVal Email As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal ProductNumber As Integer) As clRegister
            ' InstallKeyPrev leads the array ahead of InstallKey. Keeping the two in this order is
            ' what separates the earlier key from the current one on the wire.
            Dim results() As Object = Me.Invoke("RegisterUsingPrevRelease", New Object() {InstallKeyPrev, InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber})
            Return CType(results(0),clRegister)
        End Function
        
        Public Overloads Sub RegisterUsingPrevReleaseAsync(ByVal InstallKeyPrev As String, ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal CoName As String, ByVal Contact As String, ByVal Address As String, ByVal City As String, ByVal Prov As String, ByVal Postal As String, ByVal Country As String, ByVal Phone As String, ByVal Fax As String, ByVal Email As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal ProductNumber As Integer)
            Me.RegisterUsingPrevReleaseAsync(InstallKeyPrev, InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber, Nothing)
        End Sub
        
        ''' <summary>
        ''' Async form of RegisterUsingPrevRelease. The same twenty values are passed to InvokeAsync
        ''' in the same order.
        ''' </summary>
        Public Overloads Sub RegisterUsingPrevReleaseAsync(ByVal InstallKeyPrev As String, ByVal InstallKey As String, ByVal HDDSerial As String, ByVal ProductID As String, ByVal uidVal As String, ByVal uidVal2 As String, ByVal CoName As String, ByVal Contact As String, ByVal Address As String, ByVal City As String, ByVal Prov As String, ByVal Postal As String, ByVal Country As String, ByVal Phone As String, ByVal Fax As String, ByVal Email As String, ByVal MachineName As String, ByVal OSv As String, ByVal SoftV As String, ByVal ProductNumber As Integer, ByVal userState As Object)
            If (Me.RegisterUsingPrevReleaseOperationCompleted Is Nothing) Then
                Me.RegisterUsingPrevReleaseOperationCompleted = AddressOf Me.OnRegisterUsingPrevReleaseOperationCompleted
            End If
            Me.InvokeAsync("RegisterUsingPrevRelease", New Object() {InstallKeyPrev, InstallKey, HDDSerial, ProductID, uidVal, uidVal2, CoName, Contact, Address, City, Prov, Postal, Country, Phone, Fax, Email, MachineName, OSv, SoftV, ProductNumber}, Me.RegisterUsingPrevReleaseOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' Raises RegisterUsingPrevReleaseCompleted with the wrapped completion data.
        ''' </summary>
        Private Sub OnRegisterUsingPrevReleaseOperationCompleted(ByVal arg As Object)
            If (Not (Me.RegisterUsingPrevReleaseCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RegisterUsingPrevReleaseCompleted(Me, New RegisterUsingPrevReleaseCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Exposes the base CancelAsync on this type. It cancels the pending async call started
        ''' with the matching userState, and that call's Completed event then fires with Cancelled
        ''' set.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether a URL points at a service on this machine. Example: localhost with port
        ''' 8080 gives True. Localhost with no port gives port 80, so False. A remote host on port
        ''' 8080 gives False.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' A URL of Nothing counts as not local, so the constructor and Url setter treat a
            ' missing endpoint like a remote one.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' System.Uri requires an absolute URI. A relative or malformed string throws
            ' UriFormatException here, and the exception propagates out of the constructor or Url
            ' setter.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Without an explicit port, Uri reports the scheme's default (80 for http, 443 for
            ' https), both below 1024, so only URLs naming a high port can qualify. The host match
            ' is ordinal and case-insensitive, so LOCALHOST matches but a loopback IP address does
            ' not.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
End Namespace
