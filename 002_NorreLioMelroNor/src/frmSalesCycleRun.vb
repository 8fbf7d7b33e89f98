Imports NorreLio.Obberen.Common.Settings
Public Class frmSalesCycleRun

    ''' <summary>
    ''' Typed list of the cycle's billing lines, filled once per Run and copied onto every
    ''' customer's invoice.
    ''' </summary>
    Private Class clInvoiceItems
        Inherits CollectionBase

        Friend Sub Add(ByVal Entry As clInvoiceItem)
            Me.InnerList.Add(Entry)
        End Sub

        Friend ReadOnly Property Entry(ByVal Index As Integer) As clInvoiceItem
            Get
                Return DirectCast(Me.InnerList.Item(Index), clInvoiceItem)
            End Get
        End Property
    End Class

    ''' <summary>
    ''' One billing line from tblCyclesI; the same values go on each invoice in the cycle.
    ''' </summary>
    Private Class clInvoiceItem
        Friend PartNumber As String
        Friend Description As String
        Friend Qty As Decimal
        Friend Price As Decimal
    End Class

    ''' <summary>
    ''' CycleName is the key for every tblCycles, tblCyclesC and tblCyclesI query on this form, read
    ''' back from txtName.
    ''' </summary>
    Public Sub New(ByVal CycleName As String, ByVal Reference As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.txtName.Text = CycleName
        Me.txtReference.Text = Reference

    End Sub

    ''' <summary>
    ''' One note shared by every invoice in the run, kept to 500 characters.
    ''' </summary>
    Private strInvNotes As String = ""

    Private Sub frmSalesCycleRun_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub frmSalesCycleRun_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        'Set the combobox to default value - customer delivery method
        Me.cboDelMethod.SelectedIndex = 0

        Try

            ' The shared connection is opened per block and closed in each Finally, so every later
            ' block finds it closed and opens it again.
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim SQL As New SqlClient.SqlCommand("SELECT tblCyclesC.strCustName, " & _
                                                "ISNULL(tblCustomers.strTaxCode,''), " & _
                                                "tblCustomers.intDelMethod " & _
                                                "FROM tblCyclesC INNER JOIN tblCustomers " & _
                                                "ON tblCyclesC.strCustName = tblCustomers.strCustName " & _
                                                "WHERE (tblCyclesC.strCycName = @SQCycName) " & _
                                                "ORDER BY tblCyclesC.strCustName", cn)

            SQL.Parameters.AddWithValue("@SQCycName", Me.txtName.Text)

            Using SQLReader As SqlClient.SqlDataReader = SQL.ExecuteReader

                Do While SQLReader.Read

                    ' Image 0 marks the row Ready; the run loop only processes rows still showing
                    ' image 0.
                    Dim CustItem As ListViewItem = Me.lvwCycle.Items.Add(CStr(SQLReader.Item(0)), 0)
                    CustItem.SubItems.Add(CStr(SQLReader.Item(1)))
                    ' Every case adds the delivery column, so later code can read the amount as
                    ' SubItems(3) and the status as SubItems(4).
                    Select Case CType(SQLReader.Item(2), mEnums.PL_DelMethod)
                        Case mEnums.PL_DelMethod.Print
                            CustItem.SubItems.Add("Print")
                        Case mEnums.PL_DelMethod.Email
                            CustItem.SubItems.Add("Email")
                        Case Else
                            CustItem.SubItems.Add("")
                    End Select
                    CustItem.SubItems.Add("")
                    CustItem.SubItems.Add("Ready")

                Loop

                SQLReader.Close()

            End Using

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' With no customer list loaded, running is blocked.
            Me.cmdRun.Visible = False
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub cmdSessionDate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSessionDate.Click

        'load the form
        Dim frmD As New frmSessionDate

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            'setup control
            With frmD
                .dtpSessionDate.MinDate = mSysVariables.dteEarliestAllowed
                .dtpSessionDate.Value = mSysVariables.dteSessionDate
                'get the session date range restrictions
                If Not CBool(New SqlClient.SqlCommand("SELECT bitSessionFuture FROM tblCoOpts", cn).ExecuteScalar) Then
                    ' Without bitSessionFuture the date can move back but not past the current
                    ' session date.
                    .dtpSessionDate.MaxDate = mSysVariables.dteSessionDate
                Else
                    .dtpSessionDate.MaxDate = mSysVariables.dteCurrentYearEnds
                End If
            End With
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            frmD.Dispose()
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'display the form and check dialog result
        If frmD.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            'if ok change session date
            mSysVariables.dteSessionDate = frmD.dtpSessionDate.Value
            ' Brings this dialog back to the front after the session date dialog closes.
            Me.BringToFront()

        End If
        frmD.Dispose()


    End Sub

    Private Sub cmdInvNotes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdInvNotes.Click

        'set variable to add notes
        strInvNotes = InputBox("Please enter note to appear on all invoices:", "Invoice Notes", strInvNotes)
        ' Keeps the note within the 500 characters the invoice notes field is given below.
        If Len(strInvNotes) > 500 Then strInvNotes = Mid(strInvNotes, 1, 500)

    End Sub

    Private Sub cmdCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdCancel.Click

        Me.Close()

    End Sub

    Private Sub cmdRun_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRun.Click

        ' An empty customer list does nothing; no message is shown.
        If Me.lvwCycle.Items.Count = 0 Then Exit Sub

        'get the items to be invoiced
        Dim CycleItems As New clInvoiceItems
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim SQL As New SqlClient.SqlCommand("SELECT * FROM tblCyclesI WHERE strCycName = @SQCycName", cn)
            SQL.Parameters.AddWithValue("@SQCycName", Me.txtName.Text)
            Using SQLReader As SqlClient.SqlDataReader = SQL.ExecuteReader
                Do While SQLReader.Read
                    Dim Item As New clInvoiceItem
                    ' Read by column position from SELECT *, so these ordinals follow the column
                    ' order of tblCyclesI.
                    Item.PartNumber = SQLReader.Item(1)
                    Item.Description = SQLReader.Item(2)
                    Item.Qty = SQLReader.Item(3)
                    Item.Price = SQLReader.Item(4)
                    CycleItems.Add(Item)
                Loop
                SQLReader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'stop here if there are no items
        If CycleItems.Count = 0 Then
            MessageBox.Show("No billing items were found for this cycle.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'get the invoices created
        Dim intLine As Integer = 0
        Try

            'go through customer list and create invoices
            For Each item As ListViewItem In Me.lvwCycle.Items
                'store item index for if it crashes
                intLine = item.Index
                'only proceed if status is ready
                If item.ImageIndex = 0 Then

                    'load a blank sales form
                    Dim salesform As New frmSales(frmSales.SalesType.Invoice)

                    'shows the form -- DO NOT REMOVE
                    'remove this line and some server grids doesnt show
                    salesform.Show()

                    'set payment to 0 (credit)
                    salesform.cboPayment.SelectedIndex = 0

                    'set the customer
                    salesform.txtCustName.Text = item.Text
                    ' If the customer is rejected, txtCustName comes back empty, which the next
                    ' check turns into an error for this row.
                    salesform.SetCustomer(False)
                    If Len(salesform.txtCustName.Text) = 0 Then
                        Throw New InvalidUserOperationException("Customer setting error. Please process this invoice manually.")
                    End If

                    'see if we need to ignore the credit limit warning
                    If chkIgnoreCreditLimit.Checked Then salesform.blnUseCreditLimit = False

                    'set the reference
                    salesform.txtReference.Text = Me.txtReference.Text

                    'clear flex grid
                    salesform.flxSales.Rows.Count = 1

                    'update flag that its a sales cycle billing run, for some processing reason
                    salesform.blnSalesCycleBilling = True

                    For Each CycleItem As clInvoiceItem In CycleItems
                        Dim row As C1.Win.C1FlexGrid.Row = salesform.flxSales.Rows.Add()
                        row.Item(1) = CycleItem.PartNumber
                        ' Each cell is set and then passed to FlxAfterEdit in column order, as if
                        ' typed. Description and price are written after the part number's handler
                        ' runs, so the cycle's values are written last.
                        salesform.FlxAfterEdit(1, row.Index, False)
                        row.Item(3) = CycleItem.Description
                        salesform.FlxAfterEdit(3, row.Index, False)
                        row.Item(4) = CycleItem.Qty
                        salesform.FlxAfterEdit(4, row.Index, False)
                        row.Item(6) = CycleItem.Price
                        salesform.FlxAfterEdit(6, row.Index, False)
                    Next

                    'update flag that its a sales cycle billing run, for some processing reason
                    salesform.blnSalesCycleBilling = False

                    'add cycle id to additional info
                    salesform.txtAddInfo.Text = Mid(Me.txtName.Text, 1, 30)

                    're-run invoice notes - cut off at 500 characters
                    salesform.txtNotes.Text = Mid(strInvNotes, 1, 500)

                    'save automatically
                    salesform.btnRecord.PerformClick()

                    'if save button is enabled, it errored, so throw error
                    If salesform.btnRecord.Enabled Then
                        ' Throwing here ends the whole pass. This row gets the error flag, and the
                        ' flag keeps it out of any Continue pass.
                        Throw New InvalidUserOperationException("Invoice would not record. Please process this invoice manually.")
                    End If

                    'record invoice details
                    Try
                        If cn.State <> ConnectionState.Open Then cn.Open()
                        ' Image 1 marks the row done, so a Continue pass skips it.
                        item.ImageIndex = 1
                        item.SubItems(3).Text = Format(salesform.nudTotal.Value, "CURRENCY")
                        item.SubItems(4).Text = salesform.txtDocNumber.Text
                        Me.lvwCycle.TopItem = item
                        ' Pumps the message queue so the scrolled row and its new status paint
                        ' while the loop is still running.
                        Application.DoEvents()
                        Dim blnContinue As Boolean = True
                        Select Case Me.cboDelMethod.SelectedIndex
                            Case 0
                                ' For Print, or for Print Batches, bitEmailed is set so the
                                ' invoice stays out of the email batch. Otherwise bitPrinted is
                                ' set. In customer mode, anything other than "Print" counts as
                                ' email.
                                If item.SubItems(2).Text = "Print" Then blnContinue = True Else blnContinue = False
                            Case 1
                                blnContinue = True 'No need to change OR check because the item is already in the list
                            Case 2
                                blnContinue = False 'No need to check, item is already in the list
                            Case Else
                                ' Both batches: neither flag is set, so the invoice stays in both.
                                ' Finally still closes the connection.
                                Exit Try
                        End Select

                        If blnContinue Then
                            'keep out of the email batch
                            Dim SQLDel As New SqlClient.SqlCommand("UPDATE tblInvoiceDoc " & _
                                                                   "SET bitEmailed = 1 " & _
                                                                   "WHERE strInvDocID = @SQDocID", cn)
                            SQLDel.Parameters.AddWithValue("@SQDocID", salesform.txtDocNumber.Text)
                            SQLDel.ExecuteNonQuery()
                        Else
                            'keep out of the print batch
                            Dim SQLDel As New SqlClient.SqlCommand("UPDATE tblInvoiceDoc " & _
                                                                   "SET bitPrinted = 1 " & _
                                                                   "WHERE strInvDocID = @SQDocID", cn)
                            SQLDel.Parameters.AddWithValue("@SQDocID", salesform.txtDocNumber.Text)
                            SQLDel.ExecuteNonQuery()
                        End If
                    Catch
                        salesform.Close()
                        Throw
                    Finally
                        Try
                            If cn.State <> ConnectionState.Closed Then cn.Close()
                        Catch
                        End Try
                    End Try

100:                salesform.Close()

                End If
            Next

        Catch ex As Exception
            'update grid, run button text and end this process, leave form awaiting for a continue command
            Me.lvwCycle.Items(intLine).ImageIndex = 2
            Me.lvwCycle.Items(intLine).SubItems(4).Text = ex.Message
            ' The run stops at the first failure. Pressing Continue re-enters this handler and
            ' handles only rows still marked Ready.
            Me.cmdRun.Text = "Continue"
            Exit Sub
        End Try

        'update the cycle as running - can only get to here if everything records fine
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Reached only when every Ready row in this pass recorded; GETDATE uses the server
            ' clock.
            Dim SQL As New SqlClient.SqlCommand("UPDATE tblCycles SET dteLastProcDate = GETDATE() WHERE strCycName = @SQCycName", cn)
            SQL.Parameters.AddWithValue("@SQCycName", Me.txtName.Text)
            SQL.ExecuteNonQuery()
            ' Hiding Run prevents a second invoicing of the same cycle from this dialog.
            Me.cmdRun.Visible = False
            Me.cmdCancel.Text = "Exit"
            mSystemVariables.MainForm.RefreshAllForms()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
