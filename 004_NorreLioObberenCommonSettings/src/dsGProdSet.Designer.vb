''' <summary>
''' Typed DataSet read and written as an XML settings file (XmlReadMode/XmlWriteMode.IgnoreSchema).
''' The licence GUID file: the GUID that keys the licence file, and its creation time (Set1 to Set6, encrypted).
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class dsGProdSet
    Inherits Global.System.Data.DataSet

    Private tabletblGProdSet As tblGProdSetDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsGProdSet"
        Me.Namespace = "http://tempuri.org/dsGProdSet.xsd"
        Me.tabletblGProdSet = New tblGProdSetDataTable()
        Me.Tables.Add(Me.tabletblGProdSet)
    End Sub

    Public ReadOnly Property tblGProdSet() As tblGProdSetDataTable
        Get
            Return Me.tabletblGProdSet
        End Get
    End Property

    Partial Public Class tblGProdSetDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tblGProdSet")
            Me.Columns.Add("GUID", GetType(String))
            Me.Columns.Add("Set1", GetType(String))
            Me.Columns.Add("Set2", GetType(String))
            Me.Columns.Add("Set3", GetType(String))
            Me.Columns.Add("Set4", GetType(String))
            Me.Columns.Add("Set5", GetType(String))
            Me.Columns.Add("Set6", GetType(String))
        End Sub

        Public Function NewtblGProdSetRow() As tblGProdSetRow
            Return CType(Me.NewRow(), tblGProdSetRow)
        End Function

        Public Sub AddtblGProdSetRow(ByVal row As tblGProdSetRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblGProdSetRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblGProdSetRow)
        End Function
    End Class

    Partial Public Class tblGProdSetRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property GUID() As String
            Get
                Return CType(Me("GUID"), String)
            End Get
            Set(ByVal value As String)
                Me("GUID") = value
            End Set
        End Property

        Public Function IsGUIDNull() As Boolean
            Return Me.IsNull("GUID")
        End Function

        Public Property Set1() As String
            Get
                Return CType(Me("Set1"), String)
            End Get
            Set(ByVal value As String)
                Me("Set1") = value
            End Set
        End Property

        Public Property Set2() As String
            Get
                Return CType(Me("Set2"), String)
            End Get
            Set(ByVal value As String)
                Me("Set2") = value
            End Set
        End Property

        Public Property Set3() As String
            Get
                Return CType(Me("Set3"), String)
            End Get
            Set(ByVal value As String)
                Me("Set3") = value
            End Set
        End Property

        Public Property Set4() As String
            Get
                Return CType(Me("Set4"), String)
            End Get
            Set(ByVal value As String)
                Me("Set4") = value
            End Set
        End Property

        Public Property Set5() As String
            Get
                Return CType(Me("Set5"), String)
            End Get
            Set(ByVal value As String)
                Me("Set5") = value
            End Set
        End Property

        Public Property Set6() As String
            Get
                Return CType(Me("Set6"), String)
            End Get
            Set(ByVal value As String)
                Me("Set6") = value
            End Set
        End Property
    End Class

End Class
