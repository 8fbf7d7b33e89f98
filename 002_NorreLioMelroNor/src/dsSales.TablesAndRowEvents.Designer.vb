Option Strict Off
Option Explicit On

' The part of the typed dataset its other pieces lack: the dataset's tables and relations, the
' tables' constructors and the row and event types the pieces name.
Partial Public Class dsSales
    Inherits Global.System.Data.DataSet
    Private tabletblCustomers As tblCustomersDataTable
    Private tabletblOrderDoc As tblOrderDocDataTable
    Private tabletblOrderDocDT As tblOrderDocDTDataTable
    Private tabletblCompany As tblCompanyDataTable
    Private relationFK_tblOrderDoc_tblCustomers As Global.System.Data.DataRelation
    Private relationFK_tblOrderDocDT_tblOrderDoc As Global.System.Data.DataRelation

    Public Sub New()
        MyBase.New
        Me.BeginInit
        Me.InitClass
        Me.EndInit
    End Sub

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCustomers() As tblCustomersDataTable
        Get
            Return Me.tabletblCustomers
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblOrderDoc() As tblOrderDocDataTable
        Get
            Return Me.tabletblOrderDoc
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblOrderDocDT() As tblOrderDocDTDataTable
        Get
            Return Me.tabletblOrderDocDT
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCompany() As tblCompanyDataTable
        Get
            Return Me.tabletblCompany
        End Get
    End Property

    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsSales = CType(MyBase.Clone,dsSales)
        cln.InitVars
        Return cln
    End Function

    Friend Sub InitVars()
        Me.tabletblCustomers = CType(MyBase.Tables("tblCustomers"),tblCustomersDataTable)
        If (Not (Me.tabletblCustomers) Is Nothing) Then
            Me.tabletblCustomers.InitVars
        End If
        Me.tabletblOrderDoc = CType(MyBase.Tables("tblOrderDoc"),tblOrderDocDataTable)
        If (Not (Me.tabletblOrderDoc) Is Nothing) Then
            Me.tabletblOrderDoc.InitVars
        End If
        Me.tabletblOrderDocDT = CType(MyBase.Tables("tblOrderDocDT"),tblOrderDocDTDataTable)
        If (Not (Me.tabletblOrderDocDT) Is Nothing) Then
            Me.tabletblOrderDocDT.InitVars
        End If
        Me.tabletblCompany = CType(MyBase.Tables("tblCompany"),tblCompanyDataTable)
        If (Not (Me.tabletblCompany) Is Nothing) Then
            Me.tabletblCompany.InitVars
        End If
        Me.relationFK_tblOrderDoc_tblCustomers = Me.Relations("FK_tblOrderDoc_tblCustomers")
        Me.relationFK_tblOrderDocDT_tblOrderDoc = Me.Relations("FK_tblOrderDocDT_tblOrderDoc")
    End Sub

    Private Sub InitClass()
        Me.DataSetName = "dsSales"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsSales.xsd"
        Me.EnforceConstraints = false
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblCustomers = New tblCustomersDataTable()
        MyBase.Tables.Add(Me.tabletblCustomers)
        Me.tabletblOrderDoc = New tblOrderDocDataTable()
        MyBase.Tables.Add(Me.tabletblOrderDoc)
        Me.tabletblOrderDocDT = New tblOrderDocDTDataTable()
        MyBase.Tables.Add(Me.tabletblOrderDocDT)
        Me.tabletblCompany = New tblCompanyDataTable()
        MyBase.Tables.Add(Me.tabletblCompany)
        Me.relationFK_tblOrderDoc_tblCustomers = New Global.System.Data.DataRelation("FK_tblOrderDoc_tblCustomers", New Global.System.Data.DataColumn() {Me.tabletblCustomers.strCustNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblOrderDoc.strCustNameColumn}, false)
        Me.Relations.Add(Me.relationFK_tblOrderDoc_tblCustomers)
        Me.relationFK_tblOrderDocDT_tblOrderDoc = New Global.System.Data.DataRelation("FK_tblOrderDocDT_tblOrderDoc", New Global.System.Data.DataColumn() {Me.tabletblOrderDoc.strOrdDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblOrderDocDT.strOrdDocIDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblOrderDocDT_tblOrderDoc)
    End Sub

    Partial Public Class tblCustomersDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblCustomersRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "tblCustomers"
            Me.BeginInit
            Me.InitClass
            Me.EndInit
        End Sub

        Friend Sub New(ByVal table As Global.System.Data.DataTable)
            MyBase.New
            Me.TableName = table.TableName
        End Sub

        Protected Sub New(ByVal info As Global.System.Runtime.Serialization.SerializationInfo, ByVal context As Global.System.Runtime.Serialization.StreamingContext)
            MyBase.New(info, context)
            Me.InitVars
        End Sub

        Public ReadOnly Property strCustNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustName
            End Get
        End Property

        Public ReadOnly Property strStreet1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStreet1
            End Get
        End Property

        Public ReadOnly Property strStreet2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrStreet2
            End Get
        End Property

        Public ReadOnly Property strCityColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCity
            End Get
        End Property

        Public ReadOnly Property strProvinceColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrProvince
            End Get
        End Property

        Public ReadOnly Property strPostalColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPostal
            End Get
        End Property

        Public ReadOnly Property strPhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrPhone
            End Get
        End Property

        Public ReadOnly Property strCellPhoneColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCellPhone
            End Get
        End Property

        Public ReadOnly Property strFaxColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrFax
            End Get
        End Property

        Public ReadOnly Property strEmailColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrEmail
            End Get
        End Property

        Public ReadOnly Property strVATColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrVAT
            End Get
        End Property
    End Class

    Public Class tblCustomersRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCustomersRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblCustomersRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCustomersRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class tblOrderDocRow
        Inherits Global.System.Data.DataRow

        Private tabletblOrderDoc As tblOrderDocDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDoc = CType(Me.Table,tblOrderDocDataTable)
        End Sub
    End Class

    Public Class tblOrderDocRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblOrderDocRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblOrderDocRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblOrderDocRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class tblOrderDocDTRow
        Inherits Global.System.Data.DataRow

        Private tabletblOrderDocDT As tblOrderDocDTDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblOrderDocDT = CType(Me.Table,tblOrderDocDTDataTable)
        End Sub
    End Class

    Public Class tblOrderDocDTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblOrderDocDTRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblOrderDocDTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblOrderDocDTRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Partial Public Class tblCompanyRow
        Inherits Global.System.Data.DataRow

        Private tabletblCompany As tblCompanyDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblCompany = CType(Me.Table,tblCompanyDataTable)
        End Sub
    End Class

    Public Class tblCompanyRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblCompanyRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblCompanyRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblCompanyRow
            Get
                Return Me.eventRow
            End Get
        End Property

        Public ReadOnly Property Action() As Global.System.Data.DataRowAction
            Get
                Return Me.eventAction
            End Get
        End Property
    End Class

    Public Delegate Sub tblCustomersRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCustomersRowChangeEvent)

    Public Delegate Sub tblOrderDocRowChangeEventHandler(ByVal sender As Object, ByVal e As tblOrderDocRowChangeEvent)

    Public Delegate Sub tblOrderDocDTRowChangeEventHandler(ByVal sender As Object, ByVal e As tblOrderDocDTRowChangeEvent)

    Public Delegate Sub tblCompanyRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCompanyRowChangeEvent)

End Class

