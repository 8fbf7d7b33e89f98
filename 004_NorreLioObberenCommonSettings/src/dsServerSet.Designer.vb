''' <summary>
''' Typed DataSet read and written as an XML settings file (XmlReadMode/XmlWriteMode.IgnoreSchema).
''' One row per SQL Server entry, as clServerSet and clServerSetDBSMS write them.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class dsServerSet
    Inherits Global.System.Data.DataSet

    Private tabletblServers As tblServersDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsServerSet"
        Me.Namespace = "http://tempuri.org/dsServerSet.xsd"
        Me.tabletblServers = New tblServersDataTable()
        Me.Tables.Add(Me.tabletblServers)
    End Sub

    Public ReadOnly Property tblServers() As tblServersDataTable
        Get
            Return Me.tabletblServers
        End Get
    End Property

    Partial Public Class tblServersDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tblServers")
            Me.Columns.Add("ServerName", GetType(String))
            Me.Columns.Add("ServerLocation", GetType(String))
            Me.Columns.Add("UserName", GetType(String))
            Me.Columns.Add("Password", GetType(String))
            Me.Columns.Add("Port", GetType(Integer))
            Me.Columns.Add("ActiveServer", GetType(Boolean))
            Me.Columns.Add("VPNMode", GetType(Boolean))
            Me.Columns.Add("CloudUsername", GetType(String))
            Me.Columns.Add("CloudPassword", GetType(String))
            Me.Columns.Add("SerialNumber", GetType(String))
            Me.Columns.Add("IsEncrypted", GetType(Boolean))
            Me.Columns.Add("DatabaseName", GetType(String))
            Me.Columns.Add("TableName", GetType(String))
            Me.Columns.Add("Filter1", GetType(Boolean))
            Me.Columns.Add("Filter2", GetType(Boolean))
            Me.Columns.Add("Filter3", GetType(Boolean))
            Me.Columns.Add("Filter4", GetType(Boolean))
            Me.Columns.Add("Field1", GetType(String))
            Me.Columns.Add("Field2", GetType(String))
            Me.Columns.Add("Field3", GetType(String))
            Me.Columns.Add("Field4", GetType(String))
            Me.Columns.Add("Operator1", GetType(Integer))
            Me.Columns.Add("Operator2", GetType(Integer))
            Me.Columns.Add("Operator3", GetType(Integer))
            Me.Columns.Add("Operator4", GetType(Integer))
            Me.Columns.Add("FiltText1", GetType(String))
            Me.Columns.Add("FiltText2", GetType(String))
            Me.Columns.Add("FiltText3", GetType(String))
            Me.Columns.Add("FiltText4", GetType(String))
            Me.Columns.Add("NameField", GetType(String))
            Me.Columns.Add("CellField", GetType(String))
            Me.Columns.Add("CompanyField", GetType(String))
            Me.Columns.Add("SortField", GetType(String))
        End Sub

        Public Function NewtblServersRow() As tblServersRow
            Return CType(Me.NewRow(), tblServersRow)
        End Function

        Public Sub AddtblServersRow(ByVal row As tblServersRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblServersRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblServersRow)
        End Function
    End Class

    Partial Public Class tblServersRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ServerName() As String
            Get
                Return CType(Me("ServerName"), String)
            End Get
            Set(ByVal value As String)
                Me("ServerName") = value
            End Set
        End Property

        Public Function IsServerNameNull() As Boolean
            Return Me.IsNull("ServerName")
        End Function

        Public Property ServerLocation() As String
            Get
                Return CType(Me("ServerLocation"), String)
            End Get
            Set(ByVal value As String)
                Me("ServerLocation") = value
            End Set
        End Property

        Public Function IsServerLocationNull() As Boolean
            Return Me.IsNull("ServerLocation")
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

        Public Property Port() As Integer
            Get
                Return CType(Me("Port"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Port") = value
            End Set
        End Property

        Public Function IsPortNull() As Boolean
            Return Me.IsNull("Port")
        End Function

        Public Property ActiveServer() As Boolean
            Get
                Return CType(Me("ActiveServer"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ActiveServer") = value
            End Set
        End Property

        Public Function IsActiveServerNull() As Boolean
            Return Me.IsNull("ActiveServer")
        End Function

        Public Property VPNMode() As Boolean
            Get
                Return CType(Me("VPNMode"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("VPNMode") = value
            End Set
        End Property

        Public Function IsVPNModeNull() As Boolean
            Return Me.IsNull("VPNMode")
        End Function

        Public Property CloudUsername() As String
            Get
                Return CType(Me("CloudUsername"), String)
            End Get
            Set(ByVal value As String)
                Me("CloudUsername") = value
            End Set
        End Property

        Public Function IsCloudUsernameNull() As Boolean
            Return Me.IsNull("CloudUsername")
        End Function

        Public Property CloudPassword() As String
            Get
                Return CType(Me("CloudPassword"), String)
            End Get
            Set(ByVal value As String)
                Me("CloudPassword") = value
            End Set
        End Property

        Public Function IsCloudPasswordNull() As Boolean
            Return Me.IsNull("CloudPassword")
        End Function

        Public Property SerialNumber() As String
            Get
                Return CType(Me("SerialNumber"), String)
            End Get
            Set(ByVal value As String)
                Me("SerialNumber") = value
            End Set
        End Property

        Public Function IsSerialNumberNull() As Boolean
            Return Me.IsNull("SerialNumber")
        End Function

        Public Property IsEncrypted() As Boolean
            Get
                Return CType(Me("IsEncrypted"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IsEncrypted") = value
            End Set
        End Property

        Public Function IsIsEncryptedNull() As Boolean
            Return Me.IsNull("IsEncrypted")
        End Function

        Public Property DatabaseName() As String
            Get
                Return CType(Me("DatabaseName"), String)
            End Get
            Set(ByVal value As String)
                Me("DatabaseName") = value
            End Set
        End Property

        Public Function IsDatabaseNameNull() As Boolean
            Return Me.IsNull("DatabaseName")
        End Function

        Public Property TableName() As String
            Get
                Return CType(Me("TableName"), String)
            End Get
            Set(ByVal value As String)
                Me("TableName") = value
            End Set
        End Property

        Public Function IsTableNameNull() As Boolean
            Return Me.IsNull("TableName")
        End Function

        Public Property Filter1() As Boolean
            Get
                Return CType(Me("Filter1"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Filter1") = value
            End Set
        End Property

        Public Function IsFilter1Null() As Boolean
            Return Me.IsNull("Filter1")
        End Function

        Public Property Filter2() As Boolean
            Get
                Return CType(Me("Filter2"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Filter2") = value
            End Set
        End Property

        Public Function IsFilter2Null() As Boolean
            Return Me.IsNull("Filter2")
        End Function

        Public Property Filter3() As Boolean
            Get
                Return CType(Me("Filter3"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Filter3") = value
            End Set
        End Property

        Public Function IsFilter3Null() As Boolean
            Return Me.IsNull("Filter3")
        End Function

        Public Property Filter4() As Boolean
            Get
                Return CType(Me("Filter4"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("Filter4") = value
            End Set
        End Property

        Public Function IsFilter4Null() As Boolean
            Return Me.IsNull("Filter4")
        End Function

        Public Property Field1() As String
            Get
                Return CType(Me("Field1"), String)
            End Get
            Set(ByVal value As String)
                Me("Field1") = value
            End Set
        End Property

        Public Function IsField1Null() As Boolean
            Return Me.IsNull("Field1")
        End Function

        Public Property Field2() As String
            Get
                Return CType(Me("Field2"), String)
            End Get
            Set(ByVal value As String)
                Me("Field2") = value
            End Set
        End Property

        Public Function IsField2Null() As Boolean
            Return Me.IsNull("Field2")
        End Function

        Public Property Field3() As String
            Get
                Return CType(Me("Field3"), String)
            End Get
            Set(ByVal value As String)
                Me("Field3") = value
            End Set
        End Property

        Public Function IsField3Null() As Boolean
            Return Me.IsNull("Field3")
        End Function

        Public Property Field4() As String
            Get
                Return CType(Me("Field4"), String)
            End Get
            Set(ByVal value As String)
                Me("Field4") = value
            End Set
        End Property

        Public Function IsField4Null() As Boolean
            Return Me.IsNull("Field4")
        End Function

        Public Property Operator1() As Integer
            Get
                Return CType(Me("Operator1"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Operator1") = value
            End Set
        End Property

        Public Function IsOperator1Null() As Boolean
            Return Me.IsNull("Operator1")
        End Function

        Public Property Operator2() As Integer
            Get
                Return CType(Me("Operator2"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Operator2") = value
            End Set
        End Property

        Public Function IsOperator2Null() As Boolean
            Return Me.IsNull("Operator2")
        End Function

        Public Property Operator3() As Integer
            Get
                Return CType(Me("Operator3"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Operator3") = value
            End Set
        End Property

        Public Function IsOperator3Null() As Boolean
            Return Me.IsNull("Operator3")
        End Function

        Public Property Operator4() As Integer
            Get
                Return CType(Me("Operator4"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("Operator4") = value
            End Set
        End Property

        Public Function IsOperator4Null() As Boolean
            Return Me.IsNull("Operator4")
        End Function

        Public Property FiltText1() As String
            Get
                Return CType(Me("FiltText1"), String)
            End Get
            Set(ByVal value As String)
                Me("FiltText1") = value
            End Set
        End Property

        Public Function IsFiltText1Null() As Boolean
            Return Me.IsNull("FiltText1")
        End Function

        Public Property FiltText2() As String
            Get
                Return CType(Me("FiltText2"), String)
            End Get
            Set(ByVal value As String)
                Me("FiltText2") = value
            End Set
        End Property

        Public Function IsFiltText2Null() As Boolean
            Return Me.IsNull("FiltText2")
        End Function

        Public Property FiltText3() As String
            Get
                Return CType(Me("FiltText3"), String)
            End Get
            Set(ByVal value As String)
                Me("FiltText3") = value
            End Set
        End Property

        Public Function IsFiltText3Null() As Boolean
            Return Me.IsNull("FiltText3")
        End Function

        Public Property FiltText4() As String
            Get
                Return CType(Me("FiltText4"), String)
            End Get
            Set(ByVal value As String)
                Me("FiltText4") = value
            End Set
        End Property

        Public Function IsFiltText4Null() As Boolean
            Return Me.IsNull("FiltText4")
        End Function

        Public Property NameField() As String
            Get
                Return CType(Me("NameField"), String)
            End Get
            Set(ByVal value As String)
                Me("NameField") = value
            End Set
        End Property

        Public Function IsNameFieldNull() As Boolean
            Return Me.IsNull("NameField")
        End Function

        Public Property CellField() As String
            Get
                Return CType(Me("CellField"), String)
            End Get
            Set(ByVal value As String)
                Me("CellField") = value
            End Set
        End Property

        Public Function IsCellFieldNull() As Boolean
            Return Me.IsNull("CellField")
        End Function

        Public Property CompanyField() As String
            Get
                Return CType(Me("CompanyField"), String)
            End Get
            Set(ByVal value As String)
                Me("CompanyField") = value
            End Set
        End Property

        Public Function IsCompanyFieldNull() As Boolean
            Return Me.IsNull("CompanyField")
        End Function

        Public Property SortField() As String
            Get
                Return CType(Me("SortField"), String)
            End Get
            Set(ByVal value As String)
                Me("SortField") = value
            End Set
        End Property

        Public Function IsSortFieldNull() As Boolean
            Return Me.IsNull("SortField")
        End Function
    End Class

End Class
