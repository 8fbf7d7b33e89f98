Option Strict Off
Option Explicit On

Namespace SMSGATE

    ''' <summary>
    ''' The Completed delegates of the SendSMS client's Async calls, as the proxy generator writes them
    ''' beside their EventArgs classes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")> _
    Public Delegate Sub CheckCreditsCompletedEventHandler(ByVal sender As Object, ByVal e As CheckCreditsCompletedEventArgs)

    ''' <summary>
    ''' A handler for the client's SentDatasetCompleted event gets the sender and the finished
    ''' call's results, error, cancellation flag and user state.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")> _
    Public Delegate Sub SentDatasetCompletedEventHandler(ByVal sender As Object, ByVal e As SentDatasetCompletedEventArgs)

    ''' <summary>
    ''' Same shape as above for RepliesDataset; its args type carries that call's result.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")> _
    Public Delegate Sub RepliesDatasetCompletedEventHandler(ByVal sender As Object, ByVal e As RepliesDatasetCompletedEventArgs)

    ''' <summary>
    ''' Runs when an asynchronous BulkSMS call finishes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")> _
    Public Delegate Sub BulkSMSCompletedEventHandler(ByVal sender As Object, ByVal e As BulkSMSCompletedEventArgs)

    ''' <summary>
    ''' Runs when an asynchronous SingleSMS call finishes.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "4.8.9037.0")> _
    Public Delegate Sub SingleSMSCompletedEventHandler(ByVal sender As Object, ByVal e As SingleSMSCompletedEventArgs)

End Namespace
