' Builds Crystal Reports documents for the sales transaction open on this form: a preview of an
' invoice, sales order or quote, and a delivery note for an invoice that is printed straight to a
' printer. Each path runs in the same order. It makes sure the transaction is recorded where
' required, opens the shared connection cn and loads the template path that clFormsSets supplies.
' It then binds a typed dataset from uFillData or uFillDataInvoice, copies the first tblCompany
' row into named report parameters, and shows or prints the report. Errors go to
' mSystemVariables.ErrorDialog, and the Finally blocks close cn and the report.
#Region " Imports "

Imports System.Data.SqlClient
Imports System.IO
Imports NorreLio.Obberen.Common.Settings

#End Region

Partial Public Class frmSales
    Inherits System.Windows.Forms.Form

#Region " Variables "

#End Region

#Region " Events "

    'Updated on 28 September 2012 to allow for auto activation of the Record button before the preview occurs.
    Private Sub mnuFilePreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bmnuPreview.Click, mnuFilePreview.Click

        ' Previewing needs a recorded transaction for every transaction type, not only invoices.
        ' The prompt comes before TransactionType is examined.
        If blnPosted = False Then
            ' Cancel, or closing the message box, leaves the handler with nothing recorded and
            ' nothing shown.
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            Else
                ' Recording goes through the Record button's own click handler via PerformClick,
                ' so the same steps run as when the user clicks it.
                Call btnRecord.PerformClick()
                ' blnPosted is read again because the Record handler can return without setting
                ' it. In that case no preview is attempted.
                If blnPosted = False Then Exit Sub
            End If
        End If

        ' The three If blocks are separate rather than ElseIf. Only the block whose type equals
        ' TransactionType does any work, and any other type ends the handler after the record
        ' step.
        If TransactionType = SalesType.Invoice Then

            Dim strReportName As String
            ' Declared as Nothing outside the Try so the Finally block can test and close it even
            ' when a step before Load throws.
            Dim rptSales As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing

            Try
                ' The shared connection is opened only if it is not already open, and the Finally
                ' block closes it whatever its state was on entry.
                If cn.State <> ConnectionState.Open Then cn.Open()

                strReportName = ""
                Dim Forms As New clFormsSets

                ' The document form combo picks which invoice template path to load. For example,
                ' choosing "Duplicate" reads Forms.INVDUPLICATE, and an empty setting there stops
                ' the preview before anything is loaded.
                Select Case cboDocForm.Text
                    ' Unlike the three cases below, an empty path for Original or Copy is not
                    ' tested here and goes straight to Load.
                    Case "Original"
                        strReportName = Forms.INV
                    Case "Copy"
                        strReportName = Forms.INVCOPY
                    Case "Duplicate"
                        strReportName = Forms.INVDUPLICATE

                        ' Each optional form throws its own FileNotFoundException message, so the
                        ' error dialog names the missing form.
                        If Len(strReportName) = 0 Then Throw New FileNotFoundException("Duplicate Invoice Form Not Found.")
                    Case "Carbon Copy"
                        strReportName = Forms.INVCARBON

                        If Len(strReportName) = 0 Then Throw New FileNotFoundException("Carbon Copy Invoice Form Not Found.")
                    Case "Other"
                        strReportName = Forms.INVOTHER

                        If Len(strReportName) = 0 Then Throw New FileNotFoundException("Other Invoice Form Not Found.")
                    ' Any other combo text, including an empty selection, is rejected as an
                    ' ArgumentException and shown by the error dialog.
                    Case Else
                        Throw New ArgumentException("Invoice Form Type is Unknown.")
                End Select

                rptSales = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                ' OpenReportByTempCopy has Crystal open a temporary copy of the template file
                ' rather than the file at strReportName itself.
                rptSales.Load(strReportName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

                ' The invoice preview passes the PL_LogoARInvoices setting to uFillDataInvoice,
                ' while the delivery note path calls the same builder with False.
                Dim dsSales As dsInvoice = uFillDataInvoice(mSysVariables.PL_LogoARInvoices)

                ' Only table 0 is tested. If it has no rows, the report is cancelled with
                ' NoDataFoundException instead of showing an empty preview.
                If dsSales.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                rptSales.SetDataSource(dsSales)

                Dim cmdCompany As New SqlCommand
                ' SELECT * combined with the positional Item reads below ties each parameter to a
                ' column position in tblCompany. Adding or reordering columns in that table shifts
                ' which value lands in each parameter.
                cmdCompany.CommandText = "SELECT * FROM tblCompany"
                cmdCompany.Connection = cn

                ' Using disposes the reader even when one of the parameter assignments throws.
                Using rdrCompany As SqlDataReader = cmdCompany.ExecuteReader
                    ' An empty tblCompany aborts the report. Only the first row is read, so any
                    ' further rows are ignored.
                    If rdrCompany.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")

                    rdrCompany.Read()

                    Dim prmCoName As New CrystalDecisions.Shared.ParameterValues
                    ' CStr on a DBNull column throws InvalidCastException. A null in any company
                    ' column read here therefore sends the whole preview to the error dialog.
                    prmCoName.AddValue(CStr(rdrCompany.Item(0)))
                    ' Each value is wrapped in its own ParameterValues collection and assigned as
                    ' the field's CurrentValues, which gives the report a discrete value for that
                    ' named parameter.
                    rptSales.ParameterFields.Item("CoName").CurrentValues = prmCoName

                    Dim prmCoAddress1 As New CrystalDecisions.Shared.ParameterValues
                    prmCoAddress1.AddValue(CStr(rdrCompany.Item(1)))
                    rptSales.ParameterFields.Item("CoAddress1").CurrentValues = prmCoAddress1

                    Dim prmCoAddress2 As New CrystalDecisions.Shared.ParameterValues
                    prmCoAddress2.AddValue(CStr(rdrCompany.Item(2)))
                    rptSales.ParameterFields.Item("CoAddress2").CurrentValues = prmCoAddress2

                    Dim prmCoCity As New CrystalDecisions.Shared.ParameterValues
                    prmCoCity.AddValue(CStr(rdrCompany.Item(3)))
                    rptSales.ParameterFields.Item("CoCity").CurrentValues = prmCoCity

                    Dim prmCoProvince As New CrystalDecisions.Shared.ParameterValues
                    prmCoProvince.AddValue(CStr(rdrCompany.Item(4)))
                    rptSales.ParameterFields.Item("CoProvince").CurrentValues = prmCoProvince

                    Dim prmCoPostal As New CrystalDecisions.Shared.ParameterValues
                    prmCoPostal.AddValue(CStr(rdrCompany.Item(5)))
                    rptSales.ParameterFields.Item("CoPostal").CurrentValues = prmCoPostal

                    Dim prmCoPhone1 As New CrystalDecisions.Shared.ParameterValues
                    ' Column 6 is not read. Phone 1 comes from column 7, and columns 8 to 12
                    ' follow in order for phone 2, fax, email, CoCK and CoVAT.
                    prmCoPhone1.AddValue(CStr(rdrCompany.Item(7)))
                    rptSales.ParameterFields.Item("CoPhone1").CurrentValues = prmCoPhone1

                    Dim prmCoPhone2 As New CrystalDecisions.Shared.ParameterValues
                    prmCoPhone2.AddValue(CStr(rdrCompany.Item(8)))
                    rptSales.ParameterFields.Item("CoPhone2").CurrentValues = prmCoPhone2

                    Dim prmCoFax As New CrystalDecisions.Shared.ParameterValues
                    prmCoFax.AddValue(CStr(rdrCompany.Item(9)))
                    rptSales.ParameterFields.Item("CoFax").CurrentValues = prmCoFax

                    Dim prmCoEmail As New CrystalDecisions.Shared.ParameterValues
                    prmCoEmail.AddValue(CStr(rdrCompany.Item(10)))
                    rptSales.ParameterFields.Item("CoEmail").CurrentValues = prmCoEmail

                    Dim prmCoCK As New CrystalDecisions.Shared.ParameterValues
                    prmCoCK.AddValue(CStr(rdrCompany.Item(11)))
                    rptSales.ParameterFields.Item("CoCK").CurrentValues = prmCoCK

                    Dim prmCoVAT As New CrystalDecisions.Shared.ParameterValues
                    prmCoVAT.AddValue(CStr(rdrCompany.Item(12)))
                    rptSales.ParameterFields.Item("CoVAT").CurrentValues = prmCoVAT

                    Dim prmCustVAT As New CrystalDecisions.Shared.ParameterValues
                    ' The customer VAT ID comes from the form field strCustVATID rather than from
                    ' tblCompany. It is the only parameter here that is not a company value.
                    prmCustVAT.AddValue(Me.strCustVATID)
                    rptSales.ParameterFields.Item("CustVAT").CurrentValues = prmCustVAT

                    rdrCompany.Close()
                End Using

                ' The viewer gets the loaded report and is shown modally, so this handler waits
                ' here until the user closes the preview. Only then does the cleanup below run.
                Dim frmReportViewer As New frmCrystalViewer
                frmReportViewer.Text = Me.Text & " " & txtDocNumber.Text
                ' The customer attachment password setting is passed to the viewer as
                ' IsEncryptFile, and the customer name text box as straccNumber.
                frmReportViewer.IsEncryptFile = mSystemVariables.PL_IsCustAttchEmailPassword
                frmReportViewer.cvrReportView.ReportSource = rptSales
                frmReportViewer.straccNumber = txtCustName.Text
                frmReportViewer.ShowDialog(Me)

                ' This inner cleanup runs only after the viewer closes without error. Its empty
                ' Catch keeps a disposal failure from reaching the error dialog.
                Try
                    If rptSales IsNot Nothing Then rptSales.Close()
                    frmReportViewer.cvrReportView.Dispose()
                    frmReportViewer.Dispose()
                    ' Waiting for pending finalizers and then collecting releases the closed
                    ' report and the disposed viewer now rather than at the collector's next run.
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try

            Catch ex As Exception
                ' Every exception in the block is shown to the user here and not rethrown,
                ' including the FileNotFound, NoDataFound and cast errors above.
                Call mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                ' The report may already be closed by the inner cleanup, and Close runs again here
                ' for paths that threw earlier. The empty Catch keeps a cleanup failure from
                ' escaping the handler.
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                    If rptSales IsNot Nothing Then rptSales.Close()
                Catch
                End Try
            End Try

        End If

        ' Sales orders load the single SO template and fill the dsSales dataset through uFillData
        ' rather than the invoice builder. The company parameters and viewer cleanup match the
        ' invoice path.
        If TransactionType = SalesType.SalesOrder Then
            Dim rptSales As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
            Try
                ' The tax code check runs before anything is opened or loaded. When it fails,
                ' rptSales is still Nothing when the error dialog shows.
                If blnTaxCodeChanged Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbNewLine & vbNewLine & "This Document needs to be Adjusted before Previewing can be Actioned.")

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim Forms As New clFormsSets
                Dim strReportName As String = Forms.SO

                rptSales = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                rptSales.Load(strReportName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

                ' PL_LogoAROrders is the order setting passed to uFillData, in the same place the
                ' invoice path passes PL_LogoARInvoices.
                Dim dsSales As dsSales = uFillData(mSysVariables.PL_LogoAROrders)

                ' A sales order with no rows in table 0 is cancelled in the same way as a blank
                ' invoice.
                If dsSales.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                rptSales.SetDataSource(dsSales)

                Dim cmdCompany As New SqlCommand
                cmdCompany.CommandText = "SELECT * FROM tblCompany"
                cmdCompany.Connection = cn

                Using rdrCompany As SqlDataReader = cmdCompany.ExecuteReader
                    If rdrCompany.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")

                    rdrCompany.Read()

                    Dim prmCoName As New CrystalDecisions.Shared.ParameterValues
                    prmCoName.AddValue(CStr(rdrCompany.Item(0)))
                    rptSales.ParameterFields.Item("CoName").CurrentValues = prmCoName

                    Dim prmCoAddress1 As New CrystalDecisions.Shared.ParameterValues
                    prmCoAddress1.AddValue(CStr(rdrCompany.Item(1)))
                    rptSales.ParameterFields.Item("CoAddress1").CurrentValues = prmCoAddress1

                    Dim prmCoAddress2 As New CrystalDecisions.Shared.ParameterValues
                    prmCoAddress2.AddValue(CStr(rdrCompany.Item(2)))
                    rptSales.ParameterFields.Item("CoAddress2").CurrentValues = prmCoAddress2

                    Dim prmCoCity As New CrystalDecisions.Shared.ParameterValues
                    prmCoCity.AddValue(CStr(rdrCompany.Item(3)))
                    rptSales.ParameterFields.Item("CoCity").CurrentValues = prmCoCity

                    Dim prmCoProvince As New CrystalDecisions.Shared.ParameterValues
                    prmCoProvince.AddValue(CStr(rdrCompany.Item(4)))
                    rptSales.ParameterFields.Item("CoProvince").CurrentValues = prmCoProvince

                    Dim prmCoPostal As New CrystalDecisions.Shared.ParameterValues
                    prmCoPostal.AddValue(CStr(rdrCompany.Item(5)))
                    rptSales.ParameterFields.Item("CoPostal").CurrentValues = prmCoPostal

                    Dim prmCoPhone1 As New CrystalDecisions.Shared.ParameterValues
                    prmCoPhone1.AddValue(CStr(rdrCompany.Item(7)))
                    rptSales.ParameterFields.Item("CoPhone1").CurrentValues = prmCoPhone1

                    Dim prmCoPhone2 As New CrystalDecisions.Shared.ParameterValues
                    prmCoPhone2.AddValue(CStr(rdrCompany.Item(8)))
                    rptSales.ParameterFields.Item("CoPhone2").CurrentValues = prmCoPhone2

                    Dim prmCoFax As New CrystalDecisions.Shared.ParameterValues
                    prmCoFax.AddValue(CStr(rdrCompany.Item(9)))
                    rptSales.ParameterFields.Item("CoFax").CurrentValues = prmCoFax

                    Dim prmCoEmail As New CrystalDecisions.Shared.ParameterValues
                    prmCoEmail.AddValue(CStr(rdrCompany.Item(10)))
                    rptSales.ParameterFields.Item("CoEmail").CurrentValues = prmCoEmail

                    Dim prmCoCK As New CrystalDecisions.Shared.ParameterValues
                    prmCoCK.AddValue(CStr(rdrCompany.Item(11)))
                    rptSales.ParameterFields.Item("CoCK").CurrentValues = prmCoCK

                    Dim prmCoVAT As New CrystalDecisions.Shared.ParameterValues
                    prmCoVAT.AddValue(CStr(rdrCompany.Item(12)))
                    rptSales.ParameterFields.Item("CoVAT").CurrentValues = prmCoVAT

                    Dim prmCustVAT As New CrystalDecisions.Shared.ParameterValues
                    prmCustVAT.AddValue(Me.strCustVATID)
                    rptSales.ParameterFields.Item("CustVAT").CurrentValues = prmCustVAT

                    rdrCompany.Close()
                End Using

                Dim frmReportViewer As New frmCrystalViewer
                frmReportViewer.Text = Me.Text & " " & txtDocNumber.Text
                frmReportViewer.IsEncryptFile = mSystemVariables.PL_IsCustAttchEmailPassword
                frmReportViewer.cvrReportView.ReportSource = rptSales
                frmReportViewer.straccNumber = txtCustName.Text
                frmReportViewer.ShowDialog(Me)

                Try
                    If rptSales IsNot Nothing Then rptSales.Close()
                    frmReportViewer.cvrReportView.Dispose()
                    frmReportViewer.Dispose()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try

            Catch ex As Exception
                Call mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                    If rptSales IsNot Nothing Then rptSales.Close()
                Catch
                End Try
            End Try
        End If

        ' Quotes repeat the sales order path step for step, with the QU template and the
        ' PL_LogoARQuotes setting in their place.
        If TransactionType = SalesType.Quote Then
            Dim rptSales As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
            Try
                ' Quotes are also blocked while blnTaxCodeChanged is set, with the same message
                ' used for sales orders.
                If blnTaxCodeChanged Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbNewLine & vbNewLine & "This Document needs to be Adjusted before Previewing can be Actioned.")

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim Forms As New clFormsSets
                Dim strReportName As String = Forms.QU

                rptSales = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                rptSales.Load(strReportName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

                ' The quote dataset uses the same dsSales type and uFillData builder as the sales
                ' order path.
                Dim dsSales As dsSales = uFillData(mSysVariables.PL_LogoARQuotes)

                If dsSales.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                rptSales.SetDataSource(dsSales)

                Dim cmdCompany As New SqlCommand
                cmdCompany.CommandText = "SELECT * FROM tblCompany"
                cmdCompany.Connection = cn

                Using rdrCompany As SqlDataReader = cmdCompany.ExecuteReader
                    If rdrCompany.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")

                    rdrCompany.Read()

                    Dim prmCoName As New CrystalDecisions.Shared.ParameterValues
                    prmCoName.AddValue(CStr(rdrCompany.Item(0)))
                    rptSales.ParameterFields.Item("CoName").CurrentValues = prmCoName

                    Dim prmCoAddress1 As New CrystalDecisions.Shared.ParameterValues
                    prmCoAddress1.AddValue(CStr(rdrCompany.Item(1)))
                    rptSales.ParameterFields.Item("CoAddress1").CurrentValues = prmCoAddress1

                    Dim prmCoAddress2 As New CrystalDecisions.Shared.ParameterValues
                    prmCoAddress2.AddValue(CStr(rdrCompany.Item(2)))
                    rptSales.ParameterFields.Item("CoAddress2").CurrentValues = prmCoAddress2

                    Dim prmCoCity As New CrystalDecisions.Shared.ParameterValues
                    prmCoCity.AddValue(CStr(rdrCompany.Item(3)))
                    rptSales.ParameterFields.Item("CoCity").CurrentValues = prmCoCity

                    Dim prmCoProvince As New CrystalDecisions.Shared.ParameterValues
                    prmCoProvince.AddValue(CStr(rdrCompany.Item(4)))
                    rptSales.ParameterFields.Item("CoProvince").CurrentValues = prmCoProvince

                    Dim prmCoPostal As New CrystalDecisions.Shared.ParameterValues
                    prmCoPostal.AddValue(CStr(rdrCompany.Item(5)))
                    rptSales.ParameterFields.Item("CoPostal").CurrentValues = prmCoPostal

                    Dim prmCoPhone1 As New CrystalDecisions.Shared.ParameterValues
                    prmCoPhone1.AddValue(CStr(rdrCompany.Item(7)))
                    rptSales.ParameterFields.Item("CoPhone1").CurrentValues = prmCoPhone1

                    Dim prmCoPhone2 As New CrystalDecisions.Shared.ParameterValues
                    prmCoPhone2.AddValue(CStr(rdrCompany.Item(8)))
                    rptSales.ParameterFields.Item("CoPhone2").CurrentValues = prmCoPhone2

                    Dim prmCoFax As New CrystalDecisions.Shared.ParameterValues
                    prmCoFax.AddValue(CStr(rdrCompany.Item(9)))
                    rptSales.ParameterFields.Item("CoFax").CurrentValues = prmCoFax

                    Dim prmCoEmail As New CrystalDecisions.Shared.ParameterValues
                    prmCoEmail.AddValue(CStr(rdrCompany.Item(10)))
                    rptSales.ParameterFields.Item("CoEmail").CurrentValues = prmCoEmail

                    Dim prmCoCK As New CrystalDecisions.Shared.ParameterValues
                    prmCoCK.AddValue(CStr(rdrCompany.Item(11)))
                    rptSales.ParameterFields.Item("CoCK").CurrentValues = prmCoCK

                    Dim prmCoVAT As New CrystalDecisions.Shared.ParameterValues
                    prmCoVAT.AddValue(CStr(rdrCompany.Item(12)))
                    rptSales.ParameterFields.Item("CoVAT").CurrentValues = prmCoVAT

                    Dim prmCustVAT As New CrystalDecisions.Shared.ParameterValues
                    prmCustVAT.AddValue(Me.strCustVATID)
                    rptSales.ParameterFields.Item("CustVAT").CurrentValues = prmCustVAT

                    rdrCompany.Close()
                End Using

                Dim frmReportViewer As New frmCrystalViewer
                frmReportViewer.Text = Me.Text & " " & txtDocNumber.Text
                frmReportViewer.IsEncryptFile = mSystemVariables.PL_IsCustAttchEmailPassword
                frmReportViewer.cvrReportView.ReportSource = rptSales
                frmReportViewer.straccNumber = txtCustName.Text
                frmReportViewer.ShowDialog(Me)

                Try
                    If rptSales IsNot Nothing Then rptSales.Close()
                    frmReportViewer.cvrReportView.Dispose()
                    frmReportViewer.Dispose()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try

            Catch ex As Exception
                Call mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                    If rptSales IsNot Nothing Then rptSales.Close()
                Catch
                End Try
            End Try
        End If
    End Sub

    '---------------------------------------------------------------------------------------
    ' Added on 11/08/2007
    ' To add a Delivery Note Report.
    '---------------------------------------------------------------------------------------
    Private Sub mnuFileDeliveryNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles bmnuDeliveryNote.Click, mnuFileDeliveryNote.Click


        ' Delivery notes exist only for invoices. For any other transaction type this click does
        ' nothing at all, not even the record prompt.
        If TransactionType = SalesType.Invoice Then

            ' Here the record prompt comes after the type test, unlike the preview handler where
            ' it runs for every type.
            If blnPosted = False Then
                If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> Windows.Forms.DialogResult.OK Then
                    Exit Sub
                Else
                    Call btnRecord.PerformClick()
                    If blnPosted = False Then Exit Sub
                End If
            End If

            Dim rptSales As CrystalDecisions.CrystalReports.Engine.ReportDocument = Nothing
            Try
                ' The tax code guard applies to delivery notes too, with the message worded for
                ' printing rather than previewing.
                If blnTaxCodeChanged Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbNewLine & vbNewLine & "This Document needs to be Adjusted before Printing can be Actioned.")

                If cn.State <> ConnectionState.Open Then cn.Open()

                Dim strReportName As String

                Dim Forms As New clFormsSets

                ' Forms.DN is loaded as given, with no empty-path test before Load.
                strReportName = Forms.DN

                rptSales = New CrystalDecisions.CrystalReports.Engine.ReportDocument
                rptSales.Load(strReportName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy)

                ' False is passed to uFillDataInvoice here whatever the system settings hold.
                Dim dsSales As dsInvoice = uFillDataInvoice(False)

                If dsSales.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")

                rptSales.SetDataSource(dsSales)

                Dim cmdCompany As New SqlCommand
                cmdCompany.CommandText = "SELECT * FROM tblCompany"
                cmdCompany.Connection = cn

                Using rdrCompany As SqlDataReader = cmdCompany.ExecuteReader
                    ' Delivery notes are abandoned the same way when tblCompany has no row.
                    If rdrCompany.HasRows = False Then Throw New NoDataFoundException("Company Info is Missing.")

                    rdrCompany.Read()

                    Dim prmCoName As New CrystalDecisions.Shared.ParameterValues
                    prmCoName.AddValue(CStr(rdrCompany.Item(0)))
                    rptSales.ParameterFields.Item("CoName").CurrentValues = prmCoName

                    Dim prmCoAddress1 As New CrystalDecisions.Shared.ParameterValues
                    prmCoAddress1.AddValue(CStr(rdrCompany.Item(1)))
                    rptSales.ParameterFields.Item("CoAddress1").CurrentValues = prmCoAddress1

                    Dim prmCoAddress2 As New CrystalDecisions.Shared.ParameterValues
                    prmCoAddress2.AddValue(CStr(rdrCompany.Item(2)))
                    rptSales.ParameterFields.Item("CoAddress2").CurrentValues = prmCoAddress2

                    Dim prmCoCity As New CrystalDecisions.Shared.ParameterValues
                    prmCoCity.AddValue(CStr(rdrCompany.Item(3)))
                    rptSales.ParameterFields.Item("CoCity").CurrentValues = prmCoCity

                    Dim prmCoProvince As New CrystalDecisions.Shared.ParameterValues
                    prmCoProvince.AddValue(CStr(rdrCompany.Item(4)))
                    rptSales.ParameterFields.Item("CoProvince").CurrentValues = prmCoProvince

                    Dim prmCoPostal As New CrystalDecisions.Shared.ParameterValues
                    prmCoPostal.AddValue(CStr(rdrCompany.Item(5)))
                    rptSales.ParameterFields.Item("CoPostal").CurrentValues = prmCoPostal

                    Dim prmCoPhone1 As New CrystalDecisions.Shared.ParameterValues
                    prmCoPhone1.AddValue(CStr(rdrCompany.Item(7)))
                    rptSales.ParameterFields.Item("CoPhone1").CurrentValues = prmCoPhone1

                    Dim prmCoPhone2 As New CrystalDecisions.Shared.ParameterValues
                    prmCoPhone2.AddValue(CStr(rdrCompany.Item(8)))
                    rptSales.ParameterFields.Item("CoPhone2").CurrentValues = prmCoPhone2

                    Dim prmCoFax As New CrystalDecisions.Shared.ParameterValues
                    prmCoFax.AddValue(CStr(rdrCompany.Item(9)))
                    rptSales.ParameterFields.Item("CoFax").CurrentValues = prmCoFax

                    Dim prmCoEmail As New CrystalDecisions.Shared.ParameterValues
                    prmCoEmail.AddValue(CStr(rdrCompany.Item(10)))
                    rptSales.ParameterFields.Item("CoEmail").CurrentValues = prmCoEmail

                    Dim prmCoCK As New CrystalDecisions.Shared.ParameterValues
                    prmCoCK.AddValue(CStr(rdrCompany.Item(11)))
                    rptSales.ParameterFields.Item("CoCK").CurrentValues = prmCoCK

                    Dim prmCoVAT As New CrystalDecisions.Shared.ParameterValues
                    prmCoVAT.AddValue(CStr(rdrCompany.Item(12)))
                    ' The delivery note gets only the company parameters. No CustVAT value is set
                    ' on this report.
                    rptSales.ParameterFields.Item("CoVAT").CurrentValues = prmCoVAT

                    rdrCompany.Close()
                End Using


                ' A configured delivery note printer replaces the report's printer. An empty
                ' setting leaves the printer the loaded report already has.
                If Len(Forms.PrinterDN) > 0 Then
                    Try
                        ' Any error while setting the printer name is replaced by
                        ' InvalidPrinterException carrying the configured name, so the error
                        ' dialog shows which printer was rejected.
                        rptSales.PrintOptions.PrinterName = Forms.PrinterDN
                    Catch ex As Exception
                        Throw New InvalidPrinterException(Forms.PrinterDN)
                    End Try
                End If

                ' CInt throws on empty or non-numeric copy text, so nothing prints and the error
                ' dialog shows instead. Fractions round to even: "2.5" gives 2 copies and "3.5"
                ' gives 4.
                Dim N As Integer = CInt(txtNoCopies.Text)
                ' PrintToPrinter(N, True, 0, 0) sends N collated copies, and 0 for both the start
                ' and end page prints every page. No viewer is shown.
                rptSales.PrintToPrinter(N, True, 0, 0)

                ' The cleanup mirrors the preview paths, except that there is no viewer form to
                ' dispose.
                Try
                    If rptSales IsNot Nothing Then rptSales.Close()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try

            Catch ex As Exception
                ' Printer, copy count, data and company errors all end here, and nothing has been
                ' printed unless PrintToPrinter itself was reached.
                Call mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If cn.State <> ConnectionState.Closed Then cn.Close()
                    If rptSales IsNot Nothing Then rptSales.Close()
                Catch
                End Try
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Copies the File menu item's Enabled state onto bmnuDeliveryNote. Code elsewhere only needs
    ''' to enable or disable mnuFileDeliveryNote, and both entry points follow it.
    ''' </summary>
    Private Sub mnuFileDeliveryNote_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileDeliveryNote.EnabledChanged
        bmnuDeliveryNote.Enabled = mnuFileDeliveryNote.Enabled
    End Sub

#End Region

End Class
