''' <summary>
''' Holds one outgoing message row and its send outcome; Sent starts False.
''' </summary>
Public Class clSMSMessage

    Public DatabaseID As Long
    Public ServerResponse As String = ""
    Public CellNumber As String
    Public Message As String
    Public Sent As Boolean = False

End Class
