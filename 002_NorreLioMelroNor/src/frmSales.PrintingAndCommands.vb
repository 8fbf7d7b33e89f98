Imports System.Data.SqlClient
Imports System.IO
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' The commands of frmSales that its designer wires but no other piece handles: printing and
''' e-mailing documents, saving recurring invoices, reserved numbers, profit centres, the grid's
''' edit events and the small menu commands.
''' </summary>
Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region " Report data "
    ''' <summary>The order or quote on screen, as its report template reads it.</summary>
    Private Function uFillData(ByVal blnDisplayLogo As Boolean) As dsSales
        Dim dsData As New dsSales
        FillTable(dsData, "tblCustomers", "SELECT * FROM tblCustomers WHERE strCustName = @SQKey", txtCustName.Text)
        FillTable(dsData, "tblOrderDoc", "SELECT * FROM tblOrderDoc WHERE strOrdDocID = @SQKey", txtDocNumber.Text)
        FillTable(dsData, "tblOrderDocDT", "SELECT * FROM tblOrderDocDT WHERE strOrdDocID = @SQKey ORDER BY intLineNo", txtDocNumber.Text)
        FillTable(dsData, "tblCompany", "SELECT imgLogo, @SQKey AS bitDisplayLogo FROM tblCompany", blnDisplayLogo)
        Return dsData
    End Function

    ''' <summary>The invoice or credit note on screen, as its report template reads it.</summary>
    Private Function uFillDataInvoice(ByVal blnDisplayLogo As Boolean) As dsInvoice
        Dim dsData As New dsInvoice
        FillTable(dsData, "tblCustomers", "SELECT * FROM tblCustomers WHERE strCustName = @SQKey", txtCustName.Text)
        FillTable(dsData, "tblInvoiceDoc", "SELECT * FROM tblInvoiceDoc WHERE strInvDocID = @SQKey", txtDocNumber.Text)
        FillTable(dsData, "tblInvoiceDocDT", "SELECT * FROM tblInvoiceDocDT WHERE strInvDocID = @SQKey ORDER BY intLineNo", txtDocNumber.Text)
        FillTable(dsData, "tblCompany", "SELECT imgLogo, @SQKey AS bitDisplayLogo FROM tblCompany", blnDisplayLogo)
        Return dsData
    End Function

    Private Sub FillTable(ByVal dsData As DataSet, ByVal Table As String, ByVal SQL As String, ByVal Key As Object)
        If cn.State <> ConnectionState.Open Then cn.Open()
        Dim cmdFill As New SqlCommand(SQL, cn)
        cmdFill.Parameters.AddWithValue("@SQKey", Key)
        Dim daFill As New SqlDataAdapter(cmdFill)
        daFill.Fill(dsData, Table)
    End Sub

    ''' <summary>
    ''' Loads a document template with the document's data and the company's details, the same
    ''' parameters the preview fills.
    ''' </summary>
    Private Function uLoadSalesReport(ByVal strReportName As String) As ReportDocument
        ' Len returns 0 for both an empty and an unset template path, so a form that has not been
        ' set up fails here, before the report engine is asked to load anything.
        If Len(strReportName) = 0 Then Throw New FileNotFoundException("The document form is not set up.")
        Dim rptSales As New ReportDocument
        ' OpenReportByTempCopy makes the engine work on a temporary copy of the template file
        ' rather than on the file itself.
        rptSales.Load(strReportName, OpenReportMethod.OpenReportByTempCopy)
        Dim dsData As DataSet
        ' Only invoices use the invoice tables. Sales orders and every other type read the order
        ' tables, and anything that is neither an invoice nor a sales order takes the quote logo
        ' setting.
        Select Case TransactionType
            Case SalesType.Invoice : dsData = uFillDataInvoice(mSysVariables.PL_LogoARInvoices)
            Case SalesType.SalesOrder : dsData = uFillData(mSysVariables.PL_LogoAROrders)
            Case Else : dsData = uFillData(mSysVariables.PL_LogoARQuotes)
        End Select
        ' The check looks only at the first table of the filled dataset. An empty one cancels the
        ' whole document rather than printing or mailing a blank form.
        If dsData.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
        rptSales.SetDataSource(dsData)
        ' The reader runs on the connection FillTable left open. Only the first company row is
        ' read.
        Using rdrCompany As SqlDataReader = New SqlCommand("SELECT * FROM tblCompany", cn).ExecuteReader
            If Not rdrCompany.Read Then Throw New NoDataFoundException("Company Info is Missing.")
            ' Names pair with the columns of SELECT * by position, so entry i fills its parameter
            ' from column i. The empty seventh name skips that column, and reordering either this
            ' array or the table's columns would put company details into the wrong parameters.
            Dim astrNames() As String = {"CoName", "CoAddress1", "CoAddress2", "CoCity", "CoProvince", "CoPostal", "", "CoPhone1", "CoPhone2", "CoFax", "CoEmail", "CoCK", "CoVAT"}
            For intCol As Integer = 0 To astrNames.Length - 1
                If Len(astrNames(intCol)) > 0 Then SetParameter(rptSales, astrNames(intCol), CStr(rdrCompany(intCol)))
            Next
            rdrCompany.Close()
        End Using
        ' The customer's VAT number comes from the form's strCustVATID field, not from the
        ' dataset.
        SetParameter(rptSales, "CustVAT", strCustVATID)
        Return rptSales
    End Function

    ''' <summary>
    ''' Replaces whatever current values the named template parameter holds with a single value.
    ''' </summary>
    Private Shared Sub SetParameter(ByVal rptReport As ReportDocument, ByVal Name As String, ByVal Value As Object)
        Dim pvValue As New ParameterValues
        pvValue.AddValue(Value)
        rptReport.ParameterFields.Item(Name).CurrentValues = pvValue
    End Sub

    ''' <summary>
    ''' The template(s) of the document on screen: for an invoice the chosen form, or every form
    ''' listed when "all" is ticked; for orders and quotes their one form.
    ''' </summary>
    Private Function DocumentForms(ByVal blnAllForms As Boolean) As List(Of String)
        ' clFormsSets supplies the template paths for every document type.
        Dim Forms As New clFormsSets
        Dim colForms As New List(Of String)
        If TransactionType = SalesType.SalesOrder Then
            colForms.Add(Forms.SO)
        ElseIf TransactionType = SalesType.Quote Then
            colForms.Add(Forms.QU)
        Else
            ' Without "all", only the item whose text matches the combo's current text is kept.
            ' For example, with items Original and Copy and the text "Copy", only INVCOPY is
            ' returned; with "all" ticked, both are returned in item order. Item names not listed
            ' below add nothing.
            For Each strForm As String In cboDocForm.Items
                If Not blnAllForms AndAlso strForm <> cboDocForm.Text Then Continue For
                Select Case strForm
                    Case "Original" : colForms.Add(Forms.INV)
                    Case "Copy" : colForms.Add(Forms.INVCOPY)
                    Case "Duplicate" : colForms.Add(Forms.INVDUPLICATE)
                    Case "Carbon Copy" : colForms.Add(Forms.INVCARBON)
                    Case "Other" : colForms.Add(Forms.INVOTHER)
                End Select
            Next
            ' When nothing matched, such as a blank or unrecognised combo text, the original
            ' invoice form is used, so the list is never empty.
            If colForms.Count = 0 Then colForms.Add(Forms.INV)
        End If
        Return colForms
    End Function

    ''' <summary>The document's own table, for the printed and e-mailed flags.</summary>
    Private Sub MarkDocument(ByVal Flag As String)
        ' Flag is joined into the SQL as a column name, so callers pass only fixed column names
        ' such as bitPrinted and bitEmailed. Orders and quotes share tblOrderDoc. The connection
        ' must already be open, which the print and e-mail handlers ensure.
        Dim strSQL As String = If(TransactionType = SalesType.Invoice, "UPDATE tblInvoiceDoc SET " & Flag & " = 1 WHERE strInvDocID = @SQDoc", "UPDATE tblOrderDoc SET " & Flag & " = 1 WHERE strOrdDocID = @SQDoc")
        Dim cmdMark As New SqlCommand(strSQL, cn)
        cmdMark.Parameters.AddWithValue("@SQDoc", txtDocNumber.Text)
        cmdMark.ExecuteNonQuery()
    End Sub

    ''' <summary>
    ''' Printing and e-mailing need a recorded document; unless a batch run suppresses the
    ''' prompts, the user is asked before an unrecorded one is recorded.
    ''' </summary>
    Private Function EnsureRecorded() As Boolean
        ' A document already recorded needs no prompt.
        If blnPosted Then Return True
        ' A batch run sets blnSupressPrintEmailMessages and records without asking; otherwise
        ' anything but OK cancels.
        If Not blnSupressPrintEmailMessages AndAlso MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Return False
        ' The record button's handler runs in place. Its outcome is read back from blnPosted, so a
        ' recording that fails or is cancelled makes the caller stop.
        btnRecord.PerformClick()
        Return blnPosted
    End Function
#End Region

#Region " Print and e-mail "
    ''' <summary>Prints the document on its forms' printer, the number of copies asked for.</summary>
    Private Sub mnuFilePrint_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click, bmnuPrint.Click, bmnuPrintMain.ButtonClick
        ' Recording happens before the Try, so recording errors are left to the record handler
        ' rather than reported here.
        If Not EnsureRecorded() Then Exit Sub
        Try
            ' Documents affected by the tax code update must be adjusted first; the check runs
            ' before any template is loaded.
            If blnTaxCodeChanged Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbNewLine & vbNewLine & "This Document needs to be Adjusted before Printing can be Actioned.")
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim Forms As New clFormsSets
            ' Invoices use the invoice printer, sales orders the order printer, and every other
            ' type the quote printer.
            Dim strPrinter As String = If(TransactionType = SalesType.Invoice, Forms.PrinterIN, If(TransactionType = SalesType.SalesOrder, Forms.PrinterSO, Forms.PrinterQU))
            For Each strForm As String In DocumentForms(chkDocFormAll.Checked)
                Dim rptSales As ReportDocument = uLoadSalesReport(strForm)
                ' An empty printer name leaves each template on its own saved printer.
                If Len(strPrinter) > 0 Then
                    ' Any failure to select the printer is reported as an InvalidPrinterException
                    ' carrying the name, which aborts the remaining forms.
                    Try
                        rptSales.PrintOptions.PrinterName = strPrinter
                    Catch ex As Exception
                        Throw New InvalidPrinterException(strPrinter)
                    End Try
                End If
                ' Val reads the leading number of the copies box and CInt rounds it. For example,
                ' "3" gives 3 and "2.7" gives 3, while "" or "abc" give 0, which Math.Max raises
                ' to one copy.
                rptSales.PrintToPrinter(Math.Max(CInt(Val(txtNoCopies.Text)), 1), True, 0, 0)
                ' Each form's report is closed before the next is loaded.
                rptSales.Close()
            Next
            ' The printed flag is set only after every form has printed. An exception partway
            ' through skips it, and the handler shows the error.
            MarkDocument("bitPrinted")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' Closing is wrapped so that a close failure in Finally cannot replace the error
                ' already shown.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' E-mails the document as a PDF to the customer's invoice address (or its general address),
    ''' with the receivables e-mail text of the forms set-up.
    ''' </summary>
    Private Sub mnuFileEmail_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileEmail.Click, bmnuEmail.Click
        If Not EnsureRecorded() Then Exit Sub
        Try
            If blnTaxCodeChanged Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbNewLine & vbNewLine & "This Document needs to be Adjusted before E-mailing can be Actioned.")
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The invoice address wins unless it is an empty string. A NULL strEmailInv makes the
            ' comparison unknown, so the CASE falls through to strEmail as well.
            Dim cmdEmail As New SqlCommand("SELECT CASE WHEN strEmailInv <> '' THEN strEmailInv ELSE strEmail END FROM tblCustomers WHERE strCustName = @SQCust", cn)
            cmdEmail.Parameters.AddWithValue("@SQCust", txtCustName.Text)
            ' No matching customer row makes ExecuteScalar return Nothing, which becomes "" and
            ' fails the check below.
            Dim strEmail As String = CStr(If(cmdEmail.ExecuteScalar, ""))
            If Len(strEmail) = 0 Then Throw New InvalidUserOperationException("The customer has no e-mail address.")
            ' Only one form is mailed: for invoices, the one chosen in cboDocForm, whatever the
            ' "all" tick says.
            Dim rptSales As ReportDocument = uLoadSalesReport(DocumentForms(False)(0))
            ' The PDF is named after the document number in the user's temp folder, so each e-mail
            ' of the same document writes to the same path.
            Dim strFile As String = Path.Combine(Path.GetTempPath(), txtDocNumber.Text & ".pdf")
            rptSales.ExportToDisk(ExportFormatType.PortableDocFormat, strFile)
            rptSales.Close()
            Dim oEmail As New clEmail
            ' The subject joins the form's caption, the document number and the company name. The
            ' body is the receivables text from the forms set-up, and the PDF is attached.
            oEmail.SendMail(strEmail, Me.Text & " " & txtDocNumber.Text & " from " & mSysVariables.PL_CurrentCompanyName, New clFormsSets().ReceivablesEmail, strFile)
            ' The e-mailed flag is set only when SendMail returns without throwing.
            MarkDocument("bitEmailed")
            If Not blnSupressPrintEmailMessages Then MessageBox.Show(Me.Text & " " & txtDocNumber.Text & " was e-mailed to " & strEmail & ".", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region " Recurring invoices "
    ''' <summary>
    ''' Saves the invoice on screen as a recurring invoice under a name (tblSalesRE/REDT), laid
    ''' out as btnRecall reads it back; a name already used is overwritten.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click, mnuFileSave.Click
        ' Only invoices with a customer can be saved as recurring; other cases exit silently.
        If TransactionType <> SalesType.Invoice OrElse Len(txtCustName.Text) = 0 Then Exit Sub
        Dim frmName As New frmSalesREPicker(True)
        If frmName.ShowDialog(Me) <> Windows.Forms.DialogResult.OK OrElse Len(frmName.strPickedREName) = 0 Then Exit Sub
        Dim sqlTrans As SqlTransaction = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The deletes and inserts share one transaction, so a failure on any line leaves the
            ' earlier copy under that name intact.
            sqlTrans = cn.BeginTransaction
            Dim strName As String = frmName.strPickedREName
            ' Saving under an existing name first removes its detail rows and then its header, so
            ' the name is written afresh rather than merged.
            ExecSQL(sqlTrans, "DELETE FROM tblSalesREDT WHERE strREName = @p0", strName)
            ExecSQL(sqlTrans, "DELETE FROM tblSalesRE WHERE strREName = @p0", strName)
            ' ExecSQL binds its trailing values to @p0, @p1 and so on in order. A payment index of
            ' -1 is saved as 0, and the account number is stored only when the index is above 0.
            ' For example, index 2 with account "1050" saves 2 and 1050, while index -1 saves 0
            ' and 0.
            ExecSQL(sqlTrans, "INSERT INTO tblSalesRE (strREName, dteLastProcDate, strCustName, strSoldTo, strShipTo, strReference, decSubTotal, decVAT, decTotal, strNotes, intPaidBy, intAccount, strSalesName, strAddInfo) " & _
                    "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)", _
                    strName, Now, txtCustName.Text, txtCustomerInfo.Text, txtShipTo.Text, txtReference.Text, nudSubTotal.Value, nudVAT.Value, nudTotal.Value, txtNotes.Text, _
                    Math.Max(cboPayment.SelectedIndex, 0), If(cboPayment.SelectedIndex > 0, CInt(Val(txtAcctNumber.Text)), 0), SalesPersonValue(), txtAddInfo.Text)
            Dim intLineNo As Integer = 0
            For intRow As Integer = 1 To flxSales.Rows.Count - 1
                ' CStr of an empty cell gives "", so rows without a part number are skipped.
                If Len(CStr(flxSales(intRow, COL_SZPART))) = 0 Then Continue For
                intLineNo += 1
                ' Position 9 carries the line's tax, which btnRecall puts back in the tax column.
                ExecSQL(sqlTrans, "INSERT INTO tblSalesREDT (strREName, intLineNo, strPartNumber, strPartDesc, strLocation, decQty, strUnit, decPriceEa, strTaxCode, decLineTotInc, decLineTotExc, imgTaxObj, intType, bitAllowPriceChg) " & _
                        "VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, @p10, @p11, @p12, @p13)", _
                        strName, intLineNo, CStr(flxSales(intRow, COL_SZPART)), CStr(flxSales(intRow, COL_SZDESC)), CStr(flxSales(intRow, COL_SZLOC)), CDec(flxSales(intRow, COL_DBLQTY)), _
                        CStr(flxSales(intRow, COL_SZUM)), CDec(flxSales(intRow, COL_DBLUNITP)), CStr(flxSales(intRow, COL_SZTAXCODE)), CDec(flxSales(intRow, COL_TOTAL)), _
                        CDec(flxSales(intRow, COL_TOTRICEWOTAX)), TaxObjectValue(TryCast(flxSales(intRow, COL_TAXOBJ), NorreLio.Obberen.Common.Tax.clTaxLine)), CInt(flxSales(intRow, COL_ITEMTYPE)), CBool(flxSales(intRow, COL_PRICECHGOK)))
            Next
            ' strREName is taken up only after the commit succeeds, so the form's recurring name
            ' stays unchanged on failure.
            sqlTrans.Commit()
            strREName = strName
        Catch ex As Exception
            Try
                ' The rollback has its own Try so that a failed rollback cannot hide the original
                ' error shown next.
                If sqlTrans IsNot Nothing Then sqlTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Keeps the menu command in step with the button it duplicates.
    ''' </summary>
    Private Sub btnSave_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.EnabledChanged
        mnuFileSave.Enabled = btnSave.Enabled
    End Sub

    ''' <summary>
    ''' Keeps the recall menu command in step with its button.
    ''' </summary>
    Private Sub btnRecall_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecall.EnabledChanged
        mnuFileRecall.Enabled = btnRecall.Enabled
    End Sub
#End Region

#Region " Reserved numbers "
    ''' <summary>Reserves the next invoice or credit note number for later use.</summary>
    Private Sub mnuSalesReserve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSalesReserve.Click
        ' The dialog starts from this form's next numbers and reports back the numbers it moved on
        ' to.
        Dim frmReserve As New frmSalesReserve
        frmReserve.lngNextInvoiceNumber = lngNextInvoiceNumber
        frmReserve.lngNextCNNumber = lngNextCNNumber
        frmReserve.ShowDialog(Me)
        ' The reservation took a number from tblLastIDs; the next documents continue after it.
        lngNextInvoiceNumber = Math.Max(lngNextInvoiceNumber, frmReserve.lngNextInvoiceNumber)
        ' Math.Max stops either counter going backwards. For example, a form counter of 1001 and a
        ' dialog value of 1002 gives 1002, while a dialog value still at 1001 leaves 1001.
        lngNextCNNumber = Math.Max(lngNextCNNumber, frmReserve.lngNextCNNumber)
        ' An unrecorded document renumbers to follow the reservation, unless it holds a reserved
        ' number.
        If Not blnPosted AndAlso Not blnFixDocNumber Then txtDocNumber.Text = GetNextDocNumber()
    End Sub

    ''' <summary>Gives the unrecorded invoice a reserved number; it is kept until recorded.</summary>
    Private Sub mnuSalesUseReserve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSalesUseReserve.Click
        ' A recorded document keeps its number.
        If blnPosted Then Exit Sub
        Dim frmUse As New frmSalesReserveUse
        If frmUse.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' OK is relied on to mean one reserved entry is selected; its text becomes the document
        ' number.
        txtDocNumber.Text = frmUse.lvwReserved.SelectedItems(0).Text
        ' blnFixDocNumber stops later renumbering, such as the reserve command's, from replacing
        ' this number, and the yellow back colour shows it is fixed.
        blnFixDocNumber = True
        txtDocNumber.BackColor = Color.LightYellow
    End Sub
#End Region

#Region " Other commands "
    ''' <summary>Allocates the recorded invoice's journal to profit centres.</summary>
    Private Sub mnuSalesCenters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSalesCenters.Click, btnCenters.Click
        ' Only recorded invoices have a journal to allocate.
        If Not blnPosted OrElse TransactionType <> SalesType.Invoice Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' ISNULL turns a missing journal into 0. A missing document row gives Nothing, which
            ' CLng also turns into 0.
            Dim cmdJour As New SqlCommand("SELECT ISNULL(lngJourID, 0) FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", cn)
            cmdJour.Parameters.AddWithValue("@SQDoc", txtDocNumber.Text)
            Dim lngJourID As Long = CLng(cmdJour.ExecuteScalar)
            ' The connection is closed before clCentersAlloc is created. Its constructor receives
            ' the journal, the document date, this form and the auto flag.
            cn.Close()
            Dim oCenters As New clCentersAlloc(lngJourID, dtpDocDate.Value, Me, blnCenterCalledByAuto)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Resetting in Finally makes the auto flag apply to one call only, even when the
            ' allocation throws.
            blnCenterCalledByAuto = False
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the menu's enabled state onto the toolbar button.
    ''' </summary>
    Private Sub mnuSalesCenters_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSalesCenters.EnabledChanged
        btnCenters.Enabled = mnuSalesCenters.Enabled
    End Sub

    ''' <summary>Shows who recorded the document and when.</summary>
    Private Sub btnUserEntered_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click
        ' Only recorded documents have a user and date to show.
        If Not blnPosted Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim strSQL As String = If(TransactionType = SalesType.Invoice, "SELECT strUserName, dteSystemDate FROM tblInvoiceDoc WHERE strInvDocID = @SQDoc", "SELECT strUserName, dteSystemDate FROM tblOrderDoc WHERE strOrdDocID = @SQDoc")
            Dim cmdUser As New SqlCommand(strSQL, cn)
            cmdUser.Parameters.AddWithValue("@SQDoc", txtDocNumber.Text)
            Dim strUser As String = "", dteEntered As Date
            Using rdrUser As SqlDataReader = cmdUser.ExecuteReader
                ' With no row the Sub exits quietly; Finally still closes the connection.
                If Not rdrUser.Read Then Exit Sub
                strUser = CStr(rdrUser(0)) : dteEntered = CDate(rdrUser(1))
                rdrUser.Close()
            End Using
            ' The connection is released before the modal dialog, so it is not held open while the
            ' user reads.
            cn.Close()
            Call New frmUserEntered(strUser, dteEntered).ShowDialog(Me)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>Changes the reference, notes, extra information and sales person of a recorded document.</summary>
    Private Sub mnuEditChangeReferenceNotes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditChangeReferenceNotes.Click
        If Not blnPosted Then Exit Sub
        ' The dialog is pre-filled with the current values so that unchanged fields are saved as
        ' they are.
        Dim frmChange As New frmDocumentRefChg
        frmChange.txtReference.Text = txtReference.Text
        frmChange.txtNotes.Text = txtNotes.Text
        frmChange.txtAddInfo.Text = txtAddInfo.Text
        ' The same items in the same order let the selected index map straight across in both
        ' directions.
        For Each objPerson As Object In cboSalesPerson.Items
            frmChange.cboSalesPerson.Items.Add(objPerson)
        Next
        frmChange.cboSalesPerson.SelectedIndex = cboSalesPerson.SelectedIndex
        If frmChange.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then Exit Sub
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' strTable already ends in "SET", which the UPDATE text below relies on.
            Dim strTable As String = If(TransactionType = SalesType.Invoice, "tblInvoiceDoc SET", "tblOrderDoc SET")
            Dim strKey As String = If(TransactionType = SalesType.Invoice, "strInvDocID", "strOrdDocID")
            Dim cmdChange As New SqlCommand("UPDATE " & strTable & " strReference = @SQRef, strNotes = @SQNotes, strAddInfo = @SQInfo, strSalesName = @SQPerson WHERE " & strKey & " = @SQDoc", cn)
            ' Mid keeps at most 50, 500 and 50 characters for reference, notes and extra
            ' information. Shorter text passes whole; a 60-character reference saves its first 50.
            cmdChange.Parameters.AddWithValue("@SQRef", Mid(frmChange.txtReference.Text, 1, 50))
            cmdChange.Parameters.AddWithValue("@SQNotes", Mid(frmChange.txtNotes.Text, 1, 500))
            cmdChange.Parameters.AddWithValue("@SQInfo", Mid(frmChange.txtAddInfo.Text, 1, 50))
            ' With no sales person chosen, the column is set to NULL.
            cmdChange.Parameters.AddWithValue("@SQPerson", If(frmChange.cboSalesPerson.SelectedIndex < 0, CObj(DBNull.Value), frmChange.cboSalesPerson.Text))
            cmdChange.Parameters.AddWithValue("@SQDoc", txtDocNumber.Text)
            cmdChange.ExecuteNonQuery()
            ' The screen takes the new values only after the UPDATE succeeds.
            txtReference.Text = frmChange.txtReference.Text
            txtNotes.Text = frmChange.txtNotes.Text
            txtAddInfo.Text = frmChange.txtAddInfo.Text
            cboSalesPerson.SelectedIndex = frmChange.cboSalesPerson.SelectedIndex
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Adds a discount line: frmDiscount offers the discount item (on the sales discount
    ''' account) and the amount for a percentage of the subtotal; the line is a negative quantity
    ''' of that item.
    ''' </summary>
    Private Sub mnuSalesDiscount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuSalesDiscount.Click
        ' Discounts go only on unrecorded documents with a customer.
        If blnPosted OrElse Len(txtCustName.Text) = 0 Then Exit Sub
        ' A cell still being edited is committed first, before the subtotal is read.
        flxSales.FinishEditing()
        Dim frmDisc As New frmDiscount(NorreLio.Obberen.Common.Tax.modTxFunctions.PL_TaxType.Sales)
        frmDisc.decOrderTotal = nudSubTotal.Value
        ' A cancelled dialog or a zero discount adds nothing.
        If frmDisc.ShowDialog(Me) <> Windows.Forms.DialogResult.OK OrElse frmDisc.decDisValue = 0 Then Exit Sub
        ValidateGridAddNewIfNeeded()
        ' The empty last row is reused; a filled one gets a new row added after it.
        Dim intRow As Integer = flxSales.Rows.Count - 1
        If Len(CStr(flxSales(intRow, COL_SZPART))) > 0 Then
            flxSales.Rows.Count += 1
            intRow += 1
        End If
        ' Each value is set and then passed through FlxAfterEdit, part first, then quantity, then
        ' price, so each step gets the handling a user's edit in that column gets.
        flxSales(intRow, COL_SZPART) = frmDisc.txtPartNumber.Text
        FlxAfterEdit(COL_SZPART, intRow, True)
        ' A quantity of -1 at a positive price makes the line negative. Because Math.Abs takes the
        ' absolute value, a discount of 50 gives -1 × 50 = -50, whichever sign the dialog used.
        flxSales(intRow, COL_DBLQTY) = -1D
        FlxAfterEdit(COL_DBLQTY, intRow, True)
        flxSales(intRow, COL_DBLUNITP) = Math.Abs(frmDisc.decDisValue)
        FlxAfterEdit(COL_DBLUNITP, intRow, True)
    End Sub

    ''' <summary>A new document date moves the required date with it, by the company's days.</summary>
    Private Sub dtpDocDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDocDate.ValueChanged
        ' Recorded documents and bulk loads that set blnDontCalcTotals leave the required date
        ' alone.
        If blnPosted OrElse blnDontCalcTotals Then Exit Sub
        ' The required date is the document date plus intReqDays days, for example 30 days later
        ' for a setting of 30.
        Dim dteRequired As Date = DateAdd(DateInterval.Day, intReqDays, dtpDocDate.Value)
        ' A date outside the picker's range is ignored rather than assigned, since DateTimePicker
        ' throws on such values.
        If dteRequired >= dtpReqDate.MinDate AndAlso dteRequired <= dtpReqDate.MaxDate Then dtpReqDate.Value = dteRequired
    End Sub

    Private Sub flxSales_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterEdit
        ' User edits take the same path as programmatic ones, with the column passed before the
        ' row.
        FlxAfterEdit(e.Col, e.Row)
    End Sub

    Private Sub flxSales_AfterDeleteRow(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxSales.AfterDeleteRow
        ' Deleting a row goes through ValidateGridAddNewIfNeeded, as the discount command does
        ' before adding a line.
        ValidateGridAddNewIfNeeded()
    End Sub

    Private Sub mnuFileFormsSetup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileFormsSetup.Click
        ' Opens the forms set-up modally over this form.
        Call New frmFormsSetup().ShowDialog(Me)
    End Sub

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub
#End Region

End Class
