' Shows the company's customers in a list view and drives adding, editing and deleting their
' records through the frmCustomer detail dialog. RefreshForm fills the list from tblCustomers, and
' DoSearch selects rows by name prefix or by exact name. btnNew_Click and btnEdit_Click fill the
' dialog from the database and show it modally. They then write the customer row, tax exemptions,
' locations, sales person and optional history invoices inside one SqlTransaction on the shared
' connection mSystemVariables.cn. Each database method opens that connection only if it is not
' open and closes it again in its Finally block. After a successful save the main form's
' RefreshAllForms is called and the saved customer is reselected by exact name.
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient

Public Class frmCustomers
    ''' <summary>
    ''' Created on the first advanced search and then reused, so the same search dialog instance is
    ''' shown on each later click.
    ''' </summary>
    Private myAdvSearchForm As frmCustomerAdvSearch
    ''' <summary>
    ''' Name of the customer most recently saved by btnNew_Click. It is cleared when that method
    ''' starts and set only after a commit that is not followed by the Retry path, so it stays empty
    ''' after a cancel or a failed load.
    ''' </summary>
    Friend CustomerNameAdded As String = ""

    ''' <summary>
    ''' Shows the current company name in the status label, then fills the customer list.
    ''' </summary>
    Private Sub frmCustomers_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Reloads the list and then restores the selection by position, not by name. If rows were
    ''' added or removed, the same index may now hold a different customer. The index is clamped to
    ''' the last row, so with 7 selected and only 5 rows left, row 4 becomes selected.
    ''' </summary>
    Sub RefreshForm()
        ' -1 stands for "nothing was selected", and the restore step is then skipped.
        Dim SelectedIndex As Integer = -1
        If lvwCustomers.SelectedItems.Count > 0 Then SelectedIndex = lvwCustomers.SelectedItems(0).Index

        Try
            ' The connection is shared across the program, so it is opened only when needed; the
            ' Finally block below closes it whatever happens.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

            ' BeginUpdate stops repainting during the reload. The matching EndUpdate sits in the
            ' Finally block so the list is never left frozen after an error.
            lvwCustomers.BeginUpdate()
            lvwCustomers.Items.Clear()
            Dim myCommand As New SqlCommand
            myCommand.Connection = mSystemVariables.cn
            'Full Listing
            If btnInactive.Checked = False Then
                ' With the inactive button unchecked, only active customers (bitInactive = 0) are
                ' listed, sorted by name.
                myCommand.CommandText = "SELECT strCustName,decOpenOrders,decBalDue,decYTDPurch,bitInactive FROM tblCustomers WHERE bitInactive = 0 ORDER BY strCustName"
            Else
                ' With the inactive button checked, every customer is listed, including inactive
                ' ones.
                myCommand.CommandText = "SELECT strCustName,decOpenOrders,decBalDue,decYTDPurch,bitInactive FROM tblCustomers ORDER BY strCustName"
            End If

            'List
            Using myReader As SqlDataReader = myCommand.ExecuteReader
                While myReader.Read
                    ' Column 0 is the customer name, and it becomes the item text that DoSearch
                    ' and btnEdit_Click later read.
                    Dim myItem As ListViewItem = lvwCustomers.Items.Add(CStr(myReader.Item(0)))
                    ' Columns 1 to 3 are open orders, balance due and year-to-date purchases,
                    ' shown with the "CURRENCY" named format of the current culture. A NULL in any
                    ' of them makes CDec throw, which stops the fill and reports the error.
                    For i As Integer = 1 To 3
                        myItem.SubItems.Add(Format(CDec(myReader.Item(i)), "CURRENCY"))
                    Next
                    ' The inactive flag picks image 1 for inactive customers and image 0 for
                    ' active ones, so both kinds can be told apart when they are listed together.
                    Dim myBool As Boolean = myReader.Item(4)
                    If myBool = True Then
                        myItem.ImageIndex = 1
                    Else
                        myItem.ImageIndex = 0
                    End If
                End While
                ' Closes the reader before the Using block disposes it, which frees the connection
                ' for the next command.
                myReader.Close()
            End Using

            ' Restoring the selection is best effort: this inner Try swallows its own errors so
            ' they never reach the error dialog.
            Try
                If SelectedIndex = -1 Then Exit Try
                If lvwCustomers.Items.Count = 0 Then Exit Try
                If SelectedIndex > lvwCustomers.Items.Count - 1 Then SelectedIndex = lvwCustomers.Items.Count - 1
                lvwCustomers.Items(SelectedIndex).Selected = True
                ' Scrolling to the last row first and then back to the selected row tends to leave
                ' the selected row near the top of the visible area rather than at the bottom.
                lvwCustomers.EnsureVisible(lvwCustomers.Items.Count - 1)
                lvwCustomers.EnsureVisible(SelectedIndex)
            Catch
            End Try

        Catch ex As Exception
            ' Reports the failure with this form as owner; the list keeps whatever rows were added
            ' before the error.
            ErrorDialog.Show(ex, Me)
        Finally
            lvwCustomers.EndUpdate()
            Try
                ' A failure while closing is swallowed so that it cannot hide an error already
                ' reported.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Add flow, made Friend so other code can start it. Each pass of the outer loop builds a new
    ''' dialog filled with defaults, and the inner loop shows that same dialog until a save succeeds
    ''' or the user cancels. Cancel refreshes and exits. Retry commits and starts the outer loop
    ''' again with a blank dialog for another customer. Any other result commits, reselects the new
    ''' customer and records its name.
    ''' </summary>
    Friend Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Cleared first so that callers see an empty name whenever no customer ends up saved.
        CustomerNameAdded = ""
        Do
99:         Dim myForm As New frmCustomer
            ' The "add another" button is shown only in the add flow; the edit flow shows previous
            ' and next buttons instead.
            myForm.cmdAddAnother.Visible = True
            ' The delivery method is saved as the combo's SelectedIndex, so the order of its items
            ' is itself the stored code; index 0 is the default.
            myForm.cboDelMethod.SelectedIndex = 0

            'Load the various combo boxes..
            myForm.lblLastUpdated.Text = "Never"
            ' The customer-since date starts as the session date, not today's system date.
            myForm.dtpSince.Value = mSysVariables.dteSessionDate
            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()

                'Co Option Defaults
                Dim myComm1 As New SqlCommand("SELECT decDiscPct, intDiscDays, intNetDays, bitUseCredit, decCreditAmt FROM tblCoOpts", mSystemVariables.cn)
                ' Company option defaults fill the terms and credit fields. Every row is read, so
                ' if tblCoOpts has several rows the last one wins; with no rows the dialog keeps
                ' its designer values.
                Using myReader As SqlDataReader = myComm1.ExecuteReader
                    While myReader.Read
                        ' Assigning a value outside a NumericUpDown's Minimum/Maximum throws
                        ' ArgumentOutOfRangeException, which aborts the whole load through the
                        ' Catch below.
                        myForm.nudDiscPct.Value = CDec(myReader.Item(0))
                        myForm.nudDiscDays.Value = CInt(myReader.Item(1))
                        myForm.nudNetDays.Value = CInt(myReader.Item(2))
                        myForm.chkUseCredControl.Checked = CBool(myReader.Item(3))
                        myForm.nudCreditLimit.Value = CDec(myReader.Item(4))
                    End While
                    myReader.Close()
                End Using


                'Load Tax Codes
                Dim myComm2 As New SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode, bitDefCustomers FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 1 ORDER BY strTaxCode", mSystemVariables.cn)
                ' Only tax codes with intAllowedJournals 0 or 1 are offered. The visible combo
                ' shows "code - description", while cboTaxCodeHidden holds the bare code at the
                ' same index. Both lists must stay aligned item for item, because saving looks up
                ' the hidden item by the visible SelectedIndex.
                Using myReader As SqlDataReader = myComm2.ExecuteReader
                    While myReader.Read
                        With myForm
                            'Hidden field contains the real value
                            Dim myIndex As Integer = .cboTaxCode.Items.Add(CStr(myReader.Item(0)))
                            ' Added in the same iteration as the visible item, which keeps the two
                            ' indexes equal.
                            .cboTaxCodeHidden.Items.Add(CStr(myReader.Item(1)))
                            'Is this the default?
                            If CBool(myReader.Item(2)) = True Then
                                ' A row flagged bitDefCustomers becomes the selection. If several
                                ' are flagged, the last one in strTaxCode order wins.
                                .cboTaxCode.SelectedIndex = myIndex
                            End If
                        End With
                    End While
                    myReader.Close()
                End Using
                'if there is no default, then select frst item
                If myForm.cboTaxCode.SelectedIndex < 0 And myForm.cboTaxCode.Items.Count > 0 Then
                    ' Without a flagged default, the first tax code is picked, so a new customer
                    ' gets a tax code whenever any codes exist.
                    myForm.cboTaxCode.SelectedIndex = 0
                End If


                'Load Pricelists
                Dim myComm3 As New SqlCommand("SELECT strPricelist FROM tblPricelists ORDER BY strPricelist", mSystemVariables.cn)
                ' Price lists are loaded in name order; "REGULAR" is then chosen by exact match.
                ' If no list has that name, FindStringExact gives -1, nothing is selected, and the
                ' saved price list text is empty unless the user picks one.
                Using myReader As SqlDataReader = myComm3.ExecuteReader
                    While myReader.Read
                        myForm.cboPricelist.Items.Add(CStr(myReader.Item(0)))
                    End While
                    myReader.Close()
                End Using
                'Select Regular by Default
                myForm.cboPricelist.SelectedIndex = myForm.cboPricelist.FindStringExact("REGULAR")

                'Load Sales Persons (Class TX)
                myForm.cboSalesPerson.Items.Add("-- None --")
                ' "-- None --" is added before the active sales people so that it sits at index 0.
                ' Saving treats index 0 as no assignment and inserts into tblCustomerSales only
                ' when the index is greater than 0.
                Dim myComm4 As New SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 ORDER BY strSalesName", mSystemVariables.cn)
                Using myReader As SqlDataReader = myComm4.ExecuteReader
                    While myReader.Read
                        myForm.cboSalesPerson.Items.Add(CStr(myReader.Item(0)))
                    End While
                    myReader.Close()
                End Using
                ' New customers start with no sales person.
                myForm.cboSalesPerson.SelectedIndex = 0


            Catch ex As Exception
                ' A load failure is reported and Exit Do leaves the outer loop, so the dialog is
                ' never shown; the Finally block still closes the connection.
                ErrorDialog.Show(ex, Me)
                Exit Do
            Finally
                Try
                    ' A failure while closing is swallowed so it cannot replace the error already
                    ' shown.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try

            'Let them add
            If Not PL_HistoryOn Then myForm.TabControl1.TabPages.Remove(myForm.tpgHistory)
            ' New customers have no trends or files yet, so those tabs are removed. The history
            ' tab stays only when PL_HistoryOn is set, because history invoices are written only
            ' in that case.
            myForm.TabControl1.TabPages.Remove(myForm.tpgTrends)
            myForm.TabControl1.TabPages.Remove(myForm.tpgFiles)
            ' After a failed save this loop shows the same dialog object again, so the user's
            ' entries are kept for another attempt.
            Do
100:            Dim myResult As DialogResult = myForm.ShowDialog(Me)
                ' Cancel writes nothing; other forms are still refreshed before leaving.
                If myResult = Windows.Forms.DialogResult.Cancel Then
                    mSystemVariables.MainForm.RefreshAllForms()
                    Exit Sub
                End If

                ' Starts as Nothing so the Catch can tell whether a transaction was actually begun
                ' before it tries to roll back.
                Dim myTrans As SqlTransaction = Nothing
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    ' Every write below joins this transaction, so the customer row, its child
                    ' rows and any history either all commit or all roll back. SqlClient requires
                    ' each command on a connection with a pending local transaction to carry that
                    ' transaction, which is why every SqlCommand below receives myTrans.
                    myTrans = mSystemVariables.cn.BeginTransaction
                    ' The INSERT has no column list, so the values must follow the table's column
                    ' order exactly. The three literal zeros fill positions 12–14, which the edit
                    ' path also skips when reading. GetDate() fills position 23, which the edit
                    ' path shows as last updated, and NEWID() fills position 35, which the edit
                    ' path does not read.
                    Dim myComm As New SqlCommand("INSERT INTO tblCustomers VALUES (@SQstrCustName,@SQstrStreet1,@SQstrStreet2,@SQstrCity,@SQstrProvince,@SQstrPostal,@SQstrPhone,@SQstrCellPhone,@SQstrFax,@SQstrEmail,@SQstrVAT,@SQstrCK,0,0,0,@SQdecDiscPercent,@SQintDiscDays,@SQintNetDue,@SQintDelMethod,@SQbitCreditCtrl,@SQdecCreditLimit,@SQbitCreditHold,@SQbitInactive,GetDate(),@SQstrContact,@SQstrField1,@SQstrField2,@SQstrField3,@SQstrField4,@SQstrField5,@SQstrField6,@SQstrTaxCode,@SQSince,@SQNotes,@SQPriceList,NEWID(),@SQstrEmailInv, @SQstrEmailStat)", mSystemVariables.cn, myTrans)
                    With myForm
                        ' The customer name is the key that ties this row to the exemption,
                        ' location, sales person, invoice and transaction rows written below.
                        myComm.Parameters.AddWithValue("@SQstrCustName", .txtCustomerName.Text)
                        myComm.Parameters.AddWithValue("@SQstrStreet1", .TextBox2.Text)
                        myComm.Parameters.AddWithValue("@SQstrStreet2", .TextBox3.Text)
                        myComm.Parameters.AddWithValue("@SQstrCity", .TextBox4.Text)
                        myComm.Parameters.AddWithValue("@SQstrProvince", .TextBox5.Text)
                        myComm.Parameters.AddWithValue("@SQstrPostal", .TextBox6.Text)
                        myComm.Parameters.AddWithValue("@SQstrPhone", .txtPhone.Text)
                        myComm.Parameters.AddWithValue("@SQstrCellPhone", .mskCell.Text)
                        myComm.Parameters.AddWithValue("@SQstrFax", .txtFax.Text)
                        myComm.Parameters.AddWithValue("@SQstrEmail", .txtEmail.Text)
                        myComm.Parameters.AddWithValue("@SQstrVAT", .TextBox10.Text)
                        myComm.Parameters.AddWithValue("SQstrCK", .TextBox11.Text)
                        myComm.Parameters.AddWithValue("@SQdecDiscPercent", .nudDiscPct.Value)
                        myComm.Parameters.AddWithValue("@SQintDiscDays", .nudDiscDays.Value)
                        myComm.Parameters.AddWithValue("@SQintNetDue", .nudNetDays.Value)
                        ' The index itself is stored; the edit path restores it with SelectedIndex
                        ' = stored value.
                        myComm.Parameters.AddWithValue("@SQintDelMethod", .cboDelMethod.SelectedIndex)
                        myComm.Parameters.AddWithValue("@SQbitCreditCtrl", .chkUseCredControl.Checked)
                        myComm.Parameters.AddWithValue("@SQdecCreditLimit", .nudCreditLimit.Value)
                        myComm.Parameters.AddWithValue("@SQbitCreditHold", .chkCreditHold.Checked)
                        myComm.Parameters.AddWithValue("@SQbitInactive", .chkInactive.Checked)
                        myComm.Parameters.AddWithValue("@SQstrContact", .txtContact.Text)
                        myComm.Parameters.AddWithValue("@SQstrField1", .txtField1.Text)
                        myComm.Parameters.AddWithValue("@SQstrField2", .txtField2.Text)
                        myComm.Parameters.AddWithValue("@SQstrField3", .txtField3.Text)
                        myComm.Parameters.AddWithValue("@SQstrField4", .txtField4.Text)
                        myComm.Parameters.AddWithValue("@SQstrField5", .txtField5.Text)
                        myComm.Parameters.AddWithValue("@SQstrField6", .txtField6.Text)
                        ' With no tax code chosen, NULL is stored. The edit path checks IsDBNull
                        ' before selecting one.
                        If .cboTaxCode.SelectedIndex < 0 Then
                            myComm.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
                        Else
                            'Get the hidden value
                            Dim myTaxCode As String = CStr(.cboTaxCodeHidden.Items(.cboTaxCode.SelectedIndex))
                            myComm.Parameters.AddWithValue("@SQstrTaxCode", myTaxCode)
                        End If
                        myComm.Parameters.AddWithValue("@SQSince", .dtpSince.Value)
                        myComm.Parameters.AddWithValue("@SQNotes", .txtNotes.Text)
                        ' Combo Text is saved, so an unselected price list is stored as an empty
                        ' string.
                        myComm.Parameters.AddWithValue("@SQPriceList", .cboPricelist.Text)
                        myComm.Parameters.AddWithValue("@SQstrEmailInv", .txtEmailInvoice.Text)
                        myComm.Parameters.AddWithValue("@SQstrEmailStat", .txtEmailStatements.Text)
                    End With
                    ' The customer row is written before its child rows, all under the same name
                    ' key.
                    myComm.ExecuteNonQuery()

                    'Tax Exemptions
                    Dim myComm7 As New SqlCommand("INSERT INTO tblCustomerEx VALUES (@SQstrCustName,@SQstrTaxName)", mSystemVariables.cn, myTrans)
                    ' One row per exemption in the list box. The same command is reused, so its
                    ' parameters are cleared on each pass; an empty list inserts nothing.
                    For i As Integer = 0 To myForm.lstExempt.Items.Count - 1
                        myComm7.Parameters.Clear()
                        myComm7.Parameters.AddWithValue("@SQstrCustName", myForm.txtCustomerName.Text)
                        myComm7.Parameters.AddWithValue("@SQstrTaxName", CStr(myForm.lstExempt.Items(i)))
                        myComm7.ExecuteNonQuery()
                    Next

                    'Customer Locations
                    For Each myLoc As ListViewItem In myForm.lvwLocations.Items
                        ' Each location item must carry subitems 1 to 5 (street 1, street 2, city,
                        ' province, postal). A shorter item throws, and the whole save is rolled
                        ' back.
                        Dim myComm11 As New SqlCommand("INSERT INTO tblCustomerLoc VALUES (@SQstrCustName,@SQstrLocName,@SQstrStreet1,@SQstrStreet2,@SQstrCity,@SQstrProvince,@SQstrPostal)", mSystemVariables.cn, myTrans)
                        myComm11.Parameters.AddWithValue("@SQstrCustName", myForm.txtCustomerName.Text)
                        myComm11.Parameters.AddWithValue("@SQstrLocName", myLoc.Text)
                        myComm11.Parameters.AddWithValue("@SQstrStreet1", myLoc.SubItems(1).Text)
                        myComm11.Parameters.AddWithValue("@SQstrStreet2", myLoc.SubItems(2).Text)
                        myComm11.Parameters.AddWithValue("@SQstrCity", myLoc.SubItems(3).Text)
                        myComm11.Parameters.AddWithValue("@SQstrProvince", myLoc.SubItems(4).Text)
                        myComm11.Parameters.AddWithValue("@SQstrPostal", myLoc.SubItems(5).Text)
                        myComm11.ExecuteNonQuery()
                    Next

                    'Sales Person
                    If myForm.cboSalesPerson.SelectedIndex > 0 Then
                        ' Runs only for a real sales person (index greater than 0); the combo text
                        ' is stored as the name.
                        Dim myComm12 As New SqlCommand("INSERT INTO tblCustomerSales VALUES (@SQstrCustName,@SQstrSalesName)", mSystemVariables.cn, myTrans)
                        myComm12.Parameters.AddWithValue("@SQstrCustName", myForm.txtCustomerName.Text)
                        myComm12.Parameters.AddWithValue("@SQstrSalesName", myForm.cboSalesPerson.Text)
                        myComm12.ExecuteNonQuery()
                    End If

                    'History
                    If mSystemVariables.PL_HistoryOn = True Then
                        ' Holds the invoice document id of the history row being processed.
                        Dim myLastJournal As String = ""
                        ' Each history item supplies an invoice id as its text, a date in subitem
                        ' 1 and an amount in subitem 2. These are parsed with CDate/CDec under the
                        ' current culture, so one value that does not parse rolls back the whole
                        ' add, customer row included.
                        For Each myHistory As ListViewItem In myForm.lvwSalesHistory.Items
                            'Invoice


                            myLastJournal = myHistory.Text
                            Dim myDate As Date = CDate(myHistory.SubItems(1).Text)
                            Dim myAmount As Decimal = CDec(myHistory.SubItems(2).Text)

                            ' Writes a positional invoice row flagged bitHistoryTrans = True with
                            ' zero VAT, so subtotal and total both equal the entered amount.
                            ' Example: an amount of 250 gives subtotal 250, VAT 0, total 250.
                            Dim myComm9 As New SqlCommand("INSERT INTO tblInvoiceDoc VALUES (@SQstrInvDocID,@SQlngInvTrackID,@SQlngJourID,@SQdteSystemDate,@SQdteJournalDate,@SQdteRequired,@SQstrUserName,@SQstrCustName,@SQstrSoldTo,@SQstrShipTo,@SQstrReference,@SQdecSubTotal,@SQdecVAT,@SQdecTotal,@SQbitFromSO,@SQstrOrdDocID,@SQbitHistoryTrans,@SQstrNotes,@SQbitPrinted,@SQbitEmailed,@SQintPaidBy,@SQintAccount,@SQstrSalesName,@SQstrAddInfo,0)", mSystemVariables.cn, myTrans)
                            myComm9.Parameters.AddWithValue("@SQstrInvDocID", myLastJournal) ' 1  - NEXT JOURNAL
                            myComm9.Parameters.AddWithValue("@SQlngInvTrackID", DBNull.Value) ' 2 - NOT REQ FOR INVOICES
                            myComm9.Parameters.AddWithValue("@SQlngJourID", DBNull.Value) ' 3 - NOT REQ FOR INVOICES
                            myComm9.Parameters.AddWithValue("@SQdteSystemDate", Date.Today) ' 4
                            myComm9.Parameters.AddWithValue("@SQdteJournalDate", myDate) ' 5
                            myComm9.Parameters.AddWithValue("@SQdteRequired", myDate) '6
                            myComm9.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName) ' 7
                            myComm9.Parameters.AddWithValue("@SQstrCustName", myForm.txtCustomerName.Text) '8
                            myComm9.Parameters.AddWithValue("@SQstrSoldTo", "") '9
                            myComm9.Parameters.AddWithValue("@SQstrShipTo", "") '10
                            myComm9.Parameters.AddWithValue("@SQstrReference", "") '11
                            myComm9.Parameters.AddWithValue("@SQdecSubTotal", myAmount) '12
                            myComm9.Parameters.AddWithValue("@SQdecVAT", 0D) '13
                            myComm9.Parameters.AddWithValue("@SQdecTotal", myAmount) '14
                            myComm9.Parameters.AddWithValue("@SQbitFromSO", False) '15
                            myComm9.Parameters.AddWithValue("@SQstrOrdDocID", DBNull.Value) '16
                            myComm9.Parameters.AddWithValue("@SQbitHistoryTrans", True) '17
                            myComm9.Parameters.AddWithValue("@SQstrNotes", "History Transaction") '18
                            myComm9.Parameters.AddWithValue("@SQbitPrinted", True) '19
                            myComm9.Parameters.AddWithValue("@SQbitEmailed", True) '20
                            myComm9.Parameters.AddWithValue("@SQintPaidBy", 0) '21
                            myComm9.Parameters.AddWithValue("@SQintAccount", DBNull.Value) ' 22
                            myComm9.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value) ' 23
                            myComm9.Parameters.AddWithValue("@SQstrAddInfo", "") ' 24
                            myComm9.ExecuteNonQuery()

                            'INSERT CUSTOMER TRABSCATION
                            Dim myComm6 As New SqlCommand("SELECT ISNULL(MAX(lngCustTrID),0) + 1 FROM tblCustTrans WITH (UPDLOCK, HOLDLOCK)", mSystemVariables.cn, myTrans)
                            Dim myCustTrID As Long = CLng(myComm6.ExecuteScalar)
                            'Details
                            Dim myComm5 As New SqlCommand("INSERT INTO tblCustTrans VALUES (@lngCustTrID,@strCustID,@dteSystemDate,@dteJournalDate,@strUserName,@strInvDocID,@strInvDepNumber,@strSoNumber,@intTransType,@decInvAmount,@decDiscAvail,@intDiscDaysFrmInv)", mSystemVariables.cn, myTrans)
                            myComm5.Parameters.AddWithValue("@lngCustTrID", myCustTrID) '1
                            myComm5.Parameters.AddWithValue("@strCustID", myForm.txtCustomerName.Text) ' 2
                            myComm5.Parameters.AddWithValue("@dteSystemDate", Date.Today) '3
                            myComm5.Parameters.AddWithValue("@dteJournalDate", myDate) '4
                            myComm5.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName) '5
                            myComm5.Parameters.AddWithValue("@strInvDocID", myLastJournal) '6
                            myComm5.Parameters.AddWithValue("@strInvDepNumber", "History") '7
                            myComm5.Parameters.AddWithValue("@strSoNumber", "") ' 8
                            myComm5.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransType.Invoice) '9
                            myComm5.Parameters.AddWithValue("@decInvAmount", myAmount) '10
                            myComm5.Parameters.AddWithValue("@decDiscAvail", 0D) ' 11 - NONE FOR INVOICES
                            myComm5.Parameters.AddWithValue("@intDiscDaysFrmInv", 0) ' 12 - NONE FOR INVOICES
                            myComm5.ExecuteNonQuery()

                            'Detail
                            Dim myComm10 As New SqlCommand("INSERT INTO tblCustTransDT (dteSystemDate,dteJournalDate,strUserName,lngCustTrID,lngCustPayID,decAmount,intTransType,lngBankAcctID,decAmtOwingAtTime,bitReversed,dteIntDate) VALUES (@dteSystemDate,@dteJournalDate,@strUserName,@lngCustTrID,@lngCustPayID,@decAmount,@intTransType,@lngBankAcctID,@decAmtOwingAtTime,@bitReversed,NULL)", mSystemVariables.cn, myTrans)
                            ' The detail row shares the header's id and carries the positive
                            ' amount, not reversed. The recalculation below sums these rows into
                            ' the balance.
                            myComm10.Parameters.AddWithValue("@dteSystemDate", Date.Today) '  1
                            myComm10.Parameters.AddWithValue("@dteJournalDate", myDate) '2
                            myComm10.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName) '3

                            myComm10.Parameters.AddWithValue("@lngCustTrID", myCustTrID) '4
                            myComm10.Parameters.AddWithValue("@lngCustPayID", DBNull.Value) '5
                            myComm10.Parameters.AddWithValue("@decAmount", myAmount) '6
                            myComm10.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransDTType.Invoice) '7
                            myComm10.Parameters.AddWithValue("@lngBankAcctID", 0L) '8
                            myComm10.Parameters.AddWithValue("@decAmtOwingAtTime", 0D) '9
                            myComm10.Parameters.AddWithValue("@bitReversed", False) '10
                            myComm10.ExecuteNonQuery()
                        Next
                        'RECALC CUSTOMER
                        Dim myComm13 As New SqlCommand("UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = @SQCustomer AND tblCustTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strCustName = @SQCustomer", mSystemVariables.cn, myTrans)
                        ' Recalculates from stored rows instead of adding amounts in code.
                        ' decBalDue is the sum of all non-reversed detail amounts for this name.
                        ' decYTDPurch counts only invoices with bitHistoryTrans = 0 dated from the
                        ' current year start. Example: history rows of 100 and 50 give a balance
                        ' of 150 but add nothing to year-to-date purchases.
                        myComm13.Parameters.AddWithValue("@SQCustomer", myForm.txtCustomerName.Text)
                        myComm13.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                        myComm13.ExecuteNonQuery()
                    End If

                    'Commit
                    myTrans.Commit()
                    ' Retry means "save and add another": after the commit, leaving the inner loop
                    ' makes the outer loop build a new blank dialog. On this path the list is not
                    ' refreshed and CustomerNameAdded stays empty.
                    If myResult = Windows.Forms.DialogResult.Retry Then Exit Do

                    ' Refreshes other forms, then selects the new customer by exact,
                    ' case-insensitive name.
                    mSystemVariables.MainForm.RefreshAllForms()
                    DoSearch(myForm.txtCustomerName.Text, True)
                    CustomerNameAdded = myForm.txtCustomerName.Text
                    Exit Sub

                Catch ex As Exception
                    Try
                        ' Rolls back only when a transaction exists. A rollback failure is
                        ' swallowed so the original error is the one reported.
                        If Not myTrans Is Nothing Then myTrans.Rollback()
                    Catch
                    End Try
                    ' After the report, the inner loop shows the dialog again with the user's
                    ' entries intact.
                    ErrorDialog.Show(ex, Me)
                Finally
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                    Catch
                    End Try
                End Try
            Loop
        Loop
    End Sub

    ''' <summary>
    ''' Edit flow. The outer loop opens the dialog for whichever row is selected, loads its data and
    ''' a monthly sales chart, and the inner loop shows it until it is saved or cancelled. After a
    ''' commit, Yes moves the selection one row down and No one row up, and the outer loop then
    ''' opens that customer. Any other result refreshes and exits.
    ''' </summary>
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' Nothing happens without a selected row.
        If lvwCustomers.SelectedItems.Count = 0 Then Exit Sub
        Do
            'Load
99:         Dim myCustomerName As String = lvwCustomers.SelectedItems(0).Text
            ' A new dialog is built for each customer, so nothing from the previous customer
            ' carries over.
            Dim myForm As New frmCustomer
            myForm.cmdPrevious.Visible = True : myForm.cmdNext.Visible = True
            ' Previous and next are hidden at the ends of the list, so the index ±1 moves after
            ' saving stay within range.
            If lvwCustomers.SelectedItems(0).Index = 0 Then myForm.cmdPrevious.Visible = False
            If lvwCustomers.SelectedItems(0).Index + 1 = lvwCustomers.Items.Count Then myForm.cmdNext.Visible = False

            Try
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                'Load Tax Codes
                Dim myComm2 As New SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 1 ORDER BY strTaxCode", mSystemVariables.cn)
                ' Same aligned visible and hidden tax code lists as in the add flow, but without a
                ' default flag, because the customer's own code is selected further down.
                Using myReader As SqlDataReader = myComm2.ExecuteReader
                    While myReader.Read
                        With myForm
                            'Hidden field contains the real value
                            .cboTaxCode.Items.Add(CStr(myReader.Item(0)))
                            .cboTaxCodeHidden.Items.Add(CStr(myReader.Item(1)))
                        End With
                    End While
                    myReader.Close()
                End Using

                'Load Pricelists
                Dim myComm3 As New SqlCommand("SELECT strPricelist FROM tblPricelists ORDER BY strPricelist", mSystemVariables.cn)
                Using myReader As SqlDataReader = myComm3.ExecuteReader
                    While myReader.Read
                        myForm.cboPricelist.Items.Add(CStr(myReader.Item(0)))
                    End While
                    myReader.Close()
                End Using

                'GET CUSTOMER
                Dim myComm As New SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustID", mSystemVariables.cn)
                myComm.Parameters.AddWithValue("@SQCustID", myCustomerName)
                ' A single Read is done. If the customer no longer exists, reading Item throws,
                ' which reports the error and ends the edit through the Catch.
                Using myReader As SqlDataReader = myComm.ExecuteReader
                    myReader.Read()
                    With myForm
                        ' Columns are read by position and must match the table order used by the
                        ' add INSERT. Positions 12–14 and 35 are skipped. CStr of a NULL column
                        ' throws, so text columns are expected to hold empty strings rather than
                        ' NULL.
                        .txtCustomerName.Text = CStr(myReader.Item(0))
                        .TextBox2.Text = CStr(myReader.Item(1))
                        .TextBox3.Text = CStr(myReader.Item(2))
                        .TextBox4.Text = CStr(myReader.Item(3))
                        .TextBox5.Text = CStr(myReader.Item(4))
                        .TextBox6.Text = CStr(myReader.Item(5))
                        .txtPhone.Text = CStr(myReader.Item(6))
                        .mskCell.Text = CStr(myReader.Item(7))
                        .txtFax.Text = CStr(myReader.Item(8))
                        .txtEmail.Text = CStr(myReader.Item(9))
                        .TextBox10.Text = CStr(myReader.Item(10))
                        .TextBox11.Text = CStr(myReader.Item(11))
                        .nudDiscPct.Value = CDec(myReader.Item(15))
                        .nudDiscDays.Value = CInt(myReader.Item(16))
                        .nudNetDays.Value = CInt(myReader.Item(17))
                        ' The stored delivery index is assigned directly. A value outside the
                        ' combo's range throws and aborts the load.
                        .cboDelMethod.SelectedIndex = CInt(myReader.Item(18))
                        .chkUseCredControl.Checked = CBool(myReader.Item(19))
                        .nudCreditLimit.Value = CDec(myReader.Item(20))
                        .chkCreditHold.Checked = CBool(myReader.Item(21))
                        .chkInactive.Checked = CBool(myReader.Item(22))
                        ' Last-updated time, set by GetDate() on insert and update, shown in the
                        ' general date format.
                        .lblLastUpdated.Text = Format(CDate(myReader.Item(23)), "GENERAL DATE")
                        .txtContact.Text = CStr(myReader.Item(24))
                        .txtField1.Text = CStr(myReader.Item(25))
                        .txtField2.Text = CStr(myReader.Item(26))
                        .txtField3.Text = CStr(myReader.Item(27))
                        .txtField4.Text = CStr(myReader.Item(28))
                        .txtField5.Text = CStr(myReader.Item(29))
                        .txtField6.Text = CStr(myReader.Item(30))

                        ' A NULL tax code leaves the combo with no selection, which saving writes
                        ' back as NULL.
                        If Not myReader.IsDBNull(31) Then
                            Try
                                Dim myTaxCode As String = CStr(myReader.Item(31))
                                ' FindString on the hidden list matches by prefix, ignoring case,
                                ' and returns -1 when nothing matches, which clears the selection;
                                ' the Try swallows any error from the assignment.
                                Dim myIndex As Integer = .cboTaxCodeHidden.FindString(myTaxCode)
                                .cboTaxCode.SelectedIndex = myIndex
                            Catch
                            End Try
                        End If

                        .dtpSince.Value = CDate(myReader.Item(32))

                        .txtNotes.Text = CStr(myReader.Item(33))

                        ' The price list is matched exactly; a list that no longer exists gives -1
                        ' and no selection.
                        .cboPricelist.SelectedIndex = .cboPricelist.FindStringExact(CStr(myReader.Item(34)))

                        ' Positions 36 and 37 are the invoice and statement e-mail addresses;
                        ' position 35 is skipped.
                        .txtEmailInvoice.Text = CStr(myReader.Item(36))
                        .txtEmailStatements.Text = CStr(myReader.Item(37))

                    End With
                    myReader.Close()
                End Using

                'Addresses
                Dim myComm8 As New SqlCommand("SELECT * FROM tblCustomerLoc WHERE strCustName = @SQCustName", mSystemVariables.cn)
                ' Location rows are read by position: column 0 is skipped and columns 1 to 6 fill
                ' the item text and subitems 1 to 5, the same layout the save loop writes back.
                myComm8.Parameters.AddWithValue("@SQCustName", myCustomerName)
                Using myReader As SqlDataReader = myComm8.ExecuteReader
                    While myReader.Read
                        Dim myLoc As ListViewItem = myForm.lvwLocations.Items.Add(CStr(myReader.Item(1)))
                        myLoc.SubItems.Add(CStr(myReader.Item(2)))
                        myLoc.SubItems.Add(CStr(myReader.Item(3)))
                        myLoc.SubItems.Add(CStr(myReader.Item(4)))
                        myLoc.SubItems.Add(CStr(myReader.Item(5)))
                        myLoc.SubItems.Add(CStr(myReader.Item(6)))
                    End While
                End Using

                'GET EXEMPTIONS
                Dim myComm7 As New SqlCommand("SELECT strTaxName FROM tblCustomerEx WHERE strCustName = @SQCustName", mSystemVariables.cn)
                ' Fills the exemption list box that the save replaces wholesale.
                myComm7.Parameters.AddWithValue("@SQCustName", myCustomerName)
                Using myReader As SqlDataReader = myComm7.ExecuteReader
                    While myReader.Read
                        myForm.lstExempt.Items.Add(CStr(myReader.Item(0)))
                    End While
                    myReader.Close()
                End Using

                'Sales Person
                'Load Sales Persons (Class TX)
                myForm.cboSalesPerson.Items.Add("-- None --")
                ' Only active sales people are offered, after "-- None --" at index 0. An assigned
                ' person who is now inactive is not in the list, so the exact match below gives -1
                ' and falls back to none.
                Dim myComm11 As New SqlCommand("SELECT strSalesName FROM tblSalesPersons WHERE bitInactive = 0 ORDER BY strSalesName", mSystemVariables.cn)
                Using myReader As SqlDataReader = myComm11.ExecuteReader
                    While myReader.Read
                        myForm.cboSalesPerson.Items.Add(CStr(myReader.Item(0)))
                    End While
                    myReader.Close()
                End Using

                ' At most one assignment is read. With no rows, or with a name not in the list,
                ' the selection is none (index 0).
                Dim myComm12 As New SqlCommand("SELECT strSalesName FROM tblCustomerSales WHERE strCustName = @SQCustID", mSystemVariables.cn)
                myComm12.Parameters.AddWithValue("@SQCustID", myCustomerName)
                Using myReader As SqlDataReader = myComm12.ExecuteReader
                    If myReader.HasRows = True Then
                        myReader.Read()
                        myForm.cboSalesPerson.SelectedIndex = myForm.cboSalesPerson.FindStringExact(CStr(myReader.Item(0)))
                        If myForm.cboSalesPerson.SelectedIndex < 0 Then myForm.cboSalesPerson.SelectedIndex = 0
                    Else
                        myForm.cboSalesPerson.SelectedIndex = 0
                    End If
                    myReader.Close()
                End Using

                With myForm
                    ' Monthly subtotal sums for this customer from last year's start to the
                    ' current year's end, excluding history invoices, grouped and ordered by year
                    ' and month. Months with no sales produce no row, so they are absent from the
                    ' chart rather than shown as zero.
                    Dim myComm14 As New SqlCommand("SELECT DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) AS Month, ISNULL(SUM(decSubTotal),0) AS TotalSales FROM tblInvoiceDoc WHERE (strCustName = @SQCust) AND (dteJournalDate BETWEEN @SQStart AND @SQEnd) AND (bitHistoryTrans = 0) GROUP BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate) ORDER BY DATEPART(yyyy, dteJournalDate), DATEPART(m,dteJournalDate)", mSystemVariables.cn)
                    myComm14.Parameters.AddWithValue("@SQCust", myCustomerName)
                    myComm14.Parameters.AddWithValue("@SQStart", mSysVariables.dteLYStarted)
                    myComm14.Parameters.AddWithValue("@SQEnd", mSysVariables.dteCurrentYearEnds)

                    ' Sets up a single non-inverted bar chart.
                    .C1Chart1.ChartArea.Inverted = False
                    .C1Chart1.ChartGroups(0).ChartType = C1.Win.C1Chart.Chart2DTypeEnum.Bar
                    ''Get rid of extra series
                    Dim myCharts As C1.Win.C1Chart.ChartDataSeriesCollection
                    ' Clears any series the chart already holds before adding the one sales
                    ' series.
                    myCharts = .C1Chart1.ChartGroups(0).ChartData.SeriesList
                    myCharts.Clear()
                    Dim mySeries As C1.Win.C1Chart.ChartDataSeries
                    mySeries = myCharts.AddNewSeries

                    mySeries.LineStyle.Color = System.Drawing.Color.FromArgb(CType(CType(173, Byte), Integer), CType(CType(207, Byte), Integer), CType(CType(214, Byte), Integer))
                    'X Axis
                    Dim myXAxis As C1.Win.C1Chart.Axis = .C1Chart1.ChartArea.AxisX
                    ' ValueLabels makes the X axis show only the labels added in the data loop,
                    ' one per month.
                    myXAxis.AnnoMethod = C1.Win.C1Chart.AnnotationMethodEnum.ValueLabels
                    myXAxis.Text = ""
                    'Y Axis
                    Dim myYAxis As C1.Win.C1Chart.Axis = .C1Chart1.ChartArea.AxisY
                    ' Y axis values are formatted as currency.
                    myYAxis.AnnoFormat = C1.Win.C1Chart.FormatEnum.NumericCurrency
                    myYAxis.Text = ""

                    'Count Results for Data Points
                    Dim myPoint As Integer = 0
                    ' First pass only counts the rows, because the series' point arrays must be
                    ' sized before X and Y can be filled by index. The same command runs again
                    ' below for the values.
                    Using myReader As SqlDataReader = myComm14.ExecuteReader
                        While myReader.Read
                            myPoint += 1
                        End While
                    End Using
                    ' Example: three month rows give a length of 3, filled at indexes 0, 1 and 2.
                    mySeries.PointData.Length = myPoint

                    'data
                    myPoint = 0
                    Using myReader As SqlDataReader = myComm14.ExecuteReader
                        While myReader.Read
                            ' Builds the first day of each month from the year and month columns.
                            ' That date is the X value, the sum is the Y value, and the label
                            ' shows the month abbreviation and a two-digit year.
                            Dim myDate As New Date(CInt(myReader.Item(0)), CInt(myReader.Item(1)), 1)
                            mySeries.X(myPoint) = myDate
                            mySeries.Y(myPoint) = CDec(myReader.Item(2))
                            myXAxis.ValueLabels.Add(myDate, Format(myDate, "MMM yy"))
                            myPoint += 1
                        End While
                        myReader.Close()
                    End Using
                    ' Names the series "Sales", though the legend is hidden below.
                    mySeries.Label = "Sales"

                    'Legend
                    .C1Chart1.Legend.Visible = False : .C1Chart1.Legend.Text = ""
                    'Titles
                    .C1Chart1.Header.Visible = False : .C1Chart1.Header.Text = "Customer Sales Trends"
                    ' The header is hidden and only the footer caption is shown.
                    .C1Chart1.Footer.Visible = True : .C1Chart1.Footer.Text = "Previous & Current Years"

                End With

            Catch ex As Exception
                ' A load failure is reported and Exit Do ends the edit flow without showing the
                ' dialog.
                ErrorDialog.Show(ex, Me)
                Exit Do
            Finally
                Try
                    ' Closes the shared connection while the dialog is open; the save below opens
                    ' it again.
                    If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                Catch
                End Try
            End Try

            'Add
            If Not PL_HistoryOn Then myForm.TabControl1.TabPages.Remove(myForm.tpgHistory)
            ' Re-shows the same dialog after a failed save so edits are not lost.
            Do
200:            Dim myResult As DialogResult = myForm.ShowDialog(Me)
                ' Cancel writes nothing and leaves the edit flow.
                If myResult = Windows.Forms.DialogResult.Cancel Then
                    mSystemVariables.MainForm.RefreshAllForms()
                    Exit Sub
                End If

                ' Starts as Nothing so the Catch rolls back only a transaction that was begun.
                Dim myTrans As SqlTransaction = Nothing
                Try
                    If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
                    ' The update, the child-table replacements, any history rows and the
                    ' recalculation all commit or roll back together.
                    myTrans = mSystemVariables.cn.BeginTransaction
                    'Update
                    Dim myComm6 As New SqlCommand("UPDATE tblCustomers SET strCustName = @SQstrCustName,strStreet1 = @SQstrStreet1,strStreet2 = @SQstrStreet2,strCity = @SQstrCity,strProvince = @SQstrProvince,strPostal = @SQstrPostal,strPhone = @SQstrPhone,strCellPhone = @SQstrCellPhone,strFax = @SQstrFax,strEmail = @SQstrEmail,strVAT = @SQstrVAT,strCK = @SQstrCK,decDiscPercent = @SQdecDiscPercent,intDiscDays = @SQintDiscDays,intNetDue = @SQintNetDue,intDelMethod = @SQintDelMethod,bitCreditCtrl = @SQbitCreditCtrl,decCreditLimit = @SQdecCreditLimit,bitCreditHold = @SQbitCreditHold,bitInactive = @SQbitInactive,dteUpdated = GetDate(), strContact = @SQstrContact,strField1 = @SQstrField1,strField2 = @SQstrField2,strField3 = @SQstrField3,strField4 = @SQstrField4,strField5 = @SQstrField5,strField6 = @SQstrField6,strTaxCode = @SQstrTaxCode,dteSince = @SQSince,strNotes = @SQNotes,strPricelist = @SQPricelist,strEmailInv = @SQstrEmailInv, strEmailStat = @SQstrEmailStat WHERE strCustName = @SQOldName", mSystemVariables.cn, myTrans)
                    ' The WHERE clause uses the name captured when the dialog opened (@SQOldName),
                    ' while strCustName is set from the text box, so renaming updates this row in
                    ' place.
                    With myForm
                        myComm6.Parameters.AddWithValue("@SQstrCustName", .txtCustomerName.Text)
                        myComm6.Parameters.AddWithValue("@SQstrStreet1", .TextBox2.Text)
                        myComm6.Parameters.AddWithValue("@SQstrStreet2", .TextBox3.Text)
                        myComm6.Parameters.AddWithValue("@SQstrCity", .TextBox4.Text)
                        myComm6.Parameters.AddWithValue("@SQstrProvince", .TextBox5.Text)
                        myComm6.Parameters.AddWithValue("@SQstrPostal", .TextBox6.Text)
                        myComm6.Parameters.AddWithValue("@SQstrPhone", .txtPhone.Text)
                        myComm6.Parameters.AddWithValue("@SQstrCellPhone", .mskCell.Text)
                        myComm6.Parameters.AddWithValue("@SQstrFax", .txtFax.Text)
                        myComm6.Parameters.AddWithValue("@SQstrEmail", .txtEmail.Text)
                        myComm6.Parameters.AddWithValue("@SQstrVAT", .TextBox10.Text)
                        myComm6.Parameters.AddWithValue("SQstrCK", .TextBox11.Text)
                        myComm6.Parameters.AddWithValue("@SQdecDiscPercent", .nudDiscPct.Value)
                        myComm6.Parameters.AddWithValue("@SQintDiscDays", .nudDiscDays.Value)
                        myComm6.Parameters.AddWithValue("@SQintNetDue", .nudNetDays.Value)
                        myComm6.Parameters.AddWithValue("@SQintDelMethod", .cboDelMethod.SelectedIndex)
                        myComm6.Parameters.AddWithValue("@SQbitCreditCtrl", .chkUseCredControl.Checked)
                        myComm6.Parameters.AddWithValue("@SQdecCreditLimit", .nudCreditLimit.Value)
                        myComm6.Parameters.AddWithValue("@SQbitCreditHold", .chkCreditHold.Checked)
                        myComm6.Parameters.AddWithValue("@SQbitInactive", .chkInactive.Checked)
                        myComm6.Parameters.AddWithValue("@SQstrContact", .txtContact.Text)
                        myComm6.Parameters.AddWithValue("@SQstrField1", .txtField1.Text)
                        myComm6.Parameters.AddWithValue("@SQstrField2", .txtField2.Text)
                        myComm6.Parameters.AddWithValue("@SQstrField3", .txtField3.Text)
                        myComm6.Parameters.AddWithValue("@SQstrField4", .txtField4.Text)
                        myComm6.Parameters.AddWithValue("@SQstrField5", .txtField5.Text)
                        myComm6.Parameters.AddWithValue("@SQstrField6", .txtField6.Text)
                        If .cboTaxCode.SelectedIndex < 0 Then
                            myComm6.Parameters.AddWithValue("@SQstrTaxCode", DBNull.Value)
                        Else
                            'Get the hidden value
                            Dim myTaxCode As String = CStr(.cboTaxCodeHidden.Items(.cboTaxCode.SelectedIndex))
                            myComm6.Parameters.AddWithValue("@SQstrTaxCode", myTaxCode)
                        End If
                        myComm6.Parameters.AddWithValue("@SQSince", .dtpSince.Value)
                        myComm6.Parameters.AddWithValue("@SQNotes", .txtNotes.Text)
                        myComm6.Parameters.AddWithValue("@SQPricelist", .cboPricelist.Text)
                        myComm6.Parameters.AddWithValue("@SQstrEmailInv", .txtEmailInvoice.Text)
                        myComm6.Parameters.AddWithValue("@SQstrEmailStat", .txtEmailStatements.Text)
                        ' The original name locates the row, since the text box may now hold a new
                        ' name.
                        myComm6.Parameters.AddWithValue("@SQOldName", myCustomerName)
                    End With
                    ' The customer row is written first; every later statement keys on the name
                    ' now in the text box.
                    myComm6.ExecuteNonQuery()

                    'Tax Exemptions
                    Dim myComm7 As New SqlCommand("INSERT INTO tblCustomerEx VALUES (@SQstrCustName,@SQstrTaxName)", mSystemVariables.cn, myTrans)
                    ' Exemptions are replaced as a whole: all rows for the name are deleted, then
                    ' one row is inserted per list entry, so removed entries disappear and
                    ' duplicates are not merged.
                    Dim myComm9 As New SqlCommand("DELETE FROM tblCustomerEx WHERE strCustName = @SQstrCustName", mSystemVariables.cn, myTrans)
                    myComm9.Parameters.AddWithValue("@SQstrCustName", myForm.txtCustomerName.Text)
                    myComm9.ExecuteNonQuery()
                    For i As Integer = 0 To myForm.lstExempt.Items.Count - 1
                        myComm7.Parameters.Clear()
                        myComm7.Parameters.AddWithValue("@SQstrCustName", myForm.txtCustomerName.Text)
                        myComm7.Parameters.AddWithValue("@SQstrTaxName", CStr(myForm.lstExempt.Items(i)))
                        myComm7.ExecuteNonQuery()
                    Next

                    ''Sales Person
                    Dim myComm10 As New SqlCommand("DELETE FROM tblCustomerSales WHERE strCustName = @SQCustID", mSystemVariables.cn, myTrans)
                    ' Any previous sales person assignment is removed, and a new one is inserted
                    ' only when a real person (index greater than 0) is chosen.
                    myComm10.Parameters.AddWithValue("@SQCustID", myForm.txtCustomerName.Text)
                    myComm10.ExecuteNonQuery()
                    If myForm.cboSalesPerson.SelectedIndex > 0 Then
                        Dim myComm12 As New SqlCommand("INSERT INTO tblCustomerSales VALUES (@SQstrCustName,@SQstrSalesName)", mSystemVariables.cn, myTrans)
                        myComm12.Parameters.AddWithValue("@SQstrCustName", myForm.txtCustomerName.Text)
                        myComm12.Parameters.AddWithValue("@SQstrSalesName", myForm.cboSalesPerson.Text)
                        myComm12.ExecuteNonQuery()
                    End If

                    'Customer Locations
                    Dim myComm11 As New SqlCommand("DELETE FROM tblCustomerLoc WHERE strCustName = @SQCustName", mSystemVariables.cn, myTrans)
                    ' Locations are replaced the same way: delete all rows for the name, then
                    ' insert one row per list item with subitems 1 to 5.
                    myComm11.Parameters.AddWithValue("@SQCustName", myForm.txtCustomerName.Text)
                    myComm11.ExecuteNonQuery()
                    For Each myLoc As ListViewItem In myForm.lvwLocations.Items
                        Dim myComm14 As New SqlCommand("INSERT INTO tblCustomerLoc VALUES (@SQstrCustName,@SQstrLocName,@SQstrStreet1,@SQstrStreet2,@SQstrCity,@SQstrProvince,@SQstrPostal)", mSystemVariables.cn, myTrans)
                        myComm14.Parameters.AddWithValue("@SQstrCustName", myForm.txtCustomerName.Text)
                        myComm14.Parameters.AddWithValue("@SQstrLocName", myLoc.Text)
                        myComm14.Parameters.AddWithValue("@SQstrStreet1", myLoc.SubItems(1).Text)
                        myComm14.Parameters.AddWithValue("@SQstrStreet2", myLoc.SubItems(2).Text)
                        myComm14.Parameters.AddWithValue("@SQstrCity", myLoc.SubItems(3).Text)
                        myComm14.Parameters.AddWithValue("@SQstrProvince", myLoc.SubItems(4).Text)
                        myComm14.Parameters.AddWithValue("@SQstrPostal", myLoc.SubItems(5).Text)
                        myComm14.ExecuteNonQuery()
                    Next

                    'History
                    If mSystemVariables.PL_HistoryOn = True Then
                        ' With history enabled, each history item goes through the same three
                        ' inserts as in the add flow, followed by the balance and year-to-date
                        ' recalculation.
                        Dim myLastJournal As String = ""
                        For Each myHistory As ListViewItem In myForm.lvwSalesHistory.Items
                            'Invoice
                            myLastJournal = myHistory.Text
                            Dim myDate As Date = CDate(myHistory.SubItems(1).Text)
                            Dim myAmount As Decimal = CDec(myHistory.SubItems(2).Text)

                            Dim myComm16 As New SqlCommand("INSERT INTO tblInvoiceDoc VALUES (@SQstrInvDocID,@SQlngInvTrackID,@SQlngJourID,@SQdteSystemDate,@SQdteJournalDate,@SQdteRequired,@SQstrUserName,@SQstrCustName,@SQstrSoldTo,@SQstrShipTo,@SQstrReference,@SQdecSubTotal,@SQdecVAT,@SQdecTotal,@SQbitFromSO,@SQstrOrdDocID,@SQbitHistoryTrans,@SQstrNotes,@SQbitPrinted,@SQbitEmailed,@SQintPaidBy,@SQintAccount,@SQstrSalesName,@SQstrAddInfo,0)", mSystemVariables.cn, myTrans)
                            myComm16.Parameters.AddWithValue("@SQstrInvDocID", myLastJournal) ' 1  - NEXT JOURNAL
                            myComm16.Parameters.AddWithValue("@SQlngInvTrackID", DBNull.Value) ' 2 - NOT REQ FOR INVOICES
                            myComm16.Parameters.AddWithValue("@SQlngJourID", DBNull.Value) ' 3 - NOT REQ FOR INVOICES
                            myComm16.Parameters.AddWithValue("@SQdteSystemDate", Date.Today) ' 4
                            myComm16.Parameters.AddWithValue("@SQdteJournalDate", myDate) ' 5
                            myComm16.Parameters.AddWithValue("@SQdteRequired", myDate) '6
                            myComm16.Parameters.AddWithValue("@SQstrUserName", mSystemVariables.PL_oCurrentUser.UserName) ' 7
                            myComm16.Parameters.AddWithValue("@SQstrCustName", myForm.txtCustomerName.Text) '8
                            myComm16.Parameters.AddWithValue("@SQstrSoldTo", "") '9
                            myComm16.Parameters.AddWithValue("@SQstrShipTo", "") '10
                            myComm16.Parameters.AddWithValue("@SQstrReference", "") '11
                            myComm16.Parameters.AddWithValue("@SQdecSubTotal", myAmount) '12
                            myComm16.Parameters.AddWithValue("@SQdecVAT", 0D) '13
                            myComm16.Parameters.AddWithValue("@SQdecTotal", myAmount) '14
                            myComm16.Parameters.AddWithValue("@SQbitFromSO", False) '15
                            myComm16.Parameters.AddWithValue("@SQstrOrdDocID", DBNull.Value) '16
                            myComm16.Parameters.AddWithValue("@SQbitHistoryTrans", True) '17
                            myComm16.Parameters.AddWithValue("@SQstrNotes", "History Transaction") '18
                            myComm16.Parameters.AddWithValue("@SQbitPrinted", True) '19
                            myComm16.Parameters.AddWithValue("@SQbitEmailed", True) '20
                            myComm16.Parameters.AddWithValue("@SQintPaidBy", 0) '21
                            myComm16.Parameters.AddWithValue("@SQintAccount", DBNull.Value) ' 22
                            myComm16.Parameters.AddWithValue("@SQstrSalesName", DBNull.Value) ' 23
                            myComm16.Parameters.AddWithValue("@SQstrAddInfo", "") ' 24
                            myComm16.ExecuteNonQuery()

                            'INSERT CUSTOMER TRABSCATION
                            Dim myComm17 As New SqlCommand("SELECT ISNULL(MAX(lngCustTrID),0) + 1 FROM tblCustTrans WITH (UPDLOCK, HOLDLOCK)", mSystemVariables.cn, myTrans)
                            ' Same locked MAX + 1 id scheme as in the add flow, read inside this
                            ' transaction.
                            Dim myCustTrID As Long = CLng(myComm17.ExecuteScalar)
                            'Details
                            Dim myComm5 As New SqlCommand("INSERT INTO tblCustTrans VALUES (@lngCustTrID,@strCustID,@dteSystemDate,@dteJournalDate,@strUserName,@strInvDocID,@strInvDepNumber,@strSoNumber,@intTransType,@decInvAmount,@decDiscAvail,@intDiscDaysFrmInv)", mSystemVariables.cn, myTrans)
                            myComm5.Parameters.AddWithValue("@lngCustTrID", myCustTrID) '1
                            myComm5.Parameters.AddWithValue("@strCustID", myForm.txtCustomerName.Text) ' 2
                            myComm5.Parameters.AddWithValue("@dteSystemDate", Date.Today) '3
                            myComm5.Parameters.AddWithValue("@dteJournalDate", myDate) '4
                            myComm5.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName) '5
                            myComm5.Parameters.AddWithValue("@strInvDocID", myLastJournal) '6
                            myComm5.Parameters.AddWithValue("@strInvDepNumber", "History") '7
                            myComm5.Parameters.AddWithValue("@strSoNumber", "") ' 8
                            myComm5.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransType.Invoice) '9
                            myComm5.Parameters.AddWithValue("@decInvAmount", myAmount) '10
                            myComm5.Parameters.AddWithValue("@decDiscAvail", 0D) ' 11 - NONE FOR INVOICES
                            myComm5.Parameters.AddWithValue("@intDiscDaysFrmInv", 0) ' 12 - NONE FOR INVOICES
                            myComm5.ExecuteNonQuery()

                            'Detail
                            Dim myComm18 As New SqlCommand("INSERT INTO tblCustTransDT (dteSystemDate,dteJournalDate,strUserName,lngCustTrID,lngCustPayID,decAmount,intTransType,lngBankAcctID,decAmtOwingAtTime,bitReversed,dteIntDate) VALUES (@dteSystemDate,@dteJournalDate,@strUserName,@lngCustTrID,@lngCustPayID,@decAmount,@intTransType,@lngBankAcctID,@decAmtOwingAtTime,@bitReversed,NULL)", mSystemVariables.cn, myTrans)
                            myComm18.Parameters.AddWithValue("@dteSystemDate", Date.Today) '  1
                            myComm18.Parameters.AddWithValue("@dteJournalDate", myDate) '2
                            myComm18.Parameters.AddWithValue("@strUserName", mSystemVariables.PL_oCurrentUser.UserName) '3

                            myComm18.Parameters.AddWithValue("@lngCustTrID", myCustTrID) '4
                            myComm18.Parameters.AddWithValue("@lngCustPayID", DBNull.Value) '5
                            myComm18.Parameters.AddWithValue("@decAmount", myAmount) '6
                            myComm18.Parameters.AddWithValue("@intTransType", mEnums.PL_CustTransDTType.Invoice) '7
                            myComm18.Parameters.AddWithValue("@lngBankAcctID", 0L) '8
                            myComm18.Parameters.AddWithValue("@decAmtOwingAtTime", 0D) '9
                            myComm18.Parameters.AddWithValue("@bitReversed", False) '10
                            myComm18.ExecuteNonQuery()

                        Next
                        'RECALC CUSTOMER
                        Dim myComm13 As New SqlCommand("UPDATE tblCustomers SET decBalDue = (SELECT ISNULL(SUM(tblCustTransDT.decAmount),0) FROM tblCustTrans INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID WHERE tblCustTrans.strCustName = @SQCustomer AND tblCustTransDT.bitReversed = 0), decYTDPurch = (SELECT ISNULL(SUM(decTotal),0) FROM tblInvoiceDoc WHERE strCustName = @SQCustomer AND bitHistoryTrans = 0 AND dteJournalDate >= @SQCurrentYrStarts) WHERE strCustName = @SQCustomer", mSystemVariables.cn, myTrans)
                        ' Same recalculation as in the add flow: the balance comes from
                        ' non-reversed detail rows, and year-to-date purchases from non-history
                        ' invoices since the current year start.
                        myComm13.Parameters.AddWithValue("@SQCustomer", myForm.txtCustomerName.Text)
                        myComm13.Parameters.AddWithValue("@SQCurrentYrStarts", mSysVariables.dteCurrentYearBegan)
                        myComm13.ExecuteNonQuery()
                    End If
                    'Commit
                    myTrans.Commit()
                    ' Yes and No commit and then move the selection one row down or up. The outer
                    ' loop then reads the newly selected row and opens it; the list is not
                    ' reloaded in between.
                    If myResult = Windows.Forms.DialogResult.Yes Then
                        lvwCustomers.Items(lvwCustomers.SelectedItems(0).Index + 1).Selected = True
                        Exit Do
                    ElseIf myResult = Windows.Forms.DialogResult.No Then
                        lvwCustomers.Items(lvwCustomers.SelectedItems(0).Index - 1).Selected = True
                        Exit Do
                    Else
                        ' Any other non-cancel result refreshes other forms and reselects the
                        ' saved customer by its possibly new name.
                        mSystemVariables.MainForm.RefreshAllForms()
                        DoSearch(myForm.txtCustomerName.Text, True)
                        Exit Sub
                    End If

                Catch ex As Exception
                    Try
                        ' Rollback errors are swallowed so the original failure is reported, and
                        ' the dialog is then shown again.
                        If Not myTrans Is Nothing Then myTrans.Rollback()
                    Catch
                    End Try
                    ErrorDialog.Show(ex, Me)
                Finally
                    Try
                        If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
                    Catch
                    End Try
                End Try
            Loop
        Loop
    End Sub

    ''' <summary>
    ''' Deletes the selected customer's row from tblCustomers by name. This handler asks for no
    ''' confirmation; the Delete key path asks before calling it.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwCustomers.SelectedItems.Count = 0 Then Exit Sub
        Dim myCustomerName As String = lvwCustomers.SelectedItems(0).Text
        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim myComm As New SqlCommand("DELETE FROM tblCustomers WHERE strCustName = @SQCustID", mSystemVariables.cn)
            myComm.Parameters.AddWithValue("@SQCustID", myCustomerName)
            myComm.ExecuteNonQuery()
            ' Refreshes other forms only after the delete succeeded.
            mSystemVariables.MainForm.RefreshAllForms()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' Closes the shared connection, swallowing close errors so they cannot hide an
                ' earlier one.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Activating a row (double-click or Enter) runs the edit flow through the Edit button, so any
    ''' state that disables that button also blocks this route.
    ''' </summary>
    Friend Sub lvwCustomers_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwCustomers.ItemActivate
        btnEdit.PerformClick()
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main form if it is minimised, then brings it to the front.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub lvwCustomers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwCustomers.KeyDown
        ' The Delete key works only while the Delete button is enabled, so it follows the same
        ' enabled state.
        If e.KeyCode = Keys.Delete And btnDelete.Enabled Then
            If lvwCustomers.SelectedItems.Count = 0 Then Exit Sub
            ' Cancel stops here; OK goes on to the delete handler.
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            btnDelete.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' The inactive filter is read inside RefreshForm, so toggling the button only needs a reload.
    ''' </summary>
    Private Sub btnInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInactive.Click
        RefreshForm()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        ' Searches with the text box contents as a prefix.
        DoSearch()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ' Search as you type: each change selects the first name that starts with the typed text.
        DoSearch()
    End Sub

    ''' <summary>
    ''' Selects the first list row whose name matches and scrolls it into view. A non-empty
    ''' SearchText overrides the search box, and if both are empty nothing happens. Prefix mode
    ''' compares the first Len(SearchStr) characters, ignoring case; exact mode compares whole
    ''' names. Example: "ab" selects "Abbot" before "Abel", while "Abbotsford" does not match
    ''' "Abbot".
    ''' </summary>
    Friend Sub DoSearch(Optional ByVal SearchText As String = "", Optional ByVal ExactMatch As Boolean = False)
        If Len(txtSearch.Text) = 0 And Len(SearchText) = 0 Then Exit Sub
        Dim SearchStr As String = ""
        If Len(SearchText) > 0 Then
            SearchStr = SearchText
        Else
            SearchStr = txtSearch.Text
        End If

        Try
            For itm As Integer = 0 To lvwCustomers.Items.Count - 1
                Dim myItem As ListViewItem = lvwCustomers.Items(itm)
                If ExactMatch = False Then
                    ' When the search text is longer than the name, Mid returns the whole name, so
                    ' the comparison fails instead of throwing.
                    If StrComp(SearchStr, Mid(myItem.Text, 1, Len(SearchStr)), CompareMethod.Text) = 0 Then
                        myItem.Selected = True
                        ' Scrolling to the last row first tends to leave the match near the top of
                        ' the view, as in RefreshForm.
                        lvwCustomers.EnsureVisible(lvwCustomers.Items.Count - 1)
                        myItem.EnsureVisible()
                        Exit For
                    End If
                Else
                    If StrComp(SearchStr, myItem.Text, CompareMethod.Text) = 0 Then
                        myItem.Selected = True
                        ' Same scroll step as the prefix branch, applied to an exact match.
                        lvwCustomers.EnsureVisible(lvwCustomers.Items.Count - 1)
                        myItem.EnsureVisible()
                        Exit For
                    End If
                End If

            Next
        Catch
        End Try
    End Sub

    Private Sub btnAdvSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdvSearch.Click
        ' The dialog is created once and reused, so later opens show the same instance.
        If myAdvSearchForm Is Nothing Then myAdvSearchForm = New frmCustomerAdvSearch
        If myAdvSearchForm.ShowDialog(Me) = DialogResult.OK Then
            ' OK with no row selected in the search results changes nothing.
            If myAdvSearchForm.lvwMaster.SelectedItems.Count = 0 Then Exit Sub
            ' The chosen name is matched exactly against the main list; if the current filter
            ' hides that customer, nothing is selected.
            DoSearch(myAdvSearchForm.lvwMaster.SelectedItems(0).Text, True)
        End If
    End Sub
End Class
