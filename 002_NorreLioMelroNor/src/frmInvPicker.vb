Imports System.Data.SqlClient

''' <summary>
''' Lets the user pick one active item of the kinds the caller asks for. The picked number and
''' description are left in strPickedPart and strPickedPartDesc for the caller to read after OK.
''' </summary>
Public Class frmInvPicker

#Region " Globals "
    ''' <summary>Which items the calling screen may use; each maps to a filter on tblInv.</summary>
    Public Enum InvTypeFind
        Item
        Service
        Journal
        ItemService
        ItemServiceAndJournal
        NoBarcodeInvItemsOnly
        NoExpenseNoBarcode
        BOMItemsOnly
    End Enum

    Friend strPickedPart As String = ""
    Friend strPickedPartDesc As String = ""

    Private eFind As InvTypeFind
    Private strSelectPart As String
    ''' <summary>Every row the filter allows, kept so that typing in the search box only narrows the list.</summary>
    Private colRows As New List(Of String())
#End Region

#Region " Form "
    ''' <summary>
    ''' SelectPart is selected on opening when listed; SearchText is typed into the search box, so
    ''' a code the user started typing in a grid narrows the list at once.
    ''' </summary>
    Public Sub New(ByVal FindType As InvTypeFind, Optional ByVal SelectPart As String = "", Optional ByVal SearchText As String = "")
        InitializeComponent()
        eFind = FindType
        strSelectPart = SelectPart
        txtSearch.Text = SearchText
    End Sub

    Private Sub frmInvPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strWhere As String
        Select Case eFind
            Case InvTypeFind.Item : strWhere = "intType = 1"
            Case InvTypeFind.Service : strWhere = "intType = 4"
            Case InvTypeFind.Journal : strWhere = "intType = 5"
            Case InvTypeFind.ItemService : strWhere = "intType IN (1,4)"
            Case InvTypeFind.NoBarcodeInvItemsOnly : strWhere = "intType = 1 AND ISNULL(strBarCode,'') = ''"
            Case InvTypeFind.NoExpenseNoBarcode : strWhere = "intType IN (1,4) AND ISNULL(strBarCode,'') = ''"
            Case InvTypeFind.BOMItemsOnly : strWhere = "intType = 1 AND strPartNumber IN (SELECT strPartNumber FROM tblInvBOM)"
            Case Else : strWhere = "intType IN (1,4,5)"
        End Select
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdItems As New SqlCommand("SELECT strPartNumber, strDesc FROM tblInv WHERE bitInactive = 0 AND " & strWhere & _
                                           If(PL_InvSortDescription, " ORDER BY strDesc", " ORDER BY strPartNumber"), cn)
            Using rdrItems As SqlDataReader = cmdItems.ExecuteReader
                While rdrItems.Read
                    colRows.Add(New String() {CStr(rdrItems(0)), CStr(rdrItems(1))})
                End While
                rdrItems.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        FillList()
        If Len(strSelectPart) > 0 Then
            For Each lviItem As ListViewItem In lvwItems.Items
                If StrComp(lviItem.Text, strSelectPart, CompareMethod.Text) = 0 Then lviItem.Selected = True : lviItem.EnsureVisible()
            Next
        End If
    End Sub
#End Region

#Region " Search and pick "
    ''' <summary>Shows the rows whose number or description contains the search text, ignoring case.</summary>
    Private Sub FillList()
        lvwItems.BeginUpdate()
        lvwItems.Items.Clear()
        For Each astrRow As String() In colRows
            If Len(txtSearch.Text) = 0 OrElse InStr(astrRow(0), txtSearch.Text, CompareMethod.Text) > 0 OrElse InStr(astrRow(1), txtSearch.Text, CompareMethod.Text) > 0 Then
                lvwItems.Items.Add(astrRow(0)).SubItems.Add(astrRow(1))
            End If
        Next
        lvwItems.EndUpdate()
        ' A single match is selected so that Enter takes it.
        If lvwItems.Items.Count = 1 Then lvwItems.Items(0).Selected = True
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        If colRows.Count > 0 Then FillList()
    End Sub

    Private Sub lvwItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.SelectedIndexChanged
        OK_Button.Enabled = lvwItems.SelectedItems.Count > 0
    End Sub

    Private Sub lvwItems_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwItems.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If lvwItems.SelectedItems.Count = 0 Then Exit Sub
        strPickedPart = lvwItems.SelectedItems(0).Text
        strPickedPartDesc = lvwItems.SelectedItems(0).SubItems(1).Text
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region

End Class
