' Runs the administrative menu for the main window: when a menu item is activated, its Tag string
' selects one of many actions in a single Select Case. Most actions open a dialog, read the
' choices the user made there, and then run SQL against the company database. Destructive or
' date-shifting actions first check that no other windows are open and, where required, that the
' company is in exclusive mode. Database work opens the connection only when needed and closes it
' in a Finally block. Multi-step changes run inside one SqlTransaction, which is rolled back if
' any step fails.
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.MelroNor.clsExtensions
Imports NorreLio.MelroNor.mImportExport
Imports NorreLio.MelroNor.mImportExportOnetime
Imports System.Data.SqlClient
Imports Obberen.Controls.Login

Partial Public Class frmMain_Control
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Dispatches on the Tag of the first selected item. Each guard in a Case throws
    ''' InvalidUserOperationException, which the outer Catch shows through ErrorDialog. A refused
    ''' action therefore shows a message and returns instead of crashing the menu.
    ''' </summary>
    Private Sub lvwMenu_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwMenu.ItemActivate

        ' Activation can fire with nothing selected, and SelectedItems.Item(0) below would then
        ' throw.
        If Me.lvwMenu.SelectedItems.Count = 0 Then Exit Sub

        Try
            Me.txtFocus.Focus()

            ' Tag is an Object compared against string literals, so each Case matches only when
            ' the tag holds exactly that text. A tag with no matching Case does nothing.
            Select Case Me.lvwMenu.SelectedItems.Item(0).Tag

                ' Company setup changes data the open windows depend on, so the check runs before
                ' the dialog is even built. The open-forms rule is repeated in the same form for
                ' options, taxes, linked accounts, formats, clear, period close and year end.
                Case "CompanySetup"
                    'Can't change company setup with any windows open
                    If mSystemVariables.MainForm.OpenFormsCount > 0 Then Throw New Settings.InvalidUserOperationException("Can't change company setup with windows open. " & _
                         "Please close all windows and try again.")

                    Dim frmCoSU As New frmCompanySetup
                    ' The date group on the setup dialog is editable only in exclusive mode.
                    ' Otherwise it is disabled and the label explaining why is shown.
                    If mSystemVariables.MainForm.blnCompanyIsExclusiveMode Then
                        frmCoSU.gbxDates.Enabled = True
                        frmCoSU.lblDatesNoModify.Visible = False
                    Else
                        frmCoSU.gbxDates.Enabled = False
                        frmCoSU.lblDatesNoModify.Visible = True
                    End If
                    ' ShowDialog blocks, so the status bar name and the form refresh below run
                    ' only after the dialog closes, whatever button was used.
                    frmCoSU.ShowDialog(Me)
                    ' The company name may have been edited in the dialog, so the status strip
                    ' label is refreshed from the stored name.
                    mSystemVariables.MainForm.tslCoName.Text = mSysVariables.PL_CurrentCompanyName
                    mSystemVariables.MainForm.RefreshAllForms()
                Case "Company Options"
                    'Can't change company options with any windows open
                    If mSystemVariables.MainForm.OpenFormsCount > 0 Then Throw New Settings.InvalidUserOperationException("Can't change company options with windows open. " & _
                         "Please close all windows and try again.")

                    Dim frm_Opts As New frmCompanyOptions
                    frm_Opts.ShowDialog(Me)
                    mSystemVariables.MainForm.RefreshAllForms()
                ' Same pattern as company options: refuse while windows are open, show the modal
                ' dialog, then refresh every form so totals reflect the new settings.
                Case "Sales Taxes / VAT"
                    'Can't change taxes with any windows open
                    If mSystemVariables.MainForm.OpenFormsCount > 0 Then Throw New Settings.InvalidUserOperationException("Can't change sales taxes with windows open. " & _
                         "Please close all windows and try again.")

                    Dim frmST As New frmTaxes
                    frmST.ShowDialog(Me)
                    mSystemVariables.MainForm.RefreshAllForms()
                Case "Linked Accounts"
                    'Can't change linked accounts with any windows open
                    If mSystemVariables.MainForm.OpenFormsCount > 0 Then Throw New Settings.InvalidUserOperationException("Can't change linked accounts with windows open. " & _
                         "Please close all windows and try again.")

                    Dim frmLA As New frmAccountsLinked
                    frmLA.ShowDialog(Me)
                    mSystemVariables.MainForm.RefreshAllForms()
                Case "Number & Date Formats"
                    'Can't change number / date formats with any windows open
                    If mSystemVariables.MainForm.OpenFormsCount > 0 Then Throw New Settings.InvalidUserOperationException("Can't change number / date formats with windows open. " & _
                         "Please close all windows and try again.")

                    ' Opens the Windows regional settings applet, which controls number and date
                    ' formats, through the shell. Nothing here waits for it to close or refreshes
                    ' forms afterwards.
                    System.Diagnostics.Process.Start("intl.cpl")

                Case "Forms Setup"
                    Dim freport As New frmFormsSetup
                    freport.ShowDialog(Me)

                Case "CustomReports"
                    Dim frmC As New frmCustomReports
                    frmC.ShowDialog(Me)

                Case "Users"
                    Dim frmUM As New frmUserMgr
                    frmUM.ShowDialog(Me)
                Case "ServerPwd"
                    Dim frmCP As New frmServerPwd
                    If mSystemVariables.MainForm.OpenFormsCount > 0 Then Throw New Settings.InvalidUserOperationException("Can't change server password with windows open. " & _
                         "Please close all windows and try again.")
                    ' Reads the saved server settings only to prefill the login name. The password
                    ' box is left for the user to fill in.
                    Dim ocServerSet As New Settings.clServerSet(Settings.clServerSet.ObberenApplication.ObberenEnterprise)
                    frmCP.txtUser.Text = ocServerSet.ActiveServer.UserName

                    ' The loop re-shows the same dialog after a failed change, so the values
                    ' already typed stay in place for another try. Cancel leaves the whole handler
                    ' through Exit Sub.
                    Do
1:
                        If frmCP.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                            ' The login name goes inside square brackets with each ] doubled, and
                            ' the password goes inside single quotes with each ' doubled. A login
                            ' named a]b becomes [a]]b], and a password O'x becomes 'O''x'.
                            Dim scCmd As New SqlClient.SqlCommand("ALTER LOGIN [" & Replace(frmCP.txtUser.Text, "]", "]]") & "] WITH PASSWORD = '" & Replace(frmCP.txtPassword.Text, "'", "''") & "'", mSystemVariables.cn)
                            scCmd.ExecuteNonQuery()

                            'Update new password on local file so that clicking restore can update sql server password to be in sync once again.
                            Dim ocServerSet2 As New Settings.clServerSet(Settings.clServerSet.ObberenApplication.ObberenEnterprise)
                            ' A fresh settings object is loaded and only the password of its
                            ' active server is replaced before saving. After SaveSettings the End
                            ' statement stops the application.
                            ocServerSet2.ActiveServer.Password = frmCP.txtPassword.Text
                            ocServerSet2.SaveSettings()

                            End
                        Catch ex As Exception
                            ' On failure the error is shown, and Continue Do returns to the
                            ' dialog. The Finally still closes the connection before the next
                            ' attempt.
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Continue Do
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch
                            End Try
                        End Try
                        Exit Do
                    Loop

                ' Clearing requires both no open windows and exclusive mode, because it deletes
                ' shared history and documents in one transaction.
                Case "Clear Data"

                    'Can't clear with any windows open
                    If mSystemVariables.MainForm.OpenFormsCount > 0 Then Throw New Settings.InvalidUserOperationException("Can't perform data clear with windows open. " & _
                         "Please close all windows and try again.")

                    If mSystemVariables.MainForm.blnCompanyIsExclusiveMode = False Then Throw New Settings.InvalidUserOperationException("Company must be in Exclusive Mode (single user) before " & _
                         "performing data clear. Please obtain exlusive mode and try again.")

                    Dim frmDC As New frmDataClear
                    ' The cut-off defaults to, and is capped at, the day before last year started,
                    ' so only data older than the last closed year can be cleared. If last year
                    ' began on the first of a month, the limit is the last day of the month
                    ' before.
                    frmDC.dtpClearOnBefore.Value = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)
                    frmDC.dtpClearOnBefore.MaxDate = DateAdd(DateInterval.Day, -1, mSysVariables.dteLYStarted)

                    ' Len returns an Integer, which converts to True when non-zero. With an empty
                    ' install key the history list stays empty, so nothing from tblAcctHist can be
                    ' checked for deletion.
                    If Len(mSysVariables.PL_InstallKey) Then        'Don't add DataHist info if they aren't registered
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                            Dim scCmd As New SqlClient.SqlCommand("SELECT * FROM tblAcctHist", mSystemVariables.cn)
                            Dim lviTemp As ListViewItem
                            Dim indivcell As Object

                            Using sdrSet As SqlDataReader = scCmd.ExecuteReader
                                Do While sdrSet.Read
                                    ' Columns are read by position. Column 1 becomes the item
                                    ' text, columns 2 and 3 are formatted as short dates, and
                                    ' column 0 is appended last as the fourth sub-item.
                                    lviTemp = frmDC.lvwHistory.Items.Add(CStr(sdrSet.Item(1)))
                                    lviTemp.SubItems.Add(Format(CType(sdrSet.Item(2), Date), "SHORT DATE"))
                                    lviTemp.SubItems.Add(Format(CType(sdrSet.Item(3), Date), "SHORT DATE"))
                                    ' Read as an Object and converted with ToString, because the
                                    ' value may not be a string. The year-end insert below writes
                                    ' a GUID string into the first column of tblAcctHist.
                                    indivcell = sdrSet.Item(0)
                                    lviTemp.SubItems.Add(indivcell.ToString)
                                Loop
                                sdrSet.Close()
                            End Using
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Exit Sub
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch
                            End Try
                        End Try
                    End If

                    ' A failure while loading history already left through Exit Sub, so the dialog
                    ' only appears with a complete list or with the list skipped.
                    If frmDC.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Dim tnTrans As SqlClient.SqlTransaction = Nothing
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                            ' Every selected clear runs on this one transaction. Either all
                            ' checked categories are removed or, on any error, none are.
                            tnTrans = mSystemVariables.cn.BeginTransaction

                            Dim lviHist As ListViewItem
                            ' SubItems(0) is the item text, so SubItems(3) is the fourth column,
                            ' the year ID stored from column 0 above. Only checked rows are
                            ' deleted.
                            For Each lviHist In frmDC.lvwHistory.CheckedItems
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblAcctHist WHERE uidYearID = @SQYearID", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQYearID", lviHist.SubItems.Item(3).Text)
                                scCmd.ExecuteNonQuery()
                            Next

                            If frmDC.chkBankRecon.Checked Then
                                ' Only posted bank reconciliation summaries dated on or before the
                                ' cut-off are removed. The next statement removes transaction rows
                                ' whose summary is now gone, while rows with a zero summary id are
                                ' kept.
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblBankRecSum WHERE bitPosted = 1 AND dteDatePosted <= @SQClear", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()

                                'Deleted all sum recs - delete all dt recs that are not linked to an existing sum rec
                                scCmd = New SqlClient.SqlCommand("DELETE FROM tblBankRecTrans WHERE lngBRSumIDPostedTo <> 0 AND lngBRSumIDPostedTo NOT IN (SELECT lngBRSumID FROM tblBankRecSum)", mSystemVariables.cn, tnTrans)
                                scCmd.ExecuteNonQuery()
                            End If

                            If frmDC.chkInventoryTracking.Checked Then      'This updates Openval / Openqty in inventory
                                Dim ocInvClear As New clInvClear
                                ' Computes net quantity and net value per part and location over
                                ' the tracking rows dated on or before the cut-off, skipping rows
                                ' flagged as service. Those nets are added into the opening
                                ' figures before the rows are deleted, so on-hand totals are
                                ' unchanged.
                                Dim scCmd As New SqlClient.SqlCommand("SELECT tblInvTrackingDT.strPartNumber, tblInvTrackingDT.strLocName, " & _
                                    "SUM(tblInvTrackingDT.decQtyIn) - SUM(tblInvTrackingDT.decQtyOut), " & _
                                    "SUM(tblInvTrackingDT.decValueIn) - SUM(tblInvTrackingDT.decValueOut) " & _
                                    "FROM tblInvTrackingDT INNER JOIN tblInvTracking ON tblInvTrackingDT.lngInvTrackID = tblInvTracking.lngInvTrackID " & _
                                    "WHERE (tblInvTracking.dteJournalDate <= @SQClear) AND (tblInvTrackingDT.bitService = 0) " & _
                                    "GROUP BY tblInvTrackingDT.strPartNumber, tblInvTrackingDT.strLocName ORDER BY tblInvTrackingDT.strPartNumber, tblInvTrackingDT.strLocName", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                ' All rows are buffered into clInvClear before any update runs. A
                                ' SqlConnection cannot run other commands while a data reader is
                                ' still open on it unless multiple active result sets are enabled.
                                Using sdrRead As SqlDataReader = scCmd.ExecuteReader
                                    With sdrRead
                                        Do While .Read()
                                            Dim ocItem As New clInvClearItem
                                            ocItem.PartNumber = CStr(.Item(0))
                                            ocItem.Location = CStr(.Item(1))
                                            ocItem.QtyNetChange = CDec(.Item(2))
                                            ocItem.ValueNetChange = CDec(.Item(3))
                                            ocInvClear.Add(ocItem)
                                        Loop
                                    End With
                                End Using

                                ' Example: a part with net +6 at one location and -2 at another
                                ' gets +6 and -2 on its two tblInvExt rows. Its tblInv summary
                                ' receives both, so +4 in total.
                                For Each ocItemTemp As clInvClearItem In ocInvClear
                                    scCmd = New SqlClient.SqlCommand("UPDATE tblInvExt " & _
                                    "SET decOpenQty = decOpenQty + @SQNetQty, decOpenValue = decOpenValue + @SQNetValue " & _
                                    "WHERE strPartNumber = @SQPart AND strLocName = @SQLocname", mSystemVariables.cn, tnTrans)
                                    scCmd.Parameters.AddWithValue("@SQNetQty", ocItemTemp.QtyNetChange)
                                    scCmd.Parameters.AddWithValue("@SQNetValue", ocItemTemp.ValueNetChange)
                                    scCmd.Parameters.AddWithValue("@SQPart", ocItemTemp.PartNumber)
                                    scCmd.Parameters.AddWithValue("@SQLocname", ocItemTemp.Location)
                                    scCmd.ExecuteNonQuery()

                                    ' The per-part summary is updated once per location row rather
                                    ' than once per part. This is how the location nets add up
                                    ' into the part total.
                                    scCmd = New SqlClient.SqlCommand("UPDATE tblInv " & _
                                    "SET decSumOpenQty = decSumOpenQty + @SQNetQty, decSumOpenValue = decSumOpenValue + @SQNetValue " & _
                                    "WHERE strPartNumber = @SQPart", mSystemVariables.cn, tnTrans)
                                    scCmd.Parameters.AddWithValue("@SQNetQty", ocItemTemp.QtyNetChange)
                                    scCmd.Parameters.AddWithValue("@SQNetValue", ocItemTemp.ValueNetChange)
                                    scCmd.Parameters.AddWithValue("@SQPart", ocItemTemp.PartNumber)
                                    scCmd.ExecuteNonQuery()
                                Next

                                ' Only tblInvTracking headers dated up to the cut-off are deleted.
                                ' The nets just carried forward were computed from exactly this
                                ' date range.
                                scCmd = New SqlClient.SqlCommand("DELETE FROM tblInvTracking WHERE dteJournalDate <= @SQClear", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()
                            End If

                            If frmDC.chkVATDetail.Checked Then
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblTax WHERE dteJournalDate <= @SQClear", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()
                            End If

                            ' The steps here depend on their order. Fully settled customer
                            ' transactions go first, then payments no detail row references any
                            ' longer, then invoices and reversal invoices up to the cut-off that
                            ' no remaining transaction points to. A customer whose only invoice is
                            ' removed here can then qualify for the customers-without-sales delete
                            ' further down.
                            If frmDC.chkPaidInvandReceipts.Checked Then
                                'this MUST go before customers are deleted (below)!
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblCustTrans WHERE lngCustTrID IN (SELECT tblCustTrans.lngCustTrID " & _
                                "FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                                "WHERE tblCustTrans.dteJournalDate <= @SQClear AND tblCustTransDT.bitReversed = 0 GROUP BY " & _
                                "tblCustTrans.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0)", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()

                                ' No date test is applied here. Any payment id that tblCustTransDT
                                ' no longer references is deleted, including ones left over from
                                ' earlier clears.
                                scCmd = New SqlClient.SqlCommand("DELETE FROM tblCustPay WHERE lngCustPayID NOT IN " & _
                                "(SELECT lngCustPayID FROM tblCustTransDT WHERE lngCustPayID IS NOT NULL)", mSystemVariables.cn, tnTrans)
                                scCmd.ExecuteNonQuery()

                                'these MUST go before customers are deleted (below)!
                                scCmd = New SqlClient.SqlCommand("DELETE FROM tblInvoiceDoc WHERE strInvDocID IN " & _
                                "(SELECT strInvDocID FROM tblInvoiceDoc WHERE dteJournalDate <= @SQClear AND strInvDocID " & _
                                "NOT IN (SELECT strInvDocID FROM tblCustTrans WHERE strInvDocID IS NOT NULL))", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()

                                'these MUST go before customers are deleted (below)!
                                scCmd = New SqlClient.SqlCommand("DELETE FROM tblInvoiceDocREV WHERE strInvDocID IN " & _
                                "(SELECT strInvDocID FROM tblInvoiceDocREV WHERE dteJournalDate <= @SQClear AND strInvDocID " & _
                                "NOT IN (SELECT strInvDocID FROM tblCustTrans WHERE strInvDocID IS NOT NULL))", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()
                            End If

                            ' Deletes rows with document type 2 up to the cut-off, then type 1
                            ' rows that are cleared and not referenced by any invoice. An order
                            ' still linked from an invoice is therefore kept.
                            If frmDC.chkClearedQUSORO.Checked Then
                                'do the quotes first - they have no links
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblOrderDoc WHERE intDocType = 2 AND dteJournalDate <= @SQClear", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()

                                'now ro's that do not have invoices linked to them
                                scCmd = New SqlClient.SqlCommand("DELETE FROM tblOrderDoc WHERE intDocType = 1 AND (bitCleared = 1) AND " & _
                                "(dteJournalDate <= @SQClear) AND (strOrdDocID NOT IN (SELECT strOrdDocID " & _
                                "FROM tblInvoiceDoc WHERE strOrdDocID IS NOT NULL))", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()
                            End If

                            ' Mirrors the customer chain for purchases. Vendor transactions whose
                            ' non-reversed detail amounts total zero are deleted first, then
                            ' unreferenced vendor payments, then purchase invoices up to the
                            ' cut-off that no vendor transaction references.
                            If frmDC.chkPaidInvandPayments.Checked Then
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblVendTrans " & _
                                "WHERE lngVendTrID IN (SELECT tblVendTrans.lngVendTrID " & _
                                "FROM tblVendTrans INNER JOIN tblVendTransDT ON tblVendTrans.lngVendTrID = tblVendTransDT.lngVendTrID " & _
                                "WHERE tblVendTrans.dteJournalDate <= @SQClear AND tblVendTransDT.bitReversed = 0 GROUP BY " & _
                                "tblVendTrans.lngVendTrID HAVING SUM(tblVendTransDT.decAmount) = 0)", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()

                                scCmd = New SqlClient.SqlCommand("DELETE FROM tblVendPay WHERE lngVendPayID NOT IN " & _
                                "(SELECT lngVendPayID FROM tblVendTransDT WHERE lngVendPayID IS NOT NULL)", mSystemVariables.cn, tnTrans)
                                scCmd.ExecuteNonQuery()

                                scCmd = New SqlClient.SqlCommand("DELETE FROM tblInvoiceDocP WHERE strInvPDocID IN " & _
                                "(SELECT strInvPDocID FROM tblInvoiceDocP WHERE dteJournalDate <= @SQClear AND strInvPDocID " & _
                                "NOT IN (SELECT strInvPDocID FROM tblVendTrans WHERE strInvPDocID IS NOT NULL))", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()
                            End If

                            ' Cleared purchase orders up to the cut-off are removed only when no
                            ' purchase invoice still names them. This runs after the purchase
                            ' invoice delete above, so orders freed by that delete are included.
                            If frmDC.chkClearedPO.Checked Then
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblOrderDocP " & _
                                "WHERE (dteJournalDate <= @SQClear) AND (bitCleared = 1) AND " & _
                                "(strOrdPDocID NOT IN (SELECT strOrdPDocID " & _
                                "FROM tblInvoiceDocP WHERE strOrdPDocID IS NOT NULL))", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()
                            End If

                            ' Deletes every customer that no invoice names, with no date
                            ' condition. It sees the invoice rows left after the invoice delete
                            ' earlier in this transaction.
                            If frmDC.chkCustWithoutSales.Checked Then
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblCustomers " & _
                                "WHERE strCustName IN (SELECT strCustName FROM tblCustomers WHERE (strCustName " & _
                                "NOT IN (SELECT strCustName FROM tblInvoiceDoc WHERE strCustName IS NOT NULL)))", mSystemVariables.cn, tnTrans)
                                scCmd.ExecuteNonQuery()
                            End If

                            ' Adjustment, assembly and transfer documents are each cleared by
                            ' journal date alone, each behind its own checkbox.
                            If frmDC.chkInvAdj.Checked Then
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblInvAdjDoc WHERE dteJournalDate <= @SQClear", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()
                            End If

                            If frmDC.chkInvAsm.Checked Then
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblInvAsmDoc WHERE dteJournalDate <= @SQClear", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()
                            End If

                            If frmDC.chkInvTrf.Checked Then
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblInvTrfDoc WHERE dteJournalDate <= @SQClear", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()
                            End If

                            ' An item is removed only when all five summary figures are zero and
                            ' its part number appears in none of the listed BOM, order, invoice or
                            ' tracking-detail tables. Any reference at all keeps the item.
                            If frmDC.chkItemsWithoutSales.Checked Then
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblInv WHERE (decSumAvail = 0) AND (decSumAlloc = 0) AND " & _
                                                                      "(decSumOnHand = 0) AND (decSumValue = 0) AND (decSumOnOrder = 0) " & _
                                                                      "AND (strPartNumber NOT IN (SELECT strPartItemNumber FROM tblInvBOM)) " & _
                                                                      "AND (strPartNumber NOT IN (SELECT strPartNumber FROM tblOrderDocPDT)) " & _
                                                                      "AND (strPartNumber NOT IN (SELECT strPartNumber FROM tblInvoiceDocPDT)) " & _
                                                                      "AND (strPartNumber NOT IN (SELECT strPartNumber FROM tblOrderDocDT)) " & _
                                                                      "AND (strPartNumber NOT IN (SELECT strPartNumber FROM tblInvoiceDocDT)) " & _
                                                                      "AND (strPartNumber NOT IN (SELECT strPartNumber FROM tblInvTrackingDT))", mSystemVariables.cn, tnTrans)
                                scCmd.ExecuteNonQuery()
                            End If

                            ' These two deletes use their own parameter name, but the value is the
                            ' same cut-off date as the other steps.
                            If frmDC.chkDepositSlips.Checked Then
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblDeposits WHERE dteJournalDate <= @SQDeleteDate", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQDeleteDate", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()
                            End If

                            If frmDC.chkJEDocuments.Checked Then
                                Dim scCmd As New SqlClient.SqlCommand("DELETE FROM tblJournalEntryDoc WHERE dteJournalDate <= @SQDeleteDate", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQDeleteDate", frmDC.dtpClearOnBefore.Value)
                                scCmd.ExecuteNonQuery()
                            End If

                            ' Commit happens only after every checked step succeeded. Any
                            ' exception skips it and goes to the rollback below.
                            tnTrans.Commit()
                        Catch ex As Exception
                            'if the completion is interrupted, recover from it
                            Try
                                ' tnTrans stays Nothing if opening the connection or
                                ' BeginTransaction failed, so the test avoids a second exception.
                                ' Errors from Rollback itself are swallowed so the original error
                                ' is the one shown.
                                If tnTrans IsNot Nothing Then tnTrans.Rollback()
                            Catch
                            End Try
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Exit Sub
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch
                            End Try
                        End Try
                        ' Runs only after a successful commit, since the Catch leaves through Exit
                        ' Sub.
                        mSystemVariables.MainForm.RefreshAllForms()
                    End If

                ' Archiving marks records inactive instead of deleting them. Unlike clearing, it
                ' has no open-windows or exclusive-mode check.
                Case "ArchiveData"

                    Dim frmDC As New frmDataArchive
                    ' The default and the latest allowed cut-off are both 60 days before the
                    ' session date. With a session date on day 100, the limit is day 40, so at
                    ' least 60 days of activity always count as recent.
                    frmDC.dtpClearOnAfter.Value = DateAdd(DateInterval.Day, -60, mSysVariables.dteSessionDate)
                    frmDC.dtpClearOnAfter.MaxDate = DateAdd(DateInterval.Day, -60, mSysVariables.dteSessionDate)

                    If frmDC.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub

                    Dim tnTrans As SqlClient.SqlTransaction = Nothing
                    ' Accumulates the affected-row counts returned by each UPDATE. It is reported
                    ' to the user even when nothing was checked, in which case it stays 0.
                    Dim updatedRecordCount As Long = 0
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                        tnTrans = mSystemVariables.cn.BeginTransaction

                        If frmDC.chkCustomers.Checked Then        'customers without sales
                            ' A reserved number's row names no customer (NULL), which NOT IN must not see.
                            Dim scCmd As New SqlClient.SqlCommand("UPDATE tblCustomers SET bitInactive = 1 WHERE strCustName NOT IN " & _
                            "(SELECT strCustName FROM tblInvoiceDoc WHERE dteJournalDate >= @SQClear AND strCustName IS NOT NULL)", mSystemVariables.cn, tnTrans)
                            scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnAfter.Value)
                            updatedRecordCount += scCmd.ExecuteNonQuery
                        End If

                        ' A vendor is marked inactive when no purchase invoice dated on or after
                        ' the cut-off names it.
                        If frmDC.chkVendors.Checked Then        'vendors without purchases
                            Dim scCmd As New SqlClient.SqlCommand("UPDATE tblVendors SET bitInactive = 1 WHERE strVendName NOT IN " & _
                            "(SELECT strVendName FROM tblInvoiceDocP WHERE dteJournalDate >= @SQClear)", mSystemVariables.cn, tnTrans)
                            scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnAfter.Value)
                            updatedRecordCount += scCmd.ExecuteNonQuery
                        End If

                        ' Unlike customers and vendors, inventory uses the last sale date on the
                        ' item itself. Items whose last sale is on or before the cut-off are
                        ' marked inactive when they have nothing on hand, and rows with type 5 are
                        ' left out.
                        If frmDC.chkInventory.Checked Then        'inventory without sales
                            Dim scCmd As New SqlClient.SqlCommand("UPDATE tblInv SET bitInactive = 1 WHERE dteDateLastSale <= @SQClear AND intType <> 5 AND decSumOnHand = 0", mSystemVariables.cn, tnTrans)
                            scCmd.Parameters.AddWithValue("@SQClear", frmDC.dtpClearOnAfter.Value)
                            updatedRecordCount += scCmd.ExecuteNonQuery
                        End If

                        tnTrans.Commit()
                    Catch ex As Exception
                        'if the completion is interrupted, recover from it
                        Try
                            If tnTrans IsNot Nothing Then tnTrans.Rollback()
                        Catch
                        End Try
                        ' After a rollback nothing was changed, so the count is reset. Without the
                        ' reset the message would report rows that were undone.
                        updatedRecordCount = 0
                        mSystemVariables.ErrorDialog.Show(ex, Me)
                    Finally
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                        Catch
                        End Try
                    End Try
                    ' There is no Exit Sub in the Catch, so the refresh and the count message run
                    ' after a failure too, reporting 0 records.
                    mSystemVariables.MainForm.RefreshAllForms()

                    MessageBox.Show(updatedRecordCount & " records were updated.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                Case "Check Data Integrity"             'Checks data for invalid records (double datahist, no matching docs, etc)
                    Dim frmDC As New frmDataCheck
                    frmDC.ShowDialog(Me)

                ' Period close needs exclusive mode and no open windows. The new
                ' earliest-transaction and close dates change which postings every other window
                ' may accept.
                Case "PeriodClose"
                    'Only one user can be in to make period close
                    If mSystemVariables.MainForm.blnCompanyIsExclusiveMode = False Then Throw New Settings.InvalidUserOperationException("Company must be in Exclusive Mode (single user) before " & _
                         "closing periods. Please obtain exlusive mode and try again.")
                    'Only allow period close if all forms closed - prevents mix of old & new data
                    If mSystemVariables.MainForm.OpenFormsCount > 0 Then Throw New Settings.InvalidUserOperationException("Can't perform period close with windows open. " & _
                         "Please close all windows and try again.")

                    Dim frmPC As frmPeriodClose
                    Dim dteEarlyTran, dteCoPerClose, newaction As Date
                    Try
                        ' Everything that sets up the dialog, including the DateTimePicker limits,
                        ' sits inside this Try so that a date outside a picker's allowed range
                        ' lands in the ArgumentOutOfRangeException handler.
                        frmPC = New frmPeriodClose

                        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                        Dim scCmd As New SqlClient.SqlCommand("SELECT dteEarliestTran, dtePeriodClose FROM tblCompany", mSystemVariables.cn)

                        Using sdrSet As SqlDataReader = scCmd.ExecuteReader
                            ' An empty tblCompany raises NoDataFoundException, which the general
                            ' Catch below shows before leaving.
                            If sdrSet.HasRows = False Then Throw New Settings.NoDataFoundException
                            sdrSet.Read()
                            dteEarlyTran = CType(sdrSet.Item(0), Date)
                            dteCoPerClose = CType(sdrSet.Item(1), Date)
                            sdrSet.Close()
                        End Using

                        frmPC.dteCurrentEarlyTran.Value = dteEarlyTran
                        frmPC.dtpNewEarliestTrans.Value = dteEarlyTran
                        frmPC.dtpNewEarliestTrans.MaxDate = mSysVariables.dteCurrentYearEnds

                        ' The stored period-close date is the first day still open, so the dialog
                        ' shows the day before it as the last closed day. The save below adds that
                        ' day back.
                        frmPC.dtpClosedTo.Value = DateAdd(DateInterval.Day, -1, dteCoPerClose)

                        ' The proposed new close is one month past the stored date, pulled back to
                        ' the day before year end if it would reach year end, and then moved one
                        ' more day back. A stored close on the first of a month proposes the last
                        ' day of that month.
                        newaction = DateAdd(DateInterval.Month, 1, dteCoPerClose)
                        If newaction >= mSysVariables.dteCurrentYearEnds Then
                            newaction = DateAdd(DateInterval.Day, -1, mSysVariables.dteCurrentYearEnds)
                        End If
                        newaction = DateAdd(DateInterval.Day, -1, newaction)
                        ' If the stored close date is already later than the day before year end,
                        ' MinDate would exceed MaxDate. Setting these limits then throws
                        ' ArgumentOutOfRangeException, which the next Catch turns into an
                        ' explanatory message.
                        frmPC.dtpNewClose.MinDate = dteCoPerClose
                        frmPC.dtpNewClose.MaxDate = DateAdd(DateInterval.Day, -1, mSysVariables.dteCurrentYearEnds)

                        frmPC.dtpNewClose.Value = newaction
                    Catch ex As ArgumentOutOfRangeException
                        Dim ocDateErr As New Settings.DateOutOfRangeException("All periods allowed to be closed have been closed. The last remaining day in the fiscal year cannot be closed " & _
                                   "until the new fiscal year has been created. To close the remaining day in the fiscal period, first create the new fiscal year by performing a yearend.")
                        mSystemVariables.ErrorDialog.Show(ocDateErr, Me)
                        Exit Sub
                    Catch ex As Exception
                        mSystemVariables.ErrorDialog.Show(ex, Me)
                        Exit Sub
                    Finally
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                        Catch
                        End Try
                    End Try

                    ' frmPC is only used when the Try above completed, since every Catch leaves
                    ' the handler.
                    If frmPC.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                            ' The UPDATE has no WHERE clause, so it writes the dates into every
                            ' row of tblCompany.
                            Dim scCmd As New SqlClient.SqlCommand("UPDATE tblCompany SET dteEarliestTran = @SQEarlyTran, dtePeriodClose = @SQPeriodClose", mSystemVariables.cn)

                            scCmd.Parameters.AddWithValue("@SQEarlyTran", frmPC.dtpNewEarliestTrans.Value)
                            ' Stores the chosen last closed day plus one, keeping the
                            ' first-open-day convention that the dialog setup reverses. Picking
                            ' the last day of a month stores the first of the next month.
                            scCmd.Parameters.AddWithValue("@SQPeriodClose", DateAdd(DateInterval.Day, 1, frmPC.dtpNewClose.Value))
                            scCmd.ExecuteNonQuery()

                            ' The in-memory limits are updated only after the UPDATE succeeded.
                            ' The session date and the maximum allowed date are raised to the new
                            ' earliest date if they fall below it, so neither sits before it.
                            mSysVariables.dteEarliestAllowed = frmPC.dtpNewEarliestTrans.Value
                            If mSysVariables.dteSessionDate < frmPC.dtpNewEarliestTrans.Value Then mSysVariables.dteSessionDate = frmPC.dtpNewEarliestTrans.Value
                            If mSysVariables.dteMaximumAllowed < frmPC.dtpNewEarliestTrans.Value Then mSysVariables.dteMaximumAllowed = frmPC.dtpNewEarliestTrans.Value
                        Catch ex As Exception
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Exit Sub
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch
                            End Try
                        End Try
                    End If

                ' Year end cannot run while history entry is still open. It also needs exclusive
                ' mode and no open windows.
                Case "Perform Year End"
                    If mSystemVariables.PL_HistoryOn Then Throw New Settings.InvalidUserOperationException("Can't perform year end with History open. " & _
                                      "Please close History and try again.")

                    If mSystemVariables.MainForm.blnCompanyIsExclusiveMode = False Then Throw New Settings.InvalidUserOperationException("Company must be in Exclusive Mode (single user) before " & _
                        "performing Year End. Please obtain exlusive mode and try again.")
                    'Only allow year end if all forms closed - prevents mix of old & new data
                    If mSystemVariables.MainForm.OpenFormsCount > 0 Then Throw New Settings.InvalidUserOperationException("Can't perform year end with windows open. " & _
                         "Please close all windows and try again.")

                    Dim frmYE As New frmYearEnd
                    If frmYE.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        Dim tnTrans As SqlClient.SqlTransaction = Nothing
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                            ' The rollover is a long sequence of copies, deletes and balance
                            ' moves. One transaction keeps the database from being left half
                            ' rolled over if any statement fails.
                            tnTrans = mSystemVariables.cn.BeginTransaction

                            ' History is archived only when the last-year accounts table holds
                            ' rows. On the first year end there is nothing to archive and the
                            ' inserts are skipped.
                            Dim scCmd As New SqlClient.SqlCommand("SELECT COUNT(intGLNumber) FROM tblAccountsLY", mSystemVariables.cn, tnTrans)

                            'updates / inserts to tblAcctHist
                            If CLng(scCmd.ExecuteScalar) > 0 Then        'ie tblacctsly must have something in it
                                ' One NEWID value, converted to a string, tags the tblAcctHist row
                                ' and every account, journal and journal-entry row copied into
                                ' history. All archived rows of that year share the same year ID.
                                Dim sGUID As Object
                                scCmd = New SqlClient.SqlCommand("SELECT NEWID()", mSystemVariables.cn, tnTrans)
                                sGUID = scCmd.ExecuteScalar
                                scCmd = New SqlClient.SqlCommand("INSERT INTO tblAcctHist VALUES (@SQuidYearID,@SQintFiscalYr,@SQdteYearStart,@SQdteYearEnd)", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQuidYearID", sGUID.ToString)
                                ' The fiscal year number recorded is the calendar year in which
                                ' last year ended.
                                scCmd.Parameters.AddWithValue("@SQintFiscalYr", mSysVariables.dteLYEnded.Year)
                                scCmd.Parameters.AddWithValue("@SQdteYearStart", mSysVariables.dteLYStarted)
                                scCmd.Parameters.AddWithValue("@SQdteYearEnd", mSysVariables.dteLYEnded)
                                scCmd.ExecuteNonQuery()

                                scCmd = New SqlClient.SqlCommand("INSERT INTO tblAccountsHist SELECT @SQuidYearID, * FROM tblAccountsLY", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQuidYearID", sGUID.ToString)
                                scCmd.ExecuteNonQuery()

                                scCmd = New SqlClient.SqlCommand("INSERT INTO tblJournalHist SELECT @SQuidYearID, * FROM tblJournalLY", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQuidYearID", sGUID.ToString)
                                scCmd.ExecuteNonQuery()

                                scCmd = New SqlClient.SqlCommand("INSERT INTO tblJournalEntHist SELECT @SQuidYearID, * FROM tblJournalEntLY", mSystemVariables.cn, tnTrans)
                                scCmd.Parameters.AddWithValue("@SQuidYearID", sGUID.ToString)
                                scCmd.ExecuteNonQuery()
                            End If

                            ' Last year's data must be copied into history above before
                            ' tblAccountsLY is emptied and refilled from the current accounts.
                            scCmd = New SqlClient.SqlCommand("DELETE FROM tblAccountsLY", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()

                            scCmd = New SqlClient.SqlCommand("INSERT INTO tblAccountsLY SELECT * FROM tblAccounts", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()

                            ' bitUsedLY takes bitUsed before bitUsed is reset. Reversing these two
                            ' statements would lose every flag.
                            scCmd = New SqlClient.SqlCommand("UPDATE tblAccounts SET bitUsedLY = bitUsed", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()

                            scCmd = New SqlClient.SqlCommand("UPDATE tblAccounts SET bitUsed = 0", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()

                            ' Last year's opening and closing balances are captured before any
                            ' balance is zeroed on the next line.
                            scCmd = New SqlClient.SqlCommand("UPDATE tblAccounts SET decLYOpenBalance = decOpenBalance, decLYEndBalance = decBalance", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            ' Accounts of type 4 and above have both balances zeroed. The earnings
                            ' read that follows sees balances as they stand after this step.
                            scCmd = New SqlClient.SqlCommand("UPDATE tblAccounts SET decBalance = 0, decOpenBalance = 0 WHERE intAccType >= 4", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()

                            ' If no account is flagged as current earnings, ExecuteScalar returns
                            ' Nothing and CDec turns it into 0, so nothing moves.
                            Dim decCurEarnings As Decimal
                            scCmd = New SqlClient.SqlCommand("SELECT decBalance FROM tblAccounts WHERE bitLinkCEarnings = 1", mSystemVariables.cn, tnTrans)
                            decCurEarnings = CDec(scCmd.ExecuteScalar)
                            ' Current earnings move into retained earnings. With 1,500 in current
                            ' and 10,000 in retained, retained becomes 11,500, current becomes 0,
                            ' and every opening balance is then set to its balance.
                            scCmd = New SqlClient.SqlCommand("UPDATE tblAccounts SET decBalance = decBalance + @SQEarnings WHERE bitLinkREarnings = 1", mSystemVariables.cn, tnTrans)
                            scCmd.Parameters.AddWithValue("@SQEarnings", decCurEarnings)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("UPDATE tblAccounts SET decBalance = 0 WHERE bitLinkCEarnings = 1", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("UPDATE tblAccounts SET decOpenBalance = decBalance", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()

                            scCmd = New SqlClient.SqlCommand("DELETE FROM tblAcctBudgetsLY", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("INSERT INTO tblAcctBudgetsLY SELECT * FROM tblAcctBudgets", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()

                            Dim dteNewPeriodClose, dteNewStarts, dteNewEnds, dteNewEarlyTran As Date
                            ' Reads the stored period-close date inside the transaction, before
                            ' tblCompany is rewritten below.
                            scCmd = New SqlClient.SqlCommand("SELECT dtePeriodClose FROM tblCompany", mSystemVariables.cn, tnTrans)
                            dteNewPeriodClose = CType(scCmd.ExecuteScalar, Date)
                            scCmd = New SqlClient.SqlCommand("UPDATE tblCompany SET " & _
                                "dteLYStarted = @SQLYStart, " & _
                                "dteLYEnded = @SQLYEnded, " & _
                                "dteYearStarts = @SQYearStarts, " & _
                                "dteYearEnds = @SQYearEnds, " & _
                                "dteEarliestTran = @SQEaryTran, " & _
                                "dtePeriodClose = @SQPeriodClose", mSystemVariables.cn, tnTrans)
                            ' The new year starts the day after the current one ends and ends one
                            ' year later less a day. A year ending on the last day of a month
                            ' rolls to a new year ending on the last day of that same month a year
                            ' on.
                            dteNewStarts = DateAdd(DateInterval.Day, 1, mSysVariables.dteCurrentYearEnds)
                            dteNewEnds = DateAdd(DateInterval.Year, 1, dteNewStarts)
                            dteNewEnds = DateAdd(DateInterval.Day, -1, dteNewEnds)
                            scCmd.Parameters.AddWithValue("@SQLYStart", mSysVariables.dteCurrentYearBegan)
                            scCmd.Parameters.AddWithValue("@SQLYEnded", mSysVariables.dteCurrentYearEnds)
                            scCmd.Parameters.AddWithValue("@SQYearStarts", dteNewStarts)
                            scCmd.Parameters.AddWithValue("@SQYearEnds", dteNewEnds)
                            ' Unchecked keeps the existing earliest-allowed date, raised to the
                            ' start of the year just ended if it is older. Checked moves it to the
                            ' first day of the new year.
                            If Not frmYE.chkEarlyTrans.Checked Then
                                If mSysVariables.dteEarliestAllowed < mSysVariables.dteCurrentYearBegan Then
                                    dteNewEarlyTran = mSysVariables.dteCurrentYearBegan
                                Else
                                    dteNewEarlyTran = mSysVariables.dteEarliestAllowed
                                End If
                            Else        'keep early tran up to date (user requested)
                                dteNewEarlyTran = dteNewStarts
                            End If
                            scCmd.Parameters.AddWithValue("@SQEaryTran", dteNewEarlyTran)
                            ' The period-close date is never left before the start of the year
                            ' just ended.
                            If dteNewPeriodClose < mSysVariables.dteCurrentYearBegan Then dteNewPeriodClose = mSysVariables.dteCurrentYearBegan
                            scCmd.Parameters.AddWithValue("@SQPeriodClose", dteNewPeriodClose)
                            scCmd.ExecuteNonQuery()

                            ' Year-to-date totals for customers, vendors and sales persons restart
                            ' at zero.
                            scCmd = New SqlClient.SqlCommand("UPDATE tblCustomers SET decYTDPurch = 0", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("UPDATE tblVendors SET decYTDPurch = 0", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("UPDATE tblSalesPersons SET decYTDSales = 0", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()

                            ' Current journal rows become last year's: the LY tables are emptied,
                            ' refilled from the current tables, and the current journals and
                            ' center entries are then deleted. tblCenters is copied but not
                            ' deleted.
                            scCmd = New SqlClient.SqlCommand("DELETE FROM tblJournalLY", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("DELETE FROM tblJournalEntLY", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()

                            scCmd = New SqlClient.SqlCommand("DELETE FROM tblCentersLY", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("DELETE FROM tblCenterEntLY", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("INSERT INTO tblCentersLY SELECT * FROM tblCenters", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("INSERT INTO tblJournalLY SELECT * FROM tblJournal", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("INSERT INTO tblJournalEntLY SELECT * FROM tblJournalEnt", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("INSERT INTO tblCenterEntLY SELECT * FROM tblCenterEnt", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            'delete current ones
                            scCmd = New SqlClient.SqlCommand("DELETE FROM tblJournal", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("DELETE FROM tblJournalEnt", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()
                            scCmd = New SqlClient.SqlCommand("DELETE FROM tblCenterEnt", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()

                            'remove historical sales data from tblInv
                            scCmd = New SqlClient.SqlCommand("UPDATE tblInv SET decSumValYearStart = decSumValue, decSumQtyYearStart = decSumOnHand, " & _
                                 "decSumAmtSoldLY = decSumAmtSoldYTD, decSumQtySoldLY = decSumQtySoldYTD, " & _
                                 "decSumCOGSLY = decSumCOGSYTD, intSumNumTransLY = intSumNumTransYTD", mSystemVariables.cn, tnTrans)
                            ' Year-start values and last-year sales figures are copied from the
                            ' current YTD columns first. The YTD columns are zeroed in a separate
                            ' statement afterwards.
                            scCmd.ExecuteNonQuery()

                            scCmd = New SqlClient.SqlCommand("UPDATE tblInv SET decSumAmtSoldYTD = 0, decSumQtySoldYTD = 0, " & _
                                 "decSumCOGSYTD = 0, intSumNumTransYTD = 0", mSystemVariables.cn, tnTrans)
                            scCmd.ExecuteNonQuery()

                            ' The in-memory date variables below change only after commit, so a
                            ' failed year end leaves them matching the database.
                            tnTrans.Commit()

                            'set last year dates to be the ones that have just ended
                            mSysVariables.dteLYStarted = mSysVariables.dteCurrentYearBegan
                            ' Last year's range becomes the year just ended. The current range and
                            ' earliest date then take the values written to tblCompany in the same
                            ' transaction.
                            mSysVariables.dteLYEnded = mSysVariables.dteCurrentYearEnds

                            'set the current year dates to the new current year
                            mSysVariables.dteCurrentYearBegan = dteNewStarts
                            mSysVariables.dteCurrentYearEnds = dteNewEnds
                            mSysVariables.dteEarliestAllowed = dteNewEarlyTran
                            ' The session date moves to the first day of the new year.
                            mSysVariables.dteSessionDate = mSysVariables.dteCurrentYearBegan
                            'set maximum allowed date to be yr ends unless 'transactions in the future' is unchecked (i.e. only allow up to session date)
                            If Not CBool(New SqlCommand("SELECT bitTransFuture FROM tblCoOpts", mSystemVariables.cn).ExecuteScalar) Then
                                mSysVariables.dteMaximumAllowed = mSysVariables.dteSessionDate
                            Else
                                mSysVariables.dteMaximumAllowed = mSysVariables.dteCurrentYearEnds
                            End If

                            ' The success message appears only after the commit and the in-memory
                            ' updates have all run.
                            MessageBox.Show("Year End completed.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Catch ex As Exception
                            'if the completion is interrupted, recover from it
                            Try
                                ' The Catch also covers the steps after commit. Rolling back an
                                ' already committed transaction throws, and that error is
                                ' swallowed here.
                                If tnTrans IsNot Nothing Then tnTrans.Rollback()
                            Catch
                            End Try
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                            Exit Sub
                        Finally
                            Try
                                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                            Catch
                            End Try
                        End Try
                    End If

                ' The menu entry is ignored once history is already closed.
                Case "Finish Entering History"
                    If mSystemVariables.PL_HistoryOn = False Then Exit Sub

                    If mSystemVariables.MainForm.OpenFormsCount > 0 Then _
                        Throw New Settings.InvalidUserOperationException("You must close all open windows before performing this function.")

                    If mSystemVariables.MainForm.blnCompanyIsExclusiveMode = False Then Throw New Settings.InvalidUserOperationException("Company must be in Exclusive Mode (single user) before " & _
                            "closing History. Please obtain exlusive mode and try again.")

                    Dim frmFH As New frmHistoryClose

                    frmFH.ShowDialog(Me)
                    ' The history dialog may or may not close history. The menu entry is removed
                    ' only when the flag actually became False after the dialog.
                    If mSystemVariables.PL_HistoryOn = False Then
                        Me.lvwMenu.Items.Remove(FindItemByTag("Finish Entering History"))
                    End If


                Case "ViewUsersInCo"
                    Dim frmUT As New frmCoUsers
                    frmUT.ShowDialog(Me)

                Case "ExclusiveMode"
                    mSystemVariables.MainForm.ToggleExclusiveMode(True)

                Case "ACCPACSimply"
                    Dim frmIS As New frmImportSimply
                    If frmIS.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ImportSimplyData(frmIS)     'located in importexportonetime.vb
                    End If

                ' Opening balances can be imported only while history entry is still on.
                Case "OpeningBalances"
                    If mSystemVariables.PL_HistoryOn = False Then Throw New Settings.InvalidUserOperationException("Can't import history when history has been closed.")
                    Dim frmIOB As New frmImportOpeningBalances
                    If frmIOB.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        ' Exactly one importer runs, chosen by the selected option. If none is
                        ' checked, nothing is imported, but forms are still refreshed.
                        If frmIOB.optInvHist.Checked Then
                            ImportOpeningInventory(frmIOB)     'located in importexportonetime.vb
                        ElseIf frmIOB.optCustAged.Checked Then
                            ImportOpeningCustomer(frmIOB)
                        ElseIf frmIOB.optVendorAged.Checked Then
                            ImportOpeningVendor(frmIOB)
                        End If
                        mSystemVariables.MainForm.RefreshAllForms()
                    End If

                ' Import and export windows open modeless with Show, so the menu handler returns
                ' at once and the window stays open beside the main form.
                Case "LedgerAccounts"
                    Dim frm As New frmAccountsImportExport
                    frm.Show()

                Case "Vendors"
                    Dim frm As New frmVendorsImportExport
                    frm.Show()
                Case "Customers"
                    Dim frm As New frmCustomersImportExport
                    frm.Show()
                Case "CustomerDelivery"
                    Dim frm As New frmCustomersImportDelLoc
                    frm.Show()
                Case "Inventory"
                    Dim frm As New frmInvImportExport
                    frm.Show()
                Case "Pricelists"
                    Dim frm As New frmInvPricelistsImportExport
                    frm.Show()
                Case "PricelistsCombined"
                    Dim frm As New frmInvPricelistsImportExportCombined
                    frm.Show()

                ' Kept in a separate method so this Select Case never names the policy window's
                ' type directly.
                Case "PasswordPolicy"
                    ShowPasswordPolicy()

            End Select

        Catch ex As Exception
            ' Catches both the guard exceptions thrown above and failures from any dialog, showing
            ' them through the shared error dialog instead of letting them reach the event loop.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' 007's WPF window in a method of its own: Mono has no WPF, and a method naming a WPF type
    ''' cannot be compiled there, so inside lvwMenu_ItemActivate it would stop every entry.
    ''' </summary>
    Private Sub ShowPasswordPolicy()
        ' The window is built from the current connection string and the logged-in user's name,
        ' then shown modeless with Show.
        Dim ocPasswordPolicy As New PasswordPolicy(mSysVariables.PL_CurrentConnectionString, mSystemVariables.PL_oCurrentUser.UserName)
        ocPasswordPolicy.Show()
    End Sub
End Class
