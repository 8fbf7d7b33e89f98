''' <summary>
''' Base of the report datasets whose designer schemas (.xsd) are not in the repo. The forms fill their
''' tables by column position and the reports read them by column name, so each dataset names its
''' columns once, in fill order; a column's type follows the Hungarian prefix of its name (as the SQL
''' columns it copies are named), and a name may end in ":Type" where it has none.
''' </summary>
Public MustInherit Class dsReport
    Inherits DataSet

    Protected Sub New()
        DataSetName = Me.GetType().Name
    End Sub

#Region " Schema "

    ''' <summary>Adds the table strTable with the space-separated columns of strColumns.</summary>
    Protected Function AddTable(ByVal strTable As String, ByVal strColumns As String) As DataTable
        Dim dtTable As DataTable = Tables.Add(strTable)
        For Each strColumn As String In strColumns.Split(" "c)
            Dim astrPart() As String = strColumn.Split(":"c)
            dtTable.Columns.Add(astrPart(0), If(astrPart.Length > 1, Type.GetType("System." & astrPart(1)), ColumnType(strColumn)))
        Next
        Return dtTable
    End Function

    ''' <summary>The type a prefix stands for: int, lng, dec, dte, bit/bln, uid, img; text otherwise.</summary>
    Private Shared Function ColumnType(ByVal strColumn As String) As Type
        If strColumn.Length > 3 AndAlso Char.IsUpper(strColumn(3)) Then
            Select Case strColumn.Substring(0, 3)
                Case "int" : Return GetType(Integer)
                Case "lng" : Return GetType(Long)
                Case "dec" : Return GetType(Decimal)
                Case "dte" : Return GetType(Date)
                Case "bit", "bln" : Return GetType(Boolean)
                Case "uid" : Return GetType(Guid)
                Case "img" : Return GetType(Byte())
            End Select
        End If
        Return GetType(String)
    End Function

#End Region

End Class
