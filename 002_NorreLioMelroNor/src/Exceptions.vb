' The program's own exceptions. Each names one reason an operation is refused, so a Catch can tell
' it from a fault, and ErrorDialog shows it as a notice (message only). The code builds them with a
' message, or a message and the error they wrap. Those the code names through the settings
' library's namespace (InvalidUserOperationException, NoDataFoundException...) are 004's.

#Region "Program"

''' <summary>Wraps an error no code caught, so it reaches ErrorDialog before the program ends.</summary>
Public Class UnhandledErrorException
    Inherits Exception
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

''' <summary>A second copy of the program was started.</summary>
Public Class SingleInstanceException
    Inherits Exception
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

#End Region

#Region "Refusals"

''' <summary>A centre allocation does not add up or has no centres.</summary>
Public Class CentersAllocationException
    Inherits Exception
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

''' <summary>An item named on a document is not in tblInv.</summary>
Public Class InventoryNotFoundException
    Inherits Exception
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

''' <summary>An inventory posting's quantities or values do not balance.</summary>
Public Class InventoryUnbalancedException
    Inherits Exception
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

''' <summary>A linked (control) account that a posting needs is not set up.</summary>
Public Class LinkedAccountsNotSetupException
    Inherits Exception
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

''' <summary>Sending through the SMTP server failed.</summary>
Public Class MailMailServerException
    Inherits Exception
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

''' <summary>Sending through Outlook failed.</summary>
Public Class MailOutlookException
    Inherits Exception
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

''' <summary>An assembled item has no bill of materials to build from.</summary>
Public Class NoBillOfMaterialsException
    Inherits Exception
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

''' <summary>A posting would take an item's stock below zero where that is not allowed.</summary>
Public Class NoNegativeInventoryException
    Inherits Exception
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

''' <summary>The user lacks the right for the operation.</summary>
Public Class UserPrivilegeException
    Inherits Exception
    Public Sub New(ByVal message As String, Optional ByVal inner As Exception = Nothing)
        MyBase.New(message, inner)
    End Sub
End Class

#End Region
