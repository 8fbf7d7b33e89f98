' Lists a location's items with their book quantities, works out each counted row's difference,
' and posts those differences in one transaction. Choosing a location or pressing New reloads the
' sheet through LoadSheet, and ConfirmDiscard runs first in both cases. An edit to the counted
' column goes through SetCounted, which fills the difference column, and Record reads only that
' column. After a successful Record the form locks until the sheet is reloaded. The PDT form uses
' FindRow and SetCounted to add quantities from a file to the same sheet.
Imports System.Data.SqlClient

''' <summary>
''' Stock count of one location: the stock items are listed with what the books hold, the user
''' enters what was counted, and Record posts each difference as an adjustment at average cost
''' (clInvEntry and clGLEntry in one transaction, the balance on the adjustment write-off account).
''' The tracking entry is sourced "Stock Count", which is how the stock count reports find it.
''' Rows left blank were not counted and are not changed.
''' </summary>
Public Class frmInvCount

#Region " Globals "
    ''' <summary>
    ''' Column 1 holds the description. COL_DIFF holds counted minus on hand, so a positive value
    ''' adds stock and a negative one removes it.
    ''' </summary>
    Protected Const COL_PART As Integer = 0, COL_ONHAND As Integer = 2, COL_COUNTED As Integer = 3, COL_DIFF As Integer = 4
    ''' <summary>
    ''' Set to the journal number after a successful Record; LoadSheet resets it to 0.
    ''' </summary>
    Protected lngJournalID As Long = 0
    ''' <summary>Index of the location the sheet was filled for, so a refused discard can restore it.</summary>
    Private intLocationIndex As Integer = -1
#End Region

#Region " Form "
    Private Sub frmInvCount_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ' The date picker is limited to the allowed posting range and starts at the session date.
        dtpDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDate.MaxDate = mSysVariables.dteMaximumAllowed
        dtpDate.Value = mSysVariables.dteSessionDate
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using rdr As SqlDataReader = New SqlCommand("SELECT strLocName FROM tblInvLoc ORDER BY strLocName", cn).ExecuteReader
                While rdr.Read
                    cboLocation.Items.Add(CStr(rdr(0)))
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
        ' Selecting the user's default location raises SelectedIndexChanged, which loads the
        ' sheet. If the default is not in the list, FindStringExact gives -1 and nothing is
        ' selected.
        cboLocation.SelectedIndex = cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation)
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        If Not ConfirmDiscard() Then Exit Sub
        txtComment.Clear()
        LoadSheet()
    End Sub

    Private Sub cboLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboLocation.SelectedIndexChanged
        ' The handler sets SelectedIndex itself when it restores a refused change. That raises
        ' this event again, and this check ends the second call.
        If cboLocation.SelectedIndex = intLocationIndex Then Exit Sub
        If Not ConfirmDiscard() Then
            cboLocation.SelectedIndex = intLocationIndex
            Exit Sub
        End If
        intLocationIndex = cboLocation.SelectedIndex
        LoadSheet()
    End Sub

    ''' <summary>True when nothing counted would be lost, or the user agrees to lose it.</summary>
    Private Function ConfirmDiscard() As Boolean
        ' A recorded count has Record disabled, so the user can leave it without being asked.
        If Not btnRecord.Enabled Then Return True
        For Cntr As Integer = 1 To flxCount.Rows.Count - 1
            ' One counted cell is enough to ask. The default button is Cancel, so pressing Enter
            ' keeps the count.
            If flxCount(Cntr, COL_COUNTED) IsNot Nothing AndAlso Not IsDBNull(flxCount(Cntr, COL_COUNTED)) Then
                Return MessageBox.Show("Are you sure you want to discard this count?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.OK
            End If
        Next
        Return True
    End Function

    ''' <summary>Lists the active stock items of the location with the quantity the books hold.</summary>
    Protected Sub LoadSheet()
        ' Editing and the header controls are unlocked again here, because a recorded count left
        ' them locked.
        flxCount.Rows.Count = 1
        flxCount.AllowEditing = True
        btnRecord.Enabled = True
        cboLocation.Enabled = True
        dtpDate.Enabled = True
        lngJournalID = 0
        If cboLocation.SelectedIndex < 0 Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdSheet As New SqlCommand("SELECT tblInv.strPartNumber, tblInv.strDesc, tblInvExt.decOnHand FROM tblInv INNER JOIN tblInvExt ON tblInv.strPartNumber = tblInvExt.strPartNumber " & _
                                           "WHERE tblInv.intType = 1 AND tblInv.bitInactive = 0 AND tblInvExt.strLocName = @SQLoc ORDER BY " & If(PL_InvSortDescription, "tblInv.strDesc", "tblInv.strPartNumber"), cn)
            cmdSheet.Parameters.AddWithValue("@SQLoc", cboLocation.Text)
            flxCount.Redraw = False
            Using rdr As SqlDataReader = cmdSheet.ExecuteReader
                While rdr.Read
                    With flxCount.Rows.Add
                        .Item(COL_PART) = CStr(rdr(0))
                        .Item(1) = CStr(rdr(1))
                        .Item(COL_ONHAND) = CDec(rdr(2))
                    End With
                End While
                rdr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' The sheet is cleared so that a partly read list is never counted against.
            flxCount.Rows.Count = 1
        Finally
            flxCount.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region " Count "
    ''' <summary>Shows what the count changes; a negative count is taken as positive.</summary>
    Private Sub flxCount_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxCount.AfterEdit
        ' Only edits in the counted column change the difference.
        If e.Col <> COL_COUNTED Then Exit Sub
        SetCounted(e.Row, flxCount(e.Row, COL_COUNTED))
    End Sub

    ''' <summary>Puts a counted quantity on a sheet row (Nothing clears it) and works out the difference.</summary>
    Protected Sub SetCounted(ByVal intRow As Integer, ByVal objCounted As Object)
        ' A cleared count also clears the difference, and Record skips any row whose difference is
        ' Nothing.
        If objCounted Is Nothing OrElse IsDBNull(objCounted) OrElse Len(CStr(objCounted)) = 0 Then
            flxCount(intRow, COL_COUNTED) = Nothing
            flxCount(intRow, COL_DIFF) = Nothing
        Else
            ' The count is made positive and rounded to 2 places. For example, an entry of -7.256
            ' with 10 on hand gives 7.26 counted and -2.74 as the difference.
            Dim decCounted As Decimal = Math.Round(Math.Abs(CDec(objCounted)), 2)
            flxCount(intRow, COL_COUNTED) = decCounted
            flxCount(intRow, COL_DIFF) = decCounted - CDec(flxCount(intRow, COL_ONHAND))
        End If
    End Sub

    ''' <summary>The sheet row of an item, or -1 when the item is not on the sheet.</summary>
    Protected Function FindRow(ByVal strPart As String) As Integer
        For Cntr As Integer = 1 To flxCount.Rows.Count - 1
            ' The comparison ignores case, and the first matching row wins.
            If StrComp(CStr(flxCount(Cntr, COL_PART)), strPart, CompareMethod.Text) = 0 Then Return Cntr
        Next
        Return -1
    End Function
#End Region

#Region " Record "
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        flxCount.FinishEditing(True)
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            If cboLocation.SelectedIndex < 0 Then Throw New InvalidUserOperationException("Please select a location to continue.")
            Dim blnLines As Boolean = False
            ' Checked before any connection is opened, so a count with nothing to post ends with
            ' only a message.
            For Cntr As Integer = 1 To flxCount.Rows.Count - 1
                If flxCount(Cntr, COL_DIFF) IsNot Nothing AndAlso CDec(flxCount(Cntr, COL_DIFF)) <> 0 Then blnLines = True
            Next
            If Not blnLines Then Throw New InvalidUserOperationException("The count does not differ from the quantities on hand; there is nothing to record.")

            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction
            Dim clsInv As New clInvEntry(sqlTrans, clInvEntry.InvEntryType.Adjustments, dtpDate.Value)
            For Cntr As Integer = 1 To flxCount.Rows.Count - 1
                If flxCount(Cntr, COL_DIFF) IsNot Nothing AndAlso CDec(flxCount(Cntr, COL_DIFF)) <> 0 Then
                    ' The sheet row number is the line number, so the numbers can have gaps where
                    ' rows were skipped.
                    clsInv.Add(CStr(flxCount(Cntr, COL_PART)), cboLocation.Text, CDec(flxCount(Cntr, COL_DIFF)), Cntr)
                End If
            Next
            clsInv.uCommitJournal()

            Dim clsGL As New clGLEntry(sqlTrans, dtpDate.Value, False)
            clsGL.CallingModule = clGLEntry.JournalModule.aecjm_Inventory
            clsGL.EntryType = clGLEntry.JournalEntryType.aecjet_InventoryAdjustments
            clsGL.Comment = txtComment.Text
            clsGL.Source = "Stock Count"
            ' The write-off account is read for the count date inside the same transaction.
            Dim intAccount As Integer = New clLinkedAccounts(dtpDate.Value, sqlTrans).AdjustmentWriteoff
            ' The amount that AddToJournal returns feeds the balancing line on the write-off
            ' account.
            clInvEntry.AddBalancingEntry(clsGL, intAccount, clsInv.AddToJournal(clsGL, txtComment.Text), txtComment.Text)
            clsGL.uCommit()
            lngJournalID = clsGL.RETURNTransJournalNumber
            ' This needs the journal number, so it must come after clsGL.uCommit.
            clsInv.uCommitInvTrans(lngJournalID, mEnums.PL_InvTrackingModuleTypes.StockSetup, "Stock Count", txtComment.Text)
            sqlTrans.Commit()
        Catch ex As Exception
            Try
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            ' Exit Sub skips the lock below, so the user can correct the count and record again.
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' Locking stops the same count from being posted twice. New or a location change reloads
        ' the sheet and unlocks it.
        flxCount.AllowEditing = False
        btnRecord.Enabled = False
        cboLocation.Enabled = False
        dtpDate.Enabled = False
        MainForm.RefreshAllForms()
    End Sub
#End Region

End Class
