''' <summary>
''' Exceptions the program throws by name so that the error dialog and the callers' Catch blocks can
''' tell an expected condition (bad input, nothing found, licence refused) from a fault; the error
''' dialog shows an exception of a NorreLio namespace with its message alone.
''' </summary>
Public Class SoftwareActivationException
    Inherits Exception
    Public Sub New(ByVal Message As String, Optional ByVal Inner As Exception = Nothing)
        MyBase.New(Message, Inner)
    End Sub
End Class

Public Class InvalidUserOperationException
    Inherits Exception
    Public Sub New(ByVal Message As String, Optional ByVal Inner As Exception = Nothing)
        MyBase.New(Message, Inner)
    End Sub
End Class

Public Class NoDataFoundException
    Inherits Exception
    Public Sub New()
        MyBase.New("No data was found.")
    End Sub
    Public Sub New(ByVal Message As String, Optional ByVal Inner As Exception = Nothing)
        MyBase.New(Message, Inner)
    End Sub
End Class

Public Class ImportArgumentException
    Inherits ArgumentException
    Public Sub New(ByVal Message As String, Optional ByVal Inner As Exception = Nothing)
        MyBase.New(Message, Inner)
    End Sub
End Class

Public Class AccountNotFoundException
    Inherits Exception
    Public Sub New(ByVal Message As String, Optional ByVal Inner As Exception = Nothing)
        MyBase.New(Message, Inner)
    End Sub
End Class

Public Class DateOutOfRangeException
    Inherits Exception
    Public Sub New(ByVal Message As String, Optional ByVal Inner As Exception = Nothing)
        MyBase.New(Message, Inner)
    End Sub
End Class

Public Class SMSGatewayException
    Inherits Exception
    Public Sub New(ByVal Message As String, Optional ByVal Inner As Exception = Nothing)
        MyBase.New(Message, Inner)
    End Sub
End Class

''' <summary>
''' Thrown with the name of a printer that a report could not be sent to.
''' </summary>
Public Class InvalidPrinterException
    Inherits Exception
    Public Sub New(ByVal PrinterName As String)
        MyBase.New("The printer """ & PrinterName & """ could not be used. Please check the printer settings.")
    End Sub
End Class
