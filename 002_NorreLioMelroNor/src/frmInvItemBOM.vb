Imports System.Data.SqlClient

''' <summary>
''' Picks one component of an item's bill of materials: the stock item, the warehouse it is taken
''' from and how many go into one build. frmInvItem reads the controls after OK.
''' </summary>
Public Class frmInvItemBOM

    ''' <summary>Components are drawn from warehouses only, the default one preselected.</summary>
    Private Sub frmInvItemBOM_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using rdrLoc As SqlDataReader = New SqlCommand("SELECT strLocName, bitDefault FROM tblInvLoc WHERE intType = 0 ORDER BY strLocName", cn).ExecuteReader
                While rdrLoc.Read
                    Dim intIndex As Integer = cboLocation.Items.Add(CStr(rdrLoc(0)))
                    If CBool(rdrLoc(1)) Then cboLocation.SelectedIndex = intIndex
                End While
                rdrLoc.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        If cboLocation.SelectedIndex < 0 AndAlso cboLocation.Items.Count > 0 Then cboLocation.SelectedIndex = 0
    End Sub

    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        Dim frmPick As New frmInvPicker(frmInvPicker.InvTypeFind.Item, txtPartNumber.Text)
        If frmPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtPartNumber.Text = frmPick.strPickedPart
            txtDesc.Text = frmPick.strPickedPartDesc
        End If
        frmPick.Dispose()
    End Sub

    Private Sub Controls_Changed(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPartNumber.TextChanged, cboLocation.SelectedIndexChanged
        OK_Button.Enabled = Len(txtPartNumber.Text) > 0 And cboLocation.SelectedIndex >= 0
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

End Class
