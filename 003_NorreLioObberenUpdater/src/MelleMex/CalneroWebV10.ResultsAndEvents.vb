Imports System.Xml.Serialization

Namespace MelleMex

    ''' <summary>
    ''' The service's answer to a registration or activation call: whether it succeeded, why not,
    ''' and on success the registered company name and the activation password.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3062.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute([Namespace]:="http://services.example/")>  _
    Partial Public Class clRegister

        ''' <summary>
        ''' Backing store for Success. XmlSerializer ignores private fields, so the reply's value
        ''' arrives through the public property below. If the element is absent, the field stays at
        ''' the Boolean default, False, and the reply reads as a failure.
        ''' </summary>
        Private successField As Boolean

        ''' <summary>
        ''' No XmlElement attribute renames it, so the reply's element must be named Success to
        ''' bind. Check it before reading CompanyName or Password.
        ''' </summary>
        Public Property Success() As Boolean
            Get
                ' Returns the stored value as is. Nothing is computed or checked here.
                Return Me.successField
            End Get
            Set
                ' Only XmlSerializer calls this setter when it builds the object from the reply.
                ' It runs once for each matching element, in the order the elements arrive.
                Me.successField = value
            End Set
        End Property

        ''' <summary>
        ''' Stays Nothing when the service sends no error text. Callers that concatenate it with
        ''' &amp; get an empty string rather than an exception.
        ''' </summary>
        Private errorMessageField As String

        ''' <summary>
        ''' Filled from the ErrorMessage element of the reply. The type does not require it to be
        ''' set when Success is False.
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
        ''' Backing store for CompanyName. Like the other string fields, it is Nothing until the
        ''' reply supplies the element.
        ''' </summary>
        Private companyNameField As String

        ''' <summary>
        ''' The name the service registered, taken from the reply exactly as sent, with no trimming
        ''' or case change.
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
        ''' Holds whatever the reply carried. The object can be serialized, so this value goes
        ''' wherever the object is written.
        ''' </summary>
        Private passwordField As String

        ''' <summary>
        ''' Read and written like the other properties. The getter returns exactly what the reply
        ''' held, with no decoding here.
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

    ''' <summary>
    ''' The answer to UpdatesCheck: whether a newer build exists and, if so, its version and where to
    ''' get it (what the program's check tells the user); the other elements are skipped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Xml", "4.7.3062.0"),  _
     System.SerializableAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     XmlTypeAttribute([Namespace]:="http://services.example/")>  _
    Partial Public Class clUpdate

        ''' <summary>
        ''' An auto-implemented property: the compiler supplies a hidden backing field, and
        ''' XmlSerializer fills it through the property. A missing element leaves it False.
        ''' mThreadB.CheckForUpdates then shows a message only when the check is not silent.
        ''' </summary>
        Public Property UpdateAvailable() As Boolean

        ''' <summary>
        ''' Nothing when the element is absent. The update message joins it with &amp;, which treats
        ''' Nothing as an empty string, so the message is still built.
        ''' </summary>
        Public Property Version() As String

        ''' <summary>
        ''' Shown to the user inside the update message as plain text; nothing here opens or checks
        ''' it.
        ''' </summary>
        Public Property DownloadURL() As String
    End Class

    ''' <summary>
    ''' One handler type per operation, raised by the Async calls. Operations that return nothing
    ''' pass the plain AsyncCompletedEventArgs; the others carry the reply in Result, which
    ''' rethrows the call's error or cancellation when read.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ComputeHashCompletedEventHandler(ByVal sender As Object, ByVal e As ComputeHashCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ComputeHashCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' The values the call returned, in reply order. Element 0 is the operation's return value,
        ''' and it is the only element Result reads.
        ''' </summary>
        Private results() As Object

        ''' <summary>
        ''' Friend, so only code in this assembly can build these arguments. The caller that raises
        ''' the event supplies the outcome.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            ' The base class keeps the exception, the cancelled flag and the caller's state. They
            ' are exposed as Error, Cancelled and UserState, and RaiseExceptionIfNecessary reads
            ' them.
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Result is read again on every access; nothing is cached apart from the results array.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                ' On a cancelled call this throws InvalidOperationException. On a failed call it
                ' throws TargetInvocationException with the call's error as the inner exception.
                ' It must run before the index below, so a failed call never reaches the cast.
                Me.RaiseExceptionIfNecessary
                ' CType to String gives Nothing for a Nothing element. It throws
                ' InvalidCastException if element 0 holds some other type.
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of ReturnIndividualInstallKey. Its arguments carry a String
    ''' result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ReturnIndividualInstallKeyCompletedEventHandler(ByVal sender As Object, ByVal e As ReturnIndividualInstallKeyCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ReturnIndividualInstallKeyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        ''' <summary>
        ''' Same layout as the other argument classes: element 0 is the returned string.
        ''' </summary>
        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Reading this in a handler after an error throws rather than returning Nothing. A handler
        ''' that must not throw should test e.Error and e.Cancelled first.
        ''' </summary>
        Public ReadOnly Property Result() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),String)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of Register. Its result is the clRegister reply.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub RegisterCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RegisterCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the clRegister object from element 0. Several operations share this result type,
        ''' so one piece of handler code can read Success and ErrorMessage for each of them.
        ''' </summary>
        Public ReadOnly Property Result() As clRegister
            Get
                Me.RaiseExceptionIfNecessary
                ' Each read returns the same object reference. A change a handler makes to it is
                ' seen by every later read.
                Return CType(Me.results(0),clRegister)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of RegisterManual. It has the same shape as Register's
    ''' handler but a separate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub RegisterManualCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterManualCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RegisterManualCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The reply as a clRegister object. The cancel or error check runs first, as in every
        ''' Result property of this file.
        ''' </summary>
        Public ReadOnly Property Result() As clRegister
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clRegister)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of ActivateOnly.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ActivateOnlyCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateOnlyCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ActivateOnlyCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Element 0 is cast to clRegister. A reply of any other type throws InvalidCastException
        ''' here.
        ''' </summary>
        Public ReadOnly Property Result() As clRegister
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clRegister)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of ActivateOnlyManual.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ActivateOnlyManualCompletedEventHandler(ByVal sender As Object, ByVal e As ActivateOnlyManualCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ActivateOnlyManualCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Rethrows the stored error or cancellation before it returns the clRegister reply.
        ''' </summary>
        Public ReadOnly Property Result() As clRegister
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clRegister)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of ReActivation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ReActivationCompletedEventHandler(ByVal sender As Object, ByVal e As ReActivationCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ReActivationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The clRegister reply. Its Success flag, not the absence of an exception, tells whether
        ''' the service accepted the call.
        ''' </summary>
        Public ReadOnly Property Result() As clRegister
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clRegister)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of DeActivation.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub DeActivationCompletedEventHandler(ByVal sender As Object, ByVal e As DeActivationCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class DeActivationCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The result is a clRegister like the activation calls, so the same Success and
        ''' ErrorMessage check applies.
        ''' </summary>
        Public ReadOnly Property Result() As clRegister
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clRegister)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of ChangeActPassword.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ChangeActPasswordCompletedEventHandler(ByVal sender As Object, ByVal e As ChangeActPasswordCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ChangeActPasswordCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The clRegister reply of the password change, returned after the usual error and cancel
        ''' check.
        ''' </summary>
        Public ReadOnly Property Result() As clRegister
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clRegister)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' These arguments have no Result property, so nothing rethrows the call's error automatically.
    ''' A handler sees a failure only by reading e.Error itself.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ErrorReport2CompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Same as ErrorReport2's handler. An unread e.Error is silently dropped.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub ErrorReportCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)

    ''' <summary>
    ''' Handler type for the Async form of FindDealers. Its result is a DataSet.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub FindDealersCompletedEventHandler(ByVal sender As Object, ByVal e As FindDealersCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class FindDealersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the DataSet held in element 0 without copying it. Each read gives the same
        ''' instance.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                ' Nothing in element 0 comes back as Nothing. Other types throw
                ' InvalidCastException.
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of FindAccountants.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub FindAccountantsCompletedEventHandler(ByVal sender As Object, ByVal e As FindAccountantsCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class FindAccountantsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The DataSet reply, returned after the error and cancel check.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of FindDealers2012. Its arguments mirror FindDealers' but
    ''' are a separate type.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub FindDealers2012CompletedEventHandler(ByVal sender As Object, ByVal e As FindDealers2012CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class FindDealers2012CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The DataSet from element 0, with the same rethrow rules as the other Result properties.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of FindAccountants2012.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub FindAccountants2012CompletedEventHandler(ByVal sender As Object, ByVal e As FindAccountants2012CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class FindAccountants2012CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' Returns the DataSet reply once the call is known not to have failed or been cancelled.
        ''' </summary>
        Public ReadOnly Property Result() As System.Data.DataSet
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),System.Data.DataSet)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of UpdatesCheck. CheckForUpdates calls UpdatesCheck directly
    ''' and reads the clUpdate it returns, so it does not use this event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub UpdatesCheckCompletedEventHandler(ByVal sender As Object, ByVal e As UpdatesCheckCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdatesCheckCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The clUpdate reply. Only UpdateAvailable, Version and DownloadURL are mapped on it.
        ''' </summary>
        Public ReadOnly Property Result() As clUpdate
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clUpdate)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of UpdatesCheck2017. Its result is also a clUpdate.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub UpdatesCheck2017CompletedEventHandler(ByVal sender As Object, ByVal e As UpdatesCheck2017CompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class UpdatesCheck2017CompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The clUpdate reply of UpdatesCheck2017. It is read the same way as UpdatesCheck's.
        ''' </summary>
        Public ReadOnly Property Result() As clUpdate
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),clUpdate)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Handler type for the Async form of RegisterUsingPrevRelease. Its result is a clRegister.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0")>  _
    Public Delegate Sub RegisterUsingPrevReleaseCompletedEventHandler(ByVal sender As Object, ByVal e As RegisterUsingPrevReleaseCompletedEventArgs)

    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.7.3062.0"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class RegisterUsingPrevReleaseCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs

        Private results() As Object

        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub

        ''' <summary>
        ''' The clRegister reply. Reading it rethrows the call's error or cancellation first.
        ''' </summary>
        Public ReadOnly Property Result() As clRegister
            Get
                Me.RaiseExceptionIfNecessary
                ' Casts element 0 to clRegister, the same type the other registration and
                ' activation calls return.
                Return CType(Me.results(0),clRegister)
            End Get
        End Property
    End Class

End Namespace
