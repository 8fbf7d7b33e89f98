Imports System.Data.SqlClient

''' <summary>
''' Moves stock between two locations. The quantity leaves one tblInvExt row and enters the other
''' with its share of the value at the average cost of the source, so the item's totals and the
''' ledger do not change; each move is kept as a tracking entry of two rows (out and in) and the
''' transfer's date in tblInvTrfDoc.
''' </summary>
Public Class frmInvTransfer

#Region " Form "
    ''' <summary>
    ''' Both location lists are filled from one ordered read of tblInvLoc, so they hold the same
    ''' names in the same order. The shared connection is opened only if needed and is closed again
    ''' in the Finally block.
    ''' </summary>
    Private Sub frmInvTransfer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        dtpDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDate.MaxDate = mSysVariables.dteMaximumAllowed
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Using rdr As SqlDataReader = New SqlCommand("SELECT strLocName FROM tblInvLoc ORDER BY strLocName", cn).ExecuteReader
                While rdr.Read
                    cboFrom.Items.Add(CStr(rdr(0)))
                    cboTo.Items.Add(CStr(rdr(0)))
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
        ' FindStringExact returns -1 when the user's default location is not listed, which leaves
        ' the source unselected; recording then stops at the location check.
        cboFrom.SelectedIndex = cboFrom.FindStringExact(PL_oCurrentUser.DefaultInvLocation)
        ClearForm()
    End Sub

    ''' <summary>
    ''' Besides emptying the inputs, this re-enables the header controls and the Record button that
    ''' a successful recording disabled, so a new transfer can be entered.
    ''' </summary>
    Private Sub ClearForm()
        lvwLines.Items.Clear()
        txtComment.Clear()
        txtPartNumber.Clear()
        nudQty.Value = 0
        dtpDate.Value = mSysVariables.dteSessionDate
        For Each ctlEdit As Control In pnlHeader.Controls
            ctlEdit.Enabled = True
        Next
        btnRecord.Enabled = True
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' The question is asked only while an unrecorded transfer still has lines; a recorded or
        ' empty form is cleared at once.
        If btnRecord.Enabled AndAlso lvwLines.Items.Count > 0 AndAlso MessageBox.Show("Are you sure you want to discard this transaction?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then Exit Sub
        ClearForm()
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then MainForm.WindowState = FormWindowState.Normal
        MainForm.BringToFront()
    End Sub
#End Region

#Region " Lines "
    Private Sub cmdFind_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind.Click
        ' The picker starts from whatever is already typed, and a picked part number replaces it
        ' only when the dialog returns OK.
        Dim frmPick As New frmInvPicker(frmInvPicker.InvTypeFind.Item, txtPartNumber.Text)
        If frmPick.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then txtPartNumber.Text = frmPick.strPickedPart
        frmPick.Dispose()
    End Sub

    ''' <summary>Adds the item and quantity entered above; an item already listed has the quantity added to its line.</summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Try
            If nudQty.Value <= 0 Then Throw New InvalidUserOperationException("Please enter a quantity to transfer.")
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The typed text may be either the part number or the bar code, and only items with
            ' intType 1 are accepted.
            Dim cmdPart As New SqlCommand("SELECT strPartNumber, strDesc FROM tblInv WHERE (strPartNumber = @SQPart OR strBarCode = @SQPart) AND intType = 1", cn)
            cmdPart.Parameters.AddWithValue("@SQPart", txtPartNumber.Text)
            Using rdr As SqlDataReader = cmdPart.ExecuteReader
                If Not rdr.Read Then Throw New InventoryNotFoundException("Part: " & txtPartNumber.Text)
                Dim lviLine As ListViewItem = Nothing
                For Each lviFind As ListViewItem In lvwLines.Items
                    ' Lines are matched on the part number read back from the database, so an item
                    ' entered once by bar code and once by part number ends up on a single line.
                    ' Each part therefore appears once in the list.
                    If lviFind.Text = CStr(rdr(0)) Then lviLine = lviFind
                Next
                If lviLine Is Nothing Then
                    lviLine = lvwLines.Items.Add(CStr(rdr(0)))
                    lviLine.SubItems.Add(CStr(rdr(1)))
                    lviLine.SubItems.Add("0")
                End If
                ' The running quantity is kept as text in the third column. For example, adding 3
                ' to a line showing "5" leaves "8".
                lviLine.SubItems(2).Text = CStr(CDec(lviLine.SubItems(2).Text) + nudQty.Value)
                rdr.Close()
            End Using
            txtPartNumber.Clear()
            nudQty.Value = 0
            txtPartNumber.Focus()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        ' Only the first selected line is removed.
        If lvwLines.SelectedItems.Count > 0 Then lvwLines.Items.Remove(lvwLines.SelectedItems(0))
    End Sub
#End Region

#Region " Record "
    ''' <summary>
    ''' Moves every line in one transaction. A quantity above what the source holds is refused when
    ''' the company does not allow negative stock; taking all the source holds takes all its value.
    ''' </summary>
    Private Sub btnRecord_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRecord.Click
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            ' The locations and lines are all checked before the connection opens or a transaction
            ' starts, so a refused request changes nothing.
            If cboFrom.SelectedIndex < 0 OrElse cboTo.SelectedIndex < 0 Then Throw New InvalidUserOperationException("Please select the locations to transfer from and to.")
            If cboFrom.Text = cboTo.Text Then Throw New InvalidUserOperationException("The locations to transfer from and to must differ.")
            If lvwLines.Items.Count = 0 Then Throw New InvalidUserOperationException("Please add the items to transfer.")
            If cn.State <> ConnectionState.Open Then cn.Open()
            sqlTrans = cn.BeginTransaction
            ' The company's negative-stock setting is read inside the same transaction as the
            ' moves.
            Dim blnAllowNeg As Boolean = CBool(New SqlCommand("SELECT bitNegInv FROM tblCoOpts", cn, sqlTrans).ExecuteScalar)
            ' The next tracking ID is the highest existing one plus one, or 1 when the table is
            ' empty. UPDLOCK with HOLDLOCK keeps the read range locked until commit or rollback,
            ' so a second transfer computing the same maximum waits instead of taking the same ID.
            Dim lngTrackID As Long = CLng(New SqlCommand("SELECT ISNULL(MAX(lngInvTrackID),0) + 1 FROM tblInvTracking WITH (UPDLOCK, HOLDLOCK)", cn, sqlTrans).ExecuteScalar)
            ' The source reference is the ID padded to nine digits. For example, ID 42 gives
            ' "ITR-000000042". It is stored on the header and on every detail row.
            Dim strSource As String = "ITR-" & Format(lngTrackID, "000000000")

            Dim cmdHead As New SqlCommand("INSERT INTO tblInvTracking VALUES (@SQID, @SQSysDate, @SQJourDate, @SQUser, 0, @SQModule, @SQSource, @SQDesc)", cn, sqlTrans)
            cmdHead.Parameters.AddWithValue("@SQID", lngTrackID)
            cmdHead.Parameters.AddWithValue("@SQSysDate", Date.Today)
            cmdHead.Parameters.AddWithValue("@SQJourDate", dtpDate.Value.Date)
            cmdHead.Parameters.AddWithValue("@SQUser", PL_oCurrentUser.UserName)
            cmdHead.Parameters.AddWithValue("@SQModule", mEnums.PL_InvTrackingModuleTypes.StockSetup)
            cmdHead.Parameters.AddWithValue("@SQSource", strSource)
            cmdHead.Parameters.AddWithValue("@SQDesc", txtComment.Text)
            cmdHead.ExecuteNonQuery()

            ' intLine counts list lines, not rows. Both sides of a line share the same number.
            Dim intLine As Integer = 0
            For Each lviLine As ListViewItem In lvwLines.Items
                intLine += 1
                Dim decQty As Decimal = CDec(lviLine.SubItems(2).Text)
                Dim decOnHand, decValue As Decimal
                ' Stock is read from the source location inside the transaction. A part with no
                ' tblInvExt row there fails the whole transfer.
                Dim cmdStock As New SqlCommand("SELECT decOnHand, decValue FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn, sqlTrans)
                cmdStock.Parameters.AddWithValue("@SQPart", lviLine.Text)
                cmdStock.Parameters.AddWithValue("@SQLoc", cboFrom.Text)
                Using rdr As SqlDataReader = cmdStock.ExecuteReader
                    If Not rdr.Read Then Throw New InventoryNotFoundException("Part: " & lviLine.Text)
                    decOnHand = CDec(rdr(0))
                    decValue = CDec(rdr(1))
                    rdr.Close()
                End Using
                ' The check applies only when the company disallows negative stock. With negatives
                ' allowed, a larger quantity still moves and the source goes below zero.
                If decQty > decOnHand And Not blnAllowNeg Then Throw New NoNegativeInventoryException("Item Number: " & lviLine.Text & " On Hand: " & decOnHand)
                ' Average cost of the source; nothing on hand moves no value.
                Dim decMove As Decimal = 0
                ' Suppose the source holds 10 units worth 125.00. Moving 4 gives 125.00 / 10 * 4 =
                ' 50.00. Moving 10 or more takes the full 125.00, so rounding leaves no residue at
                ' the source. With 0 or fewer units on hand, no value moves.
                If decOnHand > 0 Then decMove = If(decQty >= decOnHand, decValue, Math.Round(decValue / decOnHand * decQty, 2))
                ' The source is reduced first, using negated quantity and value. The destination
                ' then receives the same amounts, so the two tracking rows cancel each other.
                MoveStock(sqlTrans, lngTrackID, intLine, strSource, lviLine.Text, cboFrom.Text, -decQty, -decMove)
                MoveStock(sqlTrans, lngTrackID, intLine, strSource, lviLine.Text, cboTo.Text, decQty, decMove)
            Next

            ' Only the journal date is written to the transfer document. The link to its movements
            ' is the tracking entry inserted above.
            Dim cmdDoc As New SqlCommand("INSERT INTO tblInvTrfDoc (dteJournalDate) VALUES (@SQJourDate)", cn, sqlTrans)
            cmdDoc.Parameters.AddWithValue("@SQJourDate", dtpDate.Value.Date)
            cmdDoc.ExecuteNonQuery()
            sqlTrans.Commit()
        Catch ex As Exception
            Try
                ' Rollback undoes the header, every stock update and every tracking row written so
                ' far. A failure during rollback is swallowed so that the original error is the
                ' one shown.
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ' Leaving here keeps the form editable, so the user can correct the input and record
            ' again. The Finally block still closes the connection.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
        ' After a successful recording, the header is locked and Record is disabled so the same
        ' lines cannot be posted twice. New reverses this through ClearForm.
        For Each ctlEdit As Control In pnlHeader.Controls
            ctlEdit.Enabled = False
        Next
        btnRecord.Enabled = False
        MainForm.RefreshAllForms()
    End Sub

    ''' <summary>One side of a move: the stock row changes by the signed quantity and value, and a tracking row records it.</summary>
    Private Sub MoveStock(ByVal sqlTrans As SqlTransaction, ByVal lngTrackID As Long, ByVal intLine As Integer, ByVal strSource As String, ByVal strPart As String, ByVal strLoc As String, ByVal decQty As Decimal, ByVal decValue As Decimal)
        ' On-hand quantity is read before the update so the tracking row can store both the before
        ' and after quantities. If the location has no stock row, ExecuteScalar returns Nothing
        ' and the transfer is rolled back.
        Dim cmdOnHand As New SqlCommand("SELECT decOnHand FROM tblInvExt WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn, sqlTrans)
        cmdOnHand.Parameters.AddWithValue("@SQPart", strPart)
        cmdOnHand.Parameters.AddWithValue("@SQLoc", strLoc)
        Dim objOnHand As Object = cmdOnHand.ExecuteScalar
        If objOnHand Is Nothing Then Throw New InventoryNotFoundException("Part: " & strPart & " Location: " & strLoc)
        Dim decOnHand As Decimal = CDec(objOnHand)

        ' Available quantity moves by the same amount as on-hand quantity. Value moves by the
        ' signed share worked out by the caller.
        Dim cmdExt As New SqlCommand("UPDATE tblInvExt SET decOnHand = decOnHand + @SQQty, decAvail = decAvail + @SQQty, decValue = decValue + @SQValue WHERE strPartNumber = @SQPart AND strLocName = @SQLoc", cn, sqlTrans)
        cmdExt.Parameters.AddWithValue("@SQQty", decQty)
        cmdExt.Parameters.AddWithValue("@SQValue", decValue)
        cmdExt.Parameters.AddWithValue("@SQPart", strPart)
        cmdExt.Parameters.AddWithValue("@SQLoc", strLoc)
        cmdExt.ExecuteNonQuery()

        Dim cmdDT As New SqlCommand("INSERT INTO tblInvTrackingDT (lngInvTrackID,strPartNumber,strLocName,intLineNo,strSource,decQty,decQtyIn,decQtyOut,decValue,decValueIn,decValueOut,decRevenue,decCOGS,bitService,decVariance,decOnHand,decNewOnHand,bitNegTrans,bitIsOpRev,bitIsOpExpC,bitIsOpExpV) " & _
                                    "VALUES (@SQID,@SQPart,@SQLoc,@SQLine,@SQSource,@SQQty,@SQQtyIn,@SQQtyOut,@SQValue,@SQValueIn,@SQValueOut,0,0,0,0,@SQOnHand,@SQNewOnHand,@SQNeg,0,0,0)", cn, sqlTrans)
        cmdDT.Parameters.AddWithValue("@SQID", lngTrackID)
        cmdDT.Parameters.AddWithValue("@SQPart", strPart)
        cmdDT.Parameters.AddWithValue("@SQLoc", strLoc)
        cmdDT.Parameters.AddWithValue("@SQLine", intLine)
        cmdDT.Parameters.AddWithValue("@SQSource", strSource)
        cmdDT.Parameters.AddWithValue("@SQQty", decQty)
        ' The signed amounts are split into non-negative in and out columns. For example, the
        ' source side of a 4-unit move stores QtyIn 0 and QtyOut 4, and the destination side
        ' stores QtyIn 4 and QtyOut 0. Value is split the same way.
        cmdDT.Parameters.AddWithValue("@SQQtyIn", Math.Max(decQty, 0D))
        cmdDT.Parameters.AddWithValue("@SQQtyOut", Math.Max(-decQty, 0D))
        cmdDT.Parameters.AddWithValue("@SQValue", decValue)
        cmdDT.Parameters.AddWithValue("@SQValueIn", Math.Max(decValue, 0D))
        cmdDT.Parameters.AddWithValue("@SQValueOut", Math.Max(-decValue, 0D))
        cmdDT.Parameters.AddWithValue("@SQOnHand", decOnHand)
        cmdDT.Parameters.AddWithValue("@SQNewOnHand", decOnHand + decQty)
        ' The row is flagged as negative when the location was already below zero or ends below
        ' zero. For example, 3 on hand with -5 moved gives -2, so the flag is set.
        cmdDT.Parameters.AddWithValue("@SQNeg", decOnHand < 0 Or decOnHand + decQty < 0)
        cmdDT.ExecuteNonQuery()
    End Sub
#End Region

End Class
