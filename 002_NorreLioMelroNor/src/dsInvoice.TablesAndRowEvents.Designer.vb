Option Strict Off
Option Explicit On

' The part of the typed dataset its other pieces lack: the dataset's tables and relations, the
' tables' constructors and the row and event types the pieces name.
Partial Public Class dsInvoice
    Inherits Global.System.Data.DataSet
    Private tabletblCustomers As tblCustomersDataTable
    Private tabletblInvoiceDoc As tblInvoiceDocDataTable
    Private tabletblInvoiceDocDT As tblInvoiceDocDTDataTable
    Private tabletblCompany As tblCompanyDataTable
    Private relationFK_tblInvoiceDoc_tblCustomers As Global.System.Data.DataRelation
    Private relationFK_tblInvoiceDocDT_tblInvoiceDoc As Global.System.Data.DataRelation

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
    Public ReadOnly Property tblInvoiceDoc() As tblInvoiceDocDataTable
        Get
            Return Me.tabletblInvoiceDoc
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblInvoiceDocDT() As tblInvoiceDocDTDataTable
        Get
            Return Me.tabletblInvoiceDocDT
        End Get
    End Property

    <Global.System.ComponentModel.DesignerSerializationVisibility(Global.System.ComponentModel.DesignerSerializationVisibility.Content)>  _
    Public ReadOnly Property tblCompany() As tblCompanyDataTable
        Get
            Return Me.tabletblCompany
        End Get
    End Property

    Public Overrides Function Clone() As Global.System.Data.DataSet
        Dim cln As dsInvoice = CType(MyBase.Clone,dsInvoice)
        cln.InitVars
        Return cln
    End Function

    Friend Sub InitVars()
        Me.tabletblCustomers = CType(MyBase.Tables("tblCustomers"),tblCustomersDataTable)
        If (Not (Me.tabletblCustomers) Is Nothing) Then
            Me.tabletblCustomers.InitVars
        End If
        Me.tabletblInvoiceDoc = CType(MyBase.Tables("tblInvoiceDoc"),tblInvoiceDocDataTable)
        If (Not (Me.tabletblInvoiceDoc) Is Nothing) Then
            Me.tabletblInvoiceDoc.InitVars
        End If
        Me.tabletblInvoiceDocDT = CType(MyBase.Tables("tblInvoiceDocDT"),tblInvoiceDocDTDataTable)
        If (Not (Me.tabletblInvoiceDocDT) Is Nothing) Then
            Me.tabletblInvoiceDocDT.InitVars
        End If
        Me.tabletblCompany = CType(MyBase.Tables("tblCompany"),tblCompanyDataTable)
        If (Not (Me.tabletblCompany) Is Nothing) Then
            Me.tabletblCompany.InitVars
        End If
        Me.relationFK_tblInvoiceDoc_tblCustomers = Me.Relations("FK_tblInvoiceDoc_tblCustomers")
        Me.relationFK_tblInvoiceDocDT_tblInvoiceDoc = Me.Relations("FK_tblInvoiceDocDT_tblInvoiceDoc")
    End Sub

    Private Sub InitClass()
        Me.DataSetName = "dsInvoice"
        Me.Prefix = ""
        Me.Namespace = "http://tempuri.org/dsInvoice.xsd"
        Me.EnforceConstraints = false
        Me.SchemaSerializationMode = Global.System.Data.SchemaSerializationMode.IncludeSchema
        Me.tabletblCustomers = New tblCustomersDataTable()
        MyBase.Tables.Add(Me.tabletblCustomers)
        Me.tabletblInvoiceDoc = New tblInvoiceDocDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDoc)
        Me.tabletblInvoiceDocDT = New tblInvoiceDocDTDataTable()
        MyBase.Tables.Add(Me.tabletblInvoiceDocDT)
        Me.tabletblCompany = New tblCompanyDataTable()
        MyBase.Tables.Add(Me.tabletblCompany)
        Me.relationFK_tblInvoiceDoc_tblCustomers = New Global.System.Data.DataRelation("FK_tblInvoiceDoc_tblCustomers", New Global.System.Data.DataColumn() {Me.tabletblCustomers.strCustNameColumn}, New Global.System.Data.DataColumn() {Me.tabletblInvoiceDoc.strCustNameColumn}, false)
        Me.Relations.Add(Me.relationFK_tblInvoiceDoc_tblCustomers)
        Me.relationFK_tblInvoiceDocDT_tblInvoiceDoc = New Global.System.Data.DataRelation("FK_tblInvoiceDocDT_tblInvoiceDoc", New Global.System.Data.DataColumn() {Me.tabletblInvoiceDoc.strInvDocIDColumn}, New Global.System.Data.DataColumn() {Me.tabletblInvoiceDocDT.strInvDocIDColumn}, false)
        Me.Relations.Add(Me.relationFK_tblInvoiceDocDT_tblInvoiceDoc)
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

        Public ReadOnly Property strCKColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCK
            End Get
        End Property

        Public ReadOnly Property decBalDueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecBalDue
            End Get
        End Property

        Public ReadOnly Property decYTDPurchColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecYTDPurch
            End Get
        End Property

        Public ReadOnly Property decOpenOrdersColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecOpenOrders
            End Get
        End Property

        Public ReadOnly Property decDiscPercentColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecDiscPercent
            End Get
        End Property

        Public ReadOnly Property intDiscDaysColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintDiscDays
            End Get
        End Property

        Public ReadOnly Property intNetDueColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintNetDue
            End Get
        End Property

        Public ReadOnly Property intDelMethodColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnintDelMethod
            End Get
        End Property

        Public ReadOnly Property bitCreditCtrlColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitCreditCtrl
            End Get
        End Property

        Public ReadOnly Property decCreditLimitColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndecCreditLimit
            End Get
        End Property

        Public ReadOnly Property bitCreditHoldColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitCreditHold
            End Get
        End Property

        Public ReadOnly Property bitInactiveColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnbitInactive
            End Get
        End Property

        Public ReadOnly Property dteUpdatedColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteUpdated
            End Get
        End Property

        Public ReadOnly Property strContactColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrContact
            End Get
        End Property

        Public ReadOnly Property strField1Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField1
            End Get
        End Property

        Public ReadOnly Property strField2Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField2
            End Get
        End Property

        Public ReadOnly Property strField3Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField3
            End Get
        End Property

        Public ReadOnly Property strField4Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField4
            End Get
        End Property

        Public ReadOnly Property strField5Column() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrField5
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

    Partial Public Class tblInvoiceDocDataTable
        Inherits Global.System.Data.TypedTableBase(Of tblInvoiceDocRow)

        Public Sub New()
            MyBase.New
            Me.TableName = "tblInvoiceDoc"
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

        Public ReadOnly Property strInvDocIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrInvDocID
            End Get
        End Property

        Public ReadOnly Property lngInvTrackIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngInvTrackID
            End Get
        End Property

        Public ReadOnly Property lngJourIDColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnlngJourID
            End Get
        End Property

        Public ReadOnly Property dteSystemDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteSystemDate
            End Get
        End Property

        Public ReadOnly Property dteJournalDateColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteJournalDate
            End Get
        End Property

        Public ReadOnly Property dteRequiredColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columndteRequired
            End Get
        End Property

        Public ReadOnly Property strUserNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrUserName
            End Get
        End Property

        Public ReadOnly Property strCustNameColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrCustName
            End Get
        End Property

        Public ReadOnly Property strSoldToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrSoldTo
            End Get
        End Property

        Public ReadOnly Property strShipToColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrShipTo
            End Get
        End Property

        Public ReadOnly Property strNotesColumn() As Global.System.Data.DataColumn
            Get
                Return Me.columnstrNotes
            End Get
        End Property

        Public ReadOnly Property Count() As Integer
            Get
                Return Me.Rows.Count
            End Get
        End Property

        Public Default ReadOnly Property Item(ByVal index As Integer) As tblInvoiceDocRow
            Get
                Return CType(Me.Rows(index),tblInvoiceDocRow)
            End Get
        End Property

        Public Event tblInvoiceDocRowChanging As tblInvoiceDocRowChangeEventHandler

        Public Event tblInvoiceDocRowChanged As tblInvoiceDocRowChangeEventHandler

        Public Event tblInvoiceDocRowDeleting As tblInvoiceDocRowChangeEventHandler

        Public Event tblInvoiceDocRowDeleted As tblInvoiceDocRowChangeEventHandler

        Public Overloads Sub AddtblInvoiceDocRow(ByVal row As tblInvoiceDocRow)
            Me.Rows.Add(row)
        End Sub

        Public Overrides Function Clone() As Global.System.Data.DataTable
            Dim cln As tblInvoiceDocDataTable = CType(MyBase.Clone,tblInvoiceDocDataTable)
            cln.InitVars
            Return cln
        End Function

        Protected Overrides Function CreateInstance() As Global.System.Data.DataTable
            Return New tblInvoiceDocDataTable()
        End Function

        Friend Sub InitVars()
            Me.columnstrInvDocID = MyBase.Columns("strInvDocID")
            Me.columnlngInvTrackID = MyBase.Columns("lngInvTrackID")
            Me.columnlngJourID = MyBase.Columns("lngJourID")
            Me.columndteSystemDate = MyBase.Columns("dteSystemDate")
            Me.columndteJournalDate = MyBase.Columns("dteJournalDate")
            Me.columndteRequired = MyBase.Columns("dteRequired")
            Me.columnstrUserName = MyBase.Columns("strUserName")
            Me.columnstrCustName = MyBase.Columns("strCustName")
            Me.columnstrSoldTo = MyBase.Columns("strSoldTo")
            Me.columnstrShipTo = MyBase.Columns("strShipTo")
            Me.columnstrReference = MyBase.Columns("strReference")
            Me.columndecSubTotal = MyBase.Columns("decSubTotal")
            Me.columndecVAT = MyBase.Columns("decVAT")
            Me.columndecTotal = MyBase.Columns("decTotal")
            Me.columnbitFromSO = MyBase.Columns("bitFromSO")
            Me.columnstrOrdDocID = MyBase.Columns("strOrdDocID")
            Me.columnbitHistoryTrans = MyBase.Columns("bitHistoryTrans")
            Me.columnstrNotes = MyBase.Columns("strNotes")
            Me.columnbitPrinted = MyBase.Columns("bitPrinted")
            Me.columnbitEmailed = MyBase.Columns("bitEmailed")
            Me.columnintPaidBy = MyBase.Columns("intPaidBy")
            Me.columnintAccount = MyBase.Columns("intAccount")
            Me.columnstrSalesName = MyBase.Columns("strSalesName")
            Me.columnstrAddInfo = MyBase.Columns("strAddInfo")
            Me.columnbitReserved = MyBase.Columns("bitReserved")
        End Sub
    End Class

    Public Class tblInvoiceDocRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblInvoiceDocRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblInvoiceDocRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblInvoiceDocRow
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

    Partial Public Class tblInvoiceDocDTRow
        Inherits Global.System.Data.DataRow

        Private tabletblInvoiceDocDT As tblInvoiceDocDTDataTable

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
            Me.tabletblInvoiceDocDT = CType(Me.Table,tblInvoiceDocDTDataTable)
        End Sub
    End Class

    Public Class tblInvoiceDocDTRowChangeEvent
        Inherits Global.System.EventArgs

        Private eventRow As tblInvoiceDocDTRow

        Private eventAction As Global.System.Data.DataRowAction

        Public Sub New(ByVal row As tblInvoiceDocDTRow, ByVal action As Global.System.Data.DataRowAction)
            MyBase.New
            Me.eventRow = row
            Me.eventAction = action
        End Sub

        Public ReadOnly Property Row() As tblInvoiceDocDTRow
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

    Public Delegate Sub tblInvoiceDocRowChangeEventHandler(ByVal sender As Object, ByVal e As tblInvoiceDocRowChangeEvent)

    Public Delegate Sub tblInvoiceDocDTRowChangeEventHandler(ByVal sender As Object, ByVal e As tblInvoiceDocDTRowChangeEvent)

    Public Delegate Sub tblCompanyRowChangeEventHandler(ByVal sender As Object, ByVal e As tblCompanyRowChangeEvent)

End Class

