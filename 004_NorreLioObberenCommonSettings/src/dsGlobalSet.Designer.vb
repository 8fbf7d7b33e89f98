''' <summary>
''' Typed DataSet read and written as an XML settings file (XmlReadMode/XmlWriteMode.IgnoreSchema).
''' The single row of per-user window and enquiry settings of clGlobalSet; APEnquiriesDateTo is text, as clGlobalSet stores it.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class dsGlobalSet
    Inherits Global.System.Data.DataSet

    Private tabletblGlobalSet As tblGlobalSetDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsGlobalSet"
        Me.Namespace = "http://tempuri.org/dsGlobalSet.xsd"
        Me.tabletblGlobalSet = New tblGlobalSetDataTable()
        Me.Tables.Add(Me.tabletblGlobalSet)
    End Sub

    Public ReadOnly Property tblGlobalSet() As tblGlobalSetDataTable
        Get
            Return Me.tabletblGlobalSet
        End Get
    End Property

    Partial Public Class tblGlobalSetDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tblGlobalSet")
            Me.Columns.Add("ShowOptsDoc", GetType(Boolean))
            Me.Columns.Add("LastUpdateReminder", GetType(Date))
            Me.Columns.Add("LastUsedDatabase", GetType(String))
            Me.Columns.Add("LastUsedUserName", GetType(String))
            Me.Columns.Add("ErrorSendProdKey", GetType(Boolean))
            Me.Columns.Add("ErrorContactMe", GetType(Boolean))
            Me.Columns.Add("ErrorEmailAddress", GetType(String))
            Me.Columns.Add("MainHeight", GetType(Integer))
            Me.Columns.Add("MainWidth", GetType(Integer))
            Me.Columns.Add("MainState", GetType(Integer))
            Me.Columns.Add("MainPanelLeftWidth", GetType(Integer))
            Me.Columns.Add("MainPanelRigthWidth", GetType(Integer))
            Me.Columns.Add("MainPanelBottomHeight", GetType(Integer))
            Me.Columns.Add("MainSplitContainRightDistance", GetType(Integer))
            Me.Columns.Add("MainDisplayCriteriaAP", GetType(Integer))
            Me.Columns.Add("MainDisplayCriteriaAR", GetType(Integer))
            Me.Columns.Add("AREnquiriesTimeFrame", GetType(String))
            Me.Columns.Add("AREnquiriesDateFrom", GetType(Date))
            Me.Columns.Add("AREnquiriesDateToo", GetType(Date))
            Me.Columns.Add("AREnquiriesSelection", GetType(String))
            Me.Columns.Add("APEnquiriesTimeFrame", GetType(String))
            Me.Columns.Add("APEnquiriesDateFrom", GetType(Date))
            Me.Columns.Add("APEnquiriesDateTo", GetType(String))
            Me.Columns.Add("APEnquiriesSelection", GetType(String))
            Me.Columns.Add("InvEnquiriesTimeFrame", GetType(String))
            Me.Columns.Add("InvEnquiriesDateFrom", GetType(Date))
            Me.Columns.Add("InvEnquiriesDateTo", GetType(Date))
            Me.Columns.Add("InvEnquiriesSelection", GetType(String))
        End Sub

        Public Function NewtblGlobalSetRow() As tblGlobalSetRow
            Return CType(Me.NewRow(), tblGlobalSetRow)
        End Function

        Public Sub AddtblGlobalSetRow(ByVal row As tblGlobalSetRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As Global.System.Data.DataRowBuilder) As Global.System.Data.DataRow
            Return New tblGlobalSetRow(builder)
        End Function

        Protected Overrides Function GetRowType() As Global.System.Type
            Return GetType(tblGlobalSetRow)
        End Function
    End Class

    Partial Public Class tblGlobalSetRow
        Inherits Global.System.Data.DataRow

        Friend Sub New(ByVal rb As Global.System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        Public Property ShowOptsDoc() As Boolean
            Get
                Return CType(Me("ShowOptsDoc"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowOptsDoc") = value
            End Set
        End Property

        Public Function IsShowOptsDocNull() As Boolean
            Return Me.IsNull("ShowOptsDoc")
        End Function

        Public Property LastUpdateReminder() As Date
            Get
                Return CType(Me("LastUpdateReminder"), Date)
            End Get
            Set(ByVal value As Date)
                Me("LastUpdateReminder") = value
            End Set
        End Property

        Public Function IsLastUpdateReminderNull() As Boolean
            Return Me.IsNull("LastUpdateReminder")
        End Function

        Public Property LastUsedDatabase() As String
            Get
                Return CType(Me("LastUsedDatabase"), String)
            End Get
            Set(ByVal value As String)
                Me("LastUsedDatabase") = value
            End Set
        End Property

        Public Function IsLastUsedDatabaseNull() As Boolean
            Return Me.IsNull("LastUsedDatabase")
        End Function

        Public Property LastUsedUserName() As String
            Get
                Return CType(Me("LastUsedUserName"), String)
            End Get
            Set(ByVal value As String)
                Me("LastUsedUserName") = value
            End Set
        End Property

        Public Function IsLastUsedUserNameNull() As Boolean
            Return Me.IsNull("LastUsedUserName")
        End Function

        Public Property ErrorSendProdKey() As Boolean
            Get
                Return CType(Me("ErrorSendProdKey"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ErrorSendProdKey") = value
            End Set
        End Property

        Public Function IsErrorSendProdKeyNull() As Boolean
            Return Me.IsNull("ErrorSendProdKey")
        End Function

        Public Property ErrorContactMe() As Boolean
            Get
                Return CType(Me("ErrorContactMe"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ErrorContactMe") = value
            End Set
        End Property

        Public Function IsErrorContactMeNull() As Boolean
            Return Me.IsNull("ErrorContactMe")
        End Function

        Public Property ErrorEmailAddress() As String
            Get
                Return CType(Me("ErrorEmailAddress"), String)
            End Get
            Set(ByVal value As String)
                Me("ErrorEmailAddress") = value
            End Set
        End Property

        Public Function IsErrorEmailAddressNull() As Boolean
            Return Me.IsNull("ErrorEmailAddress")
        End Function

        Public Property MainHeight() As Integer
            Get
                Return CType(Me("MainHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MainHeight") = value
            End Set
        End Property

        Public Function IsMainHeightNull() As Boolean
            Return Me.IsNull("MainHeight")
        End Function

        Public Property MainWidth() As Integer
            Get
                Return CType(Me("MainWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MainWidth") = value
            End Set
        End Property

        Public Function IsMainWidthNull() As Boolean
            Return Me.IsNull("MainWidth")
        End Function

        Public Property MainState() As Integer
            Get
                Return CType(Me("MainState"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MainState") = value
            End Set
        End Property

        Public Function IsMainStateNull() As Boolean
            Return Me.IsNull("MainState")
        End Function

        Public Property MainPanelLeftWidth() As Integer
            Get
                Return CType(Me("MainPanelLeftWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MainPanelLeftWidth") = value
            End Set
        End Property

        Public Function IsMainPanelLeftWidthNull() As Boolean
            Return Me.IsNull("MainPanelLeftWidth")
        End Function

        Public Property MainPanelRigthWidth() As Integer
            Get
                Return CType(Me("MainPanelRigthWidth"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MainPanelRigthWidth") = value
            End Set
        End Property

        Public Function IsMainPanelRigthWidthNull() As Boolean
            Return Me.IsNull("MainPanelRigthWidth")
        End Function

        Public Property MainPanelBottomHeight() As Integer
            Get
                Return CType(Me("MainPanelBottomHeight"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MainPanelBottomHeight") = value
            End Set
        End Property

        Public Function IsMainPanelBottomHeightNull() As Boolean
            Return Me.IsNull("MainPanelBottomHeight")
        End Function

        Public Property MainSplitContainRightDistance() As Integer
            Get
                Return CType(Me("MainSplitContainRightDistance"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MainSplitContainRightDistance") = value
            End Set
        End Property

        Public Function IsMainSplitContainRightDistanceNull() As Boolean
            Return Me.IsNull("MainSplitContainRightDistance")
        End Function

        Public Property MainDisplayCriteriaAP() As Integer
            Get
                Return CType(Me("MainDisplayCriteriaAP"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MainDisplayCriteriaAP") = value
            End Set
        End Property

        Public Function IsMainDisplayCriteriaAPNull() As Boolean
            Return Me.IsNull("MainDisplayCriteriaAP")
        End Function

        Public Property MainDisplayCriteriaAR() As Integer
            Get
                Return CType(Me("MainDisplayCriteriaAR"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("MainDisplayCriteriaAR") = value
            End Set
        End Property

        Public Function IsMainDisplayCriteriaARNull() As Boolean
            Return Me.IsNull("MainDisplayCriteriaAR")
        End Function

        Public Property AREnquiriesTimeFrame() As String
            Get
                Return CType(Me("AREnquiriesTimeFrame"), String)
            End Get
            Set(ByVal value As String)
                Me("AREnquiriesTimeFrame") = value
            End Set
        End Property

        Public Function IsAREnquiriesTimeFrameNull() As Boolean
            Return Me.IsNull("AREnquiriesTimeFrame")
        End Function

        Public Property AREnquiriesDateFrom() As Date
            Get
                Return CType(Me("AREnquiriesDateFrom"), Date)
            End Get
            Set(ByVal value As Date)
                Me("AREnquiriesDateFrom") = value
            End Set
        End Property

        Public Function IsAREnquiriesDateFromNull() As Boolean
            Return Me.IsNull("AREnquiriesDateFrom")
        End Function

        Public Property AREnquiriesDateToo() As Date
            Get
                Return CType(Me("AREnquiriesDateToo"), Date)
            End Get
            Set(ByVal value As Date)
                Me("AREnquiriesDateToo") = value
            End Set
        End Property

        Public Function IsAREnquiriesDateTooNull() As Boolean
            Return Me.IsNull("AREnquiriesDateToo")
        End Function

        Public Property AREnquiriesSelection() As String
            Get
                Return CType(Me("AREnquiriesSelection"), String)
            End Get
            Set(ByVal value As String)
                Me("AREnquiriesSelection") = value
            End Set
        End Property

        Public Function IsAREnquiriesSelectionNull() As Boolean
            Return Me.IsNull("AREnquiriesSelection")
        End Function

        Public Property APEnquiriesTimeFrame() As String
            Get
                Return CType(Me("APEnquiriesTimeFrame"), String)
            End Get
            Set(ByVal value As String)
                Me("APEnquiriesTimeFrame") = value
            End Set
        End Property

        Public Function IsAPEnquiriesTimeFrameNull() As Boolean
            Return Me.IsNull("APEnquiriesTimeFrame")
        End Function

        Public Property APEnquiriesDateFrom() As Date
            Get
                Return CType(Me("APEnquiriesDateFrom"), Date)
            End Get
            Set(ByVal value As Date)
                Me("APEnquiriesDateFrom") = value
            End Set
        End Property

        Public Function IsAPEnquiriesDateFromNull() As Boolean
            Return Me.IsNull("APEnquiriesDateFrom")
        End Function

        Public Property APEnquiriesDateTo() As String
            Get
                Return CType(Me("APEnquiriesDateTo"), String)
            End Get
            Set(ByVal value As String)
                Me("APEnquiriesDateTo") = value
            End Set
        End Property

        Public Function IsAPEnquiriesDateToNull() As Boolean
            Return Me.IsNull("APEnquiriesDateTo")
        End Function

        Public Property APEnquiriesSelection() As String
            Get
                Return CType(Me("APEnquiriesSelection"), String)
            End Get
            Set(ByVal value As String)
                Me("APEnquiriesSelection") = value
            End Set
        End Property

        Public Function IsAPEnquiriesSelectionNull() As Boolean
            Return Me.IsNull("APEnquiriesSelection")
        End Function

        Public Property InvEnquiriesTimeFrame() As String
            Get
                Return CType(Me("InvEnquiriesTimeFrame"), String)
            End Get
            Set(ByVal value As String)
                Me("InvEnquiriesTimeFrame") = value
            End Set
        End Property

        Public Function IsInvEnquiriesTimeFrameNull() As Boolean
            Return Me.IsNull("InvEnquiriesTimeFrame")
        End Function

        Public Property InvEnquiriesDateFrom() As Date
            Get
                Return CType(Me("InvEnquiriesDateFrom"), Date)
            End Get
            Set(ByVal value As Date)
                Me("InvEnquiriesDateFrom") = value
            End Set
        End Property

        Public Function IsInvEnquiriesDateFromNull() As Boolean
            Return Me.IsNull("InvEnquiriesDateFrom")
        End Function

        Public Property InvEnquiriesDateTo() As Date
            Get
                Return CType(Me("InvEnquiriesDateTo"), Date)
            End Get
            Set(ByVal value As Date)
                Me("InvEnquiriesDateTo") = value
            End Set
        End Property

        Public Function IsInvEnquiriesDateToNull() As Boolean
            Return Me.IsNull("InvEnquiriesDateTo")
        End Function

        Public Property InvEnquiriesSelection() As String
            Get
                Return CType(Me("InvEnquiriesSelection"), String)
            End Get
            Set(ByVal value As String)
                Me("InvEnquiriesSelection") = value
            End Set
        End Property

        Public Function IsInvEnquiriesSelectionNull() As Boolean
            Return Me.IsNull("InvEnquiriesSelection")
        End Function
    End Class

End Class
