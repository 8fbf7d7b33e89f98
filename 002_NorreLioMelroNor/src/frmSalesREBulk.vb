' Lists recurring sales entries, each with its customer's delivery method, and turns the checked
' ones into real sales documents by driving a linked sales form. RefreshForm fills the list from
' the database, and the search box selects the first row whose name or customer starts with the
' typed text. Processing loads each checked entry's header and lines into the linked form,
' rebuilds per-row inventory flags and tax objects, then clicks the form's record button and its
' print or email command. A flag blocks RefreshForm while processing runs, and a timer keeps the
' linked form visible or closes this form once that link is gone. The shared connection cn is
' opened on demand and closed again in each Finally block.
Imports NorreLio.Obberen
Imports NorreLio.Obberen.Common
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Tax


Public Class frmSalesREBulk

#Region "Form Variables"
    ''' <summary>
    ''' The sales form that processing fills and saves; set once by the constructor, and the timer
    ''' and the process handler check it for Nothing before use.
    ''' </summary>
    Friend SalesForm As frmSales
    ''' <summary>
    ''' True for the whole processing run, so a RefreshForm call cannot clear and reload the list
    ''' while its items are being consumed; the process handler resets it in its Finally block.
    ''' </summary>
    Private blnSuspendRefresh As Boolean = False
#End Region

#Region "Form Events"

    Public Sub New(ByRef LinkedSalesForm As frmSales)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        Me.SalesForm = LinkedSalesForm
    End Sub


    Private Sub frmSalesREBulk_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If MainForm.WindowState = FormWindowState.Minimized Then
            MainForm.WindowState = FormWindowState.Normal
        End If
        MainForm.BringToFront()
    End Sub

    ''' <summary>
    ''' Shows the current company name, then loads the list.
    ''' </summary>
    Private Sub frmSalesREBulk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        RefreshForm()
    End Sub
#End Region

    ''' <summary>
    ''' Builds one row per entry with the columns name, last processed date (" --- " when null),
    ''' customer, paid-by text and delivery text. The inner join lists only entries whose customer
    ''' name matches a row in tblCustomers. An unrecognised paid-by or delivery value throws, and
    ''' the Catch shows it, leaving only the rows added so far.
    ''' </summary>
    Public Sub RefreshForm()
        If blnSuspendRefresh Then Exit Sub
        Dim cmd As SqlCommand
        Try
            'open connection if needed
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Paired with EndUpdate in the Finally block, so list drawing resumes even when
            ' loading fails.
            lvwREEntries.BeginUpdate()
            lvwREEntries.Items.Clear()

            cmd = New SqlCommand("SELECT tblSalesRE.strREName, tblSalesRE.dteLastProcDate, tblSalesRE.strCustName, tblSalesRE.intPaidBy, tblCustomers.intDelMethod " & _
                                 "FROM tblCustomers INNER JOIN tblSalesRE ON tblCustomers.strCustName = tblSalesRE.strCustName " & _
                                 "ORDER BY tblSalesRE.strREName", cn)
            Using sdr As SqlDataReader = cmd.ExecuteReader
                While sdr.Read()
                    Dim lvi As ListViewItem = lvwREEntries.Items.Add(CStr(sdr.Item(0)))
                    If sdr.IsDBNull(1) Then
                        lvi.SubItems.Add(" --- ")
                    Else
                        ' The "GENERAL DATE" named format shows both the date and the time.
                        lvi.SubItems.Add(Format(CDate(sdr.Item(1)), "GENERAL DATE"))
                    End If
                    lvi.SubItems.Add(CStr(sdr.Item(2)))
                    'translate paid by from int to human readable
                    Dim SalesAsInt As mEnums.PL_PurchSalesPaidBy = CType(CInt(sdr.Item(3)), mEnums.PL_PurchSalesPaidBy)
                    Select Case SalesAsInt
                        Case mEnums.PL_PurchSalesPaidBy.Cash
                            lvi.SubItems.Add("Cash")
                        Case mEnums.PL_PurchSalesPaidBy.Cheque
                            lvi.SubItems.Add("Cheque")
                        Case mEnums.PL_PurchSalesPaidBy.CreditCard
                            lvi.SubItems.Add("Credit Card")
                        Case mEnums.PL_PurchSalesPaidBy.EFT
                            lvi.SubItems.Add("EFT")
                        Case mEnums.PL_PurchSalesPaidBy.Account
                            lvi.SubItems.Add("On Account")
                        Case Else
                            Throw New ArgumentException("Uknown Paid By Method")
                    End Select
                    'translate del by from int to human readable
                    Dim DelMethodAsInt As mEnums.PL_DelMethod = CType(CInt(sdr.Item(4)), mEnums.PL_DelMethod)
                    ' The delivery text goes into sub-item 4, which the process handler compares
                    ' with "Print" to choose printing or emailing, so this exact wording matters.
                    Select Case DelMethodAsInt
                        Case mEnums.PL_DelMethod.Print
                            lvi.SubItems.Add("Print")
                        Case mEnums.PL_DelMethod.Email
                            lvi.SubItems.Add("Email")
                        Case Else
                            Throw New ArgumentException("Uknown Delivery Method")
                    End Select
                End While
                'close the reader
                sdr.Close()
            End Using

            ' Selecting the first row gives the list a current item after every reload.
            If lvwREEntries.Items.Count > 0 Then
                lvwREEntries.Items(0).Selected = True
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwREEntries.EndUpdate()
            'close connection
            Try
                ' Errors from closing are swallowed so they cannot hide the outcome of the load.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


#Region "Searching Controls - Search Button Click, Text Changed"

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        DoSearch()
    End Sub

    ''' <summary>
    ''' Checks each item in list order, testing the entry name before the customer name (sub-item
    ''' 2), and selects the first match, ignoring case. For example, "ab" matches "ABC Rent". Empty
    ''' search text does nothing, and any error is ignored.
    ''' </summary>
    Private Sub DoSearch()
        If Len(txtSearch.Text) = 0 Then Exit Sub
        Try
            'search for item (name or customer)
            For i As Integer = 0 To lvwREEntries.Items.Count - 1
                Dim lvi As ListViewItem = lvwREEntries.Items(i)
                ' Mid cuts the item text to the length of the search text, so a name shorter than
                ' the search text can never match.
                If StrComp(txtSearch.Text, Mid(lvi.Text, 1, Len(txtSearch.Text)), vbTextCompare) = 0 Then
                    'found a matching item, select it
                    lvi.Selected = True
                    ' Scrolling to the last item first and then back to the match leaves the match
                    ' near the top of the view rather than at the bottom.
                    lvwREEntries.EnsureVisible(lvwREEntries.Items.Count - 1)
                    lvi.EnsureVisible()
                    Exit For
                ElseIf StrComp(txtSearch.Text, Mid(lvi.SubItems(2).Text, 1, Len(txtSearch.Text)), vbTextCompare) = 0 Then
                    'found a matching customer name, select it
                    lvi.Selected = True
                    lvwREEntries.EnsureVisible(lvwREEntries.Items.Count - 1)
                    lvi.EnsureVisible()
                    Exit For
                End If
            Next
        Catch
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' On each tick, shows the linked sales form again if it was hidden. If the link is Nothing or
    ''' the form has been disposed, this form closes. Any other exception is ignored.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        If SalesForm Is Nothing Then
            Me.Close()
        End If

        Try
            If Not SalesForm.Visible Then SalesForm.Visible = True
        Catch ex As ObjectDisposedException
            Me.Close()
        Catch
        End Try

    End Sub

    ''' <summary>
    ''' Only sets check marks and never clears them; processing acts on the checked items.
    ''' </summary>
    Private Sub btnCheckAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheckAll.Click
        Try
            For Each i As ListViewItem In lvwREEntries.Items
                i.Checked = True
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Removes unchecked items, then handles each remaining entry in turn: recall it into the sales
    ''' form, record it, remove it from the list, then print or email it. It stops early on a load
    ''' error or when recording leaves the record button enabled, and the items not yet handled stay
    ''' listed for another run.
    ''' </summary>
    Private Sub btnProcessInvoices_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProcessInvoices.Click

        Dim blnOmittedForSerialization As Boolean = False
        Try
            If SalesForm Is Nothing Then
                Me.Close()
                Exit Sub
            End If

            'remind user how recalling works in bulk
            MessageBox.Show("Invoices will be processed in chronological order. Should an error occur during the invoicing process, the item will be removed from the list and must be sorted manually on the sales screen. Once the item has been processed manually, you may return here and begin processing again.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

            ' Set before the list is changed, so a refresh cannot reload the entries the run has
            ' already removed.
            blnSuspendRefresh = True


            'remove unneeded items
            ' Over a copy: Mono's ListView enumerates its live items, so a removal would skip the next one.
            For Each m As ListViewItem In lvwREEntries.Items.Cast(Of ListViewItem)().ToList()
                ' Removing unchecked items leaves the list holding only the work to do.
                If m.Checked = False Then
                    lvwREEntries.Items.Remove(m)
                End If
            Next

            'get list of items to recall (over a copy, as above: each processed item is removed)
            For Each i As ListViewItem In lvwREEntries.Items.Cast(Of ListViewItem)().ToList()
                'clear out any previously recalled transactions
                SalesForm.ClearForm(True)

                'recall next transaction in list
                Try
                    'open connection if needed
                    If cn.State <> ConnectionState.Open Then cn.Open()

                    'get header
                    With SalesForm
                        'prep for recall
                        .strREName = i.Text
                        ' Header fields are read by position 2 to 13, so this code depends on the
                        ' column order of tblSalesRE.
                        Dim cmdHeader As New SqlCommand("SELECT * FROM tblSalesRE WHERE strREName = @SQDocID", cn)
                        cmdHeader.Parameters.AddWithValue("@SQDocID", i.Text)
                        Using rdr As SqlDataReader = cmdHeader.ExecuteReader
                            ' If no header row exists, the first Item access throws, and the inner
                            ' Catch ends the run.
                            rdr.Read()
                            .txtCustName.Text = CStr(rdr.Item(2))
                            .txtCustomerInfo.Text = CStr(rdr.Item(3))
                            .txtShipTo.Text = CStr(rdr.Item(4))
                            .txtReference.Text = CStr(rdr.Item(5))
                            .nudSubTotal.Value = CDec(rdr.Item(6))
                            .nudVAT.Value = CDec(rdr.Item(7))
                            .nudTotal.Value = CDec(rdr.Item(8))
                            .txtNotes.Text = CStr(rdr.Item(9))
                            .cboPayment.SelectedIndex = CInt(rdr.Item(10))
                            If .cboPayment.SelectedIndex <> 0 Then .txtAcctNumber.Text = CStr(rdr.Item(11))
                            If Not rdr.IsDBNull(12) Then
                                ' FindString returns -1 when no salesperson starts with the stored
                                ' name, which leaves none selected.
                                .cboSalesPerson.SelectedIndex = .cboSalesPerson.FindString(CStr(rdr.Item(12)))
                            Else
                                .cboSalesPerson.SelectedIndex = -1
                            End If
                            .txtAddInfo.Text = CStr(rdr.Item(13))
                            rdr.Close()
                        End Using
                    End With

                    'get account desc
                    If SalesForm.cboPayment.SelectedIndex <> 0 Then
                        Dim cmdAcct As New SqlCommand("SELECT strDesc FROM tblAccounts WHERE intGLNumber = @SQNumber", cn)
                        cmdAcct.Parameters.AddWithValue("@SQNumber", CInt(SalesForm.txtAcctNumber.Text))
                        SalesForm.txtAcctDesc.Text = CStr(cmdAcct.ExecuteScalar)
                    End If

                    'get details
                    With SalesForm.flxSales
                        .Redraw = False
                        ' Keeps only header row 0, so detail rows start at index 1, as the loops
                        ' below expect.
                        .Rows.Count = 1
                    End With
                    Dim cmd As New SqlCommand("SELECT * FROM tblSalesREDT WHERE strREName = @SQDocID ORDER BY intLineNo", cn)
                    cmd.Parameters.AddWithValue("@SQDocID", i.Text)
                    Using rdr3 As SqlDataReader = cmd.ExecuteReader
                        While rdr3.Read
                            ' Grid columns are filled out of database order: column 2 takes the
                            ' location and column 3 the description. Columns 11 and 12 are
                            ' overwritten from tblInv below, and columns 13 and 14 start at zero.
                            With SalesForm.flxSales.Rows.Add()
                                .Item(1) = CStr(rdr3.Item(2))   'PartNumber
                                .Item(3) = CStr(rdr3.Item(3))   'Description
                                .Item(2) = CStr(rdr3.Item(4))   'Location
                                .Item(4) = CDec(rdr3.Item(5))   'Quantity
                                .Item(5) = CStr(rdr3.Item(6))   'Units
                                .Item(6) = CDec(rdr3.Item(7))   'UnitCost
                                .Item(7) = CStr(rdr3.Item(8))
                                .Item(8) = CDec(rdr3.Item(9))
                                .Item(9) = CDec(rdr3.Item(10))
                                If Not rdr3.IsDBNull(11) Then
                                    Try
                                        ' Restores the stored tax object into column 10. On a
                                        ' SerializationException the cell stays empty, and the
                                        ' flag set here stops the record click after loading.
                                        .Item(10) = modTxFunctions.TaxObjectDeserialize(CType(rdr3.Item(11), Byte()))
                                    Catch ex As System.Runtime.Serialization.SerializationException
                                        'somehow ended up with a transaction that was saved in an old version that we still can read but not serialize
                                        blnOmittedForSerialization = True
                                        'raise error
                                        MessageBox.Show("This transaction was saved in a previous version of Obberen and cannot be recalled in bulk. Please save the transaction again in the current version.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Catch ex As Exception
                                        ' Any other error is passed on to the inner Catch, which
                                        ' stops the run.
                                        Throw ex
                                    End Try
                                End If
                                .Item(11) = CInt(rdr3.Item(12))   'inttype
                                .Item(12) = CBool(rdr3.Item(13))   'allow price chg
                                .Item(13) = 0D
                                .Item(14) = 0D
                            End With
                        End While
                        rdr3.Close()
                    End Using
                    'get Customer SalesForm.GLSales, tax settings, intdelmethod and inclusivevat, pricecode
                    SalesForm.RetrieveCustomerSettings()

                    ' Reopens the connection if it is no longer open after the customer settings
                    ' call, because the row loop below needs it.
                    If cn.State <> ConnectionState.Open Then cn.Open()
                    'get item inttype for all rows
                    Dim intTotalRows As Integer = SalesForm.flxSales.Rows.Count - 1
                    ' For each row, refreshes the type and allow-price-change values from
                    ' inventory. A part number missing from tblInv throws
                    ' InventoryNotFoundException, which stops the run at this entry.
                    For r As Integer = 1 To intTotalRows
                        Dim cmd2 As New SqlCommand("SELECT intType,bitAllowPriceChg FROM tblInv WHERE strPartNumber = @SQPart", cn)
                        cmd2.Parameters.AddWithValue("@SQPart", CStr(SalesForm.flxSales.Item(r, 1))).SqlDbType = SqlDbType.NVarChar
                        Using rdr2 As SqlDataReader = cmd2.ExecuteReader(CommandBehavior.SingleRow)
                            rdr2.Read()
                            If rdr2.HasRows Then
                                SalesForm.flxSales.Item(r, 11) = CInt(rdr2.Item(0))
                                SalesForm.flxSales.Item(r, 12) = CBool(rdr2.Item(1))
                            Else
                                Throw New InventoryNotFoundException("Item Not Found: " & CStr(SalesForm.flxSales.Item(r, 1)))
                            End If
                            rdr2.Close()
                        End Using

                        'build tax object for row if needed (if not, will be built at time tax is clicked
                        If Not SalesForm.oTaxCodes.TaxNotSetup AndAlso SalesForm.flxSales.Item(r, 10) Is Nothing Then
                            ' Builds a tax object only when taxes are set up and the row has no
                            ' restored one, using the customer exemptions together with this
                            ' part's exemptions from tblInvEx.
                            Dim oCurrentItemsExemptions As New clTaxExemptions
                            Dim cmdGetTax As New SqlCommand("SELECT strTaxName FROM tblInvEx WHERE strPartNumber = @SQPart", cn)
                            cmdGetTax.Parameters.AddWithValue("@SQPart", CStr(SalesForm.flxSales.Item(r, 1)))
                            Using rdr4 As SqlDataReader = cmdGetTax.ExecuteReader
                                While rdr4.Read
                                    oCurrentItemsExemptions.Add(CStr(rdr4.Item(0)))
                                End While
                                rdr4.Close()
                            End Using
                            'create tax object for this row
                            Dim oTax1 As New clTaxLine(SalesForm.oTaxCodes, SalesForm.oCustomerExemptions, oCurrentItemsExemptions)
                            oTax1.InputTaxCode = CStr(SalesForm.flxSales.Item(r, 7))
                            oTax1.InputLineAmount = CDec(SalesForm.flxSales.Item(r, 9))
                            SalesForm.flxSales.Item(r, 10) = oTax1
                            ' With exactly one tax detail and a non-zero stored tax amount, that
                            ' amount is passed to the detail line before column 8 is rewritten
                            ' from the object's total. This keeps a tax amount that was entered by
                            ' hand. Both conditions are evaluated because And does not
                            ' short-circuit.
                            If oTax1.Count = 1 And CDec(SalesForm.flxSales.Item(r, 8)) <> 0 Then
                                'see if the tax was manually changed and set that value
                                oTax1.DetailLine(0).EnterTaxAmount = CDec(SalesForm.flxSales.Item(r, 8))
                                SalesForm.flxSales.Item(r, 8) = oTax1.ReturnTotalTax
                            Else
                                SalesForm.flxSales.Item(r, 8) = oTax1.ReturnTotalTax
                            End If
                        End If
                    Next

                    ' Runs the form's after-edit logic for column 4 on every row, so grid
                    ' formatting and totals are applied as if each quantity had been typed.
                    For r As Integer = 1 To SalesForm.flxSales.Rows.Count - 1
                        'event to do post edit stuff (include grid formatting and totals calculation
                        SalesForm.FlxAfterEdit(4, r, False)
                    Next

                    'make sure its setup to be editable and add new row if needed
                    SalesForm.flxSales.AllowEditing = True
                    SalesForm.flxSales.AllowDelete = True
                    ' Editing and deleting are turned on before ValidateGridAddNewIfNeeded runs,
                    ' so the form is left as it would be after a manual recall.
                    SalesForm.ValidateGridAddNewIfNeeded()

                    'do final totals
                    SalesForm.CalcTotals()

                    'select the last row
                    SalesForm.flxSales.Select(SalesForm.flxSales.Rows.Count - 1, 1, True)

                Catch ex As Exception
                    ' Clears the entry name and the sales form so nothing half-loaded can be
                    ' recorded, then shows the error. Exiting leaves this item and all later items
                    ' in the list.
                    SalesForm.strREName = ""
                    ErrorDialog.Show(ex, Me)
                    SalesForm.ClearForm(True)
                    Exit Sub
                Finally
                    Try
                        If cn.State <> ConnectionState.Closed Then cn.Close()
                    Catch
                    End Try
                    ' Redraw is turned back on whether loading succeeded or failed, because it was
                    ' switched off before the detail rows were added.
                    SalesForm.flxSales.Redraw = True
                End Try

                'save if no error
                If blnOmittedForSerialization = False Then SalesForm.btnRecord.PerformClick()

                'get rid of item
                lvwREEntries.Items.Remove(i)
                ' DoEvents lets pending window messages run, so the list removal and any dialog
                ' raised by the record click appear before the next step.
                Me.BringToFront()
                Application.DoEvents()

                'if not saved, return so user can see error message
                If SalesForm.btnRecord.Enabled Then Return

                'if print, print now
                If StrComp(i.SubItems(4).Text, "Print", vbTextCompare) = 0 Then
                    ' Any delivery text other than "Print" falls through to email.
                    SalesForm.bmnuPrint.PerformClick()
                Else
                    SalesForm.bmnuEmail.PerformClick()
                End If

            Next
            ' Reached only after every listed item has been processed.
            Me.Close()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Always clears the flag, even after an early Return or Exit Sub, so later refreshes
            ' work again.
            blnSuspendRefresh = False
        End Try
    End Sub
End Class
