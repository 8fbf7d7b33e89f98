''' <summary>
''' Typed DataSet handed to crPrintBatches: the batch list of the documents just printed, filled by
''' position from the list view of frmPrintBatchesPAY / frmPrintBatchesREC (document, date,
''' required, user, name, reference), so every column holds the text shown.
''' </summary>
<Global.System.ComponentModel.DesignerCategoryAttribute("code")>
Partial Public Class dsPrintBatches
    Inherits Global.System.Data.DataSet

    Private tabletblBatch As tblBatchDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "dsPrintBatches"
        Me.tabletblBatch = New tblBatchDataTable()
        Me.Tables.Add(Me.tabletblBatch)
    End Sub

    Public ReadOnly Property tblBatch() As tblBatchDataTable
        Get
            Return Me.tabletblBatch
        End Get
    End Property

    Partial Public Class tblBatchDataTable
        Inherits Global.System.Data.DataTable

        Public Sub New()
            MyBase.New("tblBatch")
            Me.Columns.Add("strDocument", GetType(String))
            Me.Columns.Add("strDate", GetType(String))
            Me.Columns.Add("strRequired", GetType(String))
            Me.Columns.Add("strUserName", GetType(String))
            Me.Columns.Add("strName", GetType(String))
            Me.Columns.Add("strReference", GetType(String))
        End Sub
    End Class

End Class
