' A Windows Forms screen lists inventory and equipment items from tblInv in lvwMaster. When more
' than one stock location exists, it also shows the selected item's per-location figures from
' tblInvExt joined with tblInvLoc in lvwLocation. Each database routine here opens the shared
' connection cn if it isn't open and closes it in its Finally block. RefreshForm rebuilds the
' master list and reselects by position. The delete handler refuses items that sit in a BOM or
' still hold stock. DoSearch selects the first row whose part number or description matches the
' typed or passed text.
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient
Public Class frmInvItems
#Region " Globals "
    'Define a custom search form object
    Private myAdvSearchForm As frmInvAdvSearch
    'Check if a new part has been created
    Friend ItemPartNumberAdded As String = ""
#End Region
#Region " Form "
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        ' btnEdit's click is also what lvwMaster_ItemActivate raises through PerformClick.
        AddHandler btnNew.Click, AddressOf btnNew_Click
        AddHandler btnEdit.Click, AddressOf btnEdit_Click
    End Sub
    Private Sub frmInventory_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub
    Private Sub frmInventory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Set Status Bar To Display System Variables
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName

        ' The first load of both lists happens here, after the status bar shows the current
        ' company.
        RefreshForm()

    End Sub
    Public Sub RefreshForm()

        ' The selection is remembered by list position, not by part number, so after the reload
        ' the row at the same index is selected; -1 means nothing was selected.
        Dim myIndex As Integer = -1
        If lvwMaster.SelectedItems.Count > 0 Then myIndex = lvwMaster.SelectedItems(0).Index
        Try
            ' Open Database Connection
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' BeginUpdate stops repaints while the list is rebuilt; the matching EndUpdate sits in
            ' Finally so drawing resumes even when the load fails.
            lvwMaster.BeginUpdate()
            lvwMaster.Items.Clear()
            ' The location list is emptied because it belongs to a selection that the reload
            ' discards.
            lvwLocation.Items.Clear()
            ' Define SQL Command
            Dim mySQLCmd As New SqlCommand
            mySQLCmd.Connection = cn
            ' Populate List View
            If Not btnInactive.Checked Then
                ' Type 5 rows are excluded in both queries; when btnInactive is unchecked,
                ' inactive rows are excluded too, and when checked both active and inactive items
                ' appear.
                mySQLCmd.CommandText = "SELECT intType,strPartNumber,strDesc,decSumAvail,decSumAlloc,decSumOnHand,decSumOnOrder,decSumValue,bitInactive FROM tblInv WHERE bitInactive = 0 AND intType <> 5"
            Else
                mySQLCmd.CommandText = "SELECT intType,strPartNumber,strDesc,decSumAvail,decSumAlloc,decSumOnHand,decSumOnOrder,decSumValue,bitInactive FROM tblInv WHERE intType <> 5"
            End If
            Dim tmpViewOption As String
            ' The sort order comes from a system setting, and the ORDER BY is appended after the
            ' WHERE clause chosen above.
            If mSystemVariables.PL_InvSortDescription = False Then
                ' View by Part Number
                tmpViewOption = " ORDER BY strPartNumber"
            Else
                ' View by Description
                tmpViewOption = " ORDER BY strDesc"
            End If
            mySQLCmd.CommandText += tmpViewOption
            Using mySQLDR As SqlDataReader = mySQLCmd.ExecuteReader
                While mySQLDR.Read
                    Dim myItem As ListViewItem = Nothing
                    ' Type 1 rows get image 0 and type 4 rows get image 1.
                    Select Case CInt(mySQLDR.Item(0))
                        Case 1 ' Inventory Item
                            myItem = lvwMaster.Items.Add(CStr(mySQLDR.Item(1)), 0)
                        Case 4 ' Equipment Item
                            myItem = lvwMaster.Items.Add(CStr(mySQLDR.Item(1)), 1)
                    End Select
                    ' Populate Sub Items
                    myItem.SubItems.Add(CStr(mySQLDR.Item(2)))
                    ' Only inventory items get the quantity and value columns; equipment rows
                    ' carry just part number and description.
                    If CInt(mySQLDR.Item(0)) = 1 Then ' Item is an Inventory Item
                        Dim tmpVarPosn As Integer
                        For tmpVarPosn = 3 To 6
                            ' Reader columns 3 to 6 are available, allocated, on hand and on
                            ' order, shown as plain numbers; column 7, the value, is shown as
                            ' currency.
                            myItem.SubItems.Add(Format(CDec(mySQLDR.Item(tmpVarPosn)), "GENERAL NUMBER"))
                        Next
                        myItem.SubItems.Add(Format(CDec(mySQLDR.Item(7)), "CURRENCY"))
                    End If
                    ' Populate Item Image Index
                    If CBool(mySQLDR.Item(8)) = True Then myItem.ImageIndex = 2
                End While
                mySQLDR.Close()
            End Using
            ' Zero or one location collapses the location panel, and
            ' lvwMaster_SelectedIndexChanged then skips its location query.
            Dim mySQLCmdLoc As New SqlCommand("SELECT COUNT(strLocName) FROM tblInvLoc", cn)
            If CInt(mySQLCmdLoc.ExecuteScalar) < 2 Then
                SplitContainer1.Panel2Collapsed = True
            Else
                SplitContainer1.Panel2Collapsed = False
            End If
        Catch ex As Exception
            ' On any error the list is emptied rather than left half filled, then the error dialog
            ' is shown.
            lvwMaster.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            lvwMaster.EndUpdate()
            Try
                ' cn.State is used as a Boolean: Closed is 0, so any other state counts as True
                ' and triggers Close; a failure while closing is ignored.
                If cn.State Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
        Try
            If myIndex = -1 Then Exit Try
            If lvwMaster.Items.Count = 0 Then Exit Try
            ' The list may have shrunk since the last load. For example, index 7 with only 5 rows
            ' now reselects index 4.
            If myIndex > lvwMaster.Items.Count - 1 Then myIndex = lvwMaster.Items.Count - 1
            lvwMaster.Items(myIndex).Selected = True
            ' Scrolling to the last row first makes the next EnsureVisible scroll upward, which
            ' leaves the restored row near the top of the view.
            lvwMaster.EnsureVisible(lvwMaster.Items.Count - 1)
            lvwMaster.EnsureVisible(myIndex)
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " Master Options "
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' lvwMaster_KeyDown asks for confirmation before clicking this button, but a direct click
        ' on the button deletes without asking.
        If lvwMaster.SelectedItems.Count = 0 Then Exit Sub
        Dim mySelection As String = lvwMaster.SelectedItems(0).Text
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim mySQLCmdBOM As New SqlCommand("SELECT ISNULL(COUNT(strPartItemNumber),0) FROM tblInvBOM WHERE strPartItemNumber = @SQPartNumber", cn)
            mySQLCmdBOM.Parameters.AddWithValue("@SQPartNumber", mySelection)
            ' An item used as a component in any BOM can't be removed; the exception goes to the
            ' Catch below and is shown in the error dialog.
            If CLng(mySQLCmdBOM.ExecuteScalar) <> 0 Then Throw New Settings.InvalidUserOperationException("This item belongs to another inventory item's BOM list and can't be removed.")
            Dim mySQLCmd As New SqlCommand("SELECT decSumAvail, decSumAlloc, decSumOnHand, decSumValue, decSumOnOrder FROM tblInv WHERE strPartNumber = @SQPartNo", cn)
            mySQLCmd.Parameters.AddWithValue("@SQPartNo", mySelection)
            ' Starts at zero; the absolute sizes of the five stock totals are added together and
            ' the delete goes ahead only if the sum is 0.
            Dim myCounter As Decimal = Nothing
            Using mySQLDR As SqlDataReader = mySQLCmd.ExecuteReader
                While mySQLDR.Read
                    For myDimensions As Integer = 0 To 4
                        ' Absolute values stop positive and negative totals from cancelling. For
                        ' example, on hand -3 and value 3 give a sum of 6, so the delete is
                        ' refused.
                        myCounter = Decimal.Add(myCounter, Math.Abs(CDec(mySQLDR.Item(myDimensions))))
                    Next
                End While
                mySQLDR.Close()
            End Using
            ' If no tblInv row matches, the counter stays 0 and the delete runs against nothing.
            If myCounter <> 0 Then
                Throw New Settings.InvalidUserOperationException("This item currently has stock values or opening balances and can't be removed.")
            Else
                Dim mySQLDeleteCmd As New SqlCommand("DELETE FROM tblInv WHERE strPartNumber = @SQPartNo", cn)
                mySQLDeleteCmd.Parameters.AddWithValue("@SQPartNo", mySelection)
                mySQLDeleteCmd.ExecuteNonQuery()
                ' Other forms are refreshed only after a successful delete.
                mSystemVariables.MainForm.RefreshAllForms()
            End If
        Catch Ex As Exception
            mSystemVariables.ErrorDialog.Show(Ex, Me)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch ex As Exception
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Activating a row, by double-click or Enter, opens the edit form through btnEdit.
    ''' </summary>
    Friend Sub lvwMaster_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.ItemActivate
        ' Call the Edit Item Form
        btnEdit.PerformClick()

    End Sub
    Private Sub lvwMaster_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMaster.SelectedIndexChanged
        ' Populate Location ListView
        lvwLocation.Items.Clear()
        ' RefreshForm raises this event when it sets Selected after closing cn, which is why this
        ' handler opens the connection itself.
        If lvwMaster.SelectedItems.Count = 0 Then Exit Sub  ' Exit procedure
        If lvwMaster.SelectedItems(0).SubItems.Count = 1 Then Exit Sub
        ' A collapsed panel means fewer than two locations, so no location query is run.
        If SplitContainer1.Panel2Collapsed = True Then Exit Sub

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' One row comes back for each location that holds the part; columns 2 to 5 are
            ' quantities, 6 is value and 7 is the location type.
            Dim mySQLCmd As New SqlCommand("SELECT tblInvLoc.strLocName, tblInvLoc.strDesc, tblInvExt.decAvail, tblInvExt.decAlloc, tblInvExt.decOnHand, tblInvExt.decOnOrder, tblInvExt.decValue, tblInvLoc.intType FROM tblInvExt INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName WHERE (tblInvExt.strPartNumber = @SQPartNo)", cn)
            mySQLCmd.Parameters.AddWithValue("@SQPartNo", lvwMaster.SelectedItems(0).Text)
            Using mySQLDR As SqlDataReader = mySQLCmd.ExecuteReader
                While mySQLDR.Read
                    Dim myItem As ListViewItem = Nothing
                    ' The integer type is converted to the enum; any type other than Warehouse,
                    ' Truck or Job keeps the default image.
                    Dim myLocation As mEnums.PL_InvLocationTypes = CInt(mySQLDR.Item(7))
                    myItem = lvwLocation.Items.Add(CStr(mySQLDR.Item(0)))
                    myItem.SubItems.Add(CStr(mySQLDR.Item(1)))
                    For tmpVarPosn As Integer = 2 To 5
                        myItem.SubItems.Add(Format(CDec(mySQLDR.Item(tmpVarPosn)), "GENERAL NUMBER"))
                    Next
                    myItem.SubItems.Add(Format(CDec(mySQLDR.Item(6)), "CURRENCY"))
                    Select Case myLocation
                        Case mEnums.PL_InvLocationTypes.Warehouse : myItem.ImageIndex = 0
                        Case mEnums.PL_InvLocationTypes.Truck : myItem.ImageIndex = 1
                        Case mEnums.PL_InvLocationTypes.Job : myItem.ImageIndex = 2
                    End Select
                End While
                mySQLDR.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch ex As Exception
            End Try
        End Try

    End Sub
    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restore if minimised
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        ' bring window to the front
        mSystemVariables.MainForm.BringToFront()
    End Sub
    Private Sub lvwMaster_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwMaster.KeyDown
        ' The Delete key works only while btnDelete is enabled, so disabling the button also
        ' disables the key.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then
            If lvwMaster.SelectedItems.Count = 0 Then Exit Sub
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub
            btnDelete.PerformClick()
        End If
    End Sub
    Private Sub btnCostsUpdater_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCostsUpdater.Click
        ' A new costs updater is created each time and shown modally; this list isn't reloaded
        ' afterwards.
        Dim myCostsUpdaterForm As New frmInvCostsUpdater
        myCostsUpdaterForm.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' RefreshForm reads btnInactive.Checked to pick the query, so each toggle reloads with or
    ''' without inactive items.
    ''' </summary>
    Private Sub btnInactive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub
#End Region
#Region " Find "
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Searching runs on every keystroke, so the selection follows the text as it is typed.
        DoSearch()
    End Sub
    ''' <summary>
    ''' A SearchText argument takes precedence over txtSearch, and the routine exits when both are
    ''' empty. In prefix mode, "ab" matches part "AB-100" or a description starting "Abrasive"
    ''' because CompareMethod.Text ignores case. The part number is tested before the description,
    ''' and the first row in list order wins. Exact mode needs the whole text to match. Errors, such
    ''' as a row without a description subitem, are swallowed.
    ''' </summary>
    Friend Sub DoSearch(Optional ByVal SearchText As String = "", Optional ByVal ExactMatch As Boolean = False)
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub
        Dim mySearchText As String = ""
        If Len(SearchText) > 0 Then mySearchText = SearchText Else mySearchText = txtSearch.Text
        Try
            ' List View Navigation
            Dim myListCount As Integer = lvwMaster.Items.Count - 1
            Dim myListItem As ListViewItem
            For myItemPosn As Integer = 0 To myListCount
                myListItem = lvwMaster.Items(myItemPosn)
                If ExactMatch = False Then
                    If StrComp(mySearchText, Mid(myListItem.Text, 1, Len(mySearchText)), CompareMethod.Text) = 0 Then
                        myListItem.Selected = True
                        ' Scrolling to the end before the match brings the matched row near the
                        ' top of the view, as in RefreshForm.
                        lvwMaster.EnsureVisible(lvwMaster.Items.Count - 1)
                        myListItem.EnsureVisible()
                        Exit For
                    End If
                    If StrComp(mySearchText, Mid(myListItem.SubItems(1).Text, 1, Len(mySearchText)), CompareMethod.Text) = 0 Then
                        myListItem.Selected = True
                        lvwMaster.EnsureVisible(lvwMaster.Items.Count - 1)
                        myListItem.EnsureVisible()
                        Exit For
                    End If
                Else
                    If StrComp(mySearchText, myListItem.Text, CompareMethod.Text) = 0 Then
                        myListItem.Selected = True
                        lvwMaster.EnsureVisible(lvwMaster.Items.Count - 1)
                        myListItem.EnsureVisible()
                        Exit For
                    End If
                    If StrComp(mySearchText, myListItem.SubItems(1).Text, CompareMethod.Text) = 0 Then
                        myListItem.Selected = True
                        lvwMaster.EnsureVisible(lvwMaster.Items.Count - 1)
                        myListItem.EnsureVisible()
                        Exit For
                    End If
                End If
            Next
        Catch
        End Try
    End Sub
    Private Sub btnAdvSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvSearch.Click
        If myAdvSearchForm Is Nothing Then myAdvSearchForm = New frmInvAdvSearch
        If myAdvSearchForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The Count is used as a Boolean, so a nonzero count means a row was chosen; its part
            ' number is then searched with ExactMatch so only an identical entry is selected.
            If myAdvSearchForm.lvwMaster.SelectedItems.Count Then DoSearch(myAdvSearchForm.lvwMaster.SelectedItems.Item(0).Text, True)
        End If
    End Sub
#End Region

    Private Sub btnBarcode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBarcode.Click
        ' A new barcode loader is created each time and shown modally over this form.
        Dim myLoader As New frmInvBarcodeLoader
        myLoader.ShowDialog(Me)
    End Sub

    Private Sub btnForecast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnForecast.Click
        ' A new forecast form is created each time and shown modally; nothing here reads its
        ' result.
        Dim myForecast As New frmInvForecast
        myForecast.ShowDialog(Me)
    End Sub

End Class
