' Bills interest on overdue customer balances as at a chosen run date. Changing the run date lists
' each customer whose open transactions carry a balance. The user ticks customers, picks a service
' item, optionally a tax code and an invoice note, and sets the APR. For each ticked customer
' still marked ready, the run gathers the overdue detail lines, accrues simple daily interest from
' each line's interest date, and records one invoice by driving a frmSales instance in code. After
' recording, the document's emailed and printed flags and each charged line's interest date are
' updated, so a later run accrues only from this run date.
Imports System.Data
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings

Public Class frmSalesInterest

    ''' <summary>
    ''' Note copied onto every invoice the run creates. It is kept between prompts so the input box
    ''' offers the last value, and it is capped at 500 characters.
    ''' </summary>
    Dim strInvNotes As String = ""
    ''' <summary>
    ''' Set on load from whether tblTaxCodes has any rows. When False the tax button is disabled and
    ''' a run no longer demands a tax code.
    ''' </summary>
    Dim blnTaxesSetup As Boolean = True

    Private Sub frmSalesInterest_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    ''' <summary>
    ''' Sets defaults and bounds the run date to the session's allowed range. Assigning Value raises
    ''' ValueChanged when it differs from the current value, and that handler fills the customer
    ''' list.
    ''' </summary>
    Private Sub frmSalesInterest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' Index 4 falls to Case Else in the run's delivery switch, so by default both flags of
            ' each new invoice document are set.
            cboDelMethod.SelectedIndex = 4
            ' With this option, lines that have no stored interest date start accruing at their
            ' due date rather than their transaction date.
            optDueDate.Checked = True

            dtpRunDate.Value = mSysVariables.dteSessionDate
            dtpRunDate.MinDate = mSysVariables.dteEarliestAllowed
            dtpRunDate.MaxDate = mSysVariables.dteMaximumAllowed

            'SQ Straight Queries
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            'Check Available Tax Codes
            If CType _
            (New SqlClient.SqlCommand("SELECT COUNT(strTaxCode) FROM tblTaxCodes", mSystemVariables.cn).ExecuteScalar, Integer) > 0 Then
                blnTaxesSetup = True
            Else
                blnTaxesSetup = False
                cmdTax.Enabled = False
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' After a failed load Run is hidden, so no batch can start from this form instance.
            cmdRun.Visible = False
            '---------
            'T-SQL END
            '---------
        Finally
            ' State converts to Boolean here: Closed is zero and so False, and any other state
            ' closes the connection. Errors from Close are ignored.
            Try : If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    ''' <summary>
    ''' InputBox returns an empty string on cancel, so cancelling clears the note. The current note
    ''' is offered as the default text.
    ''' </summary>
    Private Sub cmdInvNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvNotes.Click
        strInvNotes = InputBox("Please enter note to appear on all invoices:", _
            "Invoice Notes", strInvNotes)
        If Len(strInvNotes) > 500 Then strInvNotes = Mid(strInvNotes, 1, 500)
    End Sub

    ''' <summary>
    ''' Fills the picker with tax codes whose intAllowedJournals is 0 or 1, ordered by code. On a
    ''' query error the method exits and the picker is never shown.
    ''' </summary>
    Private Sub cmdTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTax.Click
        Dim ofrm As New frmTaxCodePicker
        Try
            'SQ Straight Queries
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT strTaxCode, strDescription FROM tblTaxCodes " & _
                                           "WHERE intAllowedJournals = 0 OR intAllowedJournals = 1 ORDER BY strTaxCode", cn)
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                Do While dr.Read()
                    ' The code goes in the item text and the description in the first subitem.
                    ofrm.lvwTaxCode.Items.Add(CType(dr(0), String)) _
                    .SubItems.Add(CType(dr(1), String))
                Loop
                dr.Close()
            End Using
            '---------
            'T-SQL END
            '---------
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try : If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try

        If ofrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Only the first selected code is taken.
            txtTaxCode.Text = ofrm.lvwTaxCode.SelectedItems(0).Text
        End If
    End Sub

    Private Sub cmdItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdItem.Click
        ' The picker opens on service items, and its picked part becomes the item on each interest
        ' invoice line.
        Dim oNewInvPicker As New frmInvPicker(frmInvPicker.InvTypeFind.Service, "", "")
        If oNewInvPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtServiceItem.Text = oNewInvPicker.strPickedPart
        End If
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the ticks. When every row is already ticked all are cleared; otherwise all are
    ''' ticked. An empty list is left alone.
    ''' </summary>
    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        If lvwCustomers.Items.Count <> 0 Then
            If lvwCustomers.CheckedItems.Count = lvwCustomers.Items.Count Then
                For Each litmTemp As ListViewItem In lvwCustomers.Items
                    litmTemp.Checked = False
                Next
            Else
                For Each litmTemp As ListViewItem In lvwCustomers.Items
                    litmTemp.Checked = True
                Next
                lvwCustomers.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the customer list for the new as-at date. EndUpdate sits in Finally so redrawing
    ''' resumes even after an error, and on an error the list is left empty.
    ''' </summary>
    Private Sub dtpRunDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpRunDate.ValueChanged
        Try
            lvwCustomers.BeginUpdate()
            lvwCustomers.Items.Clear()

            'SQ Straight Queries
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' Sums, per customer, the non-reversed detail amounts journaled on or before the date.
            ' The correlated subquery drops whole transactions whose lines already net to zero by
            ' then: lines of 100 and -100 drop out, while 100 and -40 add 60.
            Dim cmdCustomers As New SqlClient.SqlCommand("SELECT MASTERTABLE.strCustName, " & _
                "SUM(tblCustTransDT.decAmount) FROM tblCustTrans AS MASTERTABLE INNER JOIN " & _
                "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                "WHERE tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt " & _
                "AND tblCustTransDT.lngCustTrID NOT IN (SELECT tblCustTransDT.lngCustTrID " & _
                "FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND tblCustTransDT.bitReversed = 0 AND " & _
                "tblCustTransDT.dteJournalDate <= @SQAsAt2 GROUP BY tblCustTransDT.lngCustTrID HAVING " & _
                "SUM(tblCustTransDT.decAmount) = 0) GROUP BY MASTERTABLE.strCustName ORDER BY MASTERTABLE.strCustName", _
                cn)
            ' The date is bound twice because the outer query and the subquery each use their own
            ' parameter name.
            cmdCustomers.Parameters.AddWithValue("@SQAsAt", dtpRunDate.Value)
            cmdCustomers.Parameters.AddWithValue("@SQAsAt2", dtpRunDate.Value)
            cmdCustomers.CommandTimeout = 600

            Using drCustomers As SqlClient.SqlDataReader = cmdCustomers.ExecuteReader
                Dim litmCustomer As ListViewItem
                Do While drCustomers.Read()
                    ' Image index 0 marks a row as ready. The run only processes rows still at 0;
                    ' it sets 1 when a row is done and 2 when it fails.
                    litmCustomer = lvwCustomers.Items.Add(CType(drCustomers(0), String), 0)

                    litmCustomer.SubItems.Add(Format(CType(drCustomers(1), Decimal), "CURRENCY"))
                    ' Subitem 2 is left blank for the invoice total and subitem 3 holds the row's
                    ' status text.
                    litmCustomer.SubItems.Add("")
                    litmCustomer.SubItems.Add("Ready")
                Loop
                drCustomers.Close()
            End Using
            '---------
            'T-SQL END
            '---------
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            lvwCustomers.Items.Clear()
        Finally
            lvwCustomers.EndUpdate()

            Try : If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch : End Try
        End Try
    End Sub

    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click
        'Check Form Inputs
        Try
            If Len(txtServiceItem.Text) = 0 _
            Then Throw New Settings.InvalidUserOperationException _
            ("Please select a service item.")

            ' A tax code is required only when tax codes exist.
            If Len(txtTaxCode.Text) = 0 And blnTaxesSetup _
            Then Throw New Settings.InvalidUserOperationException _
            ("Please select a tax code.")

            If lvwCustomers.CheckedItems.Count = 0 _
            Then Throw New Settings.InvalidUserOperationException _
            ("Please select at least one customer.")

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        ' The run date becomes the session date before any invoice is created.
        mSysVariables.dteSessionDate = dtpRunDate.Value
        'Batch inv interest billing
        Dim i As Integer = 0
        Try
            For Each litmCust As ListViewItem In lvwCustomers.Items
                ' i tracks the row being processed so the outer handler can flag it after any
                ' failure.
                i = litmCust.Index
                ' Rows already finished (image 1) or failed (image 2) are skipped. Pressing
                ' Continue after an error therefore resumes with only the rows still ready.
                If litmCust.ImageIndex = 0 And litmCust.Checked = True Then
                    Dim olstItems As New clInterestItems
                    Try
                        'SQ Straight Queries
                        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                        Dim cmdDue As New SqlClient.SqlCommand( _
                            "SELECT intNetDue FROM tblCustomers WHERE strCustName = @SQCustName", cn)
                        cmdDue.Parameters.AddWithValue("@SQCustName", litmCust.Text)
                        ' intNetDue is read as the customer's terms in days. When no customer row
                        ' matches, ExecuteScalar returns Nothing, which converts to 0.
                        Dim intPayTerms As Integer = CType(cmdDue.ExecuteScalar, Integer)

                        ' Cutoff for eligible transactions. With a run date of 31 March and 30 day
                        ' terms it is 1 March, and only transactions dated before 1 March are
                        ' billed.
                        Dim dteIntRelDate As Date = DateAdd(DateInterval.Day, intPayTerms * -1, _
                        dtpRunDate.Value)


                        ' Same open-transaction filter as the customer list, but it returns each
                        ' detail line for one customer. The columns are line ID, the transaction's
                        ' journal date, the line's journal date, its stored interest date and its
                        ' amount, in transaction date order.
                        Dim cmdInts As New SqlClient.SqlCommand("SELECT tblCustTransDT.lngID, " & _
                            "MASTERTABLE.dteJournalDate, tblCustTransDT.dteJournalDate, tblCustTransDT.dteIntDate, " & _
                            "tblCustTransDT.decAmount FROM tblCustTrans AS MASTERTABLE INNER JOIN " & _
                            "tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                            "WHERE MASTERTABLE.strCustName = @SQCustName AND tblCustTransDT.bitReversed = 0 " & _
                            "AND tblCustTransDT.dteJournalDate <= @SQAsAt AND tblCustTransDT.lngCustTrID " & _
                            "NOT IN (SELECT tblCustTransDT.lngCustTrID FROM tblCustTrans INNER JOIN " & _
                            "tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                            "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName AND " & _
                            "tblCustTransDT.bitReversed = 0 AND tblCustTransDT.dteJournalDate <= @SQAsAt2 " & _
                            "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0) " & _
                            "ORDER BY MASTERTABLE.dteJournalDate", _
                            cn)


                        cmdInts.Parameters.AddWithValue("@SQAsAt", dtpRunDate.Value)
                        cmdInts.Parameters.AddWithValue("@SQAsAt2", dtpRunDate.Value)
                        cmdInts.Parameters.AddWithValue("@SQCustName", litmCust.Text)

                        Using drInts As SqlClient.SqlDataReader = cmdInts.ExecuteReader
                            Do While drInts.Read()
                                Dim dteInvDate As Date = CType(drInts(1), Date)
                                ' The test is strictly earlier than the cutoff, so a transaction
                                ' dated exactly on the cutoff waits for a later run.
                                If dteInvDate < dteIntRelDate Then
                                    Dim oNewInt As New clInterestItem
                                    oNewInt.IDTransDT = CType(drInts(0), Long)
                                    oNewInt.InvoiceDate = dteInvDate
                                    oNewInt.TransDate = CType(drInts(2), Date)

                                    ' A stored dteIntDate is the run date written by an earlier
                                    ' charge on this line, so accrual restarts there instead of at
                                    ' the due date.
                                    If Not drInts.IsDBNull(3) Then
                                        oNewInt.InterestDate = CType(drInts(3), Date)
                                    Else
                                        ' With no stored date, the start is either the line date
                                        ' plus the customer's terms or the line date itself.
                                        If optDueDate.Checked Then
                                            'inv date +due days
                                            oNewInt.InterestDate = DateAdd(DateInterval.Day, intPayTerms, _
                                            oNewInt.TransDate)
                                        Else
                                            'inv date
                                            oNewInt.InterestDate = oNewInt.TransDate
                                        End If
                                    End If

                                    oNewInt.Amount = CType(drInts(4), Decimal)
                                    olstItems.Add(oNewInt)
                                End If
                            Loop
                            drInts.Close()
                        End Using
                        '---------
                        'T-SQL END
                        '---------
                    Catch ex As Exception
                        ' The error is rethrown after Finally closes the connection. It reaches
                        ' the outer handler, which flags this row and stops the run.
                        Throw ex
                    Finally
                        Try : If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
                        Catch : End Try
                    End Try

                    Dim decNewInv As Decimal = 0

                    For Each oInterestItem As clInterestItem In olstItems
                        ' Days accrued from the interest date to the run date. A later interest
                        ' date, such as a due date not yet reached, counts as 0 days.
                        Dim intIntDays As Integer = DateDiff(DateInterval.Day, _
                        oInterestItem.InterestDate, dtpRunDate.Value)
                        If intIntDays < 0 Then intIntDays = 0
                        Dim decAPR As Decimal = nudAPR.Value * 0.01
                        ' Simple interest on a 365 day year: 1000 at 18 APR over 73 days gives
                        ' 1000 * 0.18 * 73 / 365 = 36.00. Credit lines carry negative amounts and
                        ' so reduce the total.
                        oInterestItem.InterestAmount = _
                        ((oInterestItem.Amount * decAPR) * intIntDays) / 365
                        decNewInv += oInterestItem.InterestAmount
                    Next
                    ' Rounded once on the total rather than per line. Math.Round with no mode
                    ' rounds a half to the even cent.
                    decNewInv = Math.Round(decNewInv, 2)
                    ' With credits skipped, a net negative total becomes zero and the customer
                    ' gets no invoice.
                    If chkSkipCredits.Checked And decNewInv < 0 Then decNewInv = 0

                    ' A zero total creates no invoice and only marks the row done.
                    If decNewInv <> 0 Then
                        'Spawn SI
                        Dim ofrmSI As New frmSales(frmSales.SalesType.Invoice)
                        ' The invoice is built by setting the sales form's controls and calling
                        ' its members, then recording it with its own Record button.
                        ofrmSI.Show()

                        ofrmSI.cboPayment.SelectedIndex = 0

                        ofrmSI.txtCustName.Text = litmCust.Text
                        'blnValid return not required
                        ofrmSI.SetCustomer(chkIgnoreCreditLimit.Checked)
                        ' An empty customer name after SetCustomer is treated as a rejected
                        ' customer and fails this row.
                        If Len(ofrmSI.txtCustName.Text) = 0 Then Throw New Settings.InvalidUserOperationException("Customer setting error. Please process this invoice manually.")
                        If chkIgnoreCreditLimit.Checked Then ofrmSI.blnUseCreditLimit = False

                        ofrmSI.dtpDocDate.Value = dtpRunDate.Value
                        ofrmSI.dtpReqDate.Value = dtpRunDate.Value

                        ofrmSI.txtReference.Text = "INTEREST (" & _
                        Format(nudAPR.Value, "#,##0.00") & "% APR)"

                        'Add invoice detail
                        ofrmSI.flxSales.Rows.Count = 1
                        ' The grid is trimmed to one row before this single interest line is
                        ' added.
                        Dim Row As C1.Win.C1FlexGrid.Row = ofrmSI.flxSales.Rows.Add
                        Row.Item(1) = txtServiceItem.Text
                        ' FlxAfterEdit follows each cell with that column and the row index, in
                        ' the order item, description, amount, tax code.
                        ofrmSI.FlxAfterEdit(1, Row.Index, False)
                        Row.Item(3) = "INTEREST ON ACCOUNT BALANCES"
                        ofrmSI.FlxAfterEdit(3, Row.Index, False)

                        ' Column 4 gets -1 only when the total is negative, while column 6 always
                        ' holds the signed total.
                        If decNewInv < 0 Then Row.Item(4) = -1
                        Row.Item(6) = decNewInv
                        ofrmSI.FlxAfterEdit(6, Row.Index, False)
                        If Len(txtTaxCode.Text) > 0 Then
                            Row.Item(7) = txtTaxCode.Text
                            ofrmSI.FlxAfterEdit(7, Row.Index, False)
                        End If

                        ofrmSI.txtAddInfo.Text = "INTEREST BILLING"
                        ' The note is cut again to 500 characters as it goes onto the invoice.
                        ofrmSI.txtNotes.Text = Mid(strInvNotes, 1, 500)

                        ofrmSI.btnRecord.PerformClick()
                        ' Recording counts as failed while Record is still enabled. The row is
                        ' then flagged and the run stops, leaving later rows ready.
                        If ofrmSI.btnRecord.Enabled Then Throw New Settings.InvalidUserOperationException("Invoice would not record. Please process this invoice manually.")

                        'Mark PL Chages as af transfer date
                        Try
                            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                            ' From here the invoice is already recorded. A failure while marking
                            ' documents or dates is reported but does not stop the run.
                            litmCust.ImageIndex = 1
                            ' Shows the recorded total and document number, scrolls the row into
                            ' view and lets the list repaint mid-run.
                            litmCust.SubItems(2).Text = Format(ofrmSI.nudTotal.Value, "CURRENCY")
                            litmCust.SubItems(3).Text = ofrmSI.txtDocNumber.Text
                            lvwCustomers.TopItem = litmCust
                            Application.DoEvents()

                            'check delivery method

                            Dim bitEmails As Boolean = True
                            Dim bitPrints As Boolean = True

                            ' Each flag left True marks the document as already emailed or
                            ' printed. Print (1) leaves bitPrinted unset, email (2) leaves
                            ' bitEmailed unset, both (3) leaves both unset, and index 4 marks
                            ' both.
                            Select Case cboDelMethod.SelectedIndex
                                Case 0
                                    'use customer setting
                                    Dim cmdDelMethod As New SqlClient.SqlCommand("SELECT intDelMethod FROM tblCustomers " & _
                                    "WHERE strCustName = @SQCustName", cn)
                                    cmdDelMethod.Parameters.AddWithValue("@SQCustName", litmCust.Text)
                                    ' A customer value other than del_Print or del_Email keeps
                                    ' both flags True, so both columns are set.
                                    Select Case CType(cmdDelMethod.ExecuteScalar, Settings.mEnums.PL_DelMethod)
                                        Case Settings.mEnums.PL_DelMethod.del_Print
                                            bitEmails = True
                                            bitPrints = False
                                        Case Settings.mEnums.PL_DelMethod.del_Email
                                            bitEmails = False
                                            bitPrints = True
                                    End Select
                                Case 1
                                    'print
                                    bitEmails = True
                                    bitPrints = False
                                Case 2
                                    'email
                                    bitEmails = False
                                    bitPrints = True
                                Case 3
                                    'both
                                    bitEmails = False
                                    bitPrints = False
                                Case Else
                                    bitEmails = True
                                    bitPrints = True
                            End Select

                            If bitEmails Then
                                Dim cmdDocEmailed As New SqlClient.SqlCommand("UPDATE tblInvoiceDoc SET bitEmailed = 1 " & _
                                        "WHERE strInvDocID = @SQDocID", mSystemVariables.cn)
                                cmdDocEmailed.Parameters.AddWithValue("@SQDocID", ofrmSI.txtDocNumber.Text)
                                cmdDocEmailed.ExecuteNonQuery()
                            End If

                            If bitPrints Then
                                Dim cmdDocPrinted As New SqlClient.SqlCommand("UPDATE tblInvoiceDoc SET bitPrinted = 1 " & _
                                        "WHERE strInvDocID = @SQDocID", mSystemVariables.cn)
                                cmdDocPrinted.Parameters.AddWithValue("@SQDocID", ofrmSI.txtDocNumber.Text)
                                cmdDocPrinted.ExecuteNonQuery()
                            End If


                            ' Only lines that accrued interest get the run date as their new
                            ' dteIntDate. Lines at zero days keep their old date and accrue from
                            ' it next time.
                            For Each oNewInt As clInterestItem In olstItems
                                If oNewInt.InterestAmount <> 0 Then
                                    Dim cmdSetDate As New SqlClient.SqlCommand("UPDATE tblCustTransDT SET " & _
                                    "dteIntDate = @SQRunDate WHERE lngID = @SQDTID", cn)
                                    cmdSetDate.Parameters.AddWithValue("@SQRunDate", dtpRunDate.Value)
                                    cmdSetDate.Parameters.AddWithValue("@SQDTID", oNewInt.IDTransDT)
                                    cmdSetDate.ExecuteNonQuery()
                                End If
                            Next
                            '---------
                            'T-SQL END
                            '---------
                        Catch ex As Exception
                            ' The error is shown without rethrowing, so the run moves on to the
                            ' next customer.
                            mSystemVariables.ErrorDialog.Show(ex, Me)
                        Finally
                            Try : If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
                            Catch : End Try
                        End Try

                        ' The sales form is closed once its invoice has been recorded and marked.
                        ofrmSI.Close()

                    Else
                        ' A zero total still counts as done, so this row is skipped on any
                        ' Continue.
                        litmCust.ImageIndex = 1

                        litmCust.SubItems(2).Text = Format(0D, "CURRENCY")
                        litmCust.SubItems(3).Text = "No Interest Charged"
                        lvwCustomers.TopItem = litmCust
                        Application.DoEvents()
                    End If
                End If
            Next
        Catch ex As Exception
            ' Flags the row that was being processed and puts the error text in its status column.
            lvwCustomers.Items(i).ImageIndex = 2
            lvwCustomers.Items(i).SubItems(3).Text = ex.Message

            ' The ticks and row states stay as they are, so clicking Continue resumes with the
            ' rows still ready.
            cmdRun.Text = "Continue"
            Exit Sub
        End Try
        ' After a full pass the form is locked to a read-only result list and other open forms are
        ' refreshed.
        cmdRun.Visible = False
        pnlTop.Visible = False
        lblHelp.Visible = False
        lvwCustomers.CheckBoxes = False
        cmdSelectAll.Visible = False
        cmdCancel.Text = "Exit"
        mSystemVariables.MainForm.RefreshAllForms()
    End Sub


    ''' <summary>
    ''' Typed list of one customer's eligible lines. For Each walks the underlying list in the order
    ''' the lines were added, which is transaction date order.
    ''' </summary>
    Private Class clInterestItems
        Inherits System.Collections.CollectionBase
        Friend Sub Add(ByVal Entry As clInterestItem)
            Me.InnerList.Add(Entry)
        End Sub
        Friend ReadOnly Property Entry(ByVal Index As Integer) As clInterestItem
            Get
                Return CType(Me.InnerList.Item(Index), clInterestItem)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One eligible detail line. It holds the dates and amount needed to accrue interest, plus the
    ''' line ID used to store the new interest date.
    ''' </summary>
    Private Class clInterestItem
        ''' <summary>
        ''' lngID of the tblCustTransDT line, used to write dteIntDate after the invoice records.
        ''' </summary>
        Friend IDTransDT As Long
        ''' <summary>
        ''' The transaction's journal date, compared against the terms cutoff.
        ''' </summary>
        Friend InvoiceDate As Date
        ''' <summary>
        ''' The line's own journal date, the base for a default interest date.
        ''' </summary>
        Friend TransDate As Date

        ''' <summary>
        ''' Start of accrual: the stored dteIntDate, or the line date with or without the terms
        ''' added.
        ''' </summary>
        Friend InterestDate As Date
        Friend Amount As Decimal
        ''' <summary>
        ''' Set during the accrual loop. A value of zero keeps the line's stored date unchanged.
        ''' </summary>
        Friend InterestAmount As Decimal = 0
    End Class
End Class
