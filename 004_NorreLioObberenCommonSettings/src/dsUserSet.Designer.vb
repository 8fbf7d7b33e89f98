''' <summary>
''' Typed DataSet read and written as an XML settings file (XmlReadMode/XmlWriteMode.IgnoreSchema).
''' The single row of the user's document and report defaults kept by clUserSet.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class dsUserSet
    Inherits Global.System.Data.DataSet

    Private tabletblUserSet As tblUserSetDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsUserSet"
        Me.Namespace = "http://tempuri.org/dsUserSet.xsd"
        Me.tabletblUserSet = New tblUserSetDataTable()
        Me.Tables.Add(Me.tabletblUserSet)
    End Sub

    Public ReadOnly Property tblUserSet() As tblUserSetDataTable
        Get
            Return Me.tabletblUserSet
        End Get
    End Property

    Partial Public Class tblUserSetDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tblUserSet")
            Me.Columns.Add("NoSalesCopies", GetType(Integer))
            Me.Columns.Add("NoPurchCopies", GetType(Integer))
            Me.Columns.Add("SalesPayVia", GetType(String))
            Me.Columns.Add("PurchPayVia", GetType(String))
            Me.Columns.Add("SalesDocForm", GetType(Integer))
            Me.Columns.Add("SalesDocFormAll", GetType(Boolean))
            Me.Columns.Add("SalesEntryMode", GetType(Integer))
            Me.Columns.Add("PurchEntryMode", GetType(Integer))
            Me.Columns.Add("DaysCustAged", GetType(Integer))
            Me.Columns.Add("DaysCustStat", GetType(Integer))
            Me.Columns.Add("DaysVendAged", GetType(Integer))
            Me.Columns.Add("SalesCustSearch", GetType(Integer))
            Me.Columns.Add("PurchVendSearch", GetType(Integer))
        End Sub

        Public Function NewtblUserSetRow() As tblUserSetRow
            Return CType(Me.NewRow(), tblUserSetRow)
        End Function

        Public Sub AddtblUserSetRow(ByVal row As tblUserSetRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblUserSetRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblUserSetRow)
        End Function
    End Class

    Partial Public Class tblUserSetRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property NoSalesCopies() As Integer
            Get
                Return CType(Me("NoSalesCopies"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("NoSalesCopies") = value
            End Set
        End Property

        Public Function IsNoSalesCopiesNull() As Boolean
            Return Me.IsNull("NoSalesCopies")
        End Function

        Public Property NoPurchCopies() As Integer
            Get
                Return CType(Me("NoPurchCopies"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("NoPurchCopies") = value
            End Set
        End Property

        Public Function IsNoPurchCopiesNull() As Boolean
            Return Me.IsNull("NoPurchCopies")
        End Function

        Public Property SalesPayVia() As String
            Get
                Return CType(Me("SalesPayVia"), String)
            End Get
            Set(ByVal value As String)
                Me("SalesPayVia") = value
            End Set
        End Property

        Public Function IsSalesPayViaNull() As Boolean
            Return Me.IsNull("SalesPayVia")
        End Function

        Public Property PurchPayVia() As String
            Get
                Return CType(Me("PurchPayVia"), String)
            End Get
            Set(ByVal value As String)
                Me("PurchPayVia") = value
            End Set
        End Property

        Public Function IsPurchPayViaNull() As Boolean
            Return Me.IsNull("PurchPayVia")
        End Function

        Public Property SalesDocForm() As Integer
            Get
                Return CType(Me("SalesDocForm"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SalesDocForm") = value
            End Set
        End Property

        Public Function IsSalesDocFormNull() As Boolean
            Return Me.IsNull("SalesDocForm")
        End Function

        Public Property SalesDocFormAll() As Boolean
            Get
                Return CType(Me("SalesDocFormAll"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SalesDocFormAll") = value
            End Set
        End Property

        Public Function IsSalesDocFormAllNull() As Boolean
            Return Me.IsNull("SalesDocFormAll")
        End Function

        Public Property SalesEntryMode() As Integer
            Get
                Return CType(Me("SalesEntryMode"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SalesEntryMode") = value
            End Set
        End Property

        Public Function IsSalesEntryModeNull() As Boolean
            Return Me.IsNull("SalesEntryMode")
        End Function

        Public Property PurchEntryMode() As Integer
            Get
                Return CType(Me("PurchEntryMode"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("PurchEntryMode") = value
            End Set
        End Property

        Public Function IsPurchEntryModeNull() As Boolean
            Return Me.IsNull("PurchEntryMode")
        End Function

        Public Property DaysCustAged() As Integer
            Get
                Return CType(Me("DaysCustAged"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DaysCustAged") = value
            End Set
        End Property

        Public Function IsDaysCustAgedNull() As Boolean
            Return Me.IsNull("DaysCustAged")
        End Function

        Public Property DaysCustStat() As Integer
            Get
                Return CType(Me("DaysCustStat"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DaysCustStat") = value
            End Set
        End Property

        Public Function IsDaysCustStatNull() As Boolean
            Return Me.IsNull("DaysCustStat")
        End Function

        Public Property DaysVendAged() As Integer
            Get
                Return CType(Me("DaysVendAged"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("DaysVendAged") = value
            End Set
        End Property

        Public Function IsDaysVendAgedNull() As Boolean
            Return Me.IsNull("DaysVendAged")
        End Function

        Public Property SalesCustSearch() As Integer
            Get
                Return CType(Me("SalesCustSearch"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SalesCustSearch") = value
            End Set
        End Property

        Public Function IsSalesCustSearchNull() As Boolean
            Return Me.IsNull("SalesCustSearch")
        End Function

        Public Property PurchVendSearch() As Integer
            Get
                Return CType(Me("PurchVendSearch"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("PurchVendSearch") = value
            End Set
        End Property

        Public Function IsPurchVendSearchNull() As Boolean
            Return Me.IsNull("PurchVendSearch")
        End Function
    End Class

End Class
