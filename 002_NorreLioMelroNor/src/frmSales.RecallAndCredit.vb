' Handles recalling saved sales entries into the grid, turning a posted invoice into an editable
' credit, opening the journal report and the source document, switching the entry mode, inserting
' and deleting grid rows, the ship-to map and the customer statistics buttons. Recall clears the
' form and lets the user pick an entry. It then loads the header from tblSalesRE and the lines
' from tblSalesREDT into flxSales. Item flags are refreshed from tblInv and tax objects rebuilt
' where missing, before FlxAfterEdit, ValidateGridAddNewIfNeeded and CalcTotals run. Each database
' handler opens the shared connection cn if needed and closes it in Finally. The grid is addressed
' through the COL_ constants, with data rows starting at index 1.
Imports System.Drawing.Color
Imports System.Drawing.SystemColors
Imports System.ComponentModel
Imports NorreLio.Obberen.Common.Logic
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.MelroNor.GenFunctions
Imports NorreLio.Obberen.Common.Tax
Imports NorreLio.Obberen.Common.Inventory

Partial Public Class frmSales
    Inherits Form

#Region "Main Command Buttons"

    ''' <summary>
    ''' The header and lines are read by column position, and each line's item type, price-change
    ''' flag and missing tax object are refreshed from current inventory and tax setup before totals
    ''' are recalculated. Any exception clears strREName and the whole form, so a half-loaded entry
    ''' is not left on screen.
    ''' </summary>
    Private Sub btnRecall_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRecall.Click, btnRecall.Click

        'Only recall if the form could be cleared, else don't touch the form
        If (ClearForm()) Then
            Dim frmTemp As New frmSalesREPicker(False)

            If frmTemp.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Try
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    ' strREName records which saved entry is loaded; the Catch below resets it to
                    ' empty if loading fails.
                    strREName = frmTemp.strPickedREName


                    'Retrieve unposted documents
                    Dim acmRetrIntDoc As New SqlClient.SqlCommand("SELECT * FROM tblSalesRE WHERE strREName = @SQDocID", cn)
                    acmRetrIntDoc.Parameters.AddWithValue("@SQDocID", frmTemp.strPickedREName)
                    Using drRetrRE As SqlClient.SqlDataReader = acmRetrIntDoc.ExecuteReader
                        ' Read is not checked, so a name with no header row raises on the first
                        ' field access and lands in the Catch. Header columns are taken by
                        ' ordinal, 2 (customer name) through 13 (additional info), so the column
                        ' order of tblSalesRE must match these indexes.
                        drRetrRE.Read()

                        txtCustName.Text = CStr(drRetrRE(2))
                        txtCustomerInfo.Text = CStr(drRetrRE(3))
                        txtShipTo.Text = CStr(drRetrRE(4))
                        txtReference.Text = CStr(drRetrRE(5))
                        nudSubTotal.Value = CDec(drRetrRE(6))
                        nudVAT.Value = CDec(drRetrRE(7))
                        nudTotal.Value = CDec(drRetrRE(8))
                        txtNotes.Text = CStr(drRetrRE(9))
                        cboPayment.SelectedIndex = CInt(drRetrRE(10))
                        ' Payment index 0 is the choice whose account fields the credit handler
                        ' hides; only the other choices restore an account number from column 11.
                        If cboPayment.SelectedIndex <> 0 Then txtAcctNumber.Text = CStr(drRetrRE(11))
                        If Not drRetrRE.IsDBNull(12) Then
                            ' The sales person is matched by display text with FindString, so a
                            ' name no longer in the list gives -1 and leaves nothing selected.
                            cboSalesPerson.SelectedIndex = cboSalesPerson.FindString(CStr(drRetrRE(12)))
                        Else
                            cboSalesPerson.SelectedIndex = -1
                        End If
                        txtAddInfo.Text = CStr(drRetrRE(13))

                        drRetrRE.Close()
                    End Using

                    ' txtAcctNumber must hold an integer here, or CType raises and the recall ends
                    ' with a cleared form.
                    If cboPayment.SelectedIndex <> 0 Then
                        Dim drAcc As New SqlClient.SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
                        drAcc.Parameters.AddWithValue("@SQNumber", CType(txtAcctNumber.Text, Integer))

                        txtAcctDesc.Text = CStr(drAcc.ExecuteScalar())
                    End If

                    ' Redraw stays off while rows are rebuilt and is restored in Finally on every
                    ' path. Setting Rows.Count to 1 keeps only the header row.
                    flxSales.Redraw = False
                    flxSales.Rows.Count = 1
                    Dim acmRetrIntDocDetails As New SqlClient.SqlCommand("SELECT * FROM tblSalesREDT WHERE strREName = @SQDocID ORDER BY intLineNo", cn)
                    acmRetrIntDocDetails.Parameters.AddWithValue("@SQDocID", frmTemp.strPickedREName)
                    Using drRetrREDetails As SqlClient.SqlDataReader = acmRetrIntDocDetails.ExecuteReader
                        Dim rowFlx As C1.Win.C1FlexGrid.Row

                        Do While drRetrREDetails.Read
                            rowFlx = flxSales.Rows.Add
                            ' Detail columns are read by ordinal, 2 (part number) through 13
                            ' (price-change flag), and mapped onto the grid's COL_ constants.
                            rowFlx(COL_SZPART) = CStr(drRetrREDetails(2))
                            rowFlx(COL_SZDESC) = CStr(drRetrREDetails(3))
                            rowFlx(COL_SZLOC) = CStr(drRetrREDetails(4))
                            rowFlx(COL_DBLQTY) = CDec(drRetrREDetails(5))
                            rowFlx(COL_SZUM) = CStr(drRetrREDetails(6))
                            rowFlx(COL_DBLUNITP) = CDec(drRetrREDetails(7))
                            rowFlx(COL_SZTAXCODE) = CStr(drRetrREDetails(8))
                            rowFlx(COL_TOTAL) = CDec(drRetrREDetails(9))
                            rowFlx(COL_TOTRICEWOTAX) = CDec(drRetrREDetails(10))
                            'Restore the saved tax object if there is one
                            If Not drRetrREDetails.IsDBNull(11) Then
                                Try
                                    rowFlx(COL_TAXOBJ) = TaxObjectDeserialize(CType(drRetrREDetails(11), Byte()))
                                Catch ex As Runtime.Serialization.SerializationException
                                    rowFlx(COL_TAXOBJ) = Nothing
                                Catch ex As Exception
                                    Throw ex
                                End Try
                            End If
                            rowFlx(COL_ITEMTYPE) = CInt(drRetrREDetails(12))
                            rowFlx(COL_PRICECHGOK) = CBool(drRetrREDetails(13))
                            rowFlx(13) = 0D
                            rowFlx(14) = 0D
                        Loop

                        drRetrREDetails.Close()
                    End Using

                    'Re-set the End Customer Warnings
                    RetrieveCustomerSettings()

                    ' The connection state is checked again because the per-line queries below
                    ' need cn open after RetrieveCustomerSettings has run.
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    'Populate the item type and tax price change incase something changed
                    For rctr As Integer = 1 To flxSales.Rows.Count - 1
                        'Populate the item type
                        Dim acmTaxCode As New SqlClient.SqlCommand("SELECT intType,bitAllowPriceChg FROM tblInv WHERE strPartNumber = @SQPart", cn)
                        acmTaxCode.Parameters.AddWithValue("@SQPart", CType(flxSales.Item(rctr, COL_SZPART), String)).SqlDbType = SqlDbType.NVarChar
                        Using drTaxCode As SqlClient.SqlDataReader = acmTaxCode.ExecuteReader(CommandBehavior.SingleRow)
                            drTaxCode.Read()

                            ' With SingleRow at most one row is fetched, so if a part number
                            ' matched several inventory rows only the first would be used.
                            If drTaxCode.HasRows Then
                                flxSales.Item(rctr, COL_ITEMTYPE) = CInt(drTaxCode.Item(0))
                                flxSales.Item(rctr, COL_PRICECHGOK) = CBool(drTaxCode.Item(1))
                            Else
                                Throw New InventoryNotFoundException("Item Not Found: " & CType(flxSales.Item(rctr, COL_SZPART), String))
                            End If
                            drTaxCode.Close()
                        End Using

                        'Set tax code if it's not set
                        If Not oTaxCodes.TaxNotSetup AndAlso flxSales.Item(rctr, COL_TAXOBJ) Is Nothing Then
                            'Add item exemption codes
                            Dim oItemExemptions As New clTaxExemptions
                            Dim cmd2 As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                            cmd2.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(rctr, COL_SZPART)))
                            Using reader2 As SqlClient.SqlDataReader = cmd2.ExecuteReader
                                Do While reader2.Read
                                    oItemExemptions.Add(CStr(reader2(0)))
                                Loop
                                reader2.Close()
                            End Using

                            ' The tax line combines the tax codes, the customer exemptions and
                            ' this part's exemptions from tblInvEx. It is then fed the line's tax
                            ' code and its pre-tax amount.
                            Dim oTaxLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oItemExemptions)
                            oTaxLine.InputTaxCode = CStr(flxSales.Item(rctr, COL_SZTAXCODE))
                            oTaxLine.InputLineAmount = CDec(flxSales.Item(rctr, COL_TOTRICEWOTAX))
                            flxSales.Item(rctr, COL_TAXOBJ) = oTaxLine

                            ' With exactly one tax detail and a nonzero saved tax total, the saved
                            ' value is entered into that detail so a keyed-in tax amount carries
                            ' over. For example, a saved total of 15 is entered as the detail's
                            ' tax amount, and COL_TOTAL is then set to whatever ReturnTotalTax
                            ' gives.
                            If oTaxLine.Count = 1 And CDec(flxSales.Item(rctr, COL_TOTAL)) <> 0 Then
                                oTaxLine.DetailLine(0).EnterTaxAmount = CDec(flxSales.Item(rctr, COL_TOTAL))
                                flxSales.Item(rctr, COL_TOTAL) = oTaxLine.ReturnTotalTax
                            Else
                                flxSales.Item(rctr, COL_TOTAL) = oTaxLine.ReturnTotalTax
                            End If
                        End If
                    Next

                    ' Each row is passed through FlxAfterEdit as though its quantity had just been
                    ' edited, so values derived from quantity are recomputed before the totals.
                    For rctr As Integer = 1 To flxSales.Rows.Count - 1
                        FlxAfterEdit(COL_DBLQTY, rctr, False)
                    Next

                    flxSales.AllowEditing = True
                    flxSales.AllowDelete = True
                    ' Once the grid is editable again, ValidateGridAddNewIfNeeded and CalcTotals
                    ' run on the refreshed lines, and the selection moves to the last row, column
                    ' 1.
                    ValidateGridAddNewIfNeeded()

                    CalcTotals()
                    flxSales.Select(flxSales.Rows.Count - 1, 1, True)
                Catch ex As Exception
                    ' The picked name and any partly loaded data are discarded together.
                    strREName = ""
                    ErrorDialog.Show(ex, Me)
                    Call ClearForm(True)
                Finally
                    ' Errors from closing the connection are swallowed so that Finally still
                    ' reaches Redraw = True.
                    Try
                        If cn.State <> ConnectionState.Closed Then
                            cn.Close()
                        End If
                    Catch ex As Exception
                    End Try
                    flxSales.Redraw = True
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Bulk recall clears the form first, then opens frmSalesREBulk modelessly and passes it this
    ''' form.
    ''' </summary>
    Private Sub btnRecallBulk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileRecallBulk.Click, btnRecallBulk.Click
        'Only recall if the form could be cleared
        If (ClearForm()) Then
            Dim pfrmTemp As New frmSalesREBulk(Me)
            pfrmTemp.Show()
        End If
    End Sub

    ''' <summary>
    ''' Only invoices react. The original number is kept and the number unlocked. A posted invoice
    ''' is then made editable again, with dates moved into an open period and each line's tax
    ''' reversed or rebuilt from the negated amount. Quantities and pre-tax amounts are negated,
    ''' totals recalculated and customer data reloaded. Finally the reference becomes REV- plus the
    ''' old number and a new document number is taken.
    ''' </summary>
    Private Sub btnCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuEditCredit.Click, btnCredit.Click
        If TransactionType = frmSales.SalesType.Invoice Then
            'Set flag to indicate that the credit button has been selected - used to indicate to form closing event that tran should be removed
            blnCreditBtnSelected = True

            'Change the doc number and code accordingly
            strOrigDocNumber = txtDocNumber.Text
            ' Clearing blnFixDocNumber and recolouring the field mark the document number as no
            ' longer fixed, since the credit is given a new number further down.
            blnFixDocNumber = False
            txtDocNumber.BackColor = Color.FromArgb(234, 237, 242)

            ' Everything below runs only for a posted invoice; an unposted invoice only has its
            ' document number flags changed above.
            If blnPosted Then

                Try
                    If cn.State <> ConnectionState.Open Then
                        cn.Open()
                    End If

                    'Adjust the header if needed
                    'Security check - ensure we don't post into a closed period
                    If dtpDocDate.Value < mSysVariables.dteEarliestAllowed Then
                        MessageBox.Show("This invoice was processed in a closed financial period. The credit will be loaded with today's session date.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

                        Call ResetDateCombo()

                        'Set the values to the latest possible
                        dtpDocDate.Value = mSysVariables.dteSessionDate

                        dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, mSysVariables.dteSessionDate)
                    End If

                    ' With blnLockToSessionDate the document date is pinned by setting both limits
                    ' to the session date. Otherwise it may move forward from its current value up
                    ' to dteMaximumAllowed, but not back.
                    If blnLockToSessionDate Then
                        Call ResetDateCombo()

                        dtpDocDate.Value = mSysVariables.dteSessionDate
                        dtpDocDate.MinDate = mSysVariables.dteSessionDate
                        dtpDocDate.MaxDate = mSysVariables.dteSessionDate
                    Else
                        dtpDocDate.MinDate = dtpDocDate.Value
                        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
                    End If

                    dtpReqDate.MinDate = mSysVariables.dteEarliestAllowed

                    dtpDocDate.Enabled = True
                    dtpReqDate.Enabled = True

                    ' The form moves to the unposted state: editing controls are re-enabled, while
                    ' adjust, remove, credit and navigation are disabled. btnCredit_EnabledChanged
                    ' carries the credit change over to the menu item.
                    blnDontCalcTotals = False
                    blnPosted = False
                    mnuNavPrevious.Enabled = False
                    mnuNavNext.Enabled = False
                    mnuEditChangeReferenceNotes.Enabled = False
                    cboDelLocations.Enabled = True
                    txtShipTo.ReadOnly = False
                    btnAdjust.Enabled = False
                    mnuFileRemove.Enabled = False
                    btnRecord.Enabled = True
                    btnCredit.Enabled = False
                    mnuSalesCenters.Enabled = False
                    mnuSalesDiscount.Enabled = True
                    flxSales.AllowDelete = True
                    flxSales.AllowEditing = True
                    txtNotes.ReadOnly = False
                    cboPayment.Enabled = blnReceiptsEnabled
                    cmdReceiptAcct.Enabled = True
                    cboPayment.Visible = True
                    lblPayment.Visible = True
                    txtReference.ReadOnly = False
                    cboSalesPerson.Enabled = True
                    txtAddInfo.ReadOnly = False
                    ' The account fields are shown only for payment choices other than index 0.
                    If cboPayment.SelectedIndex = 0 Then
                        txtAcctNumber.Visible = False
                        txtAcctDesc.Visible = False
                        cmdReceiptAcct.Visible = False
                    Else
                        txtAcctNumber.Visible = True
                        txtAcctDesc.Visible = True
                        cmdReceiptAcct.Visible = True
                    End If

                    For intCtr As Integer = 1 To flxSales.Rows.Count - 1
                        flxSales.Item(intCtr, 0) = ""

                        'Populate the item type
                        Dim cmd As New SqlClient.SqlCommand("SELECT intType,bitAllowPriceChg FROM tblInv WHERE strPartNumber = @SQPart", cn)
                        cmd.Parameters.AddWithValue("@SQPart", CType(flxSales.Item(intCtr, COL_SZPART), String)).SqlDbType = SqlDbType.NVarChar
                        Using drType As SqlClient.SqlDataReader = cmd.ExecuteReader(CommandBehavior.SingleRow)
                            drType.Read()

                            If drType.HasRows Then
                                flxSales.Item(intCtr, COL_ITEMTYPE) = CInt(drType.Item(0))
                                flxSales.Item(intCtr, COL_PRICECHGOK) = CBool(drType.Item(1))
                            Else
                                Throw New InventoryNotFoundException("Item Not Found: " & CType(flxSales.Item(intCtr, COL_SZPART), String))
                            End If

                            drType.Close()
                        End Using

                        'If a tax object exists, then reverse it,
                        'otherwise set the tax object using the reversed line amount
                        If Not oTaxCodes.TaxNotSetup Then
                            If flxSales.Item(intCtr, COL_TAXOBJ) IsNot Nothing Then
                                With CType(flxSales.Item(intCtr, COL_TAXOBJ), clTaxLine)
                                    'we must reverse the old tax since we are looking at the 
                                    'same line but merely "adjusting it".
                                    .ReverseTax()

                                    If Not (.LineNotValid) Then
                                        flxSales.Item(intCtr, COL_TOTAL) = .ReturnTotalTax
                                    End If
                                End With
                            Else
                                'Add item exemption codes
                                Dim oItemExemptions As New clTaxExemptions
                                Dim cmd2 As New SqlClient.SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                                cmd2.Parameters.AddWithValue("@SQPart", CStr(flxSales.Item(intCtr, COL_SZPART)))
                                Using reader2 As SqlClient.SqlDataReader = cmd2.ExecuteReader
                                    Do While reader2.Read
                                        oItemExemptions.Add(CStr(reader2(0)))
                                    Loop
                                    reader2.Close()
                                End Using

                                Dim oTaxLine As New clTaxLine(oTaxCodes, oCustomerExemptions, oItemExemptions)
                                oTaxLine.InputTaxCode = CStr(flxSales.Item(intCtr, COL_SZTAXCODE))
                                oTaxLine.InputLineAmount = CDec(flxSales.Item(intCtr, COL_TOTRICEWOTAX)) * -1
                                flxSales.Item(intCtr, COL_TAXOBJ) = oTaxLine
                                flxSales.Item(intCtr, COL_TOTAL) = oTaxLine.ReturnTotalTax
                            End If
                        Else
                            flxSales.Item(intCtr, COL_SZTAXCODE) = ""
                        End If
                    Next
                Catch ex As Exception
                    ErrorDialog.Show(ex, Me)
                    Call ClearForm(True)
                    Exit Sub
                Finally
                    flxSales.Redraw = True
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch ex As Exception
                    End Try
                End Try

                'Reverse the quantities and line amounts
                For intCtr As Integer = 1 To flxSales.Rows.Count - 1
                    flxSales.Item(intCtr, COL_DBLQTY) = CType(flxSales.Item(intCtr, COL_DBLQTY), Decimal) * -1
                    flxSales.Item(intCtr, COL_TOTRICEWOTAX) = CType(flxSales.Item(intCtr, COL_TOTRICEWOTAX), Decimal) * -1
                Next

                CalcTotals()

                'Reload customer info
                Call RetrieveCustomerSettings()
                Call RetrieveCustomerLocations()

                'Swap references
                txtReference.Text = Mid("REV-" & txtDocNumber.Text, 1, 50)
                'Swap doc number
                txtDocNumber.Text = GetNextDocNumber(0)

                ValidateGridAddNewIfNeeded()
                flxSales.AutoSizeRows()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The menu item follows the button's enabled state, so disabling btnCredit also disables the
    ''' menu path into the same handler.
    ''' </summary>
    Private Sub btnCredit_EnabledChanged(sender As Object, e As EventArgs) Handles btnCredit.EnabledChanged
        mnuEditCredit.Enabled = btnCredit.Enabled
    End Sub

    ''' <summary>
    ''' Viewing the journal needs a recorded document. While btnRecord is enabled, an
    ''' InvalidUserOperationException is thrown and caught locally so it is shown through
    ''' ErrorDialog, and the handler exits. Only invoices go on to the report.
    ''' </summary>
    Private Sub btnJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnJournal.Click, mnuReportJournalEntry.Click
        If btnRecord.Enabled Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to view journal information.")
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                Exit Sub
            End Try
        End If

        If TransactionType = frmSales.SalesType.Invoice Then
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                Dim cmdLoc As New SqlClient.SqlCommand("SELECT ISNULL(lngJourID,0) FROM tblInvoiceDoc WHERE strInvDocID = @SQDocID", cn)
                cmdLoc.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                ' ISNULL turns a null journal id into 0. If no invoice row matches, ExecuteScalar
                ' returns Nothing, which CType also converts to 0.
                Dim lngJourID As Long = CType(cmdLoc.ExecuteScalar, Long)

                ' The clFormJEReport instance is not kept; all further work is left to its
                ' constructor.
                Dim pJEReport As New clFormJEReport(lngJourID, dtpDocDate.Value, Me, txtDocNumber.Text, False, False)
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch ex As Exception
                End Try
            End Try
        End If
    End Sub

#End Region

#Region "Main Menu"

    ''' <summary>
    ''' Opens the document this one was converted from in a new frmSales, with its tool strips and
    ''' menu hidden. The quote is opened when the conversion came from a quote, otherwise the sales
    ''' order. Nothing happens when both stored numbers are empty.
    ''' </summary>
    Private Sub mnuViewConvDoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewConvDoc.Click
        If Not (Len(strExistingQuoteNumber) = 0 And Len(strExistingSoNumber) = 0) Then
            ' The quote flags are tested first, so they take precedence over blnSoToInvoice.
            If blnQuoteToSo Or blnQuoteToInvoice Then
                Dim pfrm As New frmSales(SalesType.Quote)
                pfrm.Show()
                pfrm.Text = strExistingQuoteNumber
                pfrm.LoadDocument(strExistingQuoteNumber)

                'Disable all nav and record options
                pfrm.ToolStrip1.Visible = False
                pfrm.toolPayment.Visible = False
                pfrm.MenuStrip1.Visible = False
            ElseIf blnSoToInvoice Then
                Dim pfrm As New frmSales(SalesType.SalesOrder)
                pfrm.Show()
                pfrm.Text = strExistingSoNumber
                pfrm.LoadDocument(strExistingSoNumber)

                'Disable all nav and record options
                pfrm.ToolStrip1.Visible = False
                pfrm.toolPayment.Visible = False
                pfrm.MenuStrip1.Visible = False
            End If
        End If
    End Sub

    Private Sub mnuViewPrice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuViewPrice.Click
        Dim pfrmPrice As New frmPriceCheck()
        pfrmPrice.ShowDialog(Me)
    End Sub

    ''' <summary>
    ''' Each entry-mode button copies its image and text onto tsbMain and stores the chosen mode in
    ''' the user settings held by mSysVariables.
    ''' </summary>
    Private Sub tsbInventory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbInventory.Click
        tsbMain.Image = tsbInventory.Image
        tsbMain.Text = tsbInventory.Text
        mSysVariables.PL_UserSettings.SalesEntryMode = PL_PurchSalesModeType.Inventory
    End Sub

    Private Sub tsbServices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbServices.Click
        tsbMain.Image = tsbServices.Image
        tsbMain.Text = tsbServices.Text
        mSysVariables.PL_UserSettings.SalesEntryMode = PL_PurchSalesModeType.Service
    End Sub

    Private Sub tsbJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbJournal.Click
        tsbMain.Image = tsbJournal.Image
        tsbMain.Text = tsbJournal.Text
        mSysVariables.PL_UserSettings.SalesEntryMode = PL_PurchSalesModeType.Journal
    End Sub

    Private Sub tsbAllCombined_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsbAllCombined.Click
        tsbMain.Image = tsbAllCombined.Image
        tsbMain.Text = tsbAllCombined.Text
        mSysVariables.PL_UserSettings.SalesEntryMode = PL_PurchSalesModeType.Combined
    End Sub

#End Region

#Region "flxSales"

    ''' <summary>
    ''' The new row is inserted at the current index. Selection then moves to flxSales.Row - 1, with
    ''' Row read after the insert.
    ''' </summary>
    Private Sub InsertRowAboveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles InsertRowAboveToolStripMenuItem.Click
        'Insert row
        If flxSales.AllowEditing = True Then
            flxSales.Rows.Insert(flxSales.Row)
            flxSales.Select(flxSales.Row - 1, 1, True)
        End If
    End Sub

    Private Sub DeleteRowToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteRowToolStripMenuItem.Click
        'Remove row
        If flxSales.AllowEditing = True AndAlso flxSales.Row >= 1 Then
            flxSales.Rows.Remove(flxSales.Row)
            If flxSales.Rows.Count = 1 Then ValidateGridAddNewIfNeeded()
            flxSales.Select(1, 1, True)

            'Re-Calculate totals
            Call CalcTotals()
        End If
    End Sub


#End Region

#Region "txtShipTo"

    ''' <summary>
    ''' The map location is the ship-to text with every occurrence of the customer name removed. For
    ''' example, a first line holding the customer's name leaves only the address lines.
    ''' </summary>
    Private Sub btnLocation_Click(sender As Object, e As EventArgs) Handles btnLocation.Click
        Dim frmTemp As New frmGoogleMaps
        Dim strLocation As String = txtShipTo.Text
        If txtCustName.Text.Length > 0 Then strLocation = strLocation.Replace(txtCustName.Text, "")
        frmTemp.SetLocation(strLocation)
        frmTemp.Show()
    End Sub

    Private Sub txtShipTo_TextChanged(sender As Object, e As EventArgs) Handles txtShipTo.TextChanged
        btnLocation.Enabled = (txtShipTo.Text.Length > 0)
    End Sub
#End Region

#Region "Customer Info Statistics"
    ''' <summary>
    ''' Enabling depends on the numeric value kept in Tag, not on the text shown. Empty text
    ''' disables the button; otherwise a nonzero Tag enables it, and a Tag of Nothing converts to 0.
    ''' </summary>
    Private Sub txtStatsAccBalance_TextChanged(sender As Object, e As EventArgs) Handles txtStatsAccBalance.TextChanged
        If Me.txtStatsAccBalance.Text.Length = 0 Then
            btnStatsAccBalance.Enabled = False
            Exit Sub
        Else
            Dim decCheck As Decimal = 0D
            decCheck = CDec(Me.txtStatsAccBalance.Tag)

            btnStatsAccBalance.Enabled = (decCheck <> 0D)
        End If

    End Sub

    ''' <summary>
    ''' Outstanding invoices are looked up by customer name, and only when a name is entered.
    ''' </summary>
    Private Sub btnStatsAccBalance_Click(sender As Object, e As EventArgs) Handles btnStatsAccBalance.Click
        If Len(txtCustName.Text) <> 0 Then
            Dim pfrmDocInfo As New frmSalesDocInfo
            pfrmDocInfo.LoadOutstandingInvoices(Me.txtCustName.Text)
            pfrmDocInfo.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Follows the same rule as the balance box: empty text disables the button, otherwise the Tag
    ''' value decides.
    ''' </summary>
    Private Sub txtStatsOpenOrders_TextChanged(sender As Object, e As EventArgs) Handles txtStatsOpenOrders.TextChanged
        If Me.txtStatsOpenOrders.Text.Length = 0 Then
            btnStatsOpenOrders.Enabled = False
            Exit Sub
        Else
            Dim decCheck As Decimal = 0D
            decCheck = CDec(Me.txtStatsOpenOrders.Tag)

            btnStatsOpenOrders.Enabled = (decCheck <> 0D)
        End If

    End Sub

#End Region


End Class
