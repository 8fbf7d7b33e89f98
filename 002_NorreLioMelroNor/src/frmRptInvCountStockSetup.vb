' Dialog in which the user picks an inventory location and a filter (stock counts, other
' adjustments, or both), then one tracking record from a list, before OK is enabled. On load it
' fills the location combo from tblInvLoc rows with intType 0 and preselects the current user's
' default location. Setting the "both" option then reaches the shared change handler, which
' reloads the list. RefreshFormStockCounts lists the stock setup module's tracking records for the
' chosen location, and GoodToGo enables OK only when both a row and a location are selected. Each
' database step opens the shared connection if it isn't open and closes it in a Finally block.
Option Explicit On

Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings.mEnums

Public Class frmRptInvCountStockSetup
    Private Sub frmRptInvCountStockSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Items are added only while no location is selected, so if Load runs again after a
        ' location was chosen, the combo gets no duplicate names and the list isn't reset.
        If cboLocation.SelectedIndex < 0 Then
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                Dim cmdTemp As New SqlClient.SqlCommand("SELECT strLocName FROM tblInvLoc WHERE intType = 0 ORDER BY strLocName", mSystemVariables.cn)
                Using dtrTemp As SqlClient.SqlDataReader = cmdTemp.ExecuteReader
                    Do While dtrTemp.Read
                        cboLocation.Items.Add(CStr(dtrTemp(0)))
                    Loop
                    dtrTemp.Close()
                End Using
                ' FindStringExact returns -1 when the default name isn't in the list, which leaves
                ' no selection and keeps OK disabled. If the index does change,
                ' SelectedIndexChanged refreshes the list right here, and that refresh closes the
                ' shared connection in its own Finally.
                cboLocation.SelectedIndex = cboLocation.FindStringExact(mSystemVariables.PL_oCurrentUser.DefaultInvLocation)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                Try
                    ' ConnectionState.Closed is zero, so any other state converts to True and
                    ' leads to Close.
                    If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try
            ' Checking optBoth raises CheckedChanged, which refreshes the list for the options. It comes
            ' after the location is chosen because the query filters on cboLocation.Text.
            optBoth.Checked = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Setting DialogResult before Close lets the caller of ShowDialog tell OK from Cancel and
        ' read the selected row afterwards.
        DialogResult = Windows.Forms.DialogResult.OK
        Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Close()
    End Sub
    ''' <summary>
    ''' Both the radio that clears and the one that sets raise this, so one switch refreshes twice. A new location refreshes the list too.
    ''' </summary>
    Private Sub opt_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSCVariances.CheckedChanged, optBoth.CheckedChanged, optInvAdjustments.CheckedChanged, cboLocation.SelectedIndexChanged
        RefreshFormStockCounts()
    End Sub
    Private Sub RefreshFormStockCounts()
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            lvwStockCounts.BeginUpdate()
            lvwStockCounts.Items.Clear()
            Dim strSQL As String
            Dim cmdTemp As New SqlClient.SqlCommand
            cmdTemp.Connection = mSystemVariables.cn
            If optSCVariances.Checked Then
                ' The inner query gives each record a location taken from one detail row (TOP 1
                ' with no ORDER BY). The outer WHERE keeps only records whose location equals the
                ' combo text. Rows are sorted newest journal date first, and equal dates are
                ' ordered by the higher track ID.
                strSQL = "SELECT SC.lngInvTrackID, SC.strSource, SC.dteJournalDate, SC.strComment " & _
                "FROM (SELECT lngInvTrackID,  strSource, dteJournalDate, strComment, " & _
                "ISNULL((SELECT TOP 1 strLocName FROM tblInvTrackingDT " & _
                "WHERE tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID),'') AS strLocName " & _
                "FROM tblInvTracking " & _
                "WHERE intModule = @SQModule AND strSource = 'Stock Count') SC " & _
                "WHERE SC.strLocName = @SQLocName " & _
                "ORDER BY SC.dteJournalDate DESC, SC.lngInvTrackID DESC"
            ElseIf optInvAdjustments.Checked Then
                ' Same query as above, but it keeps every source except 'Stock Count'.
                strSQL = "SELECT SC.lngInvTrackID, SC.strSource, SC.dteJournalDate, SC.strComment " & _
                "FROM (SELECT lngInvTrackID,  strSource, dteJournalDate, strComment, " & _
                "ISNULL((SELECT TOP 1 strLocName FROM tblInvTrackingDT " & _
                "WHERE tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID),'') AS strLocName " & _
                "FROM tblInvTracking " & _
                "WHERE intModule = @SQModule AND strSource <> 'Stock Count') SC " & _
                "WHERE SC.strLocName = @SQLocName " & _
                "ORDER BY SC.dteJournalDate DESC, SC.lngInvTrackID DESC"
            Else
                ' The "both" case has no source filter.
                strSQL = "SELECT SC.lngInvTrackID, SC.strSource, SC.dteJournalDate, SC.strComment " & _
                "FROM (SELECT lngInvTrackID,  strSource, dteJournalDate, strComment, " & _
                "ISNULL((SELECT TOP 1 strLocName FROM tblInvTrackingDT " & _
                "WHERE tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID),'') AS strLocName " & _
                "FROM tblInvTracking " & _
                "WHERE intModule = @SQModule) SC " & _
                "WHERE SC.strLocName = @SQLocName " & _
                "ORDER BY SC.dteJournalDate DESC, SC.lngInvTrackID DESC"
            End If
            cmdTemp.CommandText = strSQL
            cmdTemp.Parameters.AddWithValue("@SQLocName", cboLocation.Text).SqlDbType = SqlDbType.NVarChar
            ' The enum value is passed as an int, so only records of the stock setup module are
            ' listed.
            cmdTemp.Parameters.AddWithValue("@SQModule", PL_InvTrackingModuleTypes.StockSetup).SqlDbType = SqlDbType.Int
            Using dtrTemp As SqlClient.SqlDataReader = cmdTemp.ExecuteReader
                Do While dtrTemp.Read
                    ' CStr throws on a DBNull, so a null ID, source or date stops the loop and the
                    ' error dialog shows a partly filled list. The comment column uses ToString,
                    ' which turns DBNull into an empty string.
                    With lvwStockCounts.Items.Add(CStr(dtrTemp(0)))
                        .SubItems.Add(CStr(dtrTemp(1)))
                        .SubItems.Add(CStr(dtrTemp(2)))
                        .SubItems.Add(dtrTemp(3).ToString())
                    End With
                Loop
                dtrTemp.Close()
            End Using
            ' Clearing the items removed any selection, so this call disables OK until the user
            ' picks a row again.
            GoodToGo()
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' EndUpdate runs even after an error, so the list view redraws.
            lvwStockCounts.EndUpdate()
            Try
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub
    Private Sub lvwStockCounts_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwStockCounts.SelectedIndexChanged
        GoodToGo()
    End Sub
    Private Sub GoodToGo()
        ' OK needs a selected record and a selected location. Both checks return early, so the
        ' button is enabled only when both hold.
        If lvwStockCounts.SelectedItems.Count = 0 Then
            OK_Button.Enabled = False
            Return
        End If
        If cboLocation.SelectedIndex < 0 Then
            OK_Button.Enabled = False
            Return
        End If
        OK_Button.Enabled = True
    End Sub
End Class
