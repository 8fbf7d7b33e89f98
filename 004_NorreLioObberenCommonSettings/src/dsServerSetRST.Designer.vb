''' <summary>
''' Typed DataSet read and written as an XML settings file (XmlReadMode/XmlWriteMode.IgnoreSchema).
''' The single instance row of clServerSetRST.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class dsServerSetRST
    Inherits Global.System.Data.DataSet

    Private tabletblServerSet As tblServerSetDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsServerSetRST"
        Me.Namespace = "http://tempuri.org/dsServerSetRST.xsd"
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
            Me.Columns.Add("InstanceName", GetType(String))
            Me.Columns.Add("UserName", GetType(String))
            Me.Columns.Add("Password", GetType(String))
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

        Public Property InstanceName() As String
            Get
                Return CType(Me("InstanceName"), String)
            End Get
            Set(ByVal value As String)
                Me("InstanceName") = value
            End Set
        End Property

        Public Function IsInstanceNameNull() As Boolean
            Return Me.IsNull("InstanceName")
        End Function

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
    End Class

End Class
