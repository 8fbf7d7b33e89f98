Option Strict Off
Option Explicit On

Imports System.Web.Services
Imports System.Web.Services.Protocols

Namespace Infobip

    ''' <summary>
    ''' SOAP client of the Infobip relay service. Its address is the application setting
    ''' MelroNor_Infobip_CalneroSMS2012, so the service can be moved without a rebuild.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"), _
     System.Diagnostics.DebuggerStepThroughAttribute(), _
     System.ComponentModel.DesignerCategoryAttribute("code"), _
     WebServiceBindingAttribute(Name:="CalneroSMS2012Soap", [Namespace]:="http://tempuri.org/")> _
    Public Class CalneroSMS2012
        Inherits SoapHttpClientProtocol

        ''' <summary>
        ''' Created on the first SentDatasetAsync call and reused after that; InvokeAsync reports
        ''' each finished call through it.
        ''' </summary>
        Private SentDatasetOperationCompleted As System.Threading.SendOrPostCallback

        Public Sub New()
            MyBase.New()
            ' The address is read once, here, so a changed setting reaches only clients created
            ' after the change.
            Me.Url = My.MySettings.Default.MelroNor_Infobip_CalneroSMS2012
        End Sub

        ''' <summary>
        ''' Raised once for each SentDatasetAsync call when it finishes, whether it succeeded,
        ''' failed or was cancelled.
        ''' </summary>
        Public Event SentDatasetCompleted As SentDatasetCompletedEventHandler

        ''' <summary>The messages the service has sent for this login, as a data set.</summary>
        <SoapDocumentMethodAttribute("http://tempuri.org/SentDataset", RequestNamespace:="http://tempuri.org/", ResponseNamespace:="http://tempuri.org/", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=SoapParameterStyle.Wrapped)> _
        Public Function SentDataset(ByVal UserName As String, ByVal Password As String) As System.Data.DataSet
            ' Invoke blocks until the reply arrives; the argument order must match the service's
            ' SentDataset parameters, and the method's return value comes back as results(0).
            Dim results() As Object = Me.Invoke("SentDataset", New Object() {UserName, Password})
            Return CType(results(0), System.Data.DataSet)
        End Function

        Public Sub SentDatasetAsync(ByVal UserName As String, ByVal Password As String, ByVal userState As Object)
            If (Me.SentDatasetOperationCompleted Is Nothing) Then
                ' Binding the callback once keeps later async calls from allocating a new delegate
                ' each time.
                Me.SentDatasetOperationCompleted = AddressOf Me.OnSentDatasetOperationCompleted
            End If
            ' userState comes back unchanged in the completed event, so a caller can tell
            ' overlapping requests apart.
            Me.InvokeAsync("SentDataset", New Object() {UserName, Password}, Me.SentDatasetOperationCompleted, userState)
        End Sub

        Private Sub OnSentDatasetOperationCompleted(ByVal arg As Object)
            Dim invokeArgs As InvokeCompletedEventArgs = CType(arg, InvokeCompletedEventArgs)
            ' Error and Cancelled are passed on rather than thrown, so handlers must check them
            ' before they read the results.
            RaiseEvent SentDatasetCompleted(Me, New SentDatasetCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
        End Sub
    End Class

End Namespace
