' Suggests reorder quantities from recent sales, either company-wide or for one physical location,
' and saves them back. Load fills the location list and sets a default date range. cmdLoad_Click
' reads active items and the units sold in the range, then fills the grid with a daily average and
' a quantity covering nudDays days of stock. cmdSave_Click writes grid column 6 to tblInv or
' tblInvExt inside one transaction, using the scope recorded at load time. The shared connection
' cn is opened and closed around each database operation, and the grid handlers keep column 6 from
' going negative.
Imports NorreLio.Obberen.Common.Settings
Imports C1.Win.C1FlexGrid

Public Class frmInvForecast

    'Scope the grid was last loaded for
    Private mLoadedCompany As Boolean
    Private mLoadedLocation As String = ""

    Private Sub frmInvForecast_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The range is based on the session date rather than the machine clock.
        dtpFrom.Value = DateAdd(DateInterval.Day, -30, mSysVariables.dteSessionDate) 'Show last 30 days
        dtpTo.Value = mSysVariables.dteSessionDate

        'Setup UI
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Load Location List
            Dim cmd As New SqlClient.SqlCommand("SELECT strLocName FROM tblInvLoc WHERE intType = 0 ORDER BY strLocName", cn) 'Only retrieve physical locations
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    cboLocation.Items.Add(CStr(dr(0))) 'add each location to the combo box
                End While
                dr.Close() 'Close the reader
            End Using

            ' FindStringExact returns -1 when the user's default is not in the list, which leaves
            ' no selection. In location mode cmdLoad_Click then returns without a message.
            cboLocation.SelectedIndex = cboLocation.FindStringExact(PL_oCurrentUser.DefaultInvLocation) 'Default to user's inventory location

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub nudDays_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDays.Enter
        ' Selects all the text so typing replaces the old value.
        nudDays.Select(0, 1000) 'select all on the nud
    End Sub

    Private Sub optCompany_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optCompany.CheckedChanged
        ' The company-total option is only used by a location save, so it is disabled along with
        ' the location list.
        cboLocation.Enabled = Not optCompany.Checked
        Me.chkUpdateCompany.Enabled = Not optCompany.Checked
    End Sub

    Private Sub cmdLoad_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdLoad.Click

        'Dates must be in order to load
        If dtpFrom.Value > dtpTo.Value Then
            MessageBox.Show("Start date can't be after ending date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Return
        End If

        ' Returns silently; there is no message for a missing location.
        If optLocation.Checked And cboLocation.SelectedIndex < 0 Then Return 'Need a location selected

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            flxItems.Redraw = False
            ' Row 0 is the header, so a count of 1 means no data rows. cmdSave_Click relies on
            ' this as its empty check.
            flxItems.Rows.Count = 1 'Clear the items
            mLoadedCompany = optCompany.Checked
            mLoadedLocation = cboLocation.Text

            Dim cmd As New SqlClient.SqlCommand("", cn)
            If optCompany.Checked Then
                ' The subquery sums detail quantities of intModule 2 journals in the range and
                ' multiplies by -1, so negative detail quantities show as positive units. ISNULL
                ' makes an item with no movement report 0 rather than NULL.
                cmd.CommandText = "SELECT strPartNumber, strDesc, intReorderQty, " & _
                "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * -1 " & _
                "FROM tblInvTrackingDT INNER JOIN tblInvTracking " & _
                "ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                "WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND (tblInvTracking.intModule = 2) " & _
                "AND (tblInvTrackingDT.strPartNumber = tblInv.strPartNumber)) FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
            Else
                ' Same as the company query but also filtered on the detail row's location.
                cmd.CommandText = "SELECT strPartNumber, strDesc, intReorderQty, " & _
                "(SELECT ISNULL(SUM(tblInvTrackingDT.decQty),0) * -1 " & _
                "FROM tblInvTrackingDT INNER JOIN tblInvTracking " & _
                "ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                "WHERE (tblInvTracking.dteJournalDate BETWEEN @SQStart AND @SQFinish) AND (tblInvTracking.intModule = 2) " & _
                "AND (tblInvTrackingDT.strPartNumber = tblInv.strPartNumber) AND (tblInvTrackingDT.strLocName = @SQLocation))" & _
                "FROM tblInv WHERE (intType = 1) AND (bitInactive = 0)"
                cmd.Parameters.AddWithValue("@SQLocation", cboLocation.Text)
            End If

            If Not PL_InvSortDescription Then cmd.CommandText &= " ORDER BY strPartNumber" Else cmd.CommandText &= " ORDER BY strDesc"

            cmd.Parameters.AddWithValue("@SQStart", dtpFrom.Value)
            cmd.Parameters.AddWithValue("@SQFinish", dtpTo.Value)

            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                While dr.Read
                    'dr{0 - partnum, 1 - partdesc, 2 - current reorder, 3 - sold units}

                    Dim rw As Row = flxItems.Rows.Add
                    rw(1) = CStr(dr(0))
                    rw(2) = CStr(dr(1))
                    rw(3) = CInt(dr(2))
                    ' CInt rounds the decimal sum for display, but the average below uses the
                    ' unrounded value.
                    rw(4) = CInt(dr(3))

                    'Get the number of days from the start date to the end date provided
                    Dim nDays As Integer = CInt(DateDiff(DateInterval.Day, dtpFrom.Value, dtpTo.Value))
                    If nDays = 0 Then nDays = 1
                    'Daily average, the amount sold per day over the sales period
                    Dim monthAve As Decimal = CDec(dr(3)) / nDays
                    rw(5) = monthAve
                    ' Convert.ToInt32 rounds halves to even, so 1.5 x 3 = 4.5 becomes 4. Column 6
                    ' is the value that is edited and saved.
                    rw(6) = Convert.ToInt32(monthAve * nudDays.Value) 'quantity needed for the stock days

                End While
                dr.Close() 'Close the reader!
            End Using

        Catch ex As Exception
            flxItems.Rows.Count = 1
            ErrorDialog.Show(ex, Me)
        Finally
            flxItems.Redraw = True
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        ' With only the header row there is nothing to save.
        If flxItems.Rows.Count = 1 Then Return 'no items loaded

        Dim trns As SqlClient.SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every UPDATE runs in this transaction, so either all reorder points are stored or
            ' none are.
            trns = cn.BeginTransaction

            If mLoadedCompany Then
                'Save new reorder points to the current company
                For i As Integer = 1 To flxItems.Rows.Count - 1
                    Dim rw As Row = flxItems.Rows(i)
                    Dim cmd As New SqlClient.SqlCommand("UPDATE tblInv SET intReorderQty = @SQReorder WHERE strPartNumber = @SQPart", _
                                                        cn, trns)
                    ' CInt rounds any fractional value the user typed.
                    cmd.Parameters.AddWithValue("@SQReorder", CInt(rw(6)))
                    cmd.Parameters.AddWithValue("@SQPart", CStr(rw(1)))
                    ' An UPDATE that matches no row changes nothing, and no row is inserted.
                    cmd.ExecuteNonQuery()
                Next
            Else
                'Save to a particular location in the tblInvExt database
                For i As Integer = 1 To flxItems.Rows.Count - 1
                    Dim rw As Row = flxItems.Rows(i)
                    Dim cmd As New SqlClient.SqlCommand("UPDATE tblInvExt SET intReorderPoint = @SQReorder WHERE strPartNumber = @SQPart AND strLocName = @SQLocation", _
                                                        cn, trns)
                    cmd.Parameters.AddWithValue("@SQReorder", CInt(rw(6)))
                    cmd.Parameters.AddWithValue("@SQPart", CStr(rw(1)))
                    cmd.Parameters.AddWithValue("@SQLocation", mLoadedLocation)
                    ' Items without a tblInvExt row for this location are skipped the same way.
                    cmd.ExecuteNonQuery()
                Next

                If chkUpdateCompany.Checked Then 'Update company reorder
                    ' Runs after the location loop in the same transaction, so the sums include
                    ' the values just written. Each company reorder becomes the total across all
                    ' locations, or 0 when an item has no tblInvExt rows.
                    Dim updt As New SqlClient.SqlCommand("UPDATE tblInv SET intReorderQty = (SELECT ISNULL(SUM(intReorderPoint),0) FROM tblInvExt WHERE strPartNumber = tblInv.strPartNumber)", _
                                                         cn, trns)
                    updt.ExecuteNonQuery()
                End If
            End If

            trns.Commit()

        Catch ex As Exception
            Try
                ' trns is Nothing if opening the connection or starting the transaction failed.
                If Not trns Is Nothing Then trns.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ' Return still runs Finally to close the connection, but skips the success message.
            Return
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'After commit, display success
        MessageBox.Show("Reorder points saved successfully!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub

    'Keep reorder from having a negative value
    Private Sub flxItems_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxItems.AfterEdit
        Try
            ' The value is rounded to two places first, so -0.004 rounds to 0 and is not reset.
            If Math.Round(CDec(flxItems(e.Row, 6)), 2) < 0 Then
                flxItems(e.Row, 6) = 0D
                ' The value is already reset to 0; throwing only routes the message through
                ' ErrorDialog.
                Throw New InvalidUserOperationException("ReOrders can never be a negative value.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    'Keep reorder from having a negative value
    Private Sub flxItems_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles flxItems.KeyDown
        Try
            ' Only the main-keyboard minus is blocked. The numpad Subtract key is a different key
            ' code, so the AfterEdit check remains the guard.
            If flxItems.Selection.c1 = 6 Then
                If e.KeyCode = Windows.Forms.Keys.OemMinus Then
                    e.SuppressKeyPress = True
                End If
            End If
        Catch
        End Try
    End Sub
End Class
