' Event handlers for the purchases form that email the current document as a PDF, change its
' notes, show who entered it, keep its required date in step with its document date, and mirror
' toolbar states onto menu items. Each database handler opens the shared connection cn if needed
' and closes it in a Finally block, so no handler leaves it open. The handlers read the shared
' flags blnPosted and TransactionType and use txtDocNumber.Text as the document key. Emailing,
' editing notes and showing user details all work only on recorded documents. Emailing records a
' new document first.
Option Strict On
Option Explicit On


Imports System.Data.SqlClient
Imports System.Linq
Imports NorreLio.Obberen.Common.Settings


Imports System.IO

Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "File"

#Region "Email"
    ''' <summary>
    ''' Emails the current document to its vendor in a fixed order: record it if needed, confirm the
    ''' delivery method, build the report, export it to PDF, send it, release the report, then mark
    ''' the document as emailed. Any exception before the final update goes to the outer Catch and
    ''' is shown in the error dialog, so nothing is marked as emailed.
    ''' </summary>
    Private Sub mnuFileEmail_Click( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles mnuFileEmail.Click, bmnuEmail.Click

        ' An unrecorded document must be recorded before it can be emailed. The user is asked
        ' first, and Cancel leaves the form unchanged.
        If blnPosted = False Then
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, _
                MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' btnRecord is clicked in code so the normal recording path runs. blnPosted is checked
            ' again because recording can fail or be refused, and the email must then stop.
            btnRecord.PerformClick()
            If blnPosted = False Then Exit Sub
        End If

        ' A delivery method of 0 gets an extra confirmation, which the message calls print.
        ' blnSupressPrintEmailMessages skips that prompt.
        If intDeliveryMethod <> 0 OrElse blnSupressPrintEmailMessages Then
        Else
            If MessageBox.Show("Delivery method for Vendor is print. Do you wish to continue?", Application.ProductName, _
                MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then Exit Sub
        End If

        Try
            ' The connection is opened only if it is not already open, because the company query
            ' and the emailed-flag update below both run on cn.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The three branches below share one structure. Only the report file, the dataset
            ' builder, the subject prefix and the table updated afterwards differ. A
            ' TransactionType matching none of them emails nothing, and the Finally block still
            ' closes the connection.
            If TransactionType = PurchaseType.PurchaseInvoice Then
                'This will email Purchase Invoices 

                Dim mEmail As clEmail = New clEmail
                Dim mFilename As String
                Dim mFormSets As clFormsSets = New clFormsSets()
                'locate the Purchase Invoice setup
                mFilename = mFormSets.PI


                Dim rptPurchInvDoc As ReportDocument = New ReportDocument()
                ' OpenReportByTempCopy loads a temporary copy of the report file, so the file
                ' named by the forms setup is not held open.
                rptPurchInvDoc.Load(mFilename, OpenReportMethod.OpenReportByTempCopy)

                Dim dsInv As dsPurchInv = uFillDataInvoice()

                ' An empty first table would give a blank PDF, so the email is cancelled through
                ' the outer Catch before anything is exported.
                If dsInv.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                rptPurchInvDoc.SetDataSource(dsInv)

                ' The company details are read by column position, so these reads depend on the
                ' column order of tblCompany. Only the first row is used.
                Dim mCmdCompany As SqlCommand = New SqlCommand("SELECT * FROM tblCompany", cn)
                Dim myReader As SqlDataReader = mCmdCompany.ExecuteReader()

                Using (myReader)
                    ' With no company row the email is cancelled, because the company parameters
                    ' below are needed to produce the report.
                    If myReader.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")

                    myReader.Read()

                    ' Only a failure to set CoName is ignored here. Any failure on the later
                    ' parameters, including CStr of a DBNull column, ends the whole email through
                    ' the outer Catch.
                    Try
                        Dim mParameterValues As New ParameterValues()
                        mParameterValues.AddValue(CStr(myReader.Item(0)))
                        rptPurchInvDoc.ParameterFields("CoName").CurrentValues = mParameterValues
                    Catch

                    End Try

                    Dim mParameterValues2 As New ParameterValues()
                    mParameterValues2.AddValue(CStr(myReader.Item(1)))
                    rptPurchInvDoc.ParameterFields("CoAddress1").CurrentValues = mParameterValues2

                    Dim mParameterValues3 As New ParameterValues()
                    mParameterValues3.AddValue(CStr(myReader.Item(2)))
                    rptPurchInvDoc.ParameterFields("CoAddress2").CurrentValues = mParameterValues3

                    Dim mParameterValues4 As New ParameterValues()
                    mParameterValues4.AddValue(CStr(myReader.Item(3)))
                    rptPurchInvDoc.ParameterFields("CoCity").CurrentValues = mParameterValues4

                    Dim mParameterValues5 As New ParameterValues()
                    mParameterValues5.AddValue(CStr(myReader.Item(4)))
                    rptPurchInvDoc.ParameterFields("CoProvince").CurrentValues = mParameterValues5

                    Dim mParameterValues6 As New ParameterValues()
                    mParameterValues6.AddValue(CStr(myReader.Item(5)))
                    rptPurchInvDoc.ParameterFields("CoPostal").CurrentValues = mParameterValues6

                    Dim mParameterValues7 As New ParameterValues()
                    ' Columns 0 to 5 and 7 to 12 are passed to the report. Column 6 is not read.
                    mParameterValues7.AddValue(CStr(myReader.Item(7)))
                    rptPurchInvDoc.ParameterFields("CoPhone1").CurrentValues = mParameterValues7

                    Dim mParameterValues8 As New ParameterValues()
                    mParameterValues8.AddValue(CStr(myReader.Item(8)))
                    rptPurchInvDoc.ParameterFields("CoPhone2").CurrentValues = mParameterValues8

                    Dim mParameterValues9 As New ParameterValues()
                    mParameterValues9.AddValue(CStr(myReader.Item(9)))
                    rptPurchInvDoc.ParameterFields("CoFax").CurrentValues = mParameterValues9

                    Dim mParameterValues10 As New ParameterValues()
                    mParameterValues10.AddValue(CStr(myReader.Item(10)))
                    rptPurchInvDoc.ParameterFields("CoEmail").CurrentValues = mParameterValues10

                    'Company Registration Number
                    Dim mParameterValues12 As New ParameterValues()
                    mParameterValues12.AddValue(CStr(myReader.Item(11)))
                    rptPurchInvDoc.ParameterFields("CoCK").CurrentValues = mParameterValues12

                    'VAT Registration Number
                    Dim mParameterValues13 As New ParameterValues()
                    mParameterValues13.AddValue(CStr(myReader.Item(12)))
                    rptPurchInvDoc.ParameterFields("CoVAT").CurrentValues = mParameterValues13

                    ' The reader is closed before the report is exported. Further commands can run
                    ' on cn only after the open reader is closed.
                    myReader.Close()
                End Using

                ' The PDF is named after the document number in the user's Internet cache folder.
                ' For example, document PI-0042 gives PI-0042.pdf there, and a later email of the
                ' same number writes over that file.
                Dim newAttch As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) _
                    & "\" & txtDocNumber.Text & ".pdf"

                rptPurchInvDoc.ExportToDisk(ExportFormatType.PortableDocFormat, newAttch)

                ' When PL_IsVendAttchEmailPassword is set, the exported file is passed to
                ' clExportReports.EncryptPDF together with the vendor name from txtVendName before
                ' it is attached.
                If PL_IsVendAttchEmailPassword = True Then clExportReports.EncryptPDF(newAttch, txtVendName.Text)

                ' The recipient is column 9 of the first tblVendors row in the report dataset. The
                ' subject combines the document type, the number and the current company name, and
                ' mFormSets.PayablesEmail is passed as the third argument.
                mEmail.SendMail( _
                    CStr(dsInv.Tables("tblVendors").Rows(0).Item(9)), _
                    "Purchase Invoice " & Me.txtDocNumber.Text _
                    & " from " & mSysVariables.PL_CurrentCompanyName, _
                    mFormSets.PayablesEmail, newAttch)


                ' Errors while closing the report or collecting garbage are ignored. The email has
                ' already gone, so only the emailed-flag update remains.
                Try
                    If rptPurchInvDoc IsNot Nothing Then rptPurchInvDoc.Close()

                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch

                End Try

                ' The flag is set only after SendMail has returned. A failure to set it is shown in
                ' the error dialog, since the sent email then stays marked as not emailed.
                Try
                    ' Invoices are flagged in tblInvoiceDocP by strInvPDocID, and orders and
                    ' requisitions are flagged in tblOrderDocP by strOrdPDocID.
                    Dim cmdUpdate As New SqlCommand( _
                        "UPDATE tblInvoiceDocP " _
                        & "SET bitEmailed = 1 WHERE strInvPDocID = @SQDocID", cn)

                    cmdUpdate.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdUpdate.ExecuteNonQuery()
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                End Try

            ElseIf TransactionType = PurchaseType.PurchaseOrder Then
                ' Purchase orders and requisitions cannot be emailed while blnTaxCodeChanged is
                ' set. The exception goes to the outer Catch before any report is loaded. The
                ' invoice branch has no such check.
                If blnTaxCodeChanged = True Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." _
                    & vbNewLine & vbNewLine & "This Document needs to be Adjusted before Emailing can be Actioned.")

                Dim mEmail As clEmail = New clEmail
                Dim mFilename As String
                Dim mFormSets As clFormsSets = New clFormsSets()
                'locate the report
                mFilename = mFormSets.PO


                Dim rptPurchDoc As ReportDocument = New ReportDocument()
                rptPurchDoc.Load(mFilename, OpenReportMethod.OpenReportByTempCopy)

                ' The order report is filled by uFillData with PL_LogoAPOrders. The requisition
                ' branch passes PL_LogoAPQuotes instead.
                Dim dsPurch As dsPurchases = uFillData(PL_LogoAPOrders)

                If dsPurch.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                rptPurchDoc.SetDataSource(dsPurch)

                Dim mCmdCompany As SqlCommand = New SqlCommand("SELECT * FROM tblCompany", cn)
                Dim myReader As SqlDataReader = mCmdCompany.ExecuteReader()

                Using (myReader)
                    If myReader.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                    myReader.Read()

                    Try
                        Dim mParameterValues As New ParameterValues()
                        mParameterValues.AddValue(CStr(myReader.Item(0)))
                        rptPurchDoc.ParameterFields("CoName").CurrentValues = mParameterValues
                    Catch

                    End Try

                    Dim mParameterValues2 As New ParameterValues()
                    mParameterValues2.AddValue(CStr(myReader.Item(1)))
                    rptPurchDoc.ParameterFields("CoAddress1").CurrentValues = mParameterValues2

                    Dim mParameterValues3 As New ParameterValues()
                    mParameterValues3.AddValue(CStr(myReader.Item(2)))
                    rptPurchDoc.ParameterFields("CoAddress2").CurrentValues = mParameterValues3

                    Dim mParameterValues4 As New ParameterValues()
                    mParameterValues4.AddValue(CStr(myReader.Item(3)))
                    rptPurchDoc.ParameterFields("CoCity").CurrentValues = mParameterValues4

                    Dim mParameterValues5 As New ParameterValues()
                    mParameterValues5.AddValue(CStr(myReader.Item(4)))
                    rptPurchDoc.ParameterFields("CoProvince").CurrentValues = mParameterValues5

                    Dim mParameterValues6 As New ParameterValues()
                    mParameterValues6.AddValue(CStr(myReader.Item(5)))
                    rptPurchDoc.ParameterFields("CoPostal").CurrentValues = mParameterValues6

                    Dim mParameterValues7 As New ParameterValues()
                    mParameterValues7.AddValue(CStr(myReader.Item(7)))
                    rptPurchDoc.ParameterFields("CoPhone1").CurrentValues = mParameterValues7

                    Dim mParameterValues8 As New ParameterValues()
                    mParameterValues8.AddValue(CStr(myReader.Item(8)))
                    rptPurchDoc.ParameterFields("CoPhone2").CurrentValues = mParameterValues8

                    Dim mParameterValues9 As New ParameterValues()
                    mParameterValues9.AddValue(CStr(myReader.Item(9)))
                    rptPurchDoc.ParameterFields("CoFax").CurrentValues = mParameterValues9

                    Dim mParameterValues10 As New ParameterValues()
                    mParameterValues10.AddValue(CStr(myReader.Item(10)))
                    rptPurchDoc.ParameterFields("CoEmail").CurrentValues = mParameterValues10

                    'Company Registration Number
                    Dim mParameterValues12 As New ParameterValues()
                    mParameterValues12.AddValue(CStr(myReader.Item(11)))
                    rptPurchDoc.ParameterFields("CoCK").CurrentValues = mParameterValues12

                    'VAT Registration Number
                    Dim mParameterValues13 As New ParameterValues()
                    mParameterValues13.AddValue(CStr(myReader.Item(12)))
                    rptPurchDoc.ParameterFields("CoVAT").CurrentValues = mParameterValues13

                    myReader.Close()
                End Using

                Dim newAttch As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) _
                    & "\" & txtDocNumber.Text & ".pdf"

                rptPurchDoc.ExportToDisk(ExportFormatType.PortableDocFormat, newAttch)

                If PL_IsVendAttchEmailPassword = True Then clExportReports.EncryptPDF(newAttch, txtVendName.Text)

                ' Same recipient column and argument order as the invoice branch, but read from
                ' the dsPurchases dataset.
                mEmail.SendMail( _
                    CStr(dsPurch.Tables("tblVendors").Rows(0).Item(9)), _
                    "Purchase Order " & Me.txtDocNumber.Text _
                    & " from " & mSysVariables.PL_CurrentCompanyName, _
                    mFormSets.PayablesEmail, newAttch)


                Try
                    If rptPurchDoc IsNot Nothing Then rptPurchDoc.Close()

                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch

                End Try

                Try
                    ' A purchase order is flagged in tblOrderDocP. As with invoices, a failure
                    ' here is shown on its own and does not undo the sent email.
                    Dim cmdUpdate As New SqlCommand( _
                        "UPDATE tblOrderDocP " _
                        & "SET bitEmailed = 1 WHERE strOrdPDocID = @SQDocID", cn)

                    cmdUpdate.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdUpdate.ExecuteNonQuery()
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                End Try

            ElseIf TransactionType = PurchaseType.Requisition Then
                ' Requisitions follow the same tax-code rule as purchase orders.
                If blnTaxCodeChanged = True Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." _
                    & vbNewLine & vbNewLine & "This Document needs to be Adjusted before Emailing can be Actioned.")

                Dim mEmail As clEmail = New clEmail
                Dim mFilename As String
                Dim mFormSets As clFormsSets = New clFormsSets()
                'locate the report
                mFilename = mFormSets.RQ


                Dim rptPurchDoc As ReportDocument = New ReportDocument()
                rptPurchDoc.Load(mFilename, OpenReportMethod.OpenReportByTempCopy)

                ' Requisitions use the same uFillData builder as orders, with PL_LogoAPQuotes as
                ' the argument.
                Dim dsPurch As dsPurchases = uFillData(PL_LogoAPQuotes)

                If dsPurch.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                rptPurchDoc.SetDataSource(dsPurch)

                Dim mCmdCompany As SqlCommand = New SqlCommand("SELECT * FROM tblCompany", cn)
                Dim myReader As SqlDataReader = mCmdCompany.ExecuteReader()

                Using (myReader)
                    If myReader.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")
                    myReader.Read()

                    Try
                        Dim mParameterValues As New ParameterValues()
                        mParameterValues.AddValue(CStr(myReader.Item(0)))
                        rptPurchDoc.ParameterFields("CoName").CurrentValues = mParameterValues
                    Catch

                    End Try

                    Dim mParameterValues2 As New ParameterValues()
                    mParameterValues2.AddValue(CStr(myReader.Item(1)))
                    rptPurchDoc.ParameterFields("CoAddress1").CurrentValues = mParameterValues2

                    Dim mParameterValues3 As New ParameterValues()
                    mParameterValues3.AddValue(CStr(myReader.Item(2)))
                    rptPurchDoc.ParameterFields("CoAddress2").CurrentValues = mParameterValues3

                    Dim mParameterValues4 As New ParameterValues()
                    mParameterValues4.AddValue(CStr(myReader.Item(3)))
                    rptPurchDoc.ParameterFields("CoCity").CurrentValues = mParameterValues4

                    Dim mParameterValues5 As New ParameterValues()
                    mParameterValues5.AddValue(CStr(myReader.Item(4)))
                    rptPurchDoc.ParameterFields("CoProvince").CurrentValues = mParameterValues5

                    Dim mParameterValues6 As New ParameterValues()
                    mParameterValues6.AddValue(CStr(myReader.Item(5)))
                    rptPurchDoc.ParameterFields("CoPostal").CurrentValues = mParameterValues6

                    Dim mParameterValues7 As New ParameterValues()
                    mParameterValues7.AddValue(CStr(myReader.Item(7)))
                    rptPurchDoc.ParameterFields("CoPhone1").CurrentValues = mParameterValues7

                    Dim mParameterValues8 As New ParameterValues()
                    mParameterValues8.AddValue(CStr(myReader.Item(8)))
                    rptPurchDoc.ParameterFields("CoPhone2").CurrentValues = mParameterValues8

                    Dim mParameterValues9 As New ParameterValues()
                    mParameterValues9.AddValue(CStr(myReader.Item(9)))
                    rptPurchDoc.ParameterFields("CoFax").CurrentValues = mParameterValues9

                    Dim mParameterValues10 As New ParameterValues()
                    mParameterValues10.AddValue(CStr(myReader.Item(10)))
                    rptPurchDoc.ParameterFields("CoEmail").CurrentValues = mParameterValues10

                    'Company Registration Number
                    Dim mParameterValues12 As New ParameterValues()
                    mParameterValues12.AddValue(CStr(myReader.Item(11)))
                    rptPurchDoc.ParameterFields("CoCK").CurrentValues = mParameterValues12

                    'VAT Registration Number
                    Dim mParameterValues13 As New ParameterValues()
                    mParameterValues13.AddValue(CStr(myReader.Item(12)))
                    rptPurchDoc.ParameterFields("CoVAT").CurrentValues = mParameterValues13

                    myReader.Close()
                End Using

                Dim newAttch As String = Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) _
                    & "\" & txtDocNumber.Text & ".pdf"

                rptPurchDoc.ExportToDisk(ExportFormatType.PortableDocFormat, newAttch)

                If PL_IsVendAttchEmailPassword = True Then clExportReports.EncryptPDF(newAttch, txtVendName.Text)

                mEmail.SendMail( _
                    CStr(dsPurch.Tables("tblVendors").Rows(0).Item(9)), _
                    "Requisition " & Me.txtDocNumber.Text _
                    & " from " & mSysVariables.PL_CurrentCompanyName, _
                    mFormSets.PayablesEmail, newAttch)


                Try
                    If rptPurchDoc IsNot Nothing Then rptPurchDoc.Close()

                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch

                End Try

                Try
                    ' Requisitions are stored in the same tblOrderDocP table as orders, so this
                    ' update matches the order branch.
                    Dim cmdUpdate As New SqlCommand( _
                        "UPDATE tblOrderDocP " _
                        & "SET bitEmailed = 1 WHERE strOrdPDocID = @SQDocID", cn)

                    cmdUpdate.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdUpdate.ExecuteNonQuery()
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                End Try
            End If

        Catch ex As Exception
            ' Report, data, company and send failures all end here, and the emailed flag is then
            ' left as it was.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' The connection is closed even after an error. An error while closing is ignored so
            ' it does not hide the dialog already shown.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Opens the forms setup modally. This is where the report files and the PayablesEmail value
    ''' used by the email handler are held, judging by clFormsSets being read there.
    ''' </summary>
    Private Sub mnuFileFormsSetup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileFormsSetup.Click
        Dim frmSetup As New frmFormsSetup

        frmSetup.ShowDialog(Me)

    End Sub

#End Region

#Region "Edit"


    ''' <summary>
    ''' Changes the notes of a recorded document. The dialog starts with the current notes, and the
    ''' new notes are written to the database before the form and other open forms are updated.
    ''' </summary>
    Private Sub mnuEditChangeReferenceNotes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuEditChangeReferenceNotes.Click
        ' Unrecorded documents are ignored without a message. Their notes are presumably saved
        ' with the rest of the document.
        If blnPosted = False Then Exit Sub

        Dim frmChg As New frmDocumentRefChg
        ' The dialog's sales-only group is disabled, because this is a purchase document.
        frmChg.gbxSalesOnly.Enabled = False
        frmChg.txtNotes.Text = txtNotes.Text

        ' Only OK saves. Cancel leaves both the database and the form unchanged.
        If frmChg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Try
                If cn.State <> ConnectionState.Open Then cn.Open()

                ' Invoices are updated in tblInvoiceDocP. Case Else sends orders, requisitions and
                ' any other type to tblOrderDocP.
                Select Case TransactionType

                    Case PurchaseType.PurchaseInvoice
                        Dim cmdUpdate As New SqlCommand( _
                            "UPDATE tblInvoiceDocP " _
                            & "SET strNotes = @SQNotes " _
                            & "WHERE strInvPDocID = @SQDocID", cn)

                        cmdUpdate.Parameters.AddWithValue("@SQNotes", frmChg.txtNotes.Text)
                        cmdUpdate.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                        cmdUpdate.ExecuteNonQuery()

                    Case Else
                        Dim cmdUpdate As New SqlCommand( _
                            "UPDATE tblOrderDocP " _
                            & "SET strNotes = @SQNotes " _
                            & "WHERE strOrdPDocID = @SQDocID", cn)

                        cmdUpdate.Parameters.AddWithValue("@SQNotes", frmChg.txtNotes.Text)
                        cmdUpdate.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)

                        cmdUpdate.ExecuteNonQuery()

                End Select


                ' The form's notes are updated only after the update has succeeded. If it throws,
                ' the Catch skips this line and the old notes stay visible.
                txtNotes.Text = frmChg.txtNotes.Text

                ' Every open form is refreshed so any view of this document shows the new notes.
                mSystemVariables.MainForm.RefreshAllForms()

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)

            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                Catch

                End Try
            End Try

        End If

    End Sub

#End Region

#Region "Report"

    ''' <summary>
    ''' Shows who entered the recorded document and its system date, read from the invoice or order
    ''' table by document number.
    ''' </summary>
    Private Sub btnUserEntered_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles btnUserEntered.Click, mnuReportUserEntered.Click

        ' The exception is thrown and caught here only so the message appears in the same error
        ' dialog as other errors.
        If blnPosted = False Then
            Try
                Throw New InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
            End Try
            Exit Sub
        End If

        Dim frmEntered As frmUserEntered

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim sqlQuery As SqlClient.SqlCommand = New SqlClient.SqlCommand
            Dim sqlRead As SqlDataReader

            With sqlQuery
                .Connection = cn
                ' The invoice table is queried for invoices, and the order table for every other
                ' type.
                If TransactionType = PurchaseType.PurchaseInvoice Then
                    .CommandText = "SELECT dteSystemDate,strUserName FROM tblInvoiceDocP " _
                        & "WHERE strInvPDocID = @SQDocID"
                Else
                    .CommandText = "SELECT dteSystemDate,strUserName FROM tblOrderDocP " _
                        & "WHERE strOrdPDocID = @SQDocID"
                End If
                .Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
            End With

            sqlRead = sqlQuery.ExecuteReader()

            Using sqlRead
                ' If no row matches the document number, the handler ends through the Catch
                ' without showing the user form.
                If sqlRead.HasRows = False Then Throw New NoDataFoundException("User / Document not found.")
                sqlRead.Read()

                ' Column 1 gives the user name and column 0 the system date, following the SELECT
                ' order. A DBNull in either column makes the conversion throw, which ends in the
                ' Catch.
                frmEntered = New frmUserEntered(CStr(sqlRead.Item(1)), CDate(sqlRead.Item(0)))

                sqlRead.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Exit Sub still runs the Finally block, so the connection is closed. It also stops
            ' frmEntered from being shown when it was never assigned.
            Exit Sub

        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch

            End Try
        End Try

        ' The dialog is shown after the connection is closed, so it is not held open while the
        ' user reads it.
        frmEntered.ShowDialog(Me)

    End Sub

#End Region

    ''' <summary>
    ''' Keeps the required date a fixed number of days after the document date while the document is
    ''' not yet recorded.
    ''' </summary>
    Private Sub dtpDocDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDocDate.ValueChanged
        ' Recorded documents keep their dates, so changing the picker then has no effect on the
        ' required date.
        If blnPosted = True Then Exit Sub

        Try
            ' The earliest allowed date is applied first, so the value set next is checked against
            ' it.
            dtpReqDate.MinDate = mSysVariables.dteEarliestAllowed
            ' The required date is the document date plus intReqDays. For example, a document
            ' dated the 1st with intReqDays of 14 gets a required date on the 15th. If that falls
            ' outside the picker's range, the assignment throws and the error is ignored, leaving
            ' the old required date.
            dtpReqDate.Value = DateAdd(DateInterval.Day, intReqDays, dtpDocDate.Value)
        Catch

        End Try

    End Sub


#Region "Toolbar"

    ''' <summary>
    ''' Keeps the File menu's Save item enabled exactly when the toolbar Save button is.
    ''' </summary>
    Private Sub btnSave_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.EnabledChanged
        mnuFileSave.Enabled = btnSave.Enabled
    End Sub

    ''' <summary>
    ''' Keeps the File menu's Recall item enabled exactly when the toolbar Recall button is.
    ''' </summary>
    Private Sub btnRecall_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRecall.EnabledChanged
        mnuFileRecall.Enabled = btnRecall.Enabled
    End Sub

#End Region

End Class
