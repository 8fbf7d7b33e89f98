' Wraps a remote SOAP SMS gateway as a client object with five operations: checking credits,
' fetching sent and reply datasets, and sending bulk or single messages. Each operation has a
' blocking method and a pair of async overloads. A blocking method packs its arguments into an
' object array for Invoke and casts the first returned element. An async overload starts
' InvokeAsync with a cached callback, which wraps the base-class completion data in a typed
' event-args object and raises the matching event. The constructor and the shadowed Url and
' UseDefaultCredentials properties share one flag, so default credentials that were switched on
' automatically for a localhost endpoint are dropped when the endpoint moves elsewhere.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace SMSGATE
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="SendSMSSoap", [Namespace]:="http://smsgate.example/")>  _
    Public Class SendSMS
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Completion delegates, one per operation, are created on the first async call of that
        ''' operation and reused afterwards, so repeated calls do not allocate new delegates.
        ''' </summary>
        Private CheckCreditsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SentDatasetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private RepliesDatasetOperationCompleted As System.Threading.SendOrPostCallback
        
        Private BulkSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        Private SingleSMSOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' False only while default credentials were enabled by the constructor for a localhost
        ''' endpoint; any explicit assignment through UseDefaultCredentials sets it to true, which
        ''' stops the Url setter from changing credentials.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Takes the endpoint from application settings; assigning Me.Url goes through the shadowed
        ''' setter below, not the base property directly.
        ''' </summary>
        Public Sub New()
            MyBase.New
            Me.Url = My.MySettings.Default.MelroNor_SMSGATE_SendSMS
            ' Setting UseDefaultCredentials through the shadowed property also sets the flag to
            ' true, so the next line must run after it to record that this choice was automatic.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                Me.UseDefaultCredentials = true
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' For a non-local endpoint the flag is set to true, so later Url changes never
                ' touch the credential setting.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        Public Shadows Property Url() As String
            Get
                Return MyBase.Url
            End Get
            Set
                ' Clears default credentials only when all three conditions hold. Example: the
                ' constructor loads a localhost address on port 8080 and turns credentials on
                ' automatically; a later assignment of a remote host turns them off. Assigning
                ' another localhost address leaves them on.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly so the flag stays false; going through the
                    ' shadowed setter would mark the choice as explicit.
                    MyBase.UseDefaultCredentials = false
                End If
                MyBase.Url = value
            End Set
        End Property
        
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                ' Any caller assignment, true or false, marks the setting as explicit so the Url
                ' setter leaves it alone from then on.
                MyBase.UseDefaultCredentials = value
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' The completion events are raised on the callback path of InvokeAsync and only when at
        ''' least one handler is attached.
        ''' </summary>
        Public Event CheckCreditsCompleted As CheckCreditsCompletedEventHandler
        
        Public Event SentDatasetCompleted As SentDatasetCompletedEventHandler
        
        Public Event RepliesDatasetCompleted As RepliesDatasetCompletedEventHandler
        
        Public Event BulkSMSCompleted As BulkSMSCompletedEventHandler
        
        Public Event SingleSMSCompleted As SingleSMSCompletedEventHandler
        
        ''' <summary>
        ''' Blocking call; the base class finds this method's SOAP metadata through the name passed
        ''' to Invoke, so that name must match the method name, and the array order must match the
        ''' parameter order.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsgate.example/CheckCredits", RequestNamespace:="http://smsgate.example/", ResponseNamespace:="http://smsgate.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function CheckCredits(ByVal UserName As String, ByVal Password As String) As String
            Dim results() As Object = Me.Invoke("CheckCredits", New Object() {UserName, Password})
            ' The response holds a single value, and element 0 is cast to String.
            Return CType(results(0),String)
        End Function
        
        ''' <summary>
        ''' Supplies Nothing as userState, so CancelAsync cannot single out this call by a state
        ''' object.
        ''' </summary>
        Public Overloads Sub CheckCreditsAsync(ByVal UserName As String, ByVal Password As String)
            Me.CheckCreditsAsync(UserName, Password, Nothing)
        End Sub
        
        Public Overloads Sub CheckCreditsAsync(ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            ' The delegate is created lazily and cached in the field for later calls.
            If (Me.CheckCreditsOperationCompleted Is Nothing) Then
                Me.CheckCreditsOperationCompleted = AddressOf Me.OnCheckCreditsOperationCompleted
            End If
            Me.InvokeAsync("CheckCredits", New Object() {UserName, Password}, Me.CheckCreditsOperationCompleted, userState)
        End Sub
        
        Private Sub OnCheckCreditsOperationCompleted(ByVal arg As Object)
            ' CheckCreditsCompletedEvent is the hidden backing delegate of the event; with no
            ' handlers the completion, including any error, is silently discarded.
            If (Not (Me.CheckCreditsCompletedEvent) Is Nothing) Then
                ' The base class always passes InvokeCompletedEventArgs to this callback, so the
                ' cast holds for completions started by CheckCreditsAsync.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are handed to the typed args; reading
                ' Result there rethrows any error.
                RaiseEvent CheckCreditsCompleted(Me, New CheckCreditsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Same Invoke pattern as CheckCredits, but the single returned element is deserialized as
        ''' a DataSet.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsgate.example/SentDataset", RequestNamespace:="http://smsgate.example/", ResponseNamespace:="http://smsgate.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SentDataset(ByVal UserName As String, ByVal Password As String) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("SentDataset", New Object() {UserName, Password})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub SentDatasetAsync(ByVal UserName As String, ByVal Password As String)
            Me.SentDatasetAsync(UserName, Password, Nothing)
        End Sub
        
        Public Overloads Sub SentDatasetAsync(ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.SentDatasetOperationCompleted Is Nothing) Then
                Me.SentDatasetOperationCompleted = AddressOf Me.OnSentDatasetOperationCompleted
            End If
            Me.InvokeAsync("SentDataset", New Object() {UserName, Password}, Me.SentDatasetOperationCompleted, userState)
        End Sub
        
        Private Sub OnSentDatasetOperationCompleted(ByVal arg As Object)
            If (Not (Me.SentDatasetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SentDatasetCompleted(Me, New SentDatasetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' LastReplyID is sent unchanged as the third argument; the array order must match the
        ''' parameter order of the signature.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsgate.example/RepliesDataset", RequestNamespace:="http://smsgate.example/", ResponseNamespace:="http://smsgate.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function RepliesDataset(ByVal UserName As String, ByVal Password As String, ByVal LastReplyID As Long) As System.Data.DataSet
            Dim results() As Object = Me.Invoke("RepliesDataset", New Object() {UserName, Password, LastReplyID})
            Return CType(results(0),System.Data.DataSet)
        End Function
        
        Public Overloads Sub RepliesDatasetAsync(ByVal UserName As String, ByVal Password As String, ByVal LastReplyID As Long)
            Me.RepliesDatasetAsync(UserName, Password, LastReplyID, Nothing)
        End Sub
        
        ''' <summary>
        ''' Shares the lazy-delegate pattern; the four-argument array mirrors the blocking
        ''' RepliesDataset call.
        ''' </summary>
        Public Overloads Sub RepliesDatasetAsync(ByVal UserName As String, ByVal Password As String, ByVal LastReplyID As Long, ByVal userState As Object)
            If (Me.RepliesDatasetOperationCompleted Is Nothing) Then
                Me.RepliesDatasetOperationCompleted = AddressOf Me.OnRepliesDatasetOperationCompleted
            End If
            Me.InvokeAsync("RepliesDataset", New Object() {UserName, Password, LastReplyID}, Me.RepliesDatasetOperationCompleted, userState)
        End Sub
        
        Private Sub OnRepliesDatasetOperationCompleted(ByVal arg As Object)
            ' No handlers means the completion is dropped.
            If (Not (Me.RepliesDatasetCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent RepliesDatasetCompleted(Me, New RepliesDatasetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' The caller's DataSet is serialized into the request; the reply's first element is
        ''' converted to Long.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsgate.example/BulkSMS", RequestNamespace:="http://smsgate.example/", ResponseNamespace:="http://smsgate.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function BulkSMS(ByVal UserName As String, ByVal Password As String, ByVal SMSDetails As System.Data.DataSet) As Long
            Dim results() As Object = Me.Invoke("BulkSMS", New Object() {UserName, Password, SMSDetails})
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub BulkSMSAsync(ByVal UserName As String, ByVal Password As String, ByVal SMSDetails As System.Data.DataSet)
            Me.BulkSMSAsync(UserName, Password, SMSDetails, Nothing)
        End Sub
        
        ''' <summary>
        ''' The DataSet is serialized when the request is sent, so changing it before the call
        ''' completes affects what is transmitted only if serialization has not yet taken place.
        ''' </summary>
        Public Overloads Sub BulkSMSAsync(ByVal UserName As String, ByVal Password As String, ByVal SMSDetails As System.Data.DataSet, ByVal userState As Object)
            If (Me.BulkSMSOperationCompleted Is Nothing) Then
                Me.BulkSMSOperationCompleted = AddressOf Me.OnBulkSMSOperationCompleted
            End If
            Me.InvokeAsync("BulkSMS", New Object() {UserName, Password, SMSDetails}, Me.BulkSMSOperationCompleted, userState)
        End Sub
        
        Private Sub OnBulkSMSOperationCompleted(ByVal arg As Object)
            ' As with the other callbacks, no handlers means nothing is raised.
            If (Not (Me.BulkSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent BulkSMSCompleted(Me, New BulkSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Sends one message; the four arguments go out in signature order and the single returned
        ''' value is converted to Long.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://smsgate.example/SingleSMS", RequestNamespace:="http://smsgate.example/", ResponseNamespace:="http://smsgate.example/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function SingleSMS(ByVal UserName As String, ByVal Password As String, ByVal CellNumber As String, ByVal Message As String) As Long
            Dim results() As Object = Me.Invoke("SingleSMS", New Object() {UserName, Password, CellNumber, Message})
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub SingleSMSAsync(ByVal UserName As String, ByVal Password As String, ByVal CellNumber As String, ByVal Message As String)
            Me.SingleSMSAsync(UserName, Password, CellNumber, Message, Nothing)
        End Sub
        
        ''' <summary>
        ''' The userState given here is the key to pass to CancelAsync to abort this specific call.
        ''' </summary>
        Public Overloads Sub SingleSMSAsync(ByVal UserName As String, ByVal Password As String, ByVal CellNumber As String, ByVal Message As String, ByVal userState As Object)
            If (Me.SingleSMSOperationCompleted Is Nothing) Then
                Me.SingleSMSOperationCompleted = AddressOf Me.OnSingleSMSOperationCompleted
            End If
            Me.InvokeAsync("SingleSMS", New Object() {UserName, Password, CellNumber, Message}, Me.SingleSMSOperationCompleted, userState)
        End Sub
        
        Private Sub OnSingleSMSOperationCompleted(ByVal arg As Object)
            ' Skips raising the event when no handler is attached.
            If (Not (Me.SingleSMSCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent SingleSMSCompleted(Me, New SingleSMSCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' Cancels the pending call started with the same userState; its completion event then
        ''' reports Cancelled, and reading Result throws.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Returns true only for a localhost host (compared case-insensitively) on a port of 1024
        ''' or higher. Example: localhost on port 8080 gives true; localhost on port 80 gives false;
        ''' any other host gives false.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing and the empty string are rejected before parsing, because New Uri would
            ' throw on them.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                Return false
            End If
            ' A relative or malformed address throws UriFormatException here; it is not caught, so
            ' the Url setter and constructor propagate it.
            Dim wsUri As System.Uri = New System.Uri(url)
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Typed completion args for CheckCredits; the raw result array is kept until a handler reads
    ''' Result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class CheckCreditsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the base class's result array; only element 0 is read.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so these args are built only by the proxy's completion callback.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As String
            Get
                ' Throws if the call failed or was cancelled, so a handler must check Error or
                ' Cancelled first to avoid the exception.
                Me.RaiseExceptionIfNecessary
                ' Reached only when the call succeeded, so the results array is set here.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Same pattern as CheckCreditsCompletedEventArgs, with Result typed as the returned DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SentDatasetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Guard against reading a result from a failed or cancelled call.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion args for RepliesDataset; Result returns the deserialized DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class RepliesDatasetCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                ' Throws instead of returning when the call failed or was cancelled.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion args for BulkSMS; Result converts element 0 to Long.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class BulkSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Long
            Get
                ' Error and cancellation are surfaced here, before the conversion runs.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Completion args for SingleSMS, identical in shape to BulkSMSCompletedEventArgs.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Public Class SingleSMSCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        Public ReadOnly Property Result() As Long
            Get
                ' Rethrows the call's error, or throws for a cancelled call, before element 0 is
                ' read.
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Long)
            End Get
        End Property
    End Class
End Namespace
