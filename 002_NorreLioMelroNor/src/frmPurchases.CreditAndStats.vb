' Turns a posted purchase invoice into an editable credit note and handles the form's secondary
' commands: the journal report, viewing the converted source document, entry-mode buttons, grid
' row insert and delete, vendor location and the vendor statistics buttons. The credit handler
' first re-reads each grid row's inventory flags and reverses or rebuilds its tax line over the
' shared connection cn. It then negates quantities and totals, assigns a new document number and
' recalculates. The statistics buttons are enabled by the matching text box's TextChanged handler
' from the numeric value held in that box's Tag.
#Region " Imports "
Imports System.Data.SqlClient
Imports System.Math
Imports NorreLio.Obberen.Common.Settings
#End Region

Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region " Local counter items, class declarations "

    Friend Enum PurchaseType
        PurchaseInvoice
        PurchaseOrder
        Requisition
        ' Invoice is the printing code's name for PurchaseInvoice; no form is opened as Receive.
        Invoice = PurchaseInvoice
        ''' <summary>
        ''' PurchaseInvoice, PurchaseOrder and Requisition take the implicit values 0, 1 and 2, so
        ''' Invoice shares 0 with PurchaseInvoice and Receive is pinned to 3 to stay clear of them.
        ''' </summary>
        Receive = 3
    End Enum
#End Region
#Region " Controls "
#End Region
#Region " Credit button refresh "
    ''' <summary>
    ''' Only runs for a posted purchase invoice. The grid rows are refreshed and their tax reversed
    ''' before quantities and totals are negated, so that any failure clears the form before
    ''' half-credited data can remain.
    ''' </summary>
    Private Sub btnCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCredit.Click, mnuEditCredit.Click
        ' blnPosted is cleared further down, so a second click on the same document exits here
        ' instead of crediting it twice.
        If TransactionType <> PurchaseType.PurchaseInvoice OrElse Not blnPosted Then Exit Sub

        RetrieveVendorSettings()

        Try

            'Establish connection
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Check session date against earliest allowed
            If dtpDocDate.Value < mSysVariables.dteEarliestAllowed Then
                ' A credit cannot be dated inside a closed period, so the date moves to the
                ' session date and the required date is shifted to match.
                MessageBox.Show("This invoice was processed in a closed financial period. The credit will be loaded with today's session date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                ResetDateCombo()
                dtpDocDate.Value = mSysVariables.dteSessionDate
                ' The required date keeps the vendor's lead time: a session date of day 10 with
                ' intReqDays = 5 gives day 15.
                dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, mSysVariables.dteSessionDate)
            End If

            'Set allowable dates for all other transactions
            dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
            ' Only the document date gets an upper bound; the required date may fall beyond the
            ' maximum allowed date.
            dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
            dtpReqDate.MinDate = mSysVariables.dteEarliestAllowed
            dtpDocDate.Enabled = True
            dtpReqDate.Enabled = True

            ' Leaving posted mode re-enables totals calculation and unlocks the grid and header
            ' fields for editing.
            blnDontCalcTotals = False
            blnPosted = False
            mnuNavPrevious.Enabled = False
            mnuNavNext.Enabled = False
            mnuEditChangeReferenceNotes.Enabled = False
            'Enable document
            cboDelLocations.Enabled = True
            txtShipTo.ReadOnly = False
            btnAdjust.Enabled = False
            mnuFileRemove.Enabled = False
            btnRecord.Enabled = True
            ' Disabling the credit button also disables mnuEditCredit through
            ' btnCredit_EnabledChanged.
            btnCredit.Enabled = False
            btnAdditionalCosts.Enabled = False
            mnuPurchasesCenters.Enabled = False
            mnuPurchaseDiscount.Enabled = True
            flxPurchases.AllowDelete = True
            flxPurchases.AllowEditing = True
            txtNotes.ReadOnly = False
            cboPayment.Enabled = blnPaymentsEnabled 'Toggle state based on "Pymt Tender"
            cmdPaymentAcct.Enabled = True
            cboPayment.Visible = True
            lblPayment.Visible = True
            txtSource.ReadOnly = False
            ' Index 0 of the payment combo hides the payment account fields, and any other
            ' selection shows them.
            If cboPayment.SelectedIndex = 0 Then
                txtAcctNumber.Visible = False
                txtAcctDesc.Visible = False
                cmdPaymentAcct.Visible = False
            Else
                txtAcctNumber.Visible = True
                txtAcctDesc.Visible = True
                cmdPaymentAcct.Visible = True
            End If


            'Here we need to populate the remaining data that pertains to each item
            Dim intRow As Integer
            ' Row 0 is the grid header, so item rows start at 1, and column 1 holds the part
            ' number used as the lookup key.
            For intRow = 1 To flxPurchases.Rows.Count - 1

                Dim SqCMD As New SqlCommand("SELECT decBuyToStock, decLastPPUnit, decCostOnPO, bitUseLPPOnPO " & _
                                    "FROM tblInv " & _
                                    "WHERE strPartNumber = @SQPart", cn)

                SqCMD.Parameters.AddWithValue("@SQPart", CStr(flxPurchases(intRow, 1))).SqlDbType = SqlDbType.NVarChar
                ' SingleRow is enough because one inventory record per part number is expected.
                Using rsData As SqlDataReader = SqCMD.ExecuteReader(CommandBehavior.SingleRow)
                    rsData.Read()
                    ' HasRows is checked after Read, so a part missing from tblInv throws. The
                    ' Catch then clears the whole form rather than crediting a partial document.
                    If rsData.HasRows Then
                        flxPurchases(intRow, C_PUBuytoStock) = CDec(rsData.Item(0))
                        flxPurchases(intRow, C_PULastPPUnit) = CBool(rsData.Item(1))
                        flxPurchases(intRow, C_PUCostOnPO) = CBool(rsData.Item(2))
                        flxPurchases(intRow, C_PUuseLPPNPO) = CBool(rsData.Item(3))
                    Else
                        Throw New InventoryNotFoundException("Item Not Found: " & CStr(flxPurchases(intRow, 1)))
                    End If
                    rsData.Close()
                End Using

                'Now LOAD TAX INFO
                If oTaxCodes.TaxNotSetup = False Then
                    'Reverse the tax line stored in column 12 of each row
                    If Not flxPurchases(intRow, C_PUTaxObject) Is Nothing Then
                        ' A tax object stored with the row is reversed in place, and its total is
                        ' copied back only when the line is still valid.
                        Dim oLineTax As Obberen.Common.Tax.clTaxLine = CType(flxPurchases(intRow, C_PUTaxObject), Obberen.Common.Tax.clTaxLine)
                        oLineTax.ReverseTax()
                        If oLineTax.LineNotValid = False Then flxPurchases(intRow, C_PUTotalTax) = oLineTax.ReturnTotalTax()
                    Else 'No tax line stored for this row
                        ' Without a stored tax object, a new tax line is built from the vendor
                        ' exemptions plus every exemption listed for this part in tblInvEx.
                        Dim oItemExemptions As New Obberen.Common.Tax.clTaxExemptions
                        Dim sqExemptions As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                        sqExemptions.Parameters.AddWithValue("@SQPart", CStr(flxPurchases(intRow, 1)))
                        Using readerExemptions As SqlDataReader = sqExemptions.ExecuteReader
                            While readerExemptions.Read
                                oItemExemptions.Add(CStr(readerExemptions(0)))
                            End While
                            readerExemptions.Close()
                        End Using

                        Dim oLineTax As New Obberen.Common.Tax.clTaxLine(oTaxCodes, oVendorExemptions, oItemExemptions)
                        oLineTax.InputTaxCode = CStr(flxPurchases(intRow, C_PUTaxCode)) 'Tax Code
                        ' The amount is negated here because the line total itself is not negated
                        ' until the loop after the Try. The new tax line therefore already matches
                        ' the credited sign.
                        oLineTax.InputLineAmount = CDec(flxPurchases(intRow, C_PULineTotal)) * -1 'Total gross amount of the line, before exemptions & shipping
                        flxPurchases(intRow, C_PUTaxObject) = oLineTax
                        flxPurchases(intRow, C_PUTotalTax) = oLineTax.ReturnTotalTax()

                    End If
                Else
                    ' When tax is not set up, the tax code is blanked so no tax is applied to the
                    ' credited row.
                    flxPurchases(intRow, C_PUTaxCode) = ""
                End If
            Next
        Catch ex As Exception
            ' On any failure the form is cleared and the sub exits, so the negation loop below
            ' never runs. The Finally block still closes the connection and turns grid redraw back
            ' on.
            blnDontCalcTotals = False
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ClearForm(True)
            Exit Sub
        Finally
            'Close connection
            Try
                ' A failure while closing is swallowed so it cannot hide the original error or
                ' stop the redraw below.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try

            flxPurchases.Redraw = True
        End Try

        'NOW FIX THE DATA TO CREDIT IT
        For intRow As Integer = 1 To flxPurchases.Rows.Count - 1
            ' Buy quantity, stock quantity and line total are all negated. For example, a row of 4
            ' units totalling 100.00 becomes -4 units and -100.00.
            flxPurchases(intRow, C_PUBuyQty) = CDec(flxPurchases(intRow, C_PUBuyQty)) * -1
            flxPurchases(intRow, C_PUStockQty) = CDec(flxPurchases(intRow, C_PUStockQty)) * -1
            flxPurchases(intRow, C_PULineTotal) = CDec(flxPurchases(intRow, C_PULineTotal)) * -1
        Next
        ' The credit gets a fresh document number instead of reusing the invoice's.
        txtDocNumber.Text = GetNextDocNumber(0)
        'Validate that the grid is empty and add a new row so item entry can begin
        ValidateGridAddNewIfNeeded()
        txtVendInvNo.ReadOnly = False
        ' The "REV-" prefix marks the vendor invoice number as a reversal, and Mid keeps the
        ' result to its first 50 characters.
        txtVendInvNo.Text = Mid("REV-" & txtVendInvNo.Text, 1, 50)

        ' Totals are recalculated from the negated rows now that blnDontCalcTotals is False.
        CalcTotals()
        flxPurchases.AutoSizeRows()
    End Sub

    Private Sub btnCredit_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCredit.EnabledChanged
        ' Keeps the menu item in step with the toolbar button, so any code that toggles the button
        ' also toggles the menu.
        mnuEditCredit.Enabled = btnCredit.Enabled
    End Sub

#End Region
#Region " Journal Button "
    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
        ' An enabled Record button means the document is unsaved. The exception is thrown and
        ' caught at once so the message goes through the standard error dialog.
        If btnRecord.Enabled Then
            Dim frm As Form = Me
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, frm)
                Exit Sub
            End Try
        End If

        ' Journal reports are only produced for purchase invoices, and other document types do
        ' nothing here.
        If TransactionType = PurchaseType.PurchaseInvoice Then
            Try
                'Establish connection
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' First, we must figure out the "Master Number" for this invoice
                Dim sqJournalNumber As New SqlCommand("SELECT ISNULL(lngJourID,0) FROM tblInvoiceDocP WHERE strInvPDocID = @SQDocID", cn)
                sqJournalNumber.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                ' ISNULL makes an unassigned journal ID come back as 0, and CLng also yields 0
                ' when no document row matches.
                Dim lngJournal As Long = CLng(sqJournalNumber.ExecuteScalar)
                'making a journal entry report
                Dim rptJournal As New clFormJEReport(lngJournal, dtpDocDate.Value, Me, txtDocNumber.Text, False, False)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                Exit Sub
            Finally
                Try
                    'Close connection
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try
        End If
    End Sub
#End Region
#Region " Conversions "
    Private Sub mnuViewConvDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewConvDoc.Click
        ' Len returns 0 for both an empty string and Nothing, so the viewer opens only when a
        ' conversion source number exists.
        If Len(strConvertingDocNumber) <> 0 Then
            If blnConvertingRQ = True Then
                ' The source document opens in its own form type with the tool strips and menu
                ' hidden, so it is shown for viewing rather than editing.
                Dim oFrm As New frmPurchases(PurchaseType.Requisition)
                oFrm.Show()
                oFrm.Text = strConvertingDocNumber
                oFrm.LoadDocument(strConvertingDocNumber)
                oFrm.ToolStrip1.Visible = False
                oFrm.toolPayment.Visible = False
                oFrm.MenuStrip1.Visible = False
            ElseIf blnConvertingPO = True Then
                Dim oFrm As New frmPurchases(PurchaseType.PurchaseOrder)
                oFrm.Show()
                oFrm.Text = strConvertingDocNumber
                oFrm.LoadDocument(strConvertingDocNumber)
                oFrm.ToolStrip1.Visible = False
                oFrm.toolPayment.Visible = False
                oFrm.MenuStrip1.Visible = False
            End If
        End If
    End Sub
#End Region
#Region " Various Menus "
    Private Sub mnuViewPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewPrice.Click
        Dim oPriceFrm As New frmPriceCheck
        oPriceFrm.ShowDialog(Me)
    End Sub

    Private Sub mnuPurchaseOrderForm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuPurchaseOrderForm.Click, btnOrderForm.Click
        Try
            If blnPosted Then
                Throw New InvalidUserOperationException("Document must be available for editing to perform this function. Please press the new button and try again.")
            ElseIf Len(txtVendName.Text) = 0 Then
                Throw New InvalidUserOperationException("Please select a vendor to continue.")
            ElseIf flxPurchases.Rows.Count > 2 Then
                Throw New InvalidUserOperationException("Cannot generate, document has items already entered.")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        ' The order form dialog receives this form as its constructor argument.
        Dim oFrm As New frmPurchasesOrder(Me)
        oFrm.ShowDialog(Me)
    End Sub

    Private Sub tsbInventory_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbInventory.Click
        tsbMain.Image = tsbInventory.Image
        tsbMain.Text = tsbInventory.Text
        ' Each entry-mode button copies its own image and text onto tsbMain and stores the chosen
        ' mode in the user settings.
        mSysVariables.PL_UserSettings.PurchEntryMode = Obberen.Common.Settings.mEnums.PL_PurchSalesModeType.Inventory
    End Sub

    Private Sub tsbServices_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbServices.Click
        tsbMain.Image = tsbServices.Image
        tsbMain.Text = tsbServices.Text
        mSysVariables.PL_UserSettings.PurchEntryMode = Obberen.Common.Settings.mEnums.PL_PurchSalesModeType.Service
    End Sub

    Private Sub tsbJournal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbJournal.Click
        tsbMain.Image = tsbJournal.Image
        tsbMain.Text = tsbJournal.Text
        mSysVariables.PL_UserSettings.PurchEntryMode = Obberen.Common.Settings.mEnums.PL_PurchSalesModeType.Journal
    End Sub

    Private Sub tsbAllCombined_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsbAllCombined.Click
        tsbMain.Image = tsbAllCombined.Image
        tsbMain.Text = tsbAllCombined.Text
        mSysVariables.PL_UserSettings.PurchEntryMode = Obberen.Common.Settings.mEnums.PL_PurchSalesModeType.AllCombined
    End Sub
#End Region
#Region "Right Click Menus"

    Private Sub InsertRowAToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InsertRowAToolStripMenuItem.Click
        ' Rows can only be inserted while the grid is editable, which is false on posted
        ' documents.
        If flxPurchases.AllowEditing Then
            'get the selected row and add a row before it
            flxPurchases.Rows.Insert(flxPurchases.Row)
            flxPurchases.Select(flxPurchases.Row - 1, 1, True)
        End If
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteRowToolStripMenuItem.Click
        ' Row 0 is the header and must never be removed.
        If flxPurchases.AllowEditing AndAlso flxPurchases.Row >= 1 Then
            'get the selected row
            flxPurchases.Rows.Remove(flxPurchases.Row)
            ' A count of 1 means only the header remains, so a blank entry row is added back.
            If flxPurchases.Rows.Count = 1 Then
                'validate that the grid is empty and add a new row so item entry can begin
                ValidateGridAddNewIfNeeded()
            End If
            flxPurchases.Select(1, 1, True)
            ' Totals are recalculated because the removed row's amounts no longer count.
            Call CalcTotals()
        End If
    End Sub
#End Region
#Region " Location and Activities "
    Private Sub txtVendorInfo_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtVendorInfo.TextChanged
        btnLocation.Enabled = txtVendorInfo.Text.Length > 0
    End Sub

    Private Sub btnLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocation.Click
        Dim frm As New frmGoogleMaps
        ' The vendor name is removed from the vendor info text so only the remaining address text
        ' is passed as the map location.
        frm.SetLocation(txtVendorInfo.Text.Replace(txtVendName.Text, ""))
        frm.Show()
    End Sub
#End Region
#Region " Acct Bal, Open Orders, Open Quotes, Credit Remaining "
    Private Sub txtStatsAccBalance_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatsAccBalance.TextChanged
        If txtStatsAccBalance.Text.Length = 0 Then
            btnStatsAccBalance.Enabled = False
        Else
            Dim decData As Decimal = 0
            ' The number shown is kept in Tag. A Tag of Nothing converts to 0, which leaves the
            ' button disabled.
            decData = CType(txtStatsAccBalance.Tag, Decimal)
            btnStatsAccBalance.Enabled = (decData <> 0)
        End If
    End Sub

    Private Sub btnStatsAccBalance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatsAccBalance.Click
        If Len(txtVendName.Text) = 0 Then Exit Sub

        Dim oFrm As New frmPurchasesDocInfo
        oFrm.LoadOutstandingInvoices(txtVendName.Text)
        oFrm.ShowDialog(Me)
    End Sub

    Private Sub txtStatsOpenOrders_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatsOpenOrders.TextChanged
        If txtStatsOpenOrders.Text.Length = 0 Then
            btnStatsOpenOrders.Enabled = False
        Else
            Dim decData As Decimal = 0
            decData = CType(txtStatsOpenOrders.Tag, Decimal)
            btnStatsOpenOrders.Enabled = (decData <> 0)
        End If
    End Sub

    Private Sub btnStatsOpenOrders_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatsOpenOrders.Click
        If Len(txtVendName.Text) = 0 Then Exit Sub

        Dim oFrm As New frmPurchasesDocInfo
        oFrm.LoadOpenOrders(txtVendName.Text)
        oFrm.ShowDialog(Me)
    End Sub

    Private Sub txtStatsOpenQuotes_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatsOpenQuotes.TextChanged
        If txtStatsOpenQuotes.Text.Length = 0 Then
            btnStatsOpenQuotes.Enabled = False
        Else
            Dim decData As Decimal = 0
            decData = CType(txtStatsOpenQuotes.Tag, Decimal)
            btnStatsOpenQuotes.Enabled = (decData <> 0)
        End If
    End Sub

    Private Sub btnStatsOpenQuotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatsOpenQuotes.Click
        If Len(txtVendName.Text) = 0 Then Exit Sub

        Dim oFrm As New frmPurchasesDocInfo
        oFrm.LoadQuotes(txtVendName.Text)
        oFrm.ShowDialog(Me)
    End Sub

    Private Sub txtStatsCreditAvailable_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStatsCreditAvailable.TextChanged
        ' "N/A" is shown when no credit figure applies, so it is treated the same as an empty box.
        If txtStatsCreditAvailable.Text.Length = 0 Or txtStatsCreditAvailable.Text = "N/A" Then
            btnStatsCreditAvailable.Enabled = False
        Else
            Dim decData As Decimal = 0
            decData = CType(txtStatsCreditAvailable.Tag, Decimal)
            btnStatsCreditAvailable.Enabled = (decData <> 0)
        End If
    End Sub

    Private Sub btnStatsCreditAvailable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStatsCreditAvailable.Click
        Dim frm As New frmCreditInfo
        ' The credit info form is filled from the displayed vendor name, balance, open orders and
        ' available credit, with the current time.
        frm.LoadCreditInfo(frmCreditInfo.ModuleType.AP, txtVendName.Text, "0", txtStatsAccBalance.Text, txtStatsOpenOrders.Text, txtStatsCreditAvailable.Text, False, Date.Now)
        frm.ShowDialog(Me)
    End Sub
#End Region
#Region " Document Type "
    Private Sub lblDocType_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblDocType.TextChanged
        ' UCase makes the match case-insensitive, and any unrecognised document type is shown in
        ' dark gray.
        Select Case UCase(lblDocType.Text)
            Case "PURCHASE INVOICE"
                lblDocType.ForeColor = Color.Black
            Case "PURCHASE ORDER"
                lblDocType.ForeColor = Color.Blue
            Case "PURCHASE REQUISITION"
                lblDocType.ForeColor = Color.Green
            Case Else
                lblDocType.ForeColor = Color.DarkGray
        End Select
    End Sub
#End Region

End Class
