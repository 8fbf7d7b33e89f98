' Lists the inventory locations that hold a given part so the user can pick one in a dialog. The
' constructor stores the part number and a warehouses-only flag, and the Load handler reads them
' to query the shared connection cn and fill lvwInventory. Each row shows the location name, a
' type label, and the available and on-hand quantities. OK is enabled only while a row is
' selected, and activating a row also confirms the dialog.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Public Class frmInvLocationPicker

    Private strPartNumber As String
    Private blnWarehousesOnly As Boolean

    Public Sub New(ByVal PartNumber As String, ByVal ShowWarehousesOnly As Boolean)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        strPartNumber = PartNumber
        ' Load reads these two values, so they must be set here before the form is shown.
        blnWarehousesOnly = ShowWarehousesOnly

    End Sub

    Private Sub frmInvLocationPicker_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdLocations As SqlCommand = New SqlCommand("SELECT tblInvExt.strLocName, tblInvExt.decAvail, tblInvExt.decOnHand, tblInvLoc.intType FROM tblInvExt INNER JOIN tblInvLoc ON tblInvExt.strLocName = tblInvLoc.strLocName WHERE tblInvExt.strPartNumber = @SQPart", cn)
            ' This filter keeps only locations whose type is 0, and it must be appended before the
            ' ORDER BY clause.
            If blnWarehousesOnly Then cmdLocations.CommandText &= " AND tblInvLoc.intType = 0"
            cmdLocations.CommandText &= " ORDER BY strLocName"
            cmdLocations.Parameters.AddWithValue("@SQPart", strPartNumber)
            Using rdrLocations As SqlDataReader = cmdLocations.ExecuteReader
                While rdrLocations.Read
                    Dim NewItem As ListViewItem = lvwInventory.Items.Add(CStr(rdrLocations(0)))
                    ' The stored type code is mapped to a label for the second column.
                    Select Case CType(rdrLocations(3), mEnums.PL_InvLocationTypes)
                        Case mEnums.PL_InvLocationTypes.Warehouse
                            NewItem.SubItems.Add("Warehouse")
                        Case mEnums.PL_InvLocationTypes.InTransit
                            NewItem.SubItems.Add("In-Transit")
                        Case mEnums.PL_InvLocationTypes.Repair
                            NewItem.SubItems.Add("Repairs")
                    End Select
                    ' Quantities are formatted with thousands separators and two decimals, so
                    ' 1234.5 becomes "1,234.50".
                    NewItem.SubItems.Add(Format(CDec(rdrLocations(1)), "#,##0.00"))
                    NewItem.SubItems.Add(Format(CDec(rdrLocations(2)), "#,##0.00"))
                End While
                rdrLocations.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Clearing the list on error leaves no partially loaded rows to pick from.
            lvwInventory.Items.Clear()
        Finally
            Try
                ' The shared connection is closed whether loading succeeded or failed, and any
                ' error from closing is ignored.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lvwInventory_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwInventory.ItemActivate
        ' Activating a row confirms the dialog the same way clicking OK does.
        Me.OK_Button.PerformClick()
    End Sub

    Private Sub lvwInventory_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwInventory.SelectedIndexChanged
        If lvwInventory.SelectedItems.Count = 0 Then
            Me.OK_Button.Enabled = False
        Else
            Me.OK_Button.Enabled = True
        End If
    End Sub

End Class
