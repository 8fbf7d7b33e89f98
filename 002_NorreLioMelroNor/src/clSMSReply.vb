''' <summary>
''' One reply the SMS gateway received, as clSMSGateway stores it in tblSMSMessages.
''' </summary>
Public Class clSMSReply

    ''' <summary>The gateway's id of the reply; the largest one becomes the next starting point.</summary>
    Public SendID As Long
    Public CellNumber As String = ""
    Public Message As String = ""
    Public CustID As String = ""
    Public RecdDate As Date

End Class

''' <summary>
''' SMS Reply Collection
''' </summary>
Public Class clSMSReplies
    Inherits CollectionBase

    Public Sub Add(ByVal ReplyObject As clSMSReply)
        InnerList.Add(ReplyObject)
    End Sub

    Default Public ReadOnly Property Replies(ByVal Index As Integer) As clSMSReply
        Get
            Return CType(InnerList(Index), clSMSReply)
        End Get
    End Property

    ''' <summary>
    ''' The largest gateway id among the replies, stored as tblSMSControl.lngReceiveID so the next
    ''' fetch starts after it.
    ''' </summary>
    Public Function GetLargestReplyID() As Long
        Dim lngLargest As Long = 0
        For Each oReply As clSMSReply In InnerList
            If oReply.SendID > lngLargest Then lngLargest = oReply.SendID
        Next
        Return lngLargest
    End Function

End Class
