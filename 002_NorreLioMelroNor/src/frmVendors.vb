' Lists vendors in lvwVendors and drives the frmVendor dialog to add, edit and delete them,
' writing each add or edit inside one SQL transaction. RefreshForm fills the list from tblVendors
' and restores the earlier selection. DoSearch selects a row by name prefix or exact name, and it
' is used after saves and by the advanced search dialog. The add and edit handlers follow the same
' order: open the shared connection cn, preload lookup data into a new frmVendor, close cn, show
' the dialog, then reopen cn for the save. When a save fails they roll back and show the same
' dialog again, and history rows from the dialog become posted invoices and vendor transactions
' before the vendor's balance and year-to-date totals are recomputed.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings

Public Class frmVendors
    ''' <summary>
    ''' Created on the first advanced-search click and kept afterwards, so the same dialog instance,
    ''' with whatever state it holds, is shown on every later click.
    ''' </summary>
    Private myAdvSearchForm As frmVendorAdvSearch
    ''' <summary>
    ''' Cleared at the start of each add and set to the vendor name only when a save ends without an
    ''' add-another result. If the user saves with add-another and then cancels the next dialog, it
    ''' stays empty.
    ''' </summary>
    Friend VendorNameAdded As String = ""

    ''' <summary>
    ''' Shows the current company name, then fills the vendor list. RefreshForm opens and closes cn
    ''' itself.
    ''' </summary>
    Private Sub frmVendors_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        RefreshForm() 'calls dbconnection stuff
    End Sub

    Private Sub frmVendors_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Reloads the whole vendor list and then reselects the row at the same index as before, not
    ''' the same vendor. If rows were added or removed, a different vendor may end up selected.
    ''' </summary>
    Public Sub RefreshForm()
        ' -1 means no row was selected, which skips the reselect step at the end.
        Dim SelectedItemIndex As Integer = -1

        If lvwVendors.SelectedItems.Count > 0 Then SelectedItemIndex = lvwVendors.SelectedItems(0).Index

        Try
            ' cn is shared by every method here. Each method opens it only if it is not already
            ' open and closes it in its Finally block.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate stops the list from repainting while it is cleared and refilled.
            ' EndUpdate in the Finally block ends that state even if the query throws.
            lvwVendors.BeginUpdate()
            lvwVendors.Items.Clear()

            Dim cmdSearch As New SqlCommand
            With cmdSearch
                .Connection = cn
                ' When btnInactive is not checked, only rows with bitInactive = 0 are listed. When
                ' it is checked, every vendor is listed. Both queries sort by name, so row indexes
                ' follow name order.
                If btnInactive.Checked = False Then
                    .CommandText = "SELECT strVendName,decOpenOrders,decBalDue,decYTDPurch,bitInventoryVendor,bitInactive FROM tblVendors WHERE bitInactive = 0 ORDER BY strVendName"
                Else
                    .CommandText = "SELECT strVendName,decOpenOrders,decBalDue,decYTDPurch,bitInventoryVendor,bitInactive FROM tblVendors ORDER BY strVendName"
                End If

                Dim li As ListViewItem
                Using dtrRead As SqlDataReader = .ExecuteReader
                    Do While dtrRead.Read
                        ' Column 4 is bitInventoryVendor: inventory vendors get image 0 and all
                        ' others get image 1.
                        If CBool(dtrRead.Item(4)) = True Then
                            li = lvwVendors.Items.Add(CStr(dtrRead.Item(0)), 0)
                        Else
                            li = lvwVendors.Items.Add(CStr(dtrRead.Item(0)), 1)
                        End If
                        ' Columns 1 to 3 of the reader become the three subitem columns. Each is
                        ' shown with the VB named format "CURRENCY", which follows the current
                        ' culture's currency settings.
                        For i As Integer = 1 To 3
                            li.SubItems.Add(CStr(Format(CDec(dtrRead.Item(i)), "CURRENCY")))
                        Next
                        ' Column 5 is bitInactive. An inactive vendor's image is replaced by image
                        ' 2, whatever vendor type it has.
                        If CBool(dtrRead.Item(5)) = True Then
                            li.ImageIndex = 2
                        End If
                    Loop
                    dtrRead.Close()
                End Using
            End With
        Catch exp As Exception
            ' On failure the list keeps whatever rows were added before the error.
            ErrorDialog.Show(exp, Me)
        Finally
            lvwVendors.EndUpdate()
            Try
                ' Errors from closing cn are ignored so they cannot hide the result or the error
                ' already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'nothing
            End Try
        End Try

        'reselect the appropriate index if available
        Try
            ' Nothing was selected before the refresh, so nothing is reselected.
            If SelectedItemIndex = -1 Then Exit Sub
            If lvwVendors.Items.Count = 0 Then Exit Sub
            ' Clamps the old index to the new last row. For example, if index 5 was selected and
            ' only 3 rows remain, row 2 is selected.
            If SelectedItemIndex > (lvwVendors.Items.Count - 1) Then SelectedItemIndex = (lvwVendors.Items.Count - 1)
            lvwVendors.Items(SelectedItemIndex).Selected = True
            ' Scrolls to the bottom first, so the next call scrolls back up to the selected row
            ' rather than stopping at the first place it becomes visible.
            lvwVendors.EnsureVisible(lvwVendors.Items.Count - 1)
            lvwVendors.EnsureVisible(SelectedItemIndex)
        Catch
            'nothing
        End Try
    End Sub

    ''' <summary>
    ''' Builds a blank frmVendor, shows it, and inserts the vendor, its tax exemptions and any
    ''' history invoices in one transaction. A Retry result saves and then starts again with a new
    ''' blank form. A failed save rolls back and shows the same form again with its entries kept.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        VendorNameAdded = ""
' Target of the add-another loop. Each pass builds a new frmVendor, so nothing entered in the
' previous dialog carries over.
DoItAgain:
99:     Dim MyForm As New frmVendor

        'set defaults
        MyForm.cmdAddAnother.Visible = True
        ' Defaults for a new vendor: the first delivery method, "Never" as the last-updated text,
        ' and the session date as the vendor-since date.
        MyForm.cboDelMethod.SelectedIndex = 0
        MyForm.lblLastUpdated.Text = "Never"
        MyForm.dtpSince.Value = mSysVariables.dteSessionDate

        'tax codes
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Column 0 is the display text "code - description", column 1 is the bare code, and
            ' column 2 is the flag that marks a default tax code for vendors. Only codes whose
            ' intAllowedJournals is 0 or 2 are offered.
            Dim cmdGetDefTaxCode As New SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode, bitDefVendors FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 2 ORDER BY strTaxCode", cn)
            Using dtrTaxCodes As SqlDataReader = cmdGetDefTaxCode.ExecuteReader
                Dim i As Integer
                With MyForm
                    Do While dtrTaxCodes.Read
                        ' i is the index of the item just added to cboTaxCode. The same row goes
                        ' into cboTaxCodeHidden at the same index, so the two combos stay aligned.
                        ' The save code relies on this to turn a visible selection into a bare
                        ' code.
                        i = .cboTaxCode.Items.Add(CStr(dtrTaxCodes.Item(0)))
                        .cboTaxCodeHidden.Items.Add(CStr(dtrTaxCodes.Item(1)))

                        'see if it is a default tax code
                        If CBool(dtrTaxCodes.Item(2)) = True Then .cboTaxCode.SelectedIndex = i
                    Loop
                End With
                dtrTaxCodes.Close()
            End Using

            'select the first item if a default tax code was not found
            With MyForm
                ' With no flagged default, the first code is selected. An empty tax code table
                ' leaves no code selected, and the save then writes NULL.
                If .cboTaxCode.SelectedIndex < 0 And .cboTaxCode.Items.Count > 0 Then
                    .cboTaxCode.SelectedIndex = 0
                End If
            End With

        Catch exp As Exception
            ErrorDialog.Show(exp, Me)
            ' If the lookup fails, the dialog is never shown and nothing is saved.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'nothing
            End Try
        End Try

        'check for history
        If PL_HistoryOn = False Then MyForm.TabControl1.TabPages.Remove(MyForm.tpgHistory)

        'dont have trends or files - for now
        MyForm.TabControl1.TabPages.Remove(MyForm.tpgTrends)
        ' New vendors get neither the trends tab nor the files tab. The edit path keeps both.
        MyForm.TabControl1.TabPages.Remove(MyForm.tpgFiles)

' Target after a failed save. The same MyForm is shown again, so the user can correct the entries
' and save again.
TryItAgain:
100:    Dim DR As DialogResult = MyForm.ShowDialog(Me)
        ' Cancel still refreshes all forms before leaving, even though nothing was written.
        If DR = Windows.Forms.DialogResult.Cancel Then
            mSystemVariables.MainForm.RefreshAllForms()
            Exit Sub
        Else
            Dim mdbTransaction As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                ' Every insert and update below uses this transaction. A failure at any step rolls
                ' back the vendor row, its exemptions and any history postings together.
                mdbTransaction = cn.BeginTransaction

                'vendors table
                Dim cmdSend As New SqlCommand("INSERT INTO tblVendors VALUES (@SQVendName,@SQStreet1,@SQStreet2,@SQCity,@SQProv,@SQPostal,@SQPhone,@SQCell,@SQFax,@SQEmail,@SQVAT,@SQCk,0,0,0,@SQDiscPct,@SQDiscDays,@SQNetDue,@SQDelMethod,@SQInventory,@SQExpense,@SQExpAcct,@SQInactive,GetDate(),@SQstrContact,@SQstrField1,@SQstrField2,@SQstrField3,@SQstrField4,@SQstrField5,@SQstrField6,@SQstrTaxCode,@SQSince,@SQNotes,NEWID())", cn, mdbTransaction)
                ' The INSERT has no column list, so values must follow the table's column order.
                ' The three literal zeros fill positions 12 to 14, and the edit reader skips those
                ' same positions, reading the discount percent from index 15.
                With MyForm
                    cmdSend.Parameters.AddWithValue("@SQVendName", .txtVendorName.Text)
                    cmdSend.Parameters.AddWithValue("@SQStreet1", .TextBox2.Text)
                    cmdSend.Parameters.AddWithValue("@SQStreet2", .TextBox3.Text)
                    cmdSend.Parameters.AddWithValue("@SQCity", .TextBox4.Text)
                    cmdSend.Parameters.AddWithValue("@SQProv", .TextBox5.Text)
                    cmdSend.Parameters.AddWithValue("@SQPostal", .TextBox6.Text)
                    cmdSend.Parameters.AddWithValue("@SQPhone", .txtPhone.Text)
                    cmdSend.Parameters.AddWithValue("@SQCell", .mskCell.Text)
                    cmdSend.Parameters.AddWithValue("@SQFax", .txtFax.Text)
                    cmdSend.Parameters.AddWithValue("@SQEmail", .txtEmail.Text)
                    cmdSend.Parameters.AddWithValue("@SQVAT", .TextBox10.Text)
                    cmdSend.Parameters.AddWithValue("@SQCk", .TextBox11.Text)
                    cmdSend.Parameters.AddWithValue("@SQDiscPct", .nudDiscPct.Value)
                    cmdSend.Parameters.AddWithValue("@SQDiscDays", .nudDiscDays.Value)
                    cmdSend.Parameters.AddWithValue("@SQNetDue", .nudNetDays.Value)
                    cmdSend.Parameters.AddWithValue("@SQDelMethod", .cboDelMethod.SelectedIndex)
                    cmdSend.Parameters.AddWithValue("@SQInventory", .optTypeInventory.Checked)
                    cmdSend.Parameters.AddWithValue("@SQExpense", .optTypeExpense.Checked)
                    ' The expense account is stored only for expense vendors. A non-numeric
                    ' txtAcct1 makes CInt throw, which rolls back the save and shows the dialog
                    ' again.
                    If .optTypeExpense.Checked = False Then
                        cmdSend.Parameters.AddWithValue("@SQExpAcct", DBNull.Value)
                    Else
                        cmdSend.Parameters.AddWithValue("@SQExpAcct", CInt(.txtAcct1.Text))
                    End If
                    cmdSend.Parameters.AddWithValue("@SQInactive", .chkInactive.Checked)
                    cmdSend.Parameters.AddWithValue("@SQstrContact", .txtContact.Text)
                    cmdSend.Parameters.AddWithValue("@SQstrField1", .txtField1.Text)
                    cmdSend.Parameters.AddWithValue("@SQstrField2", .txtField2.Text)
                    cmdSend.Parameters.AddWithValue("@SQstrField3", .txtField3.Text)
                    cmdSend.Parameters.AddWithValue("@SQstrField4", .txtField4.Text)
                    cmdSend.Parameters.AddWithValue("@SQstrField5", .txtField5.Text)
                    cmdSend.Parameters.AddWithValue("@SQstrField6", .txtField6.Text)
                    ' No tax code selected is stored as NULL. Otherwise the bare code comes from
                    ' the hidden combo at the same index as the visible selection.
                    If .cboTaxCode.SelectedIndex < 0 Then
                        cmdSend.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
                    Else
                        Dim strTaxCode As String = CStr(.cboTaxCodeHidden.Items(.cboTaxCode.SelectedIndex))
                        cmdSend.Parameters.AddWithValue("@SQstrTaxCode", strTaxCode)
                    End If
                    cmdSend.Parameters.AddWithValue("@SQSince", .dtpSince.Value)
                    cmdSend.Parameters.AddWithValue("@SQNotes", .txtNotes.Text)
                End With
                cmdSend.ExecuteNonQuery()

                'vend tax exe table
                cmdSend = New SqlCommand("INSERT INTO tblVendorEx VALUES (@SQstrVendName,@SQstrTaxName)", cn, mdbTransaction)
                For i As Integer = 0 To MyForm.lstExempt.Items.Count - 1
                    cmdSend.Parameters.Clear()
                    cmdSend.Parameters.AddWithValue("@SQstrVendName", MyForm.txtVendorName.Text)
                    cmdSend.Parameters.AddWithValue("@SQstrTaxName", CStr(MyForm.lstExempt.Items(i)))
                    cmdSend.ExecuteNonQuery()
                Next

                'history
                If PL_HistoryOn = True Then
                    'past transactions creation
                    For Each liHistory As ListViewItem In MyForm.lvwHistory.Items
                        'get the next PI id key from the database
                        Dim CmdGetKey As New SqlCommand("SELECT ISNULL(MAX(lngPINumber), 0) + 1 FROM tblLastIDs", cn, mdbTransaction)
                        Dim lngNextKey As Long
                        Using rdrKey As SqlDataReader = CmdGetKey.ExecuteReader
                            rdrKey.Read()
                            lngNextKey = CLng(rdrKey.Item(0))
                            rdrKey.Close()
                        End Using
                        Dim strKey As String = ""
                        Dim strZeros As String = ""
                        ' Left-pads the number to nine digits. For example, key 42 has 2 digits,
                        ' so the loop adds 7 zeros and gives "PI-000000042". A number of ten or
                        ' more digits gets no padding, because the loop's upper bound is then
                        ' below 1.
                        For i As Integer = 1 To 9 - Len(CStr(lngNextKey))
                            strZeros = strZeros & "0"
                        Next
                        strKey = "PI-" & strZeros & CStr(lngNextKey)

                        Dim strInvoiceNo As String = liHistory.Text
                        ' Date and amount are parsed from the list text with the current culture.
                        ' A value that does not parse throws and rolls back the whole save.
                        Dim dteJournal As Date = CDate(liHistory.SubItems(1).Text)
                        Dim decSubTotal As Decimal = CDec(liHistory.SubItems(2).Text)

                        ' History invoices carry no VAT, so the total equals the subtotal. They
                        ' are flagged with bitHistoryTrans = True, which leaves them out of the
                        ' year-to-date figure computed below.
                        Dim cmdinsert As New SqlCommand("INSERT INTO tblInvoiceDocP VALUES (@SQstrInvPDocID,@SQlngInvTrackID,@SQlngJourID,@SQdteSystemDate,@SQdteJournalDate,@SQdteRequired,@SQstrUserName,@SQstrVendName,@SQstrShipTo,@SQstrVendInvNo,@SQdecSubTotal,@SQdecVAT,@SQdecTotal,@SQbitFromPO,@SQstrOrdPDocID,@SQstrSourceMOP,@SQbitHistoryTrans,@SQstrNotes,@SQbitPrinted,@SQbitEmailed,@SQintPaidBy,@SQintAccount)", cn, mdbTransaction)
                        cmdinsert.Parameters.AddWithValue("@SQstrInvPDocID", strKey)
                        cmdinsert.Parameters.AddWithValue("@SQlngInvTrackID", DBNull.Value)
                        cmdinsert.Parameters.AddWithValue("@SQlngJourID", DBNull.Value)
                        cmdinsert.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                        cmdinsert.Parameters.AddWithValue("@SQdteJournalDate", dteJournal)
                        cmdinsert.Parameters.AddWithValue("@SQdteRequired", dteJournal)
                        cmdinsert.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                        cmdinsert.Parameters.AddWithValue("@SQstrVendName", MyForm.txtVendorName.Text)
                        cmdinsert.Parameters.AddWithValue("@SQstrShipTo", "")
                        cmdinsert.Parameters.AddWithValue("@SQstrVendInvNo", strInvoiceNo)
                        cmdinsert.Parameters.AddWithValue("@SQdecSubTotal", decSubTotal)
                        cmdinsert.Parameters.AddWithValue("@SQdecVAT", Decimal.Zero)
                        cmdinsert.Parameters.AddWithValue("@SQdecTotal", decSubTotal)
                        cmdinsert.Parameters.AddWithValue("@SQbitFromPO", False)
                        cmdinsert.Parameters.AddWithValue("@SQstrOrdPDocID", DBNull.Value)
                        cmdinsert.Parameters.AddWithValue("@SQstrSourceMOP", "")
                        cmdinsert.Parameters.AddWithValue("@SQbitHistoryTrans", True)
                        cmdinsert.Parameters.AddWithValue("@SQstrNotes", "History Transaction")
                        cmdinsert.Parameters.AddWithValue("@SQbitPrinted", True)
                        cmdinsert.Parameters.AddWithValue("@SQbitEmailed", True)
                        cmdinsert.Parameters.AddWithValue("@SQintPaidBy", 0)
                        cmdinsert.Parameters.AddWithValue("@SQintAccount", DBNull.Value)
                        cmdinsert.ExecuteNonQuery()

                        'get next vendtrID
                        Dim CmdGetVendTrID As New SqlCommand("SELECT ISNULL(MAX(lngVendTrID),0) + 1 FROM tblVendTrans WITH (UPDLOCK, HOLDLOCK)", cn, mdbTransaction)
                        Dim lngVendTrID As Long = CLng(CmdGetVendTrID.ExecuteScalar)

                        'invoice trans table
                        Dim cmdInsertVendTrans As New SqlCommand("INSERT INTO tblVendTrans VALUES (@lngVendTrID,@strVendName,@dteSystemDate,@dteJournalDate,@strUserName,@strInvPDocID,@strInvDepNumber,@strPoNumber,@intTransType,@decInvAmount,@decDiscAvail,@intDiscDaysFrmInv)", cn, mdbTransaction)
                        cmdInsertVendTrans.Parameters.AddWithValue("@lngVendTrID", lngVendTrID)
                        cmdInsertVendTrans.Parameters.AddWithValue("@strVendName", MyForm.txtVendorName.Text)
                        cmdInsertVendTrans.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                        cmdInsertVendTrans.Parameters.AddWithValue("@dteJournalDate", dteJournal)
                        cmdInsertVendTrans.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                        cmdInsertVendTrans.Parameters.AddWithValue("@strInvPDocID", strKey)
                        cmdInsertVendTrans.Parameters.AddWithValue("@strInvDepNumber", strInvoiceNo)
                        cmdInsertVendTrans.Parameters.AddWithValue("@strPoNumber", "")
                        cmdInsertVendTrans.Parameters.AddWithValue("@intTransType", PL_VendTransType.Invoice)
                        cmdInsertVendTrans.Parameters.AddWithValue("@decInvAmount", decSubTotal)
                        cmdInsertVendTrans.Parameters.AddWithValue("@decDiscAvail", Decimal.Zero)
                        cmdInsertVendTrans.Parameters.AddWithValue("@intDiscDaysFrmInv", Decimal.Zero)
                        cmdInsertVendTrans.ExecuteNonQuery()

                        'vendtransdt
                        Dim cmdInsInvDT As New SqlCommand("INSERT INTO tblVendTransDT (dteSystemDate,dteJournalDate,strUserName,lngVendTrID,lngVendPayID,decAmount,intTransType,lngBankAcctID,decAmtOwingAtTime,bitReversed) VALUES (@dteSystemDate,@dteJournalDate,@strUserName,@lngVendTrID,@lngVendPayID,@decAmount,@intTransType,@lngBankAcctID,@decAmtOwingAtTime,@bitReversed)", cn, mdbTransaction)
                        cmdInsInvDT.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                        cmdInsInvDT.Parameters.AddWithValue("@dteJournalDate", dteJournal)
                        cmdInsInvDT.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                        cmdInsInvDT.Parameters.AddWithValue("@lngVendTrID", lngVendTrID)
                        cmdInsInvDT.Parameters.AddWithValue("@lngVendPayID", DBNull.Value)
                        cmdInsInvDT.Parameters.AddWithValue("@decAmount", decSubTotal)
                        cmdInsInvDT.Parameters.AddWithValue("@intTransType", PL_VendTransDTType.Charge)
                        cmdInsInvDT.Parameters.AddWithValue("@lngBankAcctID", 0L)
                        cmdInsInvDT.Parameters.AddWithValue("@decAmtOwingAtTime", Decimal.Zero)
                        cmdInsInvDT.Parameters.AddWithValue("@bitReversed", False)
                        cmdInsInvDT.ExecuteNonQuery()

                        'save last id
                        Dim cmdLast As New SqlCommand("UPDATE tblLastIDs SET lngPINumber = @SQNum", cn, mdbTransaction)
                        cmdLast.Parameters.AddWithValue("@SQNum", lngNextKey)
                        cmdLast.ExecuteNonQuery()
                    Next

                    'save current bal due
                    Dim cmdUpdate As New SqlCommand("UPDATE tblVendors SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strVendName = @SQVendor", cn, mdbTransaction)
                    cmdUpdate.Parameters.AddWithValue("@SQVendor", MyForm.txtVendorName.Text)
                    cmdUpdate.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                    cmdUpdate.ExecuteNonQuery()
                End If

                mdbTransaction.Commit()

                ' Retry is the add-another result. The vendor is already committed, and control
                ' returns to build a fresh blank form.
                If DR = Windows.Forms.DialogResult.Retry Then
                    GoTo DoItAgain
                Else
                    mSystemVariables.MainForm.RefreshAllForms()
                    ' An exact-name search selects the new vendor if it is present in the list.
                    DoSearch(MyForm.txtVendorName.Text, True)
                    VendorNameAdded = MyForm.txtVendorName.Text
                End If
            Catch exp As Exception
                Try
                    ' mdbTransaction is still Nothing if the failure came from opening cn or from
                    ' BeginTransaction. Errors from rollback are ignored so the original error is
                    ' the one shown.
                    If mdbTransaction IsNot Nothing Then mdbTransaction.Rollback()
                Catch
                    'nothing
                End Try
                ErrorDialog.Show(exp, Me)
                ' Leaving through GoTo still runs the Finally block, so cn is closed before the
                ' dialog is shown again.
                GoTo TryItAgain
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                    'nothing
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Loads the selected vendor into frmVendor with its tax codes, exemptions, expense account
    ''' description and a monthly purchase chart. It then saves changes in one transaction. Yes and
    ''' No results save and move to the next or previous list row, and a failed save shows the same
    ''' dialog again.
    ''' </summary>
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwVendors.SelectedItems.Count = 0 Then Exit Sub

' Target for previous and next navigation. The vendor name is read again from the current
' selection, and a new frmVendor is built for it.
DTIA:
99:     Dim VendID As String = lvwVendors.SelectedItems(0).Text
        Dim MyForm As New frmVendor

        'cmd previous & next
        MyForm.cmdPrevious.Visible = True
        MyForm.cmdNext.Visible = True
        ' Previous is hidden on the first row and Next on the last. The navigation code later adds
        ' or subtracts 1 from the selected index and depends on this to stay in range.
        If lvwVendors.SelectedItems(0).Index = 0 Then MyForm.cmdPrevious.Visible = False
        If (lvwVendors.SelectedItems(0).Index + 1) = lvwVendors.Items.Count Then MyForm.cmdNext.Visible = False

        'tax codes
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Same tax code lookup as for a new vendor, but without the default flag. The vendor's
            ' stored code picks the selection instead.
            Dim cmdGetDefTaxCode As New SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 2 ORDER BY strTaxCode", cn)
            Using dtrTaxCodes As SqlDataReader = cmdGetDefTaxCode.ExecuteReader
                Dim i As Integer
                With MyForm
                    Do While dtrTaxCodes.Read
                        i = .cboTaxCode.Items.Add(CStr(dtrTaxCodes.Item(0)))
                        .cboTaxCodeHidden.Items.Add(CStr(dtrTaxCodes.Item(1)))
                    Loop
                End With
                dtrTaxCodes.Close()
            End Using

            'get the data
            Dim cmdGet As New SqlCommand("SELECT * FROM tblVendors WHERE strVendName = @SQVendID", cn)
            cmdGet.Parameters.AddWithValue("@SQVendID", VendID)
            Using dtrRead As SqlDataReader = cmdGet.ExecuteReader
                dtrRead.Read()
                With MyForm
                    .txtVendorName.Text = CStr(dtrRead.Item(0))
                    .TextBox2.Text = CStr(dtrRead.Item(1))
                    .TextBox3.Text = CStr(dtrRead.Item(2))
                    .TextBox4.Text = CStr(dtrRead.Item(3))
                    .TextBox5.Text = CStr(dtrRead.Item(4))
                    .TextBox6.Text = CStr(dtrRead.Item(5))
                    .txtPhone.Text = CStr(dtrRead.Item(6))
                    .mskCell.Text = CStr(dtrRead.Item(7))
                    .txtFax.Text = CStr(dtrRead.Item(8))
                    .txtEmail.Text = CStr(dtrRead.Item(9))
                    .TextBox10.Text = CStr(dtrRead.Item(10))
                    .TextBox11.Text = CStr(dtrRead.Item(11))
                    .nudDiscPct.Value = CDec(dtrRead.Item(15))
                    .nudDiscDays.Value = CInt(dtrRead.Item(16))
                    .nudNetDays.Value = CInt(dtrRead.Item(17))
                    .cboDelMethod.SelectedIndex = CInt(dtrRead.Item(18))
                    .optTypeInventory.Checked = CBool(dtrRead.Item(19))
                    .optTypeExpense.Checked = CBool(dtrRead.Item(20))
                    ' The expense account column can be NULL for non-expense vendors. txtAcct1 is
                    ' then left at its designer value.
                    If dtrRead.IsDBNull(21) = False Then .txtAcct1.Text = CStr(dtrRead.Item(21))
                    .chkInactive.Checked = CBool(dtrRead.Item(22))
                    ' The last-updated time was set by GetDate() on the server at the last insert
                    ' or update.
                    .lblLastUpdated.Text = Format(CDate(dtrRead.Item(23)), "GENERAL DATE")
                    .txtContact.Text = CStr(dtrRead.Item(24))
                    .txtField1.Text = CStr(dtrRead.Item(25))
                    .txtField2.Text = CStr(dtrRead.Item(26))
                    .txtField3.Text = CStr(dtrRead.Item(27))
                    .txtField4.Text = CStr(dtrRead.Item(28))
                    .txtField5.Text = CStr(dtrRead.Item(29))
                    .txtField6.Text = CStr(dtrRead.Item(30))
                    If dtrRead.IsDBNull(31) = False Then
                        'find string in hidden combo box and select in the main combo box
                        Try
                            Dim code As String = CStr(dtrRead.Item(31))
                            ' FindString returns the first hidden item that begins with the stored
                            ' code, ignoring case, or -1 if none does. Setting SelectedIndex to -1
                            ' leaves no tax code selected.
                            Dim Location As Integer = .cboTaxCodeHidden.FindString(code)
                            .cboTaxCode.SelectedIndex = Location
                        Catch
                            'nothing
                        End Try
                    End If

                    'more vend info
                    .dtpSince.Value = CDate(dtrRead.Item(32))
                    .txtNotes.Text = CStr(dtrRead.Item(33))
                End With
                dtrRead.Close()
            End Using

            'get the tax exe data
            Dim cmdGetVendEx As New SqlCommand("SELECT strTaxName FROM tblVendorEx WHERE strVendName = @SQVendName", cn)
            cmdGetVendEx.Parameters.AddWithValue("@SQVendName", VendID)
            Using dtrTaxEx As SqlDataReader = cmdGetVendEx.ExecuteReader
                Do While dtrTaxEx.Read
                    MyForm.lstExempt.Items.Add(CStr(dtrTaxEx.Item(0)))
                Loop
                dtrTaxEx.Close()
            End Using

            'see if an expense vendor to grab account description
            If MyForm.optTypeExpense.Checked = True Then
                Dim cmdGetDesc As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQAcct", cn)
                cmdGetDesc.Parameters.AddWithValue("@SQAcct", CInt(MyForm.txtAcct1.Text))
                MyForm.txtDesc1.Text = CStr(cmdGetDesc.ExecuteScalar)
            End If

            'load trend chart
            With MyForm
                ' Totals non-history invoice subtotals per calendar month, from the start of last
                ' year to the end of the current year, sorted by year and month. Months with no
                ' invoices produce no row and so no bar.
                Dim cmdGetTrends As New SqlCommand("SELECT DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) AS Month, ISNULL(SUM(decSubTotal),0) AS TotalSales FROM tblInvoiceDocP WHERE (strVendName = @SQVend) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0) GROUP BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) ORDER BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate)", cn)
                cmdGetTrends.Parameters.AddWithValue("@SQVend", VendID)
                cmdGetTrends.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                cmdGetTrends.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)

                'chart
                .C1Chart1.ChartArea.Inverted = False
                ' The chart is reset each time: a bar chart with one series, value-label X axis
                ' and currency-formatted Y axis.
                .C1Chart1.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar
                With .C1Chart1.ChartGroups(0).ChartData.SeriesList
                    .Clear()
                    With .AddNewSeries
                        .LineStyle.Color = Color.FromArgb(173, 207, 214)
                        With MyForm.C1Chart1.ChartArea.AxisX
                            .AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
                            .Text = ""
                        End With
                        With MyForm.C1Chart1.ChartArea.AxisY
                            .AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericCurrency
                            .Text = ""
                        End With

                        'plot the data
                        Dim c As Integer = 0

                        'counts how many data points
                        Using dtrTrends As SqlDataReader = cmdGetTrends.ExecuteReader
                            Do While dtrTrends.Read
                                c = c + 1
                            Loop
                        End Using
                        'sets length
                        .PointData.Length = c
                        c = 0

                        Using dtrTrends As SqlDataReader = cmdGetTrends.ExecuteReader
                            Do While dtrTrends.Read
                                ' Each point's X is the first day of its month. For example, year
                                ' 2023 and month 4 give 1 April 2023, labelled "Apr 23" on the
                                ' axis.
                                Dim dteDate As New Date(CInt(dtrTrends.Item(0)), CInt(dtrTrends.Item(1)), 1)
                                .X(c) = dteDate
                                .Y(c) = CDec(dtrTrends.Item(2))
                                MyForm.C1Chart1.ChartArea.AxisX.ValueLabels.Add(dteDate, Format(dteDate, "MMM yy"))
                                c = c + 1
                            Loop
                            dtrTrends.Close()
                        End Using

                        .Label = "Purchases"
                    End With
                    MyForm.C1Chart1.Legend.Visible = False
                    MyForm.C1Chart1.Legend.Text = ""
                    MyForm.C1Chart1.Header.Visible = False
                    MyForm.C1Chart1.Header.Text = "Vendor Purchases Trends"
                    MyForm.C1Chart1.Footer.Visible = True
                    MyForm.C1Chart1.Footer.Text = "Previous & Current Years"
                End With
            End With
        Catch exp As Exception
            ErrorDialog.Show(exp, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'nothing
            End Try
        End Try

        'check for history
        If PL_HistoryOn = False Then MyForm.TabControl1.TabPages.Remove(MyForm.tpgHistory)

' Target after a failed save. The same MyForm is shown again with the user's edits kept.
TryItAgain:
200:    Dim DR As DialogResult = MyForm.ShowDialog(Me)
        ' Cancel still refreshes all forms before leaving, and no changes are written.
        If DR = Windows.Forms.DialogResult.Cancel Then
            mSystemVariables.MainForm.RefreshAllForms()
            Exit Sub
        Else
            Dim mdbTransaction As SqlTransaction = Nothing
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()
                mdbTransaction = cn.BeginTransaction

                'vendors table
                Dim cmdUpdate As New SqlCommand("UPDATE tblVendors SET strVendName = @strVendName,strStreet1 = @strStreet1,strStreet2 = @strStreet2,strCity = @strCity,strProvince = @strProvince,strPostal = @strPostal,strPhone = @strPhone,strCellPhone = @strCellPhone,strFax = @strFax,strEmail = @strEmail,strVAT = @strVAT,strCK = @strCK,decDiscPercent = @decDiscPercent,intDiscDays = @intDiscDays,intNetDue = @intNetDue,intDelMethod = @intDelMethod,bitInventoryVendor = @bitInventoryVendor,bitExpenseVendor = @bitExpenseVendor,intExpAcct = @SQExpAcct,bitInactive = @bitInactive,dteLastUpdated = GetDate(), strContact = @SQstrContact,strField1 = @SQstrField1,strField2 = @SQstrField2,strField3 = @SQstrField3,strField4 = @SQstrField4,strField5 = @SQstrField5,strField6 = @SQstrField6,strTaxCode = @SQstrTaxCode,dteSince = @SQSince,strNotes = @SQNotes WHERE strVendName = @SQOldName", cn, mdbTransaction)
                With MyForm
                    cmdUpdate.Parameters.AddWithValue("@strVendName", .txtVendorName.Text)
                    cmdUpdate.Parameters.AddWithValue("@strStreet1", .TextBox2.Text)
                    cmdUpdate.Parameters.AddWithValue("@strStreet2", .TextBox3.Text)
                    cmdUpdate.Parameters.AddWithValue("@strCity", .TextBox4.Text)
                    cmdUpdate.Parameters.AddWithValue("@strProvince", .TextBox5.Text)
                    cmdUpdate.Parameters.AddWithValue("@strPostal", .TextBox6.Text)
                    cmdUpdate.Parameters.AddWithValue("@strPhone", .txtPhone.Text)
                    cmdUpdate.Parameters.AddWithValue("@strCellPhone", .mskCell.Text)
                    cmdUpdate.Parameters.AddWithValue("@strFax", .txtFax.Text)
                    cmdUpdate.Parameters.AddWithValue("@strEmail", .txtEmail.Text)
                    cmdUpdate.Parameters.AddWithValue("@strVAT", .TextBox10.Text)
                    cmdUpdate.Parameters.AddWithValue("@strCK", .TextBox11.Text)
                    cmdUpdate.Parameters.AddWithValue("@decDiscPercent", .nudDiscPct.Value)
                    cmdUpdate.Parameters.AddWithValue("@intDiscDays", .nudDiscDays.Value)
                    cmdUpdate.Parameters.AddWithValue("@intNetDue", .nudNetDays.Value)
                    cmdUpdate.Parameters.AddWithValue("@intDelMethod", .cboDelMethod.SelectedIndex)
                    cmdUpdate.Parameters.AddWithValue("@bitInventoryVendor", .optTypeInventory.Checked)
                    cmdUpdate.Parameters.AddWithValue("@bitExpenseVendor", .optTypeExpense.Checked)
                    If .optTypeExpense.Checked = False Then
                        cmdUpdate.Parameters.AddWithValue("@SQExpAcct", DBNull.Value)
                    Else
                        cmdUpdate.Parameters.AddWithValue("@SQExpAcct", CInt(.txtAcct1.Text))
                    End If
                    cmdUpdate.Parameters.AddWithValue("@bitInactive", .chkInactive.Checked)
                    cmdUpdate.Parameters.AddWithValue("@SQstrContact", .txtContact.Text)
                    cmdUpdate.Parameters.AddWithValue("@SQstrField1", .txtField1.Text)
                    cmdUpdate.Parameters.AddWithValue("@SQstrField2", .txtField2.Text)
                    cmdUpdate.Parameters.AddWithValue("@SQstrField3", .txtField3.Text)
                    cmdUpdate.Parameters.AddWithValue("@SQstrField4", .txtField4.Text)
                    cmdUpdate.Parameters.AddWithValue("@SQstrField5", .txtField5.Text)
                    cmdUpdate.Parameters.AddWithValue("@SQstrField6", .txtField6.Text)
                    If .cboTaxCode.SelectedIndex < 0 Then
                        cmdUpdate.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
                    Else
                        Dim strTaxCode As String = CStr(.cboTaxCodeHidden.Items(.cboTaxCode.SelectedIndex))
                        cmdUpdate.Parameters.AddWithValue("@SQstrTaxCode", strTaxCode)
                    End If
                    cmdUpdate.Parameters.AddWithValue("@SQSince", .dtpSince.Value)
                    cmdUpdate.Parameters.AddWithValue("@SQNotes", .txtNotes.Text)
                    cmdUpdate.Parameters.AddWithValue("@SQOldName", VendID)
                End With
                ' A save runs only this one UPDATE on tblVendors; no insert follows it.
                cmdUpdate.ExecuteNonQuery()

                'vend tax exe table
                cmdUpdate = New SqlCommand("INSERT INTO tblVendorEx VALUES (@SQstrVendName,@SQstrTaxName)", cn, mdbTransaction)
                ' Deletes the exemption rows stored under the name now on the form, then writes
                ' one row per lstExempt entry.
                Dim cmdDeleteTaxEx As New SqlCommand("DELETE FROM tblVendorEx WHERE strVendName = @SQVendName", cn, mdbTransaction)
                cmdDeleteTaxEx.Parameters.AddWithValue("@SQVendName", MyForm.txtVendorName.Text)
                cmdDeleteTaxEx.ExecuteNonQuery()
                For i As Integer = 0 To MyForm.lstExempt.Items.Count - 1
                    cmdUpdate.Parameters.Clear()
                    cmdUpdate.Parameters.AddWithValue("@SQstrVendName", MyForm.txtVendorName.Text)
                    cmdUpdate.Parameters.AddWithValue("@SQstrTaxName", CStr(MyForm.lstExempt.Items(i)))
                    cmdUpdate.ExecuteNonQuery()
                Next

                'history
                If PL_HistoryOn = True Then
                    'past transactions creation
                    For Each liHistory As ListViewItem In MyForm.lvwHistory.Items
                        'get the next PI id key from the database
                        Dim CmdGetKey As New SqlCommand("SELECT ISNULL(MAX(lngPINumber), 0) + 1 FROM tblLastIDs", cn, mdbTransaction)
                        Dim lngNextKey As Long
                        Using rdrKey As SqlDataReader = CmdGetKey.ExecuteReader
                            rdrKey.Read()
                            lngNextKey = CLng(rdrKey.Item(0))
                            rdrKey.Close()
                        End Using
                        Dim strKey As String = ""
                        Dim strZeros As String = ""
                        For i As Integer = 1 To 9 - Len(CStr(lngNextKey))
                            strZeros = strZeros & "0"
                        Next
                        strKey = "PI-" & strZeros & CStr(lngNextKey)

                        Dim strInvoiceNo As String = liHistory.Text
                        Dim dteJournal As Date = CDate(liHistory.SubItems(1).Text)
                        Dim decSubTotal As Decimal = CDec(liHistory.SubItems(2).Text)

                        Dim cmdinsert As New SqlCommand("INSERT INTO tblInvoiceDocP VALUES (@SQstrInvPDocID,@SQlngInvTrackID,@SQlngJourID,@SQdteSystemDate,@SQdteJournalDate,@SQdteRequired,@SQstrUserName,@SQstrVendName,@SQstrShipTo,@SQstrVendInvNo,@SQdecSubTotal,@SQdecVAT,@SQdecTotal,@SQbitFromPO,@SQstrOrdPDocID,@SQstrSourceMOP,@SQbitHistoryTrans,@SQstrNotes,@SQbitPrinted,@SQbitEmailed,@SQintPaidBy,@SQintAccount)", cn, mdbTransaction)
                        cmdinsert.Parameters.AddWithValue("@SQstrInvPDocID", strKey)
                        cmdinsert.Parameters.AddWithValue("@SQlngInvTrackID", DBNull.Value)
                        cmdinsert.Parameters.AddWithValue("@SQlngJourID", DBNull.Value)
                        cmdinsert.Parameters.AddWithValue("@SQdteSystemDate", Date.Today)
                        cmdinsert.Parameters.AddWithValue("@SQdteJournalDate", dteJournal)
                        cmdinsert.Parameters.AddWithValue("@SQdteRequired", dteJournal)
                        cmdinsert.Parameters.AddWithValue("@SQstrUserName", PL_oCurrentUser.UserName)
                        cmdinsert.Parameters.AddWithValue("@SQstrVendName", MyForm.txtVendorName.Text)
                        cmdinsert.Parameters.AddWithValue("@SQstrShipTo", "")
                        cmdinsert.Parameters.AddWithValue("@SQstrVendInvNo", strInvoiceNo)
                        cmdinsert.Parameters.AddWithValue("@SQdecSubTotal", decSubTotal)
                        cmdinsert.Parameters.AddWithValue("@SQdecVAT", Decimal.Zero)
                        cmdinsert.Parameters.AddWithValue("@SQdecTotal", decSubTotal)
                        cmdinsert.Parameters.AddWithValue("@SQbitFromPO", False)
                        cmdinsert.Parameters.AddWithValue("@SQstrOrdPDocID", DBNull.Value)
                        cmdinsert.Parameters.AddWithValue("@SQstrSourceMOP", "")
                        cmdinsert.Parameters.AddWithValue("@SQbitHistoryTrans", True)
                        cmdinsert.Parameters.AddWithValue("@SQstrNotes", "History Transaction")
                        cmdinsert.Parameters.AddWithValue("@SQbitPrinted", True)
                        cmdinsert.Parameters.AddWithValue("@SQbitEmailed", True)
                        cmdinsert.Parameters.AddWithValue("@SQintPaidBy", 0)
                        cmdinsert.Parameters.AddWithValue("@SQintAccount", DBNull.Value)
                        cmdinsert.ExecuteNonQuery()

                        'get next vendtrID
                        Dim CmdGetVendTrID As New SqlCommand("SELECT ISNULL(MAX(lngVendTrID),0) + 1 FROM tblVendTrans WITH (UPDLOCK, HOLDLOCK)", cn, mdbTransaction)
                        Dim lngVendTrID As Long = CLng(CmdGetVendTrID.ExecuteScalar)

                        'invoice trans table
                        Dim cmdInsertVendTrans As New SqlCommand("INSERT INTO tblVendTrans VALUES (@lngVendTrID,@strVendName,@dteSystemDate,@dteJournalDate,@strUserName,@strInvPDocID,@strInvDepNumber,@strPoNumber,@intTransType,@decInvAmount,@decDiscAvail,@intDiscDaysFrmInv)", cn, mdbTransaction)
                        cmdInsertVendTrans.Parameters.AddWithValue("@lngVendTrID", lngVendTrID)
                        cmdInsertVendTrans.Parameters.AddWithValue("@strVendName", MyForm.txtVendorName.Text)
                        cmdInsertVendTrans.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                        cmdInsertVendTrans.Parameters.AddWithValue("@dteJournalDate", dteJournal)
                        cmdInsertVendTrans.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                        cmdInsertVendTrans.Parameters.AddWithValue("@strInvPDocID", strKey)
                        cmdInsertVendTrans.Parameters.AddWithValue("@strInvDepNumber", strInvoiceNo)
                        cmdInsertVendTrans.Parameters.AddWithValue("@strPoNumber", "")
                        cmdInsertVendTrans.Parameters.AddWithValue("@intTransType", PL_VendTransType.Invoice)
                        cmdInsertVendTrans.Parameters.AddWithValue("@decInvAmount", decSubTotal)
                        cmdInsertVendTrans.Parameters.AddWithValue("@decDiscAvail", Decimal.Zero)
                        cmdInsertVendTrans.Parameters.AddWithValue("@intDiscDaysFrmInv", Decimal.Zero)
                        cmdInsertVendTrans.ExecuteNonQuery()

                        'vendtransdt
                        Dim cmdInsInvDT As New SqlCommand("INSERT INTO tblVendTransDT (dteSystemDate,dteJournalDate,strUserName,lngVendTrID,lngVendPayID,decAmount,intTransType,lngBankAcctID,decAmtOwingAtTime,bitReversed) VALUES (@dteSystemDate,@dteJournalDate,@strUserName,@lngVendTrID,@lngVendPayID,@decAmount,@intTransType,@lngBankAcctID,@decAmtOwingAtTime,@bitReversed)", cn, mdbTransaction)
                        cmdInsInvDT.Parameters.AddWithValue("@dteSystemDate", Date.Today)
                        cmdInsInvDT.Parameters.AddWithValue("@dteJournalDate", dteJournal)
                        cmdInsInvDT.Parameters.AddWithValue("@strUserName", PL_oCurrentUser.UserName)
                        cmdInsInvDT.Parameters.AddWithValue("@lngVendTrID", lngVendTrID)
                        cmdInsInvDT.Parameters.AddWithValue("@lngVendPayID", DBNull.Value)
                        cmdInsInvDT.Parameters.AddWithValue("@decAmount", decSubTotal)
                        cmdInsInvDT.Parameters.AddWithValue("@intTransType", PL_VendTransDTType.Charge)
                        cmdInsInvDT.Parameters.AddWithValue("@lngBankAcctID", 0L)
                        cmdInsInvDT.Parameters.AddWithValue("@decAmtOwingAtTime", Decimal.Zero)
                        cmdInsInvDT.Parameters.AddWithValue("@bitReversed", False)
                        cmdInsInvDT.ExecuteNonQuery()

                        'save last id
                        Dim cmdLast As New SqlCommand("UPDATE tblLastIDs SET lngPINumber = @SQNum", cn, mdbTransaction)
                        cmdLast.Parameters.AddWithValue("@SQNum", lngNextKey)
                        cmdLast.ExecuteNonQuery()
                    Next

                    'save current bal due
                    Dim cmdUpdateVend As New SqlCommand("UPDATE tblVendors SET decBalDue = (SELECT ISNULL(SUM(tblVendTransDT.decAmount),0) FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID WHERE tblVendTrans.strVendName = @SQVendor AND tblVendTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDocP WHERE strVendName = @SQVendor AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strVendName = @SQVendor", cn, mdbTransaction)
                    cmdUpdateVend.Parameters.AddWithValue("@SQVendor", MyForm.txtVendorName.Text)
                    cmdUpdateVend.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                    cmdUpdateVend.ExecuteNonQuery()
                End If

                mdbTransaction.Commit()

                ' Yes means save and go to the next vendor, and No means save and go to the
                ' previous one. The hidden Next and Previous buttons keep these indexes inside the
                ' list.
                If DR = Windows.Forms.DialogResult.Yes Then
                    lvwVendors.Items(lvwVendors.SelectedItems(0).Index + 1).Selected = True
                    GoTo DTIA
                ElseIf DR = Windows.Forms.DialogResult.No Then
                    lvwVendors.Items(lvwVendors.SelectedItems(0).Index - 1).Selected = True
                    GoTo DTIA
                Else
                    ' Any other result refreshes all forms and selects the edited vendor by its
                    ' saved name.
                    mSystemVariables.MainForm.RefreshAllForms()
                    DoSearch(MyForm.txtVendorName.Text, True)
                End If
            Catch exp As Exception
                Try
                    If mdbTransaction IsNot Nothing Then mdbTransaction.Rollback()
                Catch
                    'nothing
                End Try
                ErrorDialog.Show(exp, Me)
                GoTo TryItAgain
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch
                    'nothing
                End Try
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Deletes only the tblVendors row for the selected name, outside any transaction and without
    ''' asking for confirmation. The Delete key handler asks before it calls this.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwVendors.SelectedItems.Count = 0 Then Exit Sub

        Dim VendID As String = lvwVendors.SelectedItems(0).Text
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'delete the record
            Dim cmdDelete As New SqlCommand("DELETE FROM tblVendors WHERE strVendName = @SQVendID", cn)
            cmdDelete.Parameters.AddWithValue("@SQVendID", VendID)
            cmdDelete.ExecuteNonQuery()

            mSystemVariables.MainForm.RefreshAllForms()
        Catch exp As Exception
            ErrorDialog.Show(exp, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
                'nothing
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Activating a row, for example by double-click or Enter, runs the edit handler for the
    ''' selected vendor.
    ''' </summary>
    Friend Sub lvwVendors_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwVendors.ItemActivate
        btnEdit.PerformClick()
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main form if it is minimized before bringing it to the front.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub lvwVendors_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwVendors.KeyDown
        ' The Delete key acts only when btnDelete is enabled and a row is selected. OK runs the
        ' same handler as the delete button.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled = True Then
            If lvwVendors.SelectedItems.Count = 0 Then Exit Sub
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                btnDelete.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' RefreshForm reads btnInactive.Checked to choose between the active-only query and the query
    ''' for all vendors.
    ''' </summary>
    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    ''' <summary>
    ''' Searches on every keystroke, so the selection follows the text as it is typed.
    ''' </summary>
    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Selects the first list row whose name matches, ignoring case, and scrolls it into view. A
    ''' non-empty SearchText takes precedence over txtSearch. With both empty it does nothing, and
    ''' any exception is swallowed.
    ''' </summary>
    Friend Sub DoSearch(Optional ByVal SearchText As String = "", Optional ByVal ExactMatch As Boolean = False)
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub
        Dim strSearch As String = ""
        If Len(SearchText) > 0 Then
            strSearch = SearchText
        Else
            strSearch = txtSearch.Text
        End If

        Try
            Dim liSrch As ListViewItem
            For i As Integer = 0 To lvwVendors.Items.Count - 1
                liSrch = lvwVendors.Items(i)
                If ExactMatch = False Then
                    ' Prefix match: the name is cut to the length of the search text before
                    ' comparing. For example, "ac" matches "Acme Supply" because Mid gives "Ac"
                    ' and the text comparison ignores case.
                    If StrComp(strSearch, Mid(liSrch.Text, 1, Len(strSearch)), CompareMethod.Text) = 0 Then
                        liSrch.Selected = True
                        ' Scrolling to the last row first makes the next call scroll back up, so
                        ' the match is brought into view from above.
                        lvwVendors.EnsureVisible(lvwVendors.Items.Count - 1)
                        liSrch.EnsureVisible()
                        Exit For
                    End If
                Else
                    ' Exact match compares the whole name, ignoring case. The save handlers and
                    ' the advanced search use it to select one specific vendor.
                    If StrComp(strSearch, liSrch.Text, CompareMethod.Text) = 0 Then
                        liSrch.Selected = True
                        lvwVendors.EnsureVisible(lvwVendors.Items.Count - 1)
                        liSrch.EnsureVisible()
                        Exit For
                    End If
                End If
            Next
        Catch

        End Try
    End Sub

    Private Sub btnAdvSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvSearch.Click
        If myAdvSearchForm Is Nothing Then myAdvSearchForm = New frmVendorAdvSearch
        ' Only an OK result with a row selected in the advanced search list leads to a search,
        ' which then selects that vendor by exact name.
        If myAdvSearchForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If myAdvSearchForm.lvwMaster.SelectedItems.Count <> 0 Then DoSearch(myAdvSearchForm.lvwMaster.SelectedItems(0).Text, True)
        End If
    End Sub

End Class
