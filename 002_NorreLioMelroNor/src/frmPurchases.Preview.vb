' Previews the current purchase document as a Crystal report, after making sure the document has
' been recorded. If it is not yet posted, the user is asked to confirm, and the record button is
' clicked in code. Previewing goes on only if that sets blnPosted. Each of the three transaction
' types then follows the same steps: load a report template, fill it from a typed dataset, reject
' an empty result, set company parameters from the first row of tblCompany, and show the report
' modally in frmCrystalViewer. The shared connection cn is opened before this work and closed in
' the Finally block, and any exception is sent to the shared error dialog.
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports iTextSharp.text
Imports iTextSharp.text.pdf
Imports iTextSharp.text.xml

Partial Public Class frmPurchases
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Both the menu item and the toolbar button run this handler, so both paths post the document
    ''' before previewing it.
    ''' </summary>
    Private Sub mnuFilePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click
        ' A negative answer, or any answer other than OK, leaves without recording anything or
        ' showing a report.
        If blnPosted = False Then If (MessageBox.Show("This action will record the transaction. Do you wish to continue?", _
                                     Windows.Forms.Application.ProductName, MessageBoxButtons.OKCancel, _
                                     MessageBoxIcon.Question)) <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' PerformClick runs the record handler at once, on this thread, before the next line runs.
        If blnPosted = False Then
            'Post Purchase Document
            btnRecord.PerformClick()
            ' blnPosted is tested again because the record handler can fail or be cancelled and
            ' leave it False. In that case no report is built.
            If blnPosted = False Then Return
        End If
        Try
            ' The connection is opened only when it is not already open. The Finally block closes
            ' it on every path, including exceptions and the case where no branch matches.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Only the PurchaseInvoice, PurchaseOrder and Requisition types produce a report. Any
            ' other type falls through, and the handler only opens and closes the connection.
            If TransactionType = PurchaseType.PurchaseInvoice Then 'Purchase Invoice Preview Function
                'Instantiate a new ReportDocument.
                Dim CMD_NO As clFormsSets = New clFormsSets
                ' The report file path comes from the PI property of a new clFormsSets instance.
                ' The order and requisition branches use PO and RQ in the same way.
                Dim rptName As String = CMD_NO.PI
                Dim rptdoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                ' OpenReportByTempCopy makes the engine work on a temporary copy of the report
                ' file rather than on the file itself.
                rptdoc.Load(rptName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy) ' open report 

                ' The invoice branch fills its data with uFillDataInvoice. The other two branches
                ' call uFillData with a logo setting.
                Dim dst As dsPurchInv = uFillDataInvoice()
                ' Only the first table is checked. If it has no rows, the exception goes to the
                ' outer Catch, the error dialog is shown, and no viewer opens.
                If (dst.Tables(0).Rows.Count = 0) Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                rptdoc.SetDataSource(dst)
                ' Because the query uses SELECT *, every parameter below is read by column
                ' position. The column order of tblCompany must therefore match the indexes used
                ' here, and only the first row returned is used.
                Dim cm As New SqlCommand("SELECT * FROM tblCompany", cn)
                Using Rd As SqlDataReader = cm.ExecuteReader 'Load into the Reader to cycle thru values (1 row)
                    ' An empty company table stops the preview with an error, even though the
                    ' report data was found.
                    If Not Rd.HasRows Then
                        Throw New NoDataFoundException("Company Info is Missing.")
                    Else
                        Rd.Read() 'Read the Info
                        ' Only the company name is wrapped in an empty Try. If that one value
                        ' fails, for example a DBNull that CStr cannot convert, the report still
                        ' opens without the name. A failure on any of the later fields aborts the
                        ' whole preview.
                        Try
                            Dim v1 As New CrystalDecisions.Shared.ParameterValues
                            v1.AddValue(CStr(Rd(0)))
                            rptdoc.ParameterFields("CoName").CurrentValues = v1
                        Catch
                        End Try
                        Dim v2 As New CrystalDecisions.Shared.ParameterValues
                        v2.AddValue(CStr(Rd(1))) 'Address
                        rptdoc.ParameterFields("CoAddress1").CurrentValues = v2
                        Dim v3 As New CrystalDecisions.Shared.ParameterValues
                        v3.AddValue(CStr(Rd(2))) 'Address 2
                        rptdoc.ParameterFields("CoAddress2").CurrentValues = v3
                        Dim v4 As New CrystalDecisions.Shared.ParameterValues
                        v4.AddValue(CStr(Rd(3))) 'City
                        rptdoc.ParameterFields("CoCity").CurrentValues = v4
                        Dim v5 As New CrystalDecisions.Shared.ParameterValues
                        v5.AddValue(CStr(Rd(4))) 'Province
                        rptdoc.ParameterFields("CoProvince").CurrentValues = v5
                        Dim v6 As New CrystalDecisions.Shared.ParameterValues
                        v6.AddValue(CStr(Rd(5))) 'Postal Code
                        rptdoc.ParameterFields("CoPostal").CurrentValues = v6
                        Dim v7 As New CrystalDecisions.Shared.ParameterValues
                        ' Column index 6 is never read. The phone parameters start at index 7, so
                        ' the remaining parameters use indexes 7 to 12.
                        v7.AddValue(CStr(Rd(7))) 'Phone 1
                        rptdoc.ParameterFields("CoPhone1").CurrentValues = v7
                        Dim v8 As New CrystalDecisions.Shared.ParameterValues
                        v8.AddValue(CStr(Rd(8))) 'Phone 2
                        rptdoc.ParameterFields("CoPhone2").CurrentValues = v8
                        Dim v9 As New CrystalDecisions.Shared.ParameterValues
                        v9.AddValue(CStr(Rd(9))) 'Fax
                        rptdoc.ParameterFields("CoFax").CurrentValues = v9
                        Dim v10 As New CrystalDecisions.Shared.ParameterValues
                        v10.AddValue(CStr(Rd(10))) 'Email Address
                        rptdoc.ParameterFields("CoEmail").CurrentValues = v10
                        Dim v11 As New CrystalDecisions.Shared.ParameterValues
                        v11.AddValue(CStr(Rd(11))) 'Company Reg Number
                        rptdoc.ParameterFields("CoCK").CurrentValues = v11
                        Dim v12 As New CrystalDecisions.Shared.ParameterValues
                        v12.AddValue(CStr(Rd(12))) 'VAT Number
                        rptdoc.ParameterFields("CoVAT").CurrentValues = v12
                        ' The reader is closed here explicitly, and the Using block disposes it
                        ' again when it ends.
                        Rd.Close() 'close the datareader
                    End If
                End Using

                'Show the Report
                Dim newfrm As New frmCrystalViewer
                ' The viewer caption is this form's caption followed by the document number, for
                ' example "Purchase Invoice PI0001".
                newfrm.Text = Me.Text & " " & Me.txtDocNumber.Text
                newfrm.cvrReportView.ReportSource = rptdoc
                ' The viewer receives the vendor-attachment password setting and the vendor name
                ' text. It uses them on its own side; nothing else in this handler reads them.
                newfrm.IsEncryptFile = mSystemVariables.PL_IsVendAttchEmailPassword
                newfrm.straccNumber = Me.txtVendName.Text
                ' ShowDialog blocks until the viewer is closed, so the cleanup below runs only
                ' after the user has finished with the report.
                newfrm.ShowDialog(Me)
                Try
                    ' The report is closed and the viewer control disposed, then finalizers are
                    ' run and a collection is forced. Errors here are ignored, so cleanup never
                    ' reaches the error dialog.
                    If Not rptdoc Is Nothing Then rptdoc.Close()
                    newfrm.cvrReportView.Dispose()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
            ElseIf Me.TransactionType = PurchaseType.PurchaseOrder Then 'Purchase Order Preview Function
                ' The order branch refuses to preview after tax codes have been changed. This
                ' check comes after the posting step, so by this point the document may already
                ' have been recorded.
                If blnTaxCodeChanged = True Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbCrLf & vbCrLf & "This Document needs to be Adjusted before Previewing can be Actioned.")
                'Instantiate a new ReportDocument.
                Dim CMD_NO As clFormsSets = New clFormsSets
                ' The purchase order template path comes from the PO property.
                Dim rptName As String = CMD_NO.PO
                Dim rptdoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                rptdoc.Load(rptName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy) ' open report 
                ' The order dataset is filled with the purchase-order logo setting. The
                ' requisition branch passes the quotes logo setting instead.
                Dim dst As dsPurchases = uFillData(mSysVariables.PL_LogoAPOrders)
                ' As in the invoice branch, an empty first table stops the preview before the
                ' template is given any data.
                If (dst.Tables(0).Rows.Count = 0) Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                rptdoc.SetDataSource(dst)
                Dim cm As New SqlCommand("SELECT * FROM tblCompany", cn)
                ' Company parameters are mapped by the same column positions as the invoice
                ' branch, with index 6 skipped. A change to that mapping must be made in all three
                ' branches.
                Using Rd As SqlDataReader = cm.ExecuteReader 'Load into the Reader to cycle thru values (1 row)
                    If Not Rd.HasRows Then
                        Throw New NoDataFoundException("Company Info is Missing.")
                    Else
                        Rd.Read() 'Read the Info
                        ' A failure on the company name is swallowed here as well, while failures
                        ' on the other fields end the preview.
                        Try
                            Dim v1 As New CrystalDecisions.Shared.ParameterValues
                            v1.AddValue(CStr(Rd(0)))
                            rptdoc.ParameterFields("CoName").CurrentValues = v1
                        Catch
                        End Try
                        Dim v2 As New CrystalDecisions.Shared.ParameterValues
                        v2.AddValue(CStr(Rd(1))) 'Address
                        rptdoc.ParameterFields("CoAddress1").CurrentValues = v2
                        Dim v3 As New CrystalDecisions.Shared.ParameterValues
                        v3.AddValue(CStr(Rd(2))) 'Address 2
                        rptdoc.ParameterFields("CoAddress2").CurrentValues = v3
                        Dim v4 As New CrystalDecisions.Shared.ParameterValues
                        v4.AddValue(CStr(Rd(3))) 'City
                        rptdoc.ParameterFields("CoCity").CurrentValues = v4
                        Dim v5 As New CrystalDecisions.Shared.ParameterValues
                        v5.AddValue(CStr(Rd(4))) 'Province
                        rptdoc.ParameterFields("CoProvince").CurrentValues = v5
                        Dim v6 As New CrystalDecisions.Shared.ParameterValues
                        v6.AddValue(CStr(Rd(5))) 'Postal Code
                        rptdoc.ParameterFields("CoPostal").CurrentValues = v6
                        Dim v7 As New CrystalDecisions.Shared.ParameterValues
                        v7.AddValue(CStr(Rd(7))) 'Phone 1
                        rptdoc.ParameterFields("CoPhone1").CurrentValues = v7
                        Dim v8 As New CrystalDecisions.Shared.ParameterValues
                        v8.AddValue(CStr(Rd(8))) 'Phone 2
                        rptdoc.ParameterFields("CoPhone2").CurrentValues = v8
                        Dim v9 As New CrystalDecisions.Shared.ParameterValues
                        v9.AddValue(CStr(Rd(9))) 'Fax
                        rptdoc.ParameterFields("CoFax").CurrentValues = v9
                        Dim v10 As New CrystalDecisions.Shared.ParameterValues
                        v10.AddValue(CStr(Rd(10))) 'Email Address
                        rptdoc.ParameterFields("CoEmail").CurrentValues = v10
                        Dim v11 As New CrystalDecisions.Shared.ParameterValues
                        v11.AddValue(CStr(Rd(11))) 'Company Reg Number
                        rptdoc.ParameterFields("CoCK").CurrentValues = v11
                        Dim v12 As New CrystalDecisions.Shared.ParameterValues
                        v12.AddValue(CStr(Rd(12))) 'VAT Number
                        rptdoc.ParameterFields("CoVAT").CurrentValues = v12
                        Rd.Close() 'close the datareader
                    End If
                End Using

                'Show the Report
                Dim newfrm As New frmCrystalViewer
                ' The viewer caption again combines this form's caption with the document number.
                newfrm.Text = Me.Text & " " & Me.txtDocNumber.Text
                newfrm.cvrReportView.ReportSource = rptdoc
                newfrm.IsEncryptFile = mSystemVariables.PL_IsVendAttchEmailPassword
                newfrm.straccNumber = Me.txtVendName.Text
                ' Cleanup waits for the modal viewer to close, as in the invoice branch.
                newfrm.ShowDialog(Me)
                Try
                    ' Cleanup failures are swallowed in this branch as well.
                    If Not rptdoc Is Nothing Then rptdoc.Close()
                    newfrm.cvrReportView.Dispose()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
            ElseIf Me.TransactionType = PurchaseType.Requisition Then 'Purchase Raise Quote Preview Function
                ' Requisitions are blocked by the same tax-code flag, and this check also comes
                ' after posting.
                If blnTaxCodeChanged = True Then Throw New InvalidUserOperationException("Tax Codes have been amended within the Tax Code Update Function." & vbCrLf & vbCrLf & "This Document needs to be Adjusted before Previewing can be Actioned.")
                'Instantiate a new ReportDocument.
                Dim CMD_NO As clFormsSets = New clFormsSets
                ' The requisition template path comes from the RQ property.
                Dim rptName As String = CMD_NO.RQ
                Dim rptdoc As New CrystalDecisions.CrystalReports.Engine.ReportDocument
                rptdoc.Load(rptName, CrystalDecisions.Shared.OpenReportMethod.OpenReportByTempCopy) ' open report 
                ' The requisition dataset uses the quotes logo setting rather than the orders one.
                Dim dst As dsPurchases = uFillData(mSysVariables.PL_LogoAPQuotes)
                ' An empty first table cancels the requisition preview through the outer Catch.
                If (dst.Tables(0).Rows.Count = 0) Then
                    Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                End If
                rptdoc.SetDataSource(dst)
                Dim cm As New SqlCommand("SELECT * FROM tblCompany", cn)
                ' The column positions match the other two branches: 0 to 5, then 7 to 12.
                Using Rd As SqlDataReader = cm.ExecuteReader 'Load into the Reader to cycle thru values (1 row)
                    If Not Rd.HasRows Then
                        Throw New NoDataFoundException("Company Info is Missing.")
                    Else
                        Rd.Read() 'Read the Info
                        ' As in the other branches, only the company name is protected by its own
                        ' empty Try.
                        Try
                            Dim v1 As New CrystalDecisions.Shared.ParameterValues
                            v1.AddValue(CStr(Rd(0)))
                            rptdoc.ParameterFields("CoName").CurrentValues = v1
                        Catch
                        End Try
                        Dim v2 As New CrystalDecisions.Shared.ParameterValues
                        v2.AddValue(CStr(Rd(1))) 'Address
                        rptdoc.ParameterFields("CoAddress1").CurrentValues = v2
                        Dim v3 As New CrystalDecisions.Shared.ParameterValues
                        v3.AddValue(CStr(Rd(2))) 'Address 2
                        rptdoc.ParameterFields("CoAddress2").CurrentValues = v3
                        Dim v4 As New CrystalDecisions.Shared.ParameterValues
                        v4.AddValue(CStr(Rd(3))) 'City
                        rptdoc.ParameterFields("CoCity").CurrentValues = v4
                        Dim v5 As New CrystalDecisions.Shared.ParameterValues
                        v5.AddValue(CStr(Rd(4))) 'Province
                        rptdoc.ParameterFields("CoProvince").CurrentValues = v5
                        Dim v6 As New CrystalDecisions.Shared.ParameterValues
                        v6.AddValue(CStr(Rd(5))) 'Postal Code
                        rptdoc.ParameterFields("CoPostal").CurrentValues = v6
                        Dim v7 As New CrystalDecisions.Shared.ParameterValues
                        v7.AddValue(CStr(Rd(7))) 'Phone 1
                        rptdoc.ParameterFields("CoPhone1").CurrentValues = v7
                        Dim v8 As New CrystalDecisions.Shared.ParameterValues
                        v8.AddValue(CStr(Rd(8))) 'Phone 2
                        rptdoc.ParameterFields("CoPhone2").CurrentValues = v8
                        Dim v9 As New CrystalDecisions.Shared.ParameterValues
                        v9.AddValue(CStr(Rd(9))) 'Fax
                        rptdoc.ParameterFields("CoFax").CurrentValues = v9
                        Dim v10 As New CrystalDecisions.Shared.ParameterValues
                        v10.AddValue(CStr(Rd(10))) 'Email Address
                        rptdoc.ParameterFields("CoEmail").CurrentValues = v10
                        Dim v11 As New CrystalDecisions.Shared.ParameterValues
                        v11.AddValue(CStr(Rd(11))) 'Company Reg Number
                        rptdoc.ParameterFields("CoCK").CurrentValues = v11
                        Dim v12 As New CrystalDecisions.Shared.ParameterValues
                        v12.AddValue(CStr(Rd(12))) 'VAT Number
                        rptdoc.ParameterFields("CoVAT").CurrentValues = v12
                        Rd.Close() 'close the datareader
                    End If
                End Using

                'Show the Report
                Dim newfrm As New frmCrystalViewer
                ' The caption follows the same pattern of form caption plus document number.
                newfrm.Text = Me.Text & " " & Me.txtDocNumber.Text
                newfrm.cvrReportView.ReportSource = rptdoc
                newfrm.IsEncryptFile = mSystemVariables.PL_IsVendAttchEmailPassword
                newfrm.straccNumber = Me.txtVendName.Text
                ' The handler pauses here until the user closes the requisition viewer.
                newfrm.ShowDialog(Me)
                Try
                    ' The requisition cleanup matches the other branches, with errors ignored.
                    If rptdoc IsNot Nothing Then rptdoc.Close()
                    newfrm.cvrReportView.Dispose()
                    GC.WaitForPendingFinalizers()
                    GC.Collect()
                Catch
                End Try
            End If
        Catch ex As Exception
            'Error Dialog
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            ' Closing is wrapped in its own empty Try, so a failure while closing cannot escape
            ' the handler after the error dialog has already been shown.
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
End Class
