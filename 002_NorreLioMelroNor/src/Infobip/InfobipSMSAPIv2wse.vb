' Carries the outcome of an asynchronous SentDataset call: the event args hold the raw result
' array with any error or cancellation, and the delegate is the handler signature.
Imports System.ComponentModel
Imports System.Web.Services

Namespace Infobip
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420"),  _
	 System.ComponentModel.DesignerCategoryAttribute("code"),  _
	 System.Diagnostics.DebuggerStepThroughAttribute()>  _
	Public Class SentDatasetCompletedEventArgs
		Inherits System.ComponentModel.AsyncCompletedEventArgs
		
		Private results() As Object
		
		Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
			MyBase.New(exception, cancelled, userState)
			Me.results = results
		End Sub
		
		Public ReadOnly Property Result() As System.Data.DataSet
			Get
				' Throws if the call failed or was cancelled, so Result is never read from a
				' failed call.
				Me.RaiseExceptionIfNecessary
				' Only the first array element is used; it must be a DataSet or the cast throws.
				Return CType(Me.results(0),System.Data.DataSet)
			End Get
		End Property
	End Class
	
	<System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.5420")>  _
	Public Delegate Sub SentDatasetCompletedEventHandler(ByVal sender As Object, ByVal e As SentDatasetCompletedEventArgs)
	
End Namespace
