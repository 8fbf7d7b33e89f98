''' <summary>
''' Typed DataSet read and written as an XML settings file (XmlReadMode/XmlWriteMode.IgnoreSchema).
''' The lease file: product ID, last check date (Set1) and error count (Set5), each followed by its SHA-512 chain.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class dsProdSetL
    Inherits Global.System.Data.DataSet

    Private tabletblProdSetL As tblProdSetLDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsProdSetL"
        Me.Namespace = "http://tempuri.org/dsProdSetL.xsd"
        Me.tabletblProdSetL = New tblProdSetLDataTable()
        Me.Tables.Add(Me.tabletblProdSetL)
    End Sub

    Public ReadOnly Property tblProdSetL() As tblProdSetLDataTable
        Get
            Return Me.tabletblProdSetL
        End Get
    End Property

    Partial Public Class tblProdSetLDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tblProdSetL")
            Me.Columns.Add("ProdID", GetType(String))
            Me.Columns.Add("Set1", GetType(String))
            Me.Columns.Add("Set2", GetType(String))
            Me.Columns.Add("Set3", GetType(String))
            Me.Columns.Add("Set4", GetType(String))
            Me.Columns.Add("Set5", GetType(String))
            Me.Columns.Add("Set6", GetType(String))
            Me.Columns.Add("Set7", GetType(String))
            Me.Columns.Add("Set8", GetType(String))
        End Sub

        Public Function NewtblProdSetLRow() As tblProdSetLRow
            Return CType(Me.NewRow(), tblProdSetLRow)
        End Function

        Public Sub AddtblProdSetLRow(ByVal row As tblProdSetLRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblProdSetLRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblProdSetLRow)
        End Function
    End Class

    Partial Public Class tblProdSetLRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ProdID() As String
            Get
                Return CType(Me("ProdID"), String)
            End Get
            Set(ByVal value As String)
                Me("ProdID") = value
            End Set
        End Property

        Public Function IsProdIDNull() As Boolean
            Return Me.IsNull("ProdID")
        End Function

        Public Property Set1() As String
            Get
                Return CType(Me("Set1"), String)
            End Get
            Set(ByVal value As String)
                Me("Set1") = value
            End Set
        End Property

        Public Function IsSet1Null() As Boolean
            Return Me.IsNull("Set1")
        End Function

        Public Property Set2() As String
            Get
                Return CType(Me("Set2"), String)
            End Get
            Set(ByVal value As String)
                Me("Set2") = value
            End Set
        End Property

        Public Function IsSet2Null() As Boolean
            Return Me.IsNull("Set2")
        End Function

        Public Property Set3() As String
            Get
                Return CType(Me("Set3"), String)
            End Get
            Set(ByVal value As String)
                Me("Set3") = value
            End Set
        End Property

        Public Function IsSet3Null() As Boolean
            Return Me.IsNull("Set3")
        End Function

        Public Property Set4() As String
            Get
                Return CType(Me("Set4"), String)
            End Get
            Set(ByVal value As String)
                Me("Set4") = value
            End Set
        End Property

        Public Function IsSet4Null() As Boolean
            Return Me.IsNull("Set4")
        End Function

        Public Property Set5() As String
            Get
                Return CType(Me("Set5"), String)
            End Get
            Set(ByVal value As String)
                Me("Set5") = value
            End Set
        End Property

        Public Function IsSet5Null() As Boolean
            Return Me.IsNull("Set5")
        End Function

        Public Property Set6() As String
            Get
                Return CType(Me("Set6"), String)
            End Get
            Set(ByVal value As String)
                Me("Set6") = value
            End Set
        End Property

        Public Function IsSet6Null() As Boolean
            Return Me.IsNull("Set6")
        End Function

        Public Property Set7() As String
            Get
                Return CType(Me("Set7"), String)
            End Get
            Set(ByVal value As String)
                Me("Set7") = value
            End Set
        End Property

        Public Function IsSet7Null() As Boolean
            Return Me.IsNull("Set7")
        End Function

        Public Property Set8() As String
            Get
                Return CType(Me("Set8"), String)
            End Get
            Set(ByVal value As String)
                Me("Set8") = value
            End Set
        End Property

        Public Function IsSet8Null() As Boolean
            Return Me.IsNull("Set8")
        End Function
    End Class

End Class
