' Prints the current purchase document (invoice, purchase order or requisition) through a Crystal
' Reports template, after making sure the document has been recorded. The click handler first
' forces recording and confirms email-delivery vendors. It then opens the shared connection
' mSystemVariables.cn and takes the template path and printer from clFormsSets. Next it binds the
' dataset from uFillDataInvoice or uFillData, fills company parameters from the first tblCompany
' row, prints, and sets bitPrinted on the document row. Any exception reaching the outer handler
' is shown through mSystemVariables.ErrorDialog, and the connection is closed in every case, even
' if it was already open on entry.
#Region "Imports"

Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.Obberen.Common.Settings.mEnums
Imports C1.Win.C1FlexGrid
Imports C1.Win.C1Command

#End Region

Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

#Region "Local Variables"

#End Region

#Region "Properties"

#End Region

#Region "Controls"

#End Region

#Region "Printing"

    ''' <summary>
    ''' Wired to the File menu item and both print buttons, so all three entry points run the same
    ''' checks. An unrecorded document is printed only if the user agrees to record it first.
    ''' </summary>
    Private Sub mnuFilePrint_Click(sender As Object, e As EventArgs) Handles mnuFilePrint.Click, bmnuPrintMain.ButtonClick, bmnuPrint.Click
        If Not blnPosted Then
            If MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.OK Then
                ' Recording runs synchronously through the Record button's handler; if blnPosted
                ' is still False afterwards, nothing is printed.
                btnRecord.PerformClick()
                If Not blnPosted Then Exit Sub
            Else
                Exit Sub
            End If
        End If

        ' The email prompt is only a confirmation: answering OK still prints on paper, and
        ' blnSupressPrintEmailMessages skips the question entirely.
        If intDeliveryMethod = PL_DelMethod.Email And Not blnSupressPrintEmailMessages Then
            If MessageBox.Show("Delivery method for Vendor is email. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) <> DialogResult.OK Then
                Exit Sub
            End If
        End If

        Try
            ' The connection is opened only when needed, but the Finally block closes it whatever
            ' its state was on entry, so callers cannot rely on it staying open.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            ' Only these three transaction types print; any other value falls through with no
            ' output, though the connection is still opened and closed.
            If TransactionType = PurchaseType.Invoice Then
                Dim strReportPath As String
                Dim clsForms As New clFormsSets
                ' clFormsSets supplies both the template path (PI) and the printer name
                ' (PrinterPI) for invoices.
                strReportPath = clsForms.PI
                Dim rpt As New ReportDocument
                ' Any failure from loading to printing closes the report and is rethrown to the
                ' outer handler, which skips the cleanup and the bitPrinted update below.
                Try
                ' Loading by temporary copy leaves the template file itself unlocked while the
                ' report is open.
                rpt.Load(strReportPath, OpenReportMethod.OpenReportByTempCopy)
                Dim ds As dsPurchInv = uFillDataInvoice()
                ' An empty first table means there is no data for this document, and it is raised
                ' as an error instead of printing a blank page.
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                rpt.SetDataSource(ds)

                ' Only the first row of tblCompany is read, and the mapping depends on column
                ' order: indexes 0 to 5 and 7 to 12 go to report parameters, index 6 is not used.
                Dim cmdCompany As New SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
                Dim intCopies As Integer
                ' The Using block disposes the reader even when a missing company row or a bad
                ' field throws.
                Using drCompany As SqlDataReader = cmdCompany.ExecuteReader()
                    If Not drCompany.HasRows Then
                        Throw New NoDataFoundException("Company Info is Missing.")
                    End If
                    ' Read's result is not checked; the HasRows test above ensures a first row
                    ' exists.
                    drCompany.Read()
                    Dim pvAddress1, pvAddress2, pvCity, pvProvince, pvPostal, pvPhone1, pvPhone2, pvFax, pvEmail, pvCK, pvVAT As ParameterValues
                    ' Only the company name is guarded, so a failure there, such as a DBNull value
                    ' that CStr cannot convert or a template without a CoName field, is ignored;
                    ' the same failure on any later field aborts the print.
                    Try
                        Dim pvName As New ParameterValues
                        pvName.AddValue(CStr(drCompany(0)))
                        rpt.ParameterFields("CoName").CurrentValues = pvName
                    Catch ex As Exception
                    End Try
                    pvAddress1 = New ParameterValues
                    pvAddress1.AddValue(CStr(drCompany(1)))
                    rpt.ParameterFields("CoAddress1").CurrentValues = pvAddress1
                    pvAddress2 = New ParameterValues
                    pvAddress2.AddValue(CStr(drCompany(2)))
                    rpt.ParameterFields("CoAddress2").CurrentValues = pvAddress2
                    pvCity = New ParameterValues
                    pvCity.AddValue(CStr(drCompany(3)))
                    rpt.ParameterFields("CoCity").CurrentValues = pvCity
                    pvProvince = New ParameterValues
                    pvProvince.AddValue(CStr(drCompany(4)))
                    rpt.ParameterFields("CoProvince").CurrentValues = pvProvince
                    pvPostal = New ParameterValues
                    pvPostal.AddValue(CStr(drCompany(5)))
                    rpt.ParameterFields("CoPostal").CurrentValues = pvPostal
                    pvPhone1 = New ParameterValues
                    pvPhone1.AddValue(CStr(drCompany(7)))
                    rpt.ParameterFields("CoPhone1").CurrentValues = pvPhone1
                    pvPhone2 = New ParameterValues
                    pvPhone2.AddValue(CStr(drCompany(8)))
                    rpt.ParameterFields("CoPhone2").CurrentValues = pvPhone2
                    pvFax = New ParameterValues
                    pvFax.AddValue(CStr(drCompany(9)))
                    rpt.ParameterFields("CoFax").CurrentValues = pvFax
                    pvEmail = New ParameterValues
                    pvEmail.AddValue(CStr(drCompany(10)))
                    rpt.ParameterFields("CoEmail").CurrentValues = pvEmail
                    pvCK = New ParameterValues
                    pvCK.AddValue(CStr(drCompany(11)))
                    rpt.ParameterFields("CoCK").CurrentValues = pvCK
                    pvVAT = New ParameterValues
                    pvVAT.AddValue(CStr(drCompany(12)))
                    rpt.ParameterFields("CoVAT").CurrentValues = pvVAT
                    ' The reader is closed before the same connection runs the UPDATE below, since
                    ' a SqlConnection without multiple active result sets allows only one open
                    ' reader.
                    drCompany.Close()
                End Using

                ' Len of Nothing or of an empty string is 0, so with no configured printer the
                ' report keeps the printer it already has.
                If Len(clsForms.PrinterPI) > 0 Then
                    Try
                        rpt.PrintOptions.PrinterName = clsForms.PrinterPI
                    Catch ex As Exception
                        ' When the engine rejects the name, the failure is reported as
                        ' InvalidPrinterException carrying that name.
                        Throw New InvalidPrinterException(clsForms.PrinterPI)
                    End Try
                End If
                ' Non-numeric text in the copies box makes CInt throw, so nothing prints; CInt
                ' also rounds half to even, so "2.5" gives 2 copies and "3.5" gives 4.
                intCopies = CInt(txtNoCopies.Text)
                ' Prints collated, and a start and end page of 0 ask the engine for every page.
                rpt.PrintToPrinter(intCopies, True, 0, 0)
                Catch
                    ' The report is closed here because the cleanup block below is not reached on
                    ' this path.
                    rpt.Close()
                    Throw
                End Try

                Try
                    If rpt IsNot Nothing Then
                        rpt.Close()
                    End If
                    ' A full collection is forced after closing, and any error from this cleanup
                    ' is swallowed, so the printed flag is still set afterwards.
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch ex As Exception
                End Try

                ' This is reached only after PrintToPrinter returns without throwing, so a
                ' failed print leaves bitPrinted unset. A failure here is shown in the error
                ' dialog, since the flag stays unset.
                Try
                    Dim cmdPrinted As New SqlCommand("UPDATE tblInvoiceDocP SET bitPrinted = 1 WHERE strInvPDocID = @SQDocID", mSystemVariables.cn)
                    ' The key is read from the form's text box, so it must still show the recorded
                    ' document; if no row matches, the UPDATE changes nothing and raises no error.
                    cmdPrinted.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdPrinted.ExecuteNonQuery()
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                End Try

            ElseIf TransactionType = PurchaseType.PurchaseOrder Then
                ' Unlike invoices, purchase orders and requisitions are refused while
                ' blnTaxCodeChanged is set; the exception goes straight to the outer error dialog,
                ' after any recording done above.
                If blnTaxCodeChanged Then
                    Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbCrLf & vbCrLf & "This Document needs to be Adjusted before Printing can be Actioned.")
                End If
                Dim strReportPath As String
                Dim clsForms As New clFormsSets
                ' Same sequence as the invoice branch, but with the PO template, PrinterPO, and
                ' uFillData given the orders logo setting.
                strReportPath = clsForms.PO
                Dim rpt As New ReportDocument
                Try
                rpt.Load(strReportPath, OpenReportMethod.OpenReportByTempCopy)
                Dim ds As dsPurchases = uFillData(mSysVariables.PL_LogoAPOrders)
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                rpt.SetDataSource(ds)

                ' Company parameters are filled exactly as in the invoice branch, so any change to
                ' the tblCompany column layout must be made in all three copies.
                Dim cmdCompany As New SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
                Dim intCopies As Integer
                Using drCompany As SqlDataReader = cmdCompany.ExecuteReader()
                    If Not drCompany.HasRows Then
                        Throw New NoDataFoundException("Company Info is Missing.")
                    End If
                    drCompany.Read()
                    Dim pvAddress1, pvAddress2, pvCity, pvProvince, pvPostal, pvPhone1, pvPhone2, pvFax, pvEmail, pvCK, pvVAT As ParameterValues
                    Try
                        Dim pvName As New ParameterValues
                        pvName.AddValue(CStr(drCompany(0)))
                        rpt.ParameterFields("CoName").CurrentValues = pvName
                    Catch ex As Exception
                    End Try
                    pvAddress1 = New ParameterValues
                    pvAddress1.AddValue(CStr(drCompany(1)))
                    rpt.ParameterFields("CoAddress1").CurrentValues = pvAddress1
                    pvAddress2 = New ParameterValues
                    pvAddress2.AddValue(CStr(drCompany(2)))
                    rpt.ParameterFields("CoAddress2").CurrentValues = pvAddress2
                    pvCity = New ParameterValues
                    pvCity.AddValue(CStr(drCompany(3)))
                    rpt.ParameterFields("CoCity").CurrentValues = pvCity
                    pvProvince = New ParameterValues
                    pvProvince.AddValue(CStr(drCompany(4)))
                    rpt.ParameterFields("CoProvince").CurrentValues = pvProvince
                    pvPostal = New ParameterValues
                    pvPostal.AddValue(CStr(drCompany(5)))
                    rpt.ParameterFields("CoPostal").CurrentValues = pvPostal
                    pvPhone1 = New ParameterValues
                    pvPhone1.AddValue(CStr(drCompany(7)))
                    rpt.ParameterFields("CoPhone1").CurrentValues = pvPhone1
                    pvPhone2 = New ParameterValues
                    pvPhone2.AddValue(CStr(drCompany(8)))
                    rpt.ParameterFields("CoPhone2").CurrentValues = pvPhone2
                    pvFax = New ParameterValues
                    pvFax.AddValue(CStr(drCompany(9)))
                    rpt.ParameterFields("CoFax").CurrentValues = pvFax
                    pvEmail = New ParameterValues
                    pvEmail.AddValue(CStr(drCompany(10)))
                    rpt.ParameterFields("CoEmail").CurrentValues = pvEmail
                    pvCK = New ParameterValues
                    pvCK.AddValue(CStr(drCompany(11)))
                    rpt.ParameterFields("CoCK").CurrentValues = pvCK
                    pvVAT = New ParameterValues
                    pvVAT.AddValue(CStr(drCompany(12)))
                    rpt.ParameterFields("CoVAT").CurrentValues = pvVAT
                    drCompany.Close()
                End Using

                If Len(clsForms.PrinterPO) > 0 Then
                    Try
                        rpt.PrintOptions.PrinterName = clsForms.PrinterPO
                    Catch ex As Exception
                        Throw New InvalidPrinterException(clsForms.PrinterPO)
                    End Try
                End If
                intCopies = CInt(txtNoCopies.Text)
                ' A failed print here closes the report and rethrows, leaving the order's
                ' bitPrinted unset.
                rpt.PrintToPrinter(intCopies, True, 0, 0)
                Catch
                    rpt.Close()
                    Throw
                End Try

                Try
                    If rpt IsNot Nothing Then
                        rpt.Close()
                    End If
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch ex As Exception
                End Try

                Try
                    ' Purchase orders are flagged in tblOrderDocP, matched on strOrdPDocID.
                    Dim cmdPrinted As New SqlCommand("UPDATE tblOrderDocP SET bitPrinted = 1 WHERE strOrdPDocID = @SQDocID", mSystemVariables.cn)
                    cmdPrinted.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdPrinted.ExecuteNonQuery()
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                End Try

            ElseIf TransactionType = PurchaseType.Requisition Then
                ' Requisitions are subject to the same tax-code block as purchase orders.
                If blnTaxCodeChanged Then
                    Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbCrLf & vbCrLf & "This Document needs to be Adjusted before Printing can be Actioned.")
                End If
                Dim strReportPath As String
                Dim clsForms As New clFormsSets
                ' Requisitions use the RQ template and PrinterRQ, and uFillData is given the
                ' quotes logo setting instead of the orders one.
                strReportPath = clsForms.RQ
                Dim rpt As New ReportDocument
                Try
                rpt.Load(strReportPath, OpenReportMethod.OpenReportByTempCopy)
                Dim ds As dsPurchases = uFillData(mSysVariables.PL_LogoAPQuotes)
                If ds.Tables(0).Rows.Count = 0 Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                rpt.SetDataSource(ds)

                Dim cmdCompany As New SqlCommand("SELECT * FROM tblCompany", mSystemVariables.cn)
                Dim intCopies As Integer
                ' Third copy of the company parameter mapping; keep it in step with the other two.
                Using drCompany As SqlDataReader = cmdCompany.ExecuteReader()
                    If Not drCompany.HasRows Then
                        Throw New NoDataFoundException("Company Info is Missing.")
                    End If
                    drCompany.Read()
                    Dim pvAddress1, pvAddress2, pvCity, pvProvince, pvPostal, pvPhone1, pvPhone2, pvFax, pvEmail, pvCK, pvVAT As ParameterValues
                    Try
                        Dim pvName As New ParameterValues
                        pvName.AddValue(CStr(drCompany(0)))
                        rpt.ParameterFields("CoName").CurrentValues = pvName
                    Catch ex As Exception
                    End Try
                    pvAddress1 = New ParameterValues
                    pvAddress1.AddValue(CStr(drCompany(1)))
                    rpt.ParameterFields("CoAddress1").CurrentValues = pvAddress1
                    pvAddress2 = New ParameterValues
                    pvAddress2.AddValue(CStr(drCompany(2)))
                    rpt.ParameterFields("CoAddress2").CurrentValues = pvAddress2
                    pvCity = New ParameterValues
                    pvCity.AddValue(CStr(drCompany(3)))
                    rpt.ParameterFields("CoCity").CurrentValues = pvCity
                    pvProvince = New ParameterValues
                    pvProvince.AddValue(CStr(drCompany(4)))
                    rpt.ParameterFields("CoProvince").CurrentValues = pvProvince
                    pvPostal = New ParameterValues
                    pvPostal.AddValue(CStr(drCompany(5)))
                    rpt.ParameterFields("CoPostal").CurrentValues = pvPostal
                    pvPhone1 = New ParameterValues
                    pvPhone1.AddValue(CStr(drCompany(7)))
                    rpt.ParameterFields("CoPhone1").CurrentValues = pvPhone1
                    pvPhone2 = New ParameterValues
                    pvPhone2.AddValue(CStr(drCompany(8)))
                    rpt.ParameterFields("CoPhone2").CurrentValues = pvPhone2
                    pvFax = New ParameterValues
                    pvFax.AddValue(CStr(drCompany(9)))
                    rpt.ParameterFields("CoFax").CurrentValues = pvFax
                    pvEmail = New ParameterValues
                    pvEmail.AddValue(CStr(drCompany(10)))
                    rpt.ParameterFields("CoEmail").CurrentValues = pvEmail
                    pvCK = New ParameterValues
                    pvCK.AddValue(CStr(drCompany(11)))
                    rpt.ParameterFields("CoCK").CurrentValues = pvCK
                    pvVAT = New ParameterValues
                    pvVAT.AddValue(CStr(drCompany(12)))
                    rpt.ParameterFields("CoVAT").CurrentValues = pvVAT
                    drCompany.Close()
                End Using

                If Len(clsForms.PrinterRQ) > 0 Then
                    Try
                        rpt.PrintOptions.PrinterName = clsForms.PrinterRQ
                    Catch ex As Exception
                        Throw New InvalidPrinterException(clsForms.PrinterRQ)
                    End Try
                End If
                intCopies = CInt(txtNoCopies.Text)
                rpt.PrintToPrinter(intCopies, True, 0, 0)
                Catch
                    rpt.Close()
                    Throw
                End Try

                Try
                    If rpt IsNot Nothing Then
                        rpt.Close()
                    End If
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch ex As Exception
                End Try

                Try
                    ' A printed requisition sets bitPrinted in tblOrderDocP with the same key
                    ' column as purchase orders, so both types share that table's flag.
                    Dim cmdPrinted As New SqlCommand("UPDATE tblOrderDocP SET bitPrinted = 1 WHERE strOrdPDocID = @SQDocID", mSystemVariables.cn)
                    cmdPrinted.Parameters.AddWithValue("@SQDocID", txtDocNumber.Text)
                    cmdPrinted.ExecuteNonQuery()
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                End Try
            End If

        Catch ex As Exception
            ' Every error not handled inside a branch ends here, including a missing template,
            ' empty data, a missing company row, a bad printer, a bad copy count and changed tax
            ' codes; the document then stays unflagged.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' Errors while closing are ignored, so they cannot replace an error already shown.
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch ex As Exception
            End Try
        End Try
    End Sub

#End Region

End Class
