''' <summary>
''' Typed DataSet read and written as an XML settings file (XmlReadMode/XmlWriteMode.IgnoreSchema).
''' The licence file: product ID, install key, disk serial and company, each encrypted with the GUID.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class dsProdSet
    Inherits Global.System.Data.DataSet

    Private tabletblProdSet As tblProdSetDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsProdSet"
        Me.Namespace = "http://tempuri.org/dsProdSet.xsd"
        Me.tabletblProdSet = New tblProdSetDataTable()
        Me.Tables.Add(Me.tabletblProdSet)
    End Sub

    Public ReadOnly Property tblProdSet() As tblProdSetDataTable
        Get
            Return Me.tabletblProdSet
        End Get
    End Property

    Partial Public Class tblProdSetDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tblProdSet")
            Me.Columns.Add("ProdID", GetType(String))
            Me.Columns.Add("InstallKey", GetType(String))
            Me.Columns.Add("HDDSerial", GetType(String))
            Me.Columns.Add("Company", GetType(String))
        End Sub

        Public Function NewtblProdSetRow() As tblProdSetRow
            Return CType(Me.NewRow(), tblProdSetRow)
        End Function

        Public Sub AddtblProdSetRow(ByVal row As tblProdSetRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblProdSetRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblProdSetRow)
        End Function
    End Class

    Partial Public Class tblProdSetRow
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

        Public Property InstallKey() As String
            Get
                Return CType(Me("InstallKey"), String)
            End Get
            Set(ByVal value As String)
                Me("InstallKey") = value
            End Set
        End Property

        Public Function IsInstallKeyNull() As Boolean
            Return Me.IsNull("InstallKey")
        End Function

        Public Property HDDSerial() As String
            Get
                Return CType(Me("HDDSerial"), String)
            End Get
            Set(ByVal value As String)
                Me("HDDSerial") = value
            End Set
        End Property

        Public Function IsHDDSerialNull() As Boolean
            Return Me.IsNull("HDDSerial")
        End Function

        Public Property Company() As String
            Get
                Return CType(Me("Company"), String)
            End Get
            Set(ByVal value As String)
                Me("Company") = value
            End Set
        End Property

        Public Function IsCompanyNull() As Boolean
            Return Me.IsNull("Company")
        End Function
    End Class

End Class
