Imports System.Data.SqlClient

''' <summary>
''' Keeps the price lists (tblPricelists). Every item has a selling price on every list, because
''' the sales and purchase screens only ever update tblInvPrice rows, so a new list gets a zero
''' price row for each item and a deleted list takes its prices with it.
''' </summary>
Public Class frmInvPricelists

#Region " Form "
    Private Sub frmInvPricelists_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        RefreshForm()
        ' Clicking New leaves the name box empty and editable, so the first Save on a fresh form
        ' inserts a new list rather than updating one.
        btnNew.PerformClick()
    End Sub

    ''' <summary>
    ''' Rebuilds the grid from tblPricelists in name order. Save and Delete call it after they
    ''' commit, so the grid always shows what is stored.
    ''' </summary>
    Public Sub RefreshForm()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            lvwPricelists.BeginUpdate()
            lvwPricelists.Items.Clear()
            ' The SELECT column order sets reader indexes 0 to 3, and so the subitem order that
            ' the selection handler reads back by position.
            Using rdr As SqlDataReader = New SqlCommand("SELECT strPricelist, strDesc, bitInactive, bitShowZeroSellingPrice FROM tblPricelists ORDER BY strPricelist", cn).ExecuteReader
                While rdr.Read
                    With lvwPricelists.Items.Add(CStr(rdr(0)))
                        .SubItems.Add(If(IsDBNull(rdr(1)), "", CStr(rdr(1))))
                        .SubItems.Add(If(CBool(rdr(2)), "Yes", "No"))
                        ' A null bitShowZeroSellingPrice is shown as No.
                        .SubItems.Add(If(Not IsDBNull(rdr(3)) AndAlso CBool(rdr(3)), "Yes", "No"))
                    End With
                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            ' On a read error the grid is emptied instead of being left half filled.
            lvwPricelists.Items.Clear()
            ErrorDialog.Show(ex, Me)
        Finally
            ' EndUpdate is in Finally so that each BeginUpdate is paired and the grid repaints
            ' even after an error.
            lvwPricelists.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restoring first is needed because BringToFront alone leaves a minimized main window
        ' minimized.
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub
#End Region

#Region " Edit "
    ''' <summary>A list picked from the grid is edited in place; its name keys the prices, so it stays fixed.</summary>
    Private Sub lvwPricelists_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPricelists.SelectedIndexChanged
        ' Clearing the selection, as btnNew does, also raises this event with nothing selected.
        ' The early exit leaves the boxes untouched.
        If lvwPricelists.SelectedItems.Count = 0 Then Exit Sub
        With lvwPricelists.SelectedItems(0)
            txtPricelist.Text = .Text
            txtDesc.Text = .SubItems(1).Text
            ' RefreshForm writes Yes/No text, and this turns it back into check states, so both
            ' places must use the same words.
            chkInactive.Checked = .SubItems(2).Text = "Yes"
            chkShowZero.Checked = .SubItems(3).Text = "Yes"
        End With
        ' ReadOnly doubles as the mode flag for btnSave: when set, Save updates the list; when
        ' clear, it inserts one.
        txtPricelist.ReadOnly = True
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The selection handler exits when nothing is selected, so the clears below are not
        ' overwritten.
        lvwPricelists.SelectedItems.Clear()
        txtPricelist.ReadOnly = False
        txtPricelist.Clear()
        txtDesc.Clear()
        chkInactive.Checked = False
        chkShowZero.Checked = False
        txtPricelist.Focus()
    End Sub

    ''' <summary>Adds a new list with a zero price for every item, or updates the list being edited.</summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim sqlTrans As SqlTransaction = Nothing
        ' The name is trimmed, so an all-space name counts as empty and is refused before any
        ' connection is opened.
        Dim strList As String = Trim(txtPricelist.Text)
        Try
            If Len(strList) = 0 Then Throw New InvalidUserOperationException("Please enter a price list name to continue.")
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction
            ' The command starts as an UPDATE. For a new list its text is swapped to an INSERT,
            ' and the four parameters added afterwards serve either text.
            Dim cmdSave As New SqlCommand("UPDATE tblPricelists SET strDesc = @SQDesc, bitInactive = @SQInactive, bitShowZeroSellingPrice = @SQShowZero WHERE strPricelist = @SQList", cn, sqlTrans)
            If Not txtPricelist.ReadOnly Then
                Dim cmdExists As New SqlCommand("SELECT COUNT(*) FROM tblPricelists WHERE strPricelist = @SQList", cn, sqlTrans)
                cmdExists.Parameters.AddWithValue("@SQList", strList)
                If CInt(cmdExists.ExecuteScalar) > 0 Then Throw New InvalidUserOperationException("A price list with this name already exists.")
                cmdSave.CommandText = "INSERT INTO tblPricelists (strPricelist, strDesc, bitInactive, bitShowZeroSellingPrice) VALUES (@SQList, @SQDesc, @SQInactive, @SQShowZero)"
                ' One zero-price row per tblInv item is added for the new list, for example 120
                ' items give 120 rows. It runs in the same transaction as the list insert, so both
                ' stand or fall together.
                Dim cmdPrices As New SqlCommand("INSERT INTO tblInvPrice (strPartNumber, strPricelist, decSelling) SELECT strPartNumber, @SQList, 0 FROM tblInv", cn, sqlTrans)
                cmdPrices.Parameters.AddWithValue("@SQList", strList)
                cmdPrices.ExecuteNonQuery()
            End If
            cmdSave.Parameters.AddWithValue("@SQList", strList)
            cmdSave.Parameters.AddWithValue("@SQDesc", txtDesc.Text)
            cmdSave.Parameters.AddWithValue("@SQInactive", chkInactive.Checked)
            cmdSave.Parameters.AddWithValue("@SQShowZero", chkShowZero.Checked)
            cmdSave.ExecuteNonQuery()
            sqlTrans.Commit()
        Catch ex As Exception
            ' The rollback is wrapped so that a failure there cannot replace the original error
            ' shown next.
            Try
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ' Leaving before the refresh keeps the user's input in the boxes so it can be
            ' corrected.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        RefreshForm()
        ' Reselecting the saved list sets the name box read-only through the selection handler, so
        ' a second Save updates rather than inserting again.
        SelectList(strList)
    End Sub

    ''' <summary>A list still given to a customer is kept; otherwise it goes with all its prices.</summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwPricelists.SelectedItems.Count = 0 Then Exit Sub
        Dim strList As String = lvwPricelists.SelectedItems(0).Text
        If MessageBox.Show("Are you sure you want to remove this price list?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction
            ' The customer check runs inside the transaction, before anything is deleted.
            Dim cmdUsed As New SqlCommand("SELECT COUNT(*) FROM tblCustomers WHERE strPricelist = @SQList", cn, sqlTrans)
            cmdUsed.Parameters.AddWithValue("@SQList", strList)
            If CInt(cmdUsed.ExecuteScalar) > 0 Then Throw New InvalidUserOperationException("This price list is given to customers and can't be removed.")
            ' Price rows are removed before the list row, both in one transaction, so neither goes
            ' without the other.
            For Each strSQL As String In New String() {"DELETE FROM tblInvPrice WHERE strPricelist = @SQList", "DELETE FROM tblPricelists WHERE strPricelist = @SQList"}
                Dim cmdDelete As New SqlCommand(strSQL, cn, sqlTrans)
                cmdDelete.Parameters.AddWithValue("@SQList", strList)
                cmdDelete.ExecuteNonQuery()
            Next
            sqlTrans.Commit()
        Catch ex As Exception
            Try
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        RefreshForm()
        ' New clears the boxes, which still show the removed list.
        btnNew.PerformClick()
    End Sub

    Private Sub SelectList(ByVal strList As String)
        For Each lviList As ListViewItem In lvwPricelists.Items
            ' The match ignores case, and every matching row is selected and scrolled into view.
            If StrComp(lviList.Text, strList, CompareMethod.Text) = 0 Then lviList.Selected = True : lviList.EnsureVisible()
        Next
    End Sub
#End Region

End Class
