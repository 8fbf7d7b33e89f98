' Edits one tax code: a two-character code, a description, an "allowed in" choice (all, sales or
' purchases) and a list of the taxes the code applies. The list has fixed columns: tax name,
' status text, rate, included Yes/No and refundable Yes/No. New and Edit fill a frmTaxCodeSub
' dialog and write its values back into those columns, and Edit parses the same texts back, so
' both methods must stay in step. The tax combo is refilled from tblTaxDef on every open, and the
' shared connection cn is opened only as needed and closed after the query. The edit handlers call
' GoodToGo so that OK is enabled only while the required fields are filled.
Imports System.Data.SqlClient
Public Class frmTaxCode

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = System.Windows.Forms.DialogResult.Cancel
        Close()
    End Sub

    ''' <summary>
    ''' Sales disables and unchecks the vendors box, and Purchases does the same to the customers
    ''' box. Unchecking raises that box's CheckedChanged, which also calls GoodToGo. Any other
    ''' index, such as -1, leaves both boxes as they are.
    ''' </summary>
    Private Sub cboAllowedIn_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAllowedIn.SelectedIndexChanged

        Select Case cboAllowedIn.SelectedIndex
            Case 0 ' All
                chkCustomers.Enabled = True
                chkVendors.Enabled = True
            Case 1 ' Sales
                chkVendors.Enabled = False
                chkVendors.Checked = False
                chkCustomers.Enabled = True
            Case 2 ' Purchases
                chkCustomers.Enabled = False
                chkCustomers.Checked = False
                chkVendors.Enabled = True
        End Select
        GoodToGo()
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Dim dlg As New frmTaxCodeSub
        Dim cmd As SqlClient.SqlCommand
        Dim item As ListViewItem, strTaxName As String

        Try
            ' The connection is opened only if it is not already open, so a connection that is
            ' already open is reused.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' populate cboTax
            cmd = New SqlClient.SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", cn)
            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While reader.Read
                    strTaxName = CStr(reader.Item(0))
                    ' Drops tax names that are already in the list, compared without case, so
                    ' "GST" in the list hides "gst" from the table. Blanking the name marks it as
                    ' taken so the Len test below skips it. This means a row can't hold a tax
                    ' twice.
                    For Each item In lvwTaxInCode.Items
                        If StrComp(item.Text, strTaxName, CompareMethod.Text) = 0 Then
                            strTaxName = ""
                            Exit For
                        End If
                    Next
                    If Len(strTaxName) > 0 Then dlg.cboTax.Items.Add(strTaxName)
                Loop
                reader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            dlg.Dispose()
            Return
        Finally
            Try
                ' cn.State is converted to Boolean, so any state other than Closed (zero) closes
                ' the connection. The empty Catch ignores errors raised while closing.
                If cn.State Then cn.Close()
            Catch : End Try
        End Try

        ' When every defined tax is already in the list, the combo stays empty and has no
        ' selection.
        If dlg.cboTax.Items.Count > 0 Then dlg.cboTax.SelectedIndex = 0
        ' The defaults for a new row are status Taxable and refundable checked.
        dlg.cboStatus.SelectedIndex = 0
        dlg.chkRefundable.Checked = True
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            With dlg
                item = lvwTaxInCode.Items.Add(.cboTax.Text)
                ' The index-to-text mapping here must match the text-to-index Select in cmdEdit,
                ' or edited rows will load with the wrong status.
                Select Case .cboStatus.SelectedIndex
                    Case 0 ' Tax
                        item.SubItems.Add("Taxable")
                    Case 1 ' Non-Taxable
                        item.SubItems.Add("Non-Taxable")
                    Case 2 ' Exempt
                        item.SubItems.Add("Exempt")
                End Select
                ' The rate is stored as text and read back by CDec in cmdEdit, which parses with
                ' the current culture.
                item.SubItems.Add(Format(.nudRate.Value, "GENERAL NUMBER"))
                If .chkIncluded.Checked Then
                    item.SubItems.Add("Yes")
                Else
                    item.SubItems.Add("No")
                End If
                If .chkRefundable.Checked Then
                    item.SubItems.Add("Yes")
                Else
                    item.SubItems.Add("No")
                End If
            End With
            GoodToGo()
        End If
        dlg.Dispose()

    End Sub

    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click

        Dim dlg As frmTaxCodeSub, item As ListViewItem
        Dim cmd As SqlClient.SqlCommand
        Dim strTaxName As String, entry As ListViewItem

        ' With no row selected, Edit does nothing and no query is run.
        If lvwTaxInCode.SelectedItems.Count = 0 Then Exit Sub
        dlg = New frmTaxCodeSub

        ' populate cboTax
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            cmd = New SqlClient.SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", cn)
            Using reader As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While reader.Read
                    strTaxName = CStr(reader.Item(0))
                    For Each item In lvwTaxInCode.Items
                        If StrComp(item.Text, strTaxName, CompareMethod.Text) = 0 Then
                            strTaxName = ""
                            Exit For
                        End If
                    Next
                    If Len(strTaxName) > 0 Then dlg.cboTax.Items.Add(strTaxName)
                Loop
                reader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            dlg.Dispose()
            Return
        Finally
            Try
                If cn.State Then cn.Close()
            Catch : End Try
        End Try

        entry = lvwTaxInCode.SelectedItems(0)
        With dlg
            ' The filter loop above removed the row's own tax, because that tax is in the list. It
            ' is added back and selected so the row can keep its current tax. Items.Add returns
            ' the new index.
            .cboTax.SelectedIndex = .cboTax.Items.Add(entry.Text)
            ' Status text that matches none of the three cases leaves the status combo with no
            ' selection.
            Select Case entry.SubItems(1).Text
                Case "Taxable"
                    .cboStatus.SelectedIndex = 0
                Case "Exempt"
                    .cboStatus.SelectedIndex = 2
                Case "Non-Taxable"
                    .cboStatus.SelectedIndex = 1
            End Select
            ' CDec throws if the rate text is not numeric. The text is only written by the Format
            ' calls in this form.
            .nudRate.Value = CDec(entry.SubItems(2).Text)
            If StrComp(entry.SubItems(3).Text, "Yes", CompareMethod.Text) = 0 Then    ' chkIncluded
                .chkIncluded.Checked = True
            Else
                .chkIncluded.Checked = False
            End If
            If StrComp(entry.SubItems(4).Text, "Yes", CompareMethod.Text) = 0 Then
                .chkRefundable.Checked = True
            Else
                .chkRefundable.Checked = False
            End If
        End With
        If dlg.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            With dlg
                ' The selected row is overwritten in place, keeping its position in the list.
                entry.Text = .cboTax.Text
                Select Case .cboStatus.SelectedIndex
                    Case 0 ' Tax
                        entry.SubItems(1).Text = "Taxable"
                    Case 1 ' Non-Taxable
                        entry.SubItems(1).Text = "Non-Taxable"
                    Case 2 ' Exempt
                        entry.SubItems(1).Text = "Exempt"
                End Select
                entry.SubItems(2).Text = Format(.nudRate.Value, "GENERAL NUMBER")
                If .chkIncluded.Checked Then
                    entry.SubItems(3).Text = "Yes"
                Else
                    entry.SubItems(3).Text = "No"
                End If
                If .chkRefundable.Checked Then
                    entry.SubItems(4).Text = "Yes"
                Else
                    entry.SubItems(4).Text = "No"
                End If
            End With
            GoodToGo()
        End If
        dlg.Dispose()

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click

        If lvwTaxInCode.SelectedItems.Count = 0 Then Exit Sub
        ' Only the first selected row is removed. Its tax appears again in the next New or Edit,
        ' because the combo is rebuilt from the table each time.
        lvwTaxInCode.Items.Remove(lvwTaxInCode.SelectedItems(0))
        GoodToGo()

    End Sub

    ''' <summary>
    ''' Activating a row (for example by double-click or Enter) runs the same path as the Edit
    ''' button.
    ''' </summary>
    Private Sub lvwTaxInCode_ItemActivate(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwTaxInCode.ItemActivate

        cmdEdit.PerformClick()

    End Sub

    ''' <summary>
    ''' The checks run in order and stop at the first one that fails. The code must be exactly two
    ''' characters, so "G" or "GST" disables OK, and a description, an "allowed in" choice and at
    ''' least one tax row are also required. This sub is Friend, so it can be called from outside
    ''' the class.
    ''' </summary>
    Friend Sub GoodToGo()

        If Len(txtCode.Text) <> 2 Then
            OK_Button.Enabled = False
        ElseIf Len(txtDesc.Text) = 0 Then
            OK_Button.Enabled = False
        ElseIf cboAllowedIn.SelectedIndex < 0 Then
            OK_Button.Enabled = False
        ElseIf lvwTaxInCode.Items.Count = 0 Then
            OK_Button.Enabled = False
        Else
            OK_Button.Enabled = True
        End If

    End Sub

    Private Sub txtCode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtCode.TextChanged

        GoodToGo()

    End Sub

    Private Sub txtDesc_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDesc.TextChanged

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Rechecks OK whenever a box changes, including the forced uncheck from cboAllowedIn.
    ''' </summary>
    Private Sub chkVendors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkVendors.CheckedChanged

        GoodToGo()

    End Sub

    Private Sub chkCustomers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCustomers.CheckedChanged

        GoodToGo()

    End Sub
End Class
