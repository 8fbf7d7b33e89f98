Imports System.Data.SqlClient

''' <summary>
''' Lists the postable, active accounts of one kind so a form can pick one by number or name;
''' the pick is left in intPickedAccount and strPickedAccountDesc when the dialog returns OK.
''' </summary>
Public Class frmAccountPicker

#Region "Types"

    ''' <summary>
    ''' Which accounts a caller may pick: the kind decides the WHERE clause in AccountFilter.
    ''' </summary>
    Public Enum AcctToFind
        Bank
        Receipts
        Payments
        VAT
        InventoryAssets
        Revenue
        Expense
        ServiceSets
        LandedCost
        AllGLEntry
        AllGLEntryNoBank
        AllAccts
        AllAcctsNoBank
    End Enum

#End Region

#Region "Variables"

    Private enuFind As AcctToFind
    ''' <summary>
    ''' True reads last year's chart (tblAccountsLY), for entries dated before this year began.
    ''' </summary>
    Private blnPreviousYear As Boolean
    Private strFirstSearch As String
    ''' <summary>
    ''' Every row of the kind, kept so typing in the search box filters without a new query.
    ''' </summary>
    Private colAccounts As New List(Of KeyValuePair(Of Integer, String))

    Friend intPickedAccount As Integer = 0
    Friend strPickedAccountDesc As String = ""

#End Region

#Region "Form"

    Public Sub New(ByVal FindType As AcctToFind, ByVal PreviousYear As Boolean, Optional ByVal SearchText As String = "")
        InitializeComponent()
        enuFind = FindType
        blnPreviousYear = PreviousYear
        strFirstSearch = If(SearchText, "")
    End Sub

    Private Sub frmAccountPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdList As New SqlCommand("SELECT intGLNumber, strDesc FROM " & If(blnPreviousYear, "tblAccountsLY", "tblAccounts") & _
                " WHERE bitInactive = 0 AND intGroupCode < 3 AND " & AccountFilter(enuFind) & " ORDER BY intGLNumber", cn)
            Using rdr As SqlDataReader = cmdList.ExecuteReader
                While rdr.Read
                    colAccounts.Add(New KeyValuePair(Of Integer, String)(CInt(rdr(0)), CStr(rdr(1))))
                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' The caller's typed letters start the search; an empty search shows every account.
        txtSearch.Text = strFirstSearch
        FillList()
    End Sub

    ''' <summary>
    ''' Postable accounts only (intGroupCode below 3, as the payroll import checks); linked and
    ''' inventory accounts are left out of the plain GL lists, because their balances belong to
    ''' the subledgers.
    ''' </summary>
    Private Function AccountFilter(ByVal FindType As AcctToFind) As String
        Select Case FindType
            Case AcctToFind.Bank, AcctToFind.Receipts, AcctToFind.Payments
                Return "bitBank = 1"
            Case AcctToFind.VAT
                Return "intAccType IN (1,2) AND bitBank = 0"
            Case AcctToFind.InventoryAssets
                Return "intAccType = 1 AND bitBank = 0"
            Case AcctToFind.Revenue
                Return "intAccType = 4"
            Case AcctToFind.Expense
                Return "intAccType = 5"
            Case AcctToFind.ServiceSets
                Return "intAccType IN (4,5)"
            Case AcctToFind.LandedCost
                Return "intAccType IN (2,5)"
            Case AcctToFind.AllGLEntry
                Return "bitIsLinkedAccount = 0 AND bitInventory = 0"
            Case AcctToFind.AllGLEntryNoBank
                Return "bitIsLinkedAccount = 0 AND bitInventory = 0 AND bitBank = 0"
            Case AcctToFind.AllAcctsNoBank
                Return "bitBank = 0"
            Case Else
                Return "1 = 1"
        End Select
    End Function

    ''' <summary>
    ''' Shows the accounts whose number or description contains the search text, and selects the
    ''' first so Enter picks it.
    ''' </summary>
    Private Sub FillList()
        Dim strFind As String = txtSearch.Text.Replace("-", "").Trim
        lvwAccounts.BeginUpdate()
        lvwAccounts.Items.Clear()
        For Each objAcct As KeyValuePair(Of Integer, String) In colAccounts
            If strFind.Length = 0 OrElse CStr(objAcct.Key).Contains(strFind) OrElse objAcct.Value.IndexOf(strFind, StringComparison.OrdinalIgnoreCase) >= 0 Then
                Dim itmAcct As ListViewItem = lvwAccounts.Items.Add(mSysFunctions.GetAccountNumberForDisplay(objAcct.Key))
                itmAcct.SubItems.Add(objAcct.Value)
                itmAcct.Tag = objAcct.Key
            End If
        Next
        lvwAccounts.EndUpdate()
        If lvwAccounts.Items.Count > 0 Then lvwAccounts.Items(0).Selected = True
        OK_Button.Enabled = lvwAccounts.SelectedItems.Count > 0
    End Sub

#End Region

#Region "Controls"

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        FillList()
    End Sub

    Private Sub lvwAccounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.SelectedIndexChanged
        OK_Button.Enabled = lvwAccounts.SelectedItems.Count > 0
    End Sub

    Private Sub lvwAccounts_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwAccounts.ItemActivate
        OK_Button.PerformClick()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If lvwAccounts.SelectedItems.Count = 0 Then Exit Sub
        intPickedAccount = CInt(lvwAccounts.SelectedItems(0).Tag)
        strPickedAccountDesc = lvwAccounts.SelectedItems(0).SubItems(1).Text
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

#End Region

End Class
