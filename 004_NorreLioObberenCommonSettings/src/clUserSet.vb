Imports System.IO

''' <summary>
''' The current user's document and report defaults (copies, payment method, document form, entry
''' mode, ageing days, search type). The forms read and change the fields while the program runs;
''' the file is written once, when the program closes, because the values change often.
''' </summary>
Public Class clUserSet

#Region "Settings"
    ''' <summary>
    ''' Printing needs at least one copy, so that is the default.
    ''' </summary>
    Public NoSalesCopies As Integer = 1
    Public NoPurchCopies As Integer = 1
    ''' <summary>
    ''' Matched with FindStringExact against the payment combo; an empty name selects nothing.
    ''' </summary>
    Public SalesPayVia As String = ""
    Public PurchPayVia As String = ""
    Public SalesDocForm As Integer = 0
    Public SalesDocFormAll As Boolean = False
    Public SalesEntryMode As PL_PurchSalesModeType = PL_PurchSalesModeType.AllCombined
    Public PurchEntryMode As PL_PurchSalesModeType = PL_PurchSalesModeType.AllCombined
    ''' <summary>
    ''' The report forms put these into day counters that allow 0 to 999.
    ''' </summary>
    Public DaysCustAged As Integer = 30
    Public DaysCustStat As Integer = 30
    Public DaysVendAged As Integer = 30
    ''' <summary>
    ''' Index of the picker's search-type combo.
    ''' </summary>
    Public SalesCustSearch As Integer = 0
    Public PurchVendSearch As Integer = 0
#End Region

    ''' <summary>
    ''' Kept beside the other settings files of the current Windows user.
    ''' </summary>
    Private FolderLocation As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\"
    Private BusinessUserSet As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData) & "\Obberen\BusUserSet23.xml"

    ''' <summary>
    ''' Reads the file if there is one. A missing or damaged file leaves the defaults, as on a first
    ''' run, since none of these values is worth stopping the program for.
    ''' </summary>
    Public Sub New()
        Try
            If File.Exists(BusinessUserSet) = False Then Exit Sub
            Dim ds As New dsUserSet
            ds.ReadXml(BusinessUserSet, XmlReadMode.IgnoreSchema)
            If ds.tblUserSet.Rows.Count = 0 Then Exit Sub
            Dim dr As dsUserSet.tblUserSetRow = DirectCast(ds.tblUserSet.Rows(0), dsUserSet.tblUserSetRow)
            If Not dr.IsNoSalesCopiesNull Then NoSalesCopies = dr.NoSalesCopies
            If Not dr.IsNoPurchCopiesNull Then NoPurchCopies = dr.NoPurchCopies
            If Not dr.IsSalesPayViaNull Then SalesPayVia = dr.SalesPayVia
            If Not dr.IsPurchPayViaNull Then PurchPayVia = dr.PurchPayVia
            If Not dr.IsSalesDocFormNull Then SalesDocForm = dr.SalesDocForm
            If Not dr.IsSalesDocFormAllNull Then SalesDocFormAll = dr.SalesDocFormAll
            If Not dr.IsSalesEntryModeNull Then SalesEntryMode = CType(dr.SalesEntryMode, PL_PurchSalesModeType)
            If Not dr.IsPurchEntryModeNull Then PurchEntryMode = CType(dr.PurchEntryMode, PL_PurchSalesModeType)
            If Not dr.IsDaysCustAgedNull Then DaysCustAged = dr.DaysCustAged
            If Not dr.IsDaysCustStatNull Then DaysCustStat = dr.DaysCustStat
            If Not dr.IsDaysVendAgedNull Then DaysVendAged = dr.DaysVendAged
            If Not dr.IsSalesCustSearchNull Then SalesCustSearch = dr.SalesCustSearch
            If Not dr.IsPurchVendSearchNull Then PurchVendSearch = dr.PurchVendSearch
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes all fields as one row over the whole file.
    ''' </summary>
    Public Sub SaveSettingsOnAppClose()
        Dim ds As New dsUserSet
        Dim dr As dsUserSet.tblUserSetRow = ds.tblUserSet.NewtblUserSetRow
        dr.NoSalesCopies = NoSalesCopies
        dr.NoPurchCopies = NoPurchCopies
        dr.SalesPayVia = SalesPayVia
        dr.PurchPayVia = PurchPayVia
        dr.SalesDocForm = SalesDocForm
        dr.SalesDocFormAll = SalesDocFormAll
        dr.SalesEntryMode = SalesEntryMode
        dr.PurchEntryMode = PurchEntryMode
        dr.DaysCustAged = DaysCustAged
        dr.DaysCustStat = DaysCustStat
        dr.DaysVendAged = DaysVendAged
        dr.SalesCustSearch = SalesCustSearch
        dr.PurchVendSearch = PurchVendSearch
        ds.tblUserSet.AddtblUserSetRow(dr)
        If Directory.Exists(FolderLocation) = False Then
            Directory.CreateDirectory(FolderLocation)
        End If
        ds.WriteXml(BusinessUserSet, XmlWriteMode.IgnoreSchema)
    End Sub

End Class
