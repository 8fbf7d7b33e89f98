''' <summary>
''' SMS Message Collection
''' </summary>
Public Class clSMS
    Inherits CollectionBase


    Public Sub Add(ByVal MessageObject As clSMSMessage)
        InnerList.Add(MessageObject)
    End Sub
    ''' <summary>
    ''' Index is zero-based in insertion order, and CType throws if the stored item is not a
    ''' clSMSMessage.
    ''' </summary>
    Default Public ReadOnly Property Messages(ByVal Index As Integer) As clSMSMessage
        Get
            Return CType(InnerList(Index), clSMSMessage)
        End Get
    End Property
End Class
