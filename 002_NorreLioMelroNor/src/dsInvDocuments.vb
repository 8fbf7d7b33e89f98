' The datasets of the printed inventory documents, typed as the designer would have generated them:
' each table with its columns in the order the forms fill them by position (dsReport gives each
' column its type from the prefix of its name).

#Region " Inventory document datasets "

''' <summary>One inventory adjustment, in frmInvAdjustments' grid order.</summary>
Public Class dsInvAdj : Inherits dsReport
    Public ReadOnly Property tblAdjust As DataTable = AddTable("tblAdjust", "strPartNumber decQty strDesc decUnitCost decAmount")
End Class

''' <summary>One assembly: components and assembled items in one table, strSection telling them apart.</summary>
Public Class dsInvAssbly : Inherits dsReport
    Public ReadOnly Property tblAssembly As DataTable = AddTable("tblAssembly", "strPartNumber decQty strDesc decUnitCost decAmount strSection strLocName")
End Class

#End Region
