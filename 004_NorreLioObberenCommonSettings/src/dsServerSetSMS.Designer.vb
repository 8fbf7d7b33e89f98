''' <summary>
''' Typed DataSet read and written as an XML settings file (XmlReadMode/XmlWriteMode.IgnoreSchema).
''' The single SMS account row of clServerSetSMS.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class dsServerSetSMS
    Inherits Global.System.Data.DataSet

    Private tabletblServerSet As tblServerSetDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsServerSetSMS"
        Me.Namespace = "http://tempuri.org/dsServerSetSMS.xsd"
        Me.tabletblServerSet = New tblServerSetDataTable()
        Me.Tables.Add(Me.tabletblServerSet)
    End Sub

    Public ReadOnly Property tblServerSet() As tblServerSetDataTable
        Get
            Return Me.tabletblServerSet
        End Get
    End Property

    Partial Public Class tblServerSetDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tblServerSet")
            Me.Columns.Add("UserName", GetType(String))
            Me.Columns.Add("Password", GetType(String))
            Me.Columns.Add("LastReplyID", GetType(Long))
            Me.Columns.Add("SpellCheckDict", GetType(Integer))
            Me.Columns.Add("Provider", GetType(String))
            Me.Columns.Add("SenderNumber", GetType(String))
        End Sub

        Public Function NewtblServerSetRow() As tblServerSetRow
            Return CType(Me.NewRow(), tblServerSetRow)
        End Function

        Public Sub AddtblServerSetRow(ByVal row As tblServerSetRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblServerSetRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblServerSetRow)
        End Function
    End Class

    Partial Public Class tblServerSetRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property UserName() As String
            Get
                Return CType(Me("UserName"), String)
            End Get
            Set(ByVal value As String)
                Me("UserName") = value
            End Set
        End Property

        Public Function IsUserNameNull() As Boolean
            Return Me.IsNull("UserName")
        End Function

        Public Property Password() As String
            Get
                Return CType(Me("Password"), String)
            End Get
            Set(ByVal value As String)
                Me("Password") = value
            End Set
        End Property

        Public Function IsPasswordNull() As Boolean
            Return Me.IsNull("Password")
        End Function

        Public Property LastReplyID() As Long
            Get
                Return CType(Me("LastReplyID"), Long)
            End Get
            Set(ByVal value As Long)
                Me("LastReplyID") = value
            End Set
        End Property

        Public Function IsLastReplyIDNull() As Boolean
            Return Me.IsNull("LastReplyID")
        End Function

        Public Property SpellCheckDict() As Integer
            Get
                Return CType(Me("SpellCheckDict"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SpellCheckDict") = value
            End Set
        End Property

        Public Function IsSpellCheckDictNull() As Boolean
            Return Me.IsNull("SpellCheckDict")
        End Function

        Public Property Provider() As String
            Get
                Return CType(Me("Provider"), String)
            End Get
            Set(ByVal value As String)
                Me("Provider") = value
            End Set
        End Property

        Public Function IsProviderNull() As Boolean
            Return Me.IsNull("Provider")
        End Function

        Public Property SenderNumber() As String
            Get
                Return CType(Me("SenderNumber"), String)
            End Get
            Set(ByVal value As String)
                Me("SenderNumber") = value
            End Set
        End Property

        Public Function IsSenderNumberNull() As Boolean
            Return Me.IsNull("SenderNumber")
        End Function
    End Class

End Class
