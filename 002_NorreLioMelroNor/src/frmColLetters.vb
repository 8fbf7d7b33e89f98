' Builds an aged list of customers who owe money as at a chosen date and then produces a
' collection letter for each ticked customer. RefreshForm reads the aging settings, lists
' customers with a balance due, adds up each customer's unsettled transaction lines into a total
' column and four age columns, and drops rows that net to zero. The send button reads those grid
' columns into report parameters for one letter per ticked row, then previews, prints, saves as
' PDF or emails it. Both paths share the connection cn, opening it if needed and closing it in a
' Finally block.
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings

Public Class frmColLetters
#Region "Declarations"
    ''' <summary>
    ''' Stays True until Load has finished setting up the date picker, so the ValueChanged events
    ''' raised during setup make RefreshForm return at once instead of querying the database.
    ''' </summary>
    Private blnFormLoading As Boolean = True
#End Region

#Region "Form Code"
    Private Sub frmSMSCollection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        tslCoName.Text = Settings.mSysVariables.PL_CurrentCompanyName
        ' The range is set before Value, because a DateTimePicker rejects a value outside its
        ' current Min/Max range.
        dtpAsAt.MinDate = mSysVariables.dteLYStarted
        dtpAsAt.MaxDate = mSysVariables.dteCurrentYearEnds
        dtpAsAt.Value = mSysVariables.dteSessionDate

        ' Selects the first letter template; btnSendNow_Click maps indexes 0 to 2 onto the three
        ' template and printer settings.
        cboForm.SelectedIndex = 0
        blnFormLoading = False
        ' The one grid load at startup, run only after the flag is cleared.
        RefreshForm()
    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' Restores the main window if it is minimized, since bringing a minimized window to the
        ' front would leave it hidden.
        If (mSystemVariables.MainForm.WindowState = FormWindowState.Minimized) Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If

        mSystemVariables.MainForm.BringToFront()
    End Sub
#End Region

#Region " flxCollection Functions"
    ''' <summary>
    ''' Grid columns are used as follows: 0 is the tick box, 1 the customer name, 2 the total owing,
    ''' 3 current, and 4 to 6 the older aging buckets. It does nothing while the form is still
    ''' loading.
    ''' </summary>
    Public Sub RefreshForm()
        If Me.blnFormLoading = False Then
            Try
                If cn.State <> ConnectionState.Open Then
                    cn.Open()
                End If

                'Clear the grid from any previous data
                Me.flxCollection.Rows.Count = 1

                ' These defaults apply only when tblCoOpts returns no rows.
                Dim _PeriodOneRange As Integer = 30
                Dim _PeriodTwoRange As Integer = 60
                Dim _PeriodThreeRange As Integer = 90
                Dim _isMonthlyAging As Boolean = False

                ' If tblCoOpts holds more than one row, the loop keeps the values from the last
                ' row read.
                Dim cmd As New SqlClient.SqlCommand("SELECT intRecPeriod1, intRecPeriod2, intRecPeriod3, bitCalRec FROM tblCoOpts", cn)

                Using rdr As SqlClient.SqlDataReader = cmd.ExecuteReader
                    While rdr.Read
                        _PeriodOneRange = rdr.Item(0)
                        _PeriodTwoRange = rdr.Item(1)
                        _PeriodThreeRange = rdr.Item(2)
                        _isMonthlyAging = rdr.Item(3)
                    End While

                    rdr.Close()
                End Using

                If _isMonthlyAging = False Then
                    ' Day headers are built from the settings, so periods of 30/60/90 give "31 -
                    ' 60", "61 - 90" and "90+".
                    Me.flxCollection(0, 4) = CStr(_PeriodOneRange + 1) & " - " & CStr(_PeriodTwoRange)
                    Me.flxCollection(0, 5) = CStr(_PeriodTwoRange + 1) & " - " & CStr(_PeriodThreeRange)
                    Me.flxCollection(0, 6) = CStr(_PeriodThreeRange) & "+"
                Else
                    ' In monthly mode the headers are month names, so column 4 names the month
                    ' before the as-at month and column 5 the one before that.
                    Me.flxCollection(0, 4) = Format(DateAdd(DateInterval.Month, -1, Me.dtpAsAt.Value), "MMMM")
                    Me.flxCollection(0, 5) = Format(DateAdd(DateInterval.Month, -2, Me.dtpAsAt.Value), "MMMM")
                    Me.flxCollection(0, 6) = "Older"
                End If

                'get all customers with outstanding balance
                Dim cmdCustomersOuts As New SqlClient.SqlCommand("SELECT strCustName " & _
                    "FROM tblCustomers " & _
                    "WHERE decBalDue <> 0 " & _
                    "ORDER BY strCustName", cn)

                Using rdrCustomersOuts As SqlClient.SqlDataReader = cmdCustomersOuts.ExecuteReader
                    'populate the grid with the customers and set defaults
                    While rdrCustomersOuts.Read
                        ' Each customer starts unticked with decimal zeros in columns 2 to 6, so
                        ' the later additions start from a Decimal.
                        Dim newrow As C1.Win.C1FlexGrid.Row = Me.flxCollection.Rows.Add
                        newrow(0) = False
                        newrow(1) = CStr(rdrCustomersOuts.Item(0))
                        For nmonth = 2 To 6
                            newrow(nmonth) = 0D
                        Next
                    End While

                    rdrCustomersOuts.Close()
                End Using

                'for each customer -> for each monthTotal -> show in correct column
                For customerCount = 1 To Me.flxCollection.Rows.Count - 1
                    ' For one customer, returns the journal date and amount of each non-reversed
                    ' detail line dated on or before the as-at date. It leaves out every
                    ' transaction whose non-reversed lines up to that date sum to zero, so fully
                    ' settled invoices are not aged.
                    Dim cmdCustomersOuts1 As New SqlClient.SqlCommand("SELECT MASTERTABLE.dteJournalDate, tblCustTransDT.decAmount " & _
                        "FROM tblCustTrans AS MASTERTABLE " & _
                        "INNER JOIN tblCustTransDT ON MASTERTABLE.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                        "WHERE MASTERTABLE.strCustName = @SQCustomer " & _
                        "AND tblCustTransDT.bitReversed = 0 " & _
                        "AND tblCustTransDT.dteJournalDate <= @SQAsAt " & _
                        "AND tblCustTransDT.lngCustTrID NOT IN " & _
                        "(SELECT tblCustTransDT.lngCustTrID " & _
                        "FROM tblCustTrans " & _
                        "INNER JOIN tblCustTransDT ON tblCustTrans.lngCustTrID = tblCustTransDT.lngCustTrID " & _
                        "WHERE tblCustTrans.strCustName = MASTERTABLE.strCustName " & _
                        "AND tblCustTransDT.bitReversed = 0 " & _
                        "AND tblCustTransDT.dteJournalDate <= @SQAsAt2 " & _
                        "GROUP BY tblCustTransDT.lngCustTrID HAVING SUM(tblCustTransDT.decAmount) = 0) " & _
                        "ORDER BY MASTERTABLE.strCustName", cn)

                    ' The name comes from column 1 of the grid, which was filled from tblCustomers
                    ' above.
                    cmdCustomersOuts1.Parameters.AddWithValue("@SQCustomer", CStr(flxCollection.Item(customerCount, 1)))
                    cmdCustomersOuts1.Parameters.AddWithValue("@SQAsAt", dtpAsAt.Value)
                    ' The as-at date is passed twice because the query names it once in the outer
                    ' filter and once in the subquery.
                    cmdCustomersOuts1.Parameters.AddWithValue("@SQAsAt2", dtpAsAt.Value)

                    Using rdrCustomersOuts1 As SqlClient.SqlDataReader = cmdCustomersOuts1.ExecuteReader
                        While rdrCustomersOuts1.Read
                            Dim dteTransDate As Date = rdrCustomersOuts1.Item(0)
                            ' Every amount goes into the total in column 2 whatever its age, so
                            ' column 2 always equals the sum of columns 3 to 6.
                            Me.flxCollection(customerCount, 2) = Me.flxCollection(customerCount, 2) + CDec(rdrCustomersOuts1.Item(1))
                            If _isMonthlyAging = False Then
                                'test which aging period the transaction falls in
                                Dim days As Long = DateDiff(DateInterval.Day, dteTransDate, dtpAsAt.Value)
                                If days <= _PeriodOneRange Then
                                    Me.flxCollection(customerCount, 3) = Me.flxCollection(customerCount, 3) + CDec(rdrCustomersOuts1.Item(1))
                                ElseIf days <= _PeriodTwoRange Then
                                    Me.flxCollection(customerCount, 4) = Me.flxCollection(customerCount, 4) + CDec(rdrCustomersOuts1.Item(1))
                                ElseIf days <= _PeriodThreeRange Then
                                    Me.flxCollection(customerCount, 5) = Me.flxCollection(customerCount, 5) + CDec(rdrCustomersOuts1.Item(1))
                                Else
                                    Me.flxCollection(customerCount, 6) = Me.flxCollection(customerCount, 6) + CDec(rdrCustomersOuts1.Item(1))
                                End If
                            Else
                                Dim col As Integer
                                ' Counts calendar-month boundaries from the as-at date back to the
                                ' transaction. The same month gives 0, so current. The previous
                                ' month gives -1 and the one before gives -2. Anything older is
                                ' negative beyond -2 and goes to column 6.
                                col = DateDiff(DateInterval.Month, dtpAsAt.Value, dteTransDate)
                                If col >= 0 Then
                                    Me.flxCollection(customerCount, 3) = Me.flxCollection(customerCount, 3) + CDec(rdrCustomersOuts1.Item(1))
                                ElseIf col = -1 Then
                                    Me.flxCollection(customerCount, 4) = Me.flxCollection(customerCount, 4) + CDec(rdrCustomersOuts1.Item(1))
                                ElseIf col = -2 Then
                                    Me.flxCollection(customerCount, 5) = Me.flxCollection(customerCount, 5) + CDec(rdrCustomersOuts1.Item(1))
                                Else
                                    Me.flxCollection(customerCount, 6) = Me.flxCollection(customerCount, 6) + CDec(rdrCustomersOuts1.Item(1))
                                End If
                            End If
                        End While

                        rdrCustomersOuts1.Close()
                    End Using
                Next

                'check for all zero balance customers
                For j As Integer = Me.flxCollection.Rows.Count - 1 To 1 Step -1
                    ' Runs from the last row upward so that removing a row does not shift the rows
                    ' still to be checked. A customer whose remaining lines cancel out, such as
                    ' 100 and -100 on different transactions, totals zero and is removed.
                    If CDec(Me.flxCollection(j, 2)) = 0 Then
                        Me.flxCollection.Rows.Remove(j)
                    End If
                Next
            Catch ex As Exception
                ' On an error the grid keeps whatever rows were filled before the failure.
                mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                ' Errors from closing are swallowed so they cannot hide the error already shown,
                ' or end a refresh that succeeded.
                Try
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try
        End If
    End Sub

    Private Sub dtpAsAt_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpAsAt.ValueChanged
        ' Every date change rebuilds the whole grid from the database, which clears any ticks the
        ' user had set.
        RefreshForm()
    End Sub

    Private Sub chkALL_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkALL.CheckedChanged
        'check/uncheck individual check boxes as desired
        For i = 1 To Me.flxCollection.Rows.Count - 1
            ' Sets the tick box of every data row, row 0 being the header.
            Me.flxCollection(i, 0) = Me.chkALL.Checked
        Next
    End Sub
#End Region

#Region "Letter Generation"

    Private Sub btnSendNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendNow.Click
        'checks validity of print process before starting
        Try
            ' A missing selection is raised as an exception so it goes through the same error
            ' dialog as other failures, and the sub leaves before any connection is opened.
            Dim blnValid As Boolean = False
            For i = 1 To Me.flxCollection.Rows.Count - 1
                If CBool(Me.flxCollection(i, 0)) = True Then
                    blnValid = True
                    Exit For
                End If
            Next
            If blnValid = False Then
                Throw New Settings.InvalidUserOperationException("No Customers are checked to send to.")
            End If
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        'show dialog for save PDF location
        Dim strSaveLocation As String = ""
        If Me.optPDF.Checked = True Then
            Me.fbdFolders.Description = "Please select a location to store the PDF documents. Each customer will have a seperate PDF document created in this folder."
            ' Cancelling the folder dialog, or getting back an empty path, ends the run before
            ' anything is generated.
            If Me.fbdFolders.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            Else
                strSaveLocation = Me.fbdFolders.SelectedPath
                If Len(strSaveLocation) = 0 Then Exit Sub
            End If
        End If

        'show progress Dialog
        Dim _progressdialog As frmProgressDialog = New frmProgressDialog
        ' The dialog is created up front so the Finally block below can close it on every exit
        ' path.
        _progressdialog.Text = "Generating Letters..."
        Dim progresscounter As Integer = 0
        Try
            ' Disabled while letters run, because the DoEvents calls below let the UI handle input
            ' and a date change or second click would rebuild the grid or restart generation part
            ' way through.
            Me.dtpAsAt.Enabled = False
            Me.btnSendNow.Enabled = False
            'Open Connection
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            'declarations
            Dim clMail As New clEmail
            Dim strDefaultReport As String = ""
            Dim ColFormSet As New clFormsSets

            ' Chooses the report file for the selected letter template; any other index leaves the
            ' path empty.
            Select Case Me.cboForm.SelectedIndex
                Case 0
                    strDefaultReport = ColFormSet.Collection1
                Case 1
                    strDefaultReport = ColFormSet.Collection2
                Case 2
                    strDefaultReport = ColFormSet.Collection3
            End Select


            'get total number of letters to print
            Dim intTotalLetters As Integer = 0
            For i = 1 To Me.flxCollection.Rows.Count - 1
                If CBool(Me.flxCollection.Item(i, 0)) = True Then intTotalLetters += 1
            Next

            'show progress bar to track progress and set default details
            _progressdialog.lblStatus.Text = "Generating Letters, Please Wait..."
            ' The bar maximum equals the count of ticked rows, so the counter in the loop reaches
            ' it exactly on the last letter.
            _progressdialog.proStatusBar.Maximum = intTotalLetters
            _progressdialog.Show()
            Application.DoEvents()


            'get company details
            Dim cmdCompany As New SqlClient.SqlCommand("SELECT * FROM tblCompany", cn)
            Dim strCoName As String
            Dim strCoAddress1 As String
            Dim strCoAddress2 As String
            Dim strCoCity As String
            Dim strCoProvince As String
            Dim strCoPostal As String
            Dim strCoPhone1 As String
            Dim strCoPhone2 As String
            Dim strCoFax As String
            Dim strCoEmail As String
            Dim strCoCK As String
            Dim strCoVAT As String
            ' Only the first tblCompany row is read. Columns are taken by position, and position 6
            ' is not used. The values are read once here and reused as parameters for every
            ' letter.
            Using rdr As SqlClient.SqlDataReader = cmdCompany.ExecuteReader
                rdr.Read()
                strCoName = rdr.Item(0)
                strCoAddress1 = rdr.Item(1)
                strCoAddress2 = rdr.Item(2)
                strCoCity = rdr.Item(3)
                strCoProvince = rdr.Item(4)
                strCoPostal = rdr.Item(5)
                strCoPhone1 = rdr.Item(7)
                strCoPhone2 = rdr.Item(8)
                strCoFax = rdr.Item(9)
                strCoEmail = rdr.Item(10)
                strCoCK = rdr.Item(11)
                strCoVAT = rdr.Item(12)
                rdr.Close()
            End Using

            If intTotalLetters > 1 Then
                ' The confirmation appears only for more than one letter. Answering No exits
                ' inside the Try, so the Finally block still closes the connection and the dialog
                ' and re-enables the controls.
                If MessageBox.Show(intTotalLetters & " Letters To Be Generated." & vbNewLine & vbNewLine & "Function Cannot Be Terminated.  Would You Like To Continue?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
            End If

            'Loop through the grid rows
            For i = 1 To Me.flxCollection.Rows.Count - 1
                If CBool(Me.flxCollection.Item(i, 0)) = True Then
                    progresscounter += 1
                    'update progress bar
                    _progressdialog.proStatusBar.Value = progresscounter
                    _progressdialog.lblStatus.Text = "Generating Letter " & progresscounter & " of " & intTotalLetters & ". Please Wait..."
                    Application.DoEvents()


                    'declare necessary things
                    Dim ds As dsColLetters = New dsColLetters
                    Dim rpt As CrystalDecisions.CrystalReports.Engine.ReportDocument = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                    Try

                    ' The template is opened from a temporary copy of the report file.
                    rpt.Load(strDefaultReport, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)
                    'get customer details
                    Dim cmdCoCop1 As New SqlClient.SqlCommand("SELECT * FROM tblCustomers WHERE strCustName = @SQCustName", cn)
                    cmdCoCop1.Parameters.AddWithValue("@SQCustName", CStr(Me.flxCollection.Item(i, 1))).SqlDbType = SqlDbType.NVarChar
                    Dim sqldaCmdCoCop1 As New SqlClient.SqlDataAdapter(cmdCoCop1)
                    ' Fills the dataset's tblCustomers table with this customer's record. Later
                    ' steps read its first row for the delivery method and email address.
                    sqldaCmdCoCop1.Fill(ds, "tblCustomers")

                    'get company logo
                    Dim cmdCompanyCop As New SqlClient.SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", cn)
                    cmdCompanyCop.Parameters.AddWithValue("@SQbitDisplayLogo", mSysVariables.PL_LogoARCollectionLetters)
                    Dim sqldaCmdCompanyCop As New SqlClient.SqlDataAdapter(cmdCompanyCop)
                    sqldaCmdCompanyCop.Fill(ds, "tblCompany")

                    rpt.SetDataSource(ds)

                    'get company parameters
                    Dim paramField As CrystalDecisions.Shared.ParameterValues = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoName)
                    rpt.ParameterFields("CoName").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoAddress1)
                    rpt.ParameterFields("CoAddress1").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoAddress2)
                    rpt.ParameterFields("CoAddress2").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoCity)
                    rpt.ParameterFields("CoCity").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoProvince)
                    rpt.ParameterFields("CoProvince").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoPostal)
                    rpt.ParameterFields("CoPostal").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoPhone1)
                    rpt.ParameterFields("CoPhone1").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoPhone2)
                    rpt.ParameterFields("CoPhone2").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoFax)
                    rpt.ParameterFields("CoFax").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoEmail)
                    rpt.ParameterFields("CoEmail").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoCK)
                    rpt.ParameterFields("CoCK").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(strCoVAT)
                    rpt.ParameterFields("CoVAT").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(dtpAsAt.Value)
                    rpt.ParameterFields("AsAt").CurrentValues = paramField
                    ' Overdue is the sum of the three older buckets (columns 4 to 6), so the
                    ' current column is left out of TotalOverDue but included in TotalOwing.
                    Dim _OverDue As Decimal = CDec(Me.flxCollection.Item(i, 4)) + CDec(Me.flxCollection.Item(i, 5)) + CDec(Me.flxCollection.Item(i, 6))
                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(Format(CDec(Me.flxCollection.Item(i, 2)), "CURRENCY"))
                    rpt.ParameterFields("TotalOwing").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(Format(_OverDue, "CURRENCY"))
                    rpt.ParameterFields("TotalOverDue").CurrentValues = paramField

                    paramField = New CrystalDecisions.Shared.ParameterValues
                    paramField.AddValue(Format(CDec(Me.flxCollection.Item(i, 3)), "CURRENCY"))
                    rpt.ParameterFields("TotalCurrent").CurrentValues = paramField

                    Select Case Me.cboForm.SelectedIndex
                        Case 0
                            If Len(ColFormSet.PrinterCollection1) > 0 Then
                                Try
                                    ' An empty printer setting leaves the report's own printer. A
                                    ' name that the report rejects is turned into
                                    ' InvalidPrinterException, which carries that name.
                                    rpt.PrintOptions.PrinterName = ColFormSet.PrinterCollection1
                                Catch ex As Exception
                                    Throw New Settings.InvalidPrinterException(ColFormSet.PrinterCollection1)
                                End Try
                            End If
                        Case 1
                            If Len(ColFormSet.PrinterCollection2) > 0 Then
                                Try
                                    rpt.PrintOptions.PrinterName = ColFormSet.PrinterCollection2
                                Catch ex As Exception
                                    Throw New Settings.InvalidPrinterException(ColFormSet.PrinterCollection2)
                                End Try
                            End If
                        Case 2
                            If Len(ColFormSet.PrinterCollection3) > 0 Then
                                Try
                                    rpt.PrintOptions.PrinterName = ColFormSet.PrinterCollection3
                                Catch ex As Exception
                                    Throw New Settings.InvalidPrinterException(ColFormSet.PrinterCollection3)
                                End Try
                            End If
                    End Select

                    ' In preview mode the report is handed to the viewer and left open, since the
                    ' viewer still displays it.
                    If Me.optPreview.Checked = True Then
                        Dim frmviewer = New frmCrystalViewer2(rpt)
                        frmviewer.Text = "Customer Collection Letter"
                        frmviewer.cvrReportView.ShowGroupTreeButton = False
                        frmviewer.cvrReportView.ReportSource = rpt
                        frmviewer.Show()
                    ElseIf Me.optPrint.Checked = True Then
                        ' Prints one collated copy; a start and end page of 0 prints every page.
                        rpt.PrintToPrinter(1, True, 0, 0)
                        rpt.Close()
                    Else
                        If Me.optPDF.Checked = True Then
                            Try
                                ' Each customer gets a PDF named after them in the chosen folder.
                                Dim savefile As String = strSaveLocation & "\" & CStr(Me.flxCollection.Item(i, 1)) & ".pdf"
                                rpt.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, savefile)
                                rpt.Close()
                            Catch ex As Exception
                                'customer name not usable as a file name
                                Dim savefile As String = strSaveLocation & "\" & "Letter" & i & ".pdf"
                                ' If the export under the customer's name fails, the file is named
                                ' from the grid row index instead, so row 3 gives Letter3.pdf.
                                rpt.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, savefile)
                                rpt.Close()
                            End Try
                            ' Skips the email section below, which is reached only from the email
                            ' option or the customer delivery method.
                            Continue For
                        ElseIf Me.optCustDelMethod.Checked = True Then
                            ' Delivery method 0 prints. Method 1 falls through to the email
                            ' section. Any other value throws, which ends the whole run through
                            ' the handlers around this loop.
                            Dim intDelMethod As Integer = CInt(ds.tblCustomers.Rows(0).Item("intDelMethod"))
                            Select Case intDelMethod
                                Case 0
                                    'print
                                    rpt.PrintToPrinter(1, True, 0, 0)
                                    rpt.Close()
                                    Continue For
                                Case 1
                                    'email
                                Case Else
                                    Throw New ArgumentException("Delivery Method " & intDelMethod & " is invalid.")
                            End Select
                        ElseIf Me.optEmail.Checked = True Then
                            'email
                        Else
                            Continue For
                        End If

                        'email section
20202:
                        ' Reached for the email option or for customers whose delivery method is
                        ' 1. A customer with an empty email address gets a printed letter instead.
                        Dim EmailAddress As String = ds.tblCustomers.Rows(0).Item("strEmailStat")
                        If Len(EmailAddress) = 0 Then
                            rpt.PrintToPrinter(1, True, 0, 0)
                            rpt.Close()
                        Else
                            ' The same temporary path in the internet cache folder is used for
                            ' every emailed letter, so each export overwrites the previous one
                            ' after it has been sent.
                            Dim strMailTempFile As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) & "\Letter.pdf"
                            rpt.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, strMailTempFile)
                            ' Sends to the customer's address with the current company name in the
                            ' subject, the ReceivablesEmail setting, and the exported PDF
                            ' attached.
                            clMail.SendMail(EmailAddress, "Overdue Account from: " & NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName, ColFormSet.ReceivablesEmail, strMailTempFile)
                            rpt.Close()
                        End If
                    End If
                    Catch
                        ' The report is closed before the error is rethrown. The outer handler
                        ' then stops the remaining letters, and letters already printed, saved or
                        ' sent are kept.
                        rpt.Close()
                        Throw
                    End Try
                End If
            Next

        Catch ex As Exception
            ' The progress dialog is hidden before the error dialog so it does not cover the error
            ' message.
            _progressdialog.Hide()
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch

            End Try
            ' Runs on success, on error and on the early exit after the confirmation, so the form
            ' always becomes usable again.
            _progressdialog.Close()
            Me.dtpAsAt.Enabled = True
            Me.btnSendNow.Enabled = True
        End Try

    End Sub
#End Region

End Class
