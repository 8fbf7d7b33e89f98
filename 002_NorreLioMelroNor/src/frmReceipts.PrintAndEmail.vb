' Produces the receipt report for the current form in three ways: sent straight to a printer,
' shown in a modal viewer, or exported to PDF and mailed to the customer. Each handler first makes
' sure the transaction is recorded. It then loads the report file named by clFormsSets.RC and
' gives it a dsReceipt that uFillData builds from the receipt grid, the deposit box and the
' company logo row. Finally it sets the company and customer report parameters before output. The
' handlers share the form's connection cn: uFillData and the handlers open it when it is not open,
' and each handler closes it in its Finally block. Any failure is routed to ErrorDialog.Show after
' the report has been closed.
Imports NorreLio.Obberen.Common.Settings
Imports C1.Win.C1FlexGrid
Imports NorreLio.MelroNor.mSystemVariables
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient

Partial Public Class frmReceipts
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the report's data: one tblReceipts row per grid data row, an optional deposit row,
    ''' and a tblCompany table read from the database. blnDisplayLogo is not used to filter
    ''' anything; it is returned as a column so the report receives it through the data set. cn is
    ''' opened here when closed but never closed, so the caller must close it.
    ''' </summary>
    Private Function uFillData(ByVal blnDisplayLogo As Boolean) As dsReceipt
        Try
            Dim dsData As New dsReceipt

            ' Rows start at 1, so grid row 0 never reaches the data set; a grid holding only that
            ' row adds no receipt lines. Grid columns map to table items by position, so
            ' reordering the grid or the tblReceipts columns shifts values without any error.
            For R As Integer = 1 To Me.flxReceipts.Rows.Count - 1
                Dim tblRow As DataRow
                tblRow = dsData.tblReceipts.Rows.Add()

                ' Grid columns 0 and 1 are copied as text into items 0 and 1.
                For C As Integer = 0 To 1
                    tblRow.Item(C) = CStr(Me.flxReceipts.Item(R, C))
                Next

                ' Grid column 2 is skipped, so column 3 becomes item 2 and every later column
                ' lands one item lower.
                tblRow.Item(2) = CStr(Me.flxReceipts.Item(R, 3))

                ' Columns 4 to 8 become items 3 to 7 as decimals; CDec throws on an empty or
                ' non-numeric cell, and the exception leaves uFillData and ends in the caller's
                ' error dialog.
                For C As Integer = 4 To 8
                    If C = 5 Then
                        ' Unless column 10 holds 2, item 4 is column 5 minus column 8. For
                        ' example, column 5 = 100 and column 8 = 15 with column 10 = 1 gives 85,
                        ' while column 10 = 2 leaves 100. Column 8 itself still goes unchanged
                        ' into item 7 on the next pass.
                        If CInt(Me.flxReceipts.Item(R, 10)) <> 2 Then
                            tblRow.Item(C - 1) = CDec(Me.flxReceipts.Item(R, C)) - CDec(Me.flxReceipts.Item(R, 8))
                        Else
                            tblRow.Item(C - 1) = CDec(Me.flxReceipts.Item(R, C))
                        End If
                    Else
                        tblRow.Item(C - 1) = CDec(Me.flxReceipts.Item(R, C))
                    End If
                Next
            Next
            ' A nonzero deposit adds one extra line after all grid rows, so it prints alongside
            ' the applied lines; a zero deposit adds nothing.
            If Me.nudDeposit.Value <> 0 Then
                Dim tblRow As DataRow = dsData.tblReceipts.Rows.Add()

                tblRow.Item(0) = "Unapplied Cash"
                tblRow.Item(1) = "Deposit"
                tblRow.Item(2) = ""
                ' The deposit is negated in items 3 and 4 and kept positive in item 7, with items
                ' 5 and 6 zero; a deposit of 50 gives -50, -50, 0, 0, 50.
                tblRow.Item(3) = Me.nudDeposit.Value * -1
                tblRow.Item(4) = Me.nudDeposit.Value * -1
                tblRow.Item(5) = 0D
                tblRow.Item(6) = 0D
                tblRow.Item(7) = Me.nudDeposit.Value
            End If


            ' The company query needs cn; leaving it open here also serves the handlers' later
            ' company reader on the same connection.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' The flag is selected as a constant beside imgLogo, so every returned company row
            ' carries both the image and the flag.
            Dim cmdSQL As New SqlCommand("SELECT imgLogo, @SQbitDisplayLogo AS bitDisplayLogo FROM tblCompany", cn)

            cmdSQL.Parameters.AddWithValue("@SQbitDisplayLogo", blnDisplayLogo)
            Dim da As New SqlClient.SqlDataAdapter(cmdSQL)
            ' Fill adds a table named tblCompany to dsData with one row per company record.
            da.Fill(dsData, "tblCompany")

            Return dsData
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Prints the receipt without preview; one handler serves the File menu item and both print
    ''' buttons.
    ''' </summary>
    Private Sub mnuFilePrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePrint.Click, bmnuPrintMain.ButtonClick, bmnuPrint.Click
        ' An unposted receipt must be recorded before it can be printed. The user may cancel, and
        ' blnPosted is checked again after the record click because recording can leave it False,
        ' in which case nothing is printed.
        If blnPosted = False Then
            Dim Answer As DialogResult
            Answer = MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If Answer <> Windows.Forms.DialogResult.OK Then Exit Sub

            Me.btnRecord.PerformClick()

            If blnPosted = False Then Exit Sub
        End If

        Dim objRPT As ReportDocument = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' RC supplies the report file path here, and PrinterRC is read later as the target
            ' printer name.
            Dim ssReportLocation As clFormsSets = New clFormsSets()
            Dim ReportPath As String = ssReportLocation.RC

            objRPT = New ReportDocument

            ' OpenReportByTempCopy makes the engine work from a temporary copy rather than the
            ' file at ReportPath.
            objRPT.Load(ReportPath, OpenReportMethod.OpenReportByTempCopy)

            Dim dsData As dsReceipt

            ' The PL_LogoARReceipts setting becomes the logo flag column in tblCompany.
            dsData = Me.uFillData(NorreLio.Obberen.Common.Settings.mSysVariables.PL_LogoARReceipts)

            ' A first table with no rows cancels the report through NoDataFoundException, which is
            ' caught below and shown instead of printing a blank receipt.
            If dsData.Tables(0).Rows.Count = 0 Then
                Throw (New NorreLio.Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled."))
            Else
                objRPT.SetDataSource(dsData)
            End If

            ' Company fields are read by ordinal: columns 0 to 5 and 7 to 12, with column 6
            ' unused. The column order of tblCompany must therefore stay fixed, and only the first
            ' row returned is used.
            Dim cmdSQL As New SqlCommand("SELECT * FROM tblCompany", cn)

            Using drData As SqlDataReader = cmdSQL.ExecuteReader
                ' Without a company row the header parameters cannot be filled, so the print stops
                ' with its own message.
                If drData.HasRows = False Then Throw (New NorreLio.Obberen.Common.Settings.NoDataFoundException("Company Info is Missing."))

                drData.Read()
                Dim pvCoName As ParameterValues = New ParameterValues
                ' CStr throws on a database null, so each of these company columns must hold a
                ' value or the whole print ends in the error dialog. Each parameter name must
                ' match a parameter defined in the report file.
                pvCoName.AddValue(CStr(drData.Item(0)))
                objRPT.ParameterFields.Item("CoName").CurrentValues = pvCoName
                Dim pvCoAddress1 As ParameterValues = New ParameterValues
                pvCoAddress1.AddValue(CStr(drData.Item(1)))
                objRPT.ParameterFields.Item("CoAddress1").CurrentValues = pvCoAddress1
                Dim pvCoAddress2 As ParameterValues = New ParameterValues
                pvCoAddress2.AddValue(CStr(drData.Item(2)))
                objRPT.ParameterFields.Item("CoAddress2").CurrentValues = pvCoAddress2
                Dim pvCoCity As ParameterValues = New ParameterValues
                pvCoCity.AddValue(CStr(drData.Item(3)))
                objRPT.ParameterFields.Item("CoCity").CurrentValues = pvCoCity
                Dim pvCoProvince As ParameterValues = New ParameterValues
                pvCoProvince.AddValue(CStr(drData.Item(4)))
                objRPT.ParameterFields.Item("CoProvince").CurrentValues = pvCoProvince
                Dim pvCoPostal As ParameterValues = New ParameterValues
                pvCoPostal.AddValue(CStr(drData.Item(5)))
                objRPT.ParameterFields.Item("CoPostal").CurrentValues = pvCoPostal
                Dim pvCoPhone1 As ParameterValues = New ParameterValues
                pvCoPhone1.AddValue(CStr(drData.Item(7)))
                objRPT.ParameterFields.Item("CoPhone1").CurrentValues = pvCoPhone1
                Dim pvCoPhone2 As ParameterValues = New ParameterValues
                pvCoPhone2.AddValue(CStr(drData.Item(8)))
                objRPT.ParameterFields.Item("CoPhone2").CurrentValues = pvCoPhone2
                Dim pvCoFax As ParameterValues = New ParameterValues
                pvCoFax.AddValue(CStr(drData.Item(9)))
                objRPT.ParameterFields.Item("CoFax").CurrentValues = pvCoFax
                Dim pvCoEmail As ParameterValues = New ParameterValues
                pvCoEmail.AddValue(CStr(drData.Item(10)))
                objRPT.ParameterFields.Item("CoEmail").CurrentValues = pvCoEmail
                Dim pvCoCK As ParameterValues = New ParameterValues
                pvCoCK.AddValue(CStr(drData.Item(11)))
                objRPT.ParameterFields.Item("CoCK").CurrentValues = pvCoCK
                Dim pvCoVAT As ParameterValues = New ParameterValues
                pvCoVAT.AddValue(CStr(drData.Item(12)))
                objRPT.ParameterFields.Item("CoVAT").CurrentValues = pvCoVAT
                drData.Close()
            End Using

            ' Customer name, date and total come straight from the form controls. Reference joins
            ' source document and comment with ", ", so "A" and "B" give "A, B", and an empty
            ' comment still leaves the trailing separator.
            Dim pvCustomer As ParameterValues = New ParameterValues
            pvCustomer.AddValue(txtCustName.Text)
            objRPT.ParameterFields.Item("Customer").CurrentValues = pvCustomer
            Dim pvReference As ParameterValues = New ParameterValues
            pvReference.AddValue(Me.txtSourceDoc.Text + ", " + Me.txtComment.Text)
            objRPT.ParameterFields.Item("Reference").CurrentValues = pvReference
            Dim pvDate As ParameterValues = New ParameterValues
            pvDate.AddValue(Me.dtpDocDate.Value)
            objRPT.ParameterFields.Item("Date").CurrentValues = pvDate
            Dim pvReceiptTotal As ParameterValues = New ParameterValues
            pvReceiptTotal.AddValue(Me.nudTotal.Value)
            objRPT.ParameterFields.Item("ReceiptTotal").CurrentValues = pvReceiptTotal

            'Printing
            If Len(ssReportLocation.PrinterRC) > 0 Then
                ' A printer name the engine rejects is rethrown as InvalidPrinterException
                ' carrying that name. With no name configured, the printer is left as the loaded
                ' report has it.
                Try
                    objRPT.PrintOptions.PrinterName = ssReportLocation.PrinterRC
                Catch ex As Exception
                    Throw (New NorreLio.Obberen.Common.Settings.InvalidPrinterException(ssReportLocation.PrinterRC))
                End Try
            End If
            ' Prints one copy, collated; start and end page 0 print every page.
            objRPT.PrintToPrinter(1, True, 0, 0)

            ' Cleanup after a successful print: errors while closing the report or collecting are
            ' swallowed, so a print that succeeded never shows an error dialog.
            Try
                If Not objRPT Is Nothing Then
                    objRPT.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

        Catch ex As Exception
            ' On any failure the report is closed first, ignoring close errors, and then the
            ' original exception is shown.
            Try
                If Not objRPT Is Nothing Then objRPT.Close()
            Catch
            End Try
            Call ErrorDialog.Show(ex, Me)
        Finally
            ' cn is closed on every path, including when uFillData opened it and then failed.
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Builds the same report as printing but shows it in a modal viewer instead of sending it to a
    ''' printer; recording is confirmed the same way first.
    ''' </summary>
    Private Sub mnuFilePreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFilePreview.Click, bmnuPreview.Click
        If blnPosted = False Then
            Dim Answer As DialogResult
            Answer = MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If Answer <> Windows.Forms.DialogResult.OK Then Exit Sub

            Me.btnRecord.PerformClick()

            If blnPosted = False Then Exit Sub
        End If

        Dim ssReportLocation As clFormsSets
        Dim ReportPath As String

        ' The settings read gets its own Try so that a failure there exits before cn is opened or
        ' a report is created.
        Try
            ssReportLocation = New clFormsSets()
            ReportPath = ssReportLocation.RC
        Catch ex As Exception
            Call ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        Dim objRPT As ReportDocument = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            objRPT = New ReportDocument

            objRPT.Load(ReportPath, OpenReportMethod.OpenReportByTempCopy)

            Dim dsData As dsReceipt

            ' Same data and blank check as printing.
            dsData = Me.uFillData(NorreLio.Obberen.Common.Settings.mSysVariables.PL_LogoARReceipts)

            If dsData.Tables(0).Rows.Count = 0 Then
                Throw (New NorreLio.Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled."))
            Else
                objRPT.SetDataSource(dsData)
            End If

            Dim cmdSQL As New SqlCommand("SELECT * FROM tblCompany", cn)

            ' Company columns are read by the same ordinals as in printing and carry the same null
            ' rule.
            Using drData As SqlDataReader = cmdSQL.ExecuteReader
                If drData.HasRows = False Then Throw (New NorreLio.Obberen.Common.Settings.NoDataFoundException("Company Info is Missing."))

                drData.Read()
                Dim pvCoName As ParameterValues = New ParameterValues
                pvCoName.AddValue(CStr(drData.Item(0)))
                objRPT.ParameterFields.Item("CoName").CurrentValues = pvCoName
                Dim pvCoAddress1 As ParameterValues = New ParameterValues
                pvCoAddress1.AddValue(CStr(drData.Item(1)))
                objRPT.ParameterFields.Item("CoAddress1").CurrentValues = pvCoAddress1
                Dim pvCoAddress2 As ParameterValues = New ParameterValues
                pvCoAddress2.AddValue(CStr(drData.Item(2)))
                objRPT.ParameterFields.Item("CoAddress2").CurrentValues = pvCoAddress2
                Dim pvCoCity As ParameterValues = New ParameterValues
                pvCoCity.AddValue(CStr(drData.Item(3)))
                objRPT.ParameterFields.Item("CoCity").CurrentValues = pvCoCity
                Dim pvCoProvince As ParameterValues = New ParameterValues
                pvCoProvince.AddValue(CStr(drData.Item(4)))
                objRPT.ParameterFields.Item("CoProvince").CurrentValues = pvCoProvince
                Dim pvCoPostal As ParameterValues = New ParameterValues
                pvCoPostal.AddValue(CStr(drData.Item(5)))
                objRPT.ParameterFields.Item("CoPostal").CurrentValues = pvCoPostal
                Dim pvCoPhone1 As ParameterValues = New ParameterValues
                pvCoPhone1.AddValue(CStr(drData.Item(7)))
                objRPT.ParameterFields.Item("CoPhone1").CurrentValues = pvCoPhone1
                Dim pvCoPhone2 As ParameterValues = New ParameterValues
                pvCoPhone2.AddValue(CStr(drData.Item(8)))
                objRPT.ParameterFields.Item("CoPhone2").CurrentValues = pvCoPhone2
                Dim pvCoFax As ParameterValues = New ParameterValues
                pvCoFax.AddValue(CStr(drData.Item(9)))
                objRPT.ParameterFields.Item("CoFax").CurrentValues = pvCoFax
                Dim pvCoEmail As ParameterValues = New ParameterValues
                pvCoEmail.AddValue(CStr(drData.Item(10)))
                objRPT.ParameterFields.Item("CoEmail").CurrentValues = pvCoEmail
                Dim pvCoCK As ParameterValues = New ParameterValues
                pvCoCK.AddValue(CStr(drData.Item(11)))
                objRPT.ParameterFields.Item("CoCK").CurrentValues = pvCoCK
                Dim pvCoVAT As ParameterValues = New ParameterValues
                pvCoVAT.AddValue(CStr(drData.Item(12)))
                objRPT.ParameterFields.Item("CoVAT").CurrentValues = pvCoVAT
                drData.Close()
            End Using

            Dim pvCustomer As ParameterValues = New ParameterValues
            pvCustomer.AddValue(txtCustName.Text)
            objRPT.ParameterFields.Item("Customer").CurrentValues = pvCustomer
            Dim pvReference As ParameterValues = New ParameterValues
            pvReference.AddValue(Me.txtSourceDoc.Text + ", " + Me.txtComment.Text)
            objRPT.ParameterFields.Item("Reference").CurrentValues = pvReference
            Dim pvDate As ParameterValues = New ParameterValues
            pvDate.AddValue(Me.dtpDocDate.Value)
            objRPT.ParameterFields.Item("Date").CurrentValues = pvDate
            Dim pvReceiptTotal As ParameterValues = New ParameterValues
            pvReceiptTotal.AddValue(Me.nudTotal.Value)
            objRPT.ParameterFields.Item("ReceiptTotal").CurrentValues = pvReceiptTotal

            ' The viewer takes the open report as its source. IsEncryptFile comes from the
            ' customer-attachment password setting and straccNumber from the customer name.
            ' ShowDialog blocks, so the report stays open until the user closes the viewer.
            Dim frmPreview As New frmCrystalViewer
            frmPreview.Text = "Receipt"
            frmPreview.cvrReportView.ReportSource = objRPT
            frmPreview.IsEncryptFile = mSystemVariables.PL_IsCustAttchEmailPassword
            frmPreview.straccNumber = txtCustName.Text
            frmPreview.ShowDialog(Me)

            ' On return the report is closed before the viewer's report control is disposed. The
            ' viewer form's Dispose sits outside this swallowing Try, so it runs even if that
            ' cleanup fails.
            Try
                If Not objRPT Is Nothing Then
                    objRPT.Close()
                End If
                frmPreview.cvrReportView.Dispose()
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try
            frmPreview.Dispose()
        Catch ex As Exception
            ' Same failure handling as printing: close quietly, then show the error.
            Try
                If Not objRPT Is Nothing Then objRPT.Close()
            Catch
            End Try
            Call ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Exports the receipt to PDF and mails it to the customer; recording is confirmed the same way
    ''' first.
    ''' </summary>
    Private Sub mnuFileEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileEmail.Click, bmnuEmail.Click
        If blnPosted = False Then
            Dim Answer As DialogResult
            Answer = MessageBox.Show("This action will record the transaction. Do you wish to continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question)
            If Answer <> Windows.Forms.DialogResult.OK Then Exit Sub

            Me.btnRecord.PerformClick()

            If blnPosted = False Then Exit Sub
        End If

        Dim objRPT As ReportDocument = Nothing
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()

            Dim ssReportLocation As clFormsSets = New clFormsSets()
            Dim ReportPath As String = ssReportLocation.RC

            Dim strEmail As String

            ' The address is looked up by exact customer name. Any failure, including a database
            ' null that CStr cannot convert, sets strEmail to an empty string, and the mail is
            ' still attempted with that value.
            Try
                Dim cmd As New SqlCommand("SELECT strEmail FROM tblCustomers WHERE strCustName = @SQCustID", cn)
                cmd.Parameters.AddWithValue("@SQCustID", Me.txtCustName.Text)
                strEmail = CStr(cmd.ExecuteScalar)
            Catch ex As Exception
                strEmail = ""
            End Try

            Dim objEmail As New clEmail

            objRPT = New ReportDocument

            ' The report is loaded and filled exactly as for printing, with the same blank-report
            ' and company-row checks.
            objRPT.Load(ReportPath, OpenReportMethod.OpenReportByTempCopy)

            Dim dsData As dsReceipt

            dsData = Me.uFillData(NorreLio.Obberen.Common.Settings.mSysVariables.PL_LogoARReceipts)

            If dsData.Tables(0).Rows.Count = 0 Then
                Throw (New NorreLio.Obberen.Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled."))
            Else
                objRPT.SetDataSource(dsData)
            End If

            Dim cmdSQL As New SqlCommand("SELECT * FROM tblCompany", cn)

            ' Company columns are read by the same fixed ordinals, and a null in any of them stops
            ' the email.
            Using drData As SqlDataReader = cmdSQL.ExecuteReader
                If drData.HasRows = False Then Throw (New NorreLio.Obberen.Common.Settings.NoDataFoundException("Company Info is Missing."))

                drData.Read()
                Dim pvCoName As ParameterValues = New ParameterValues
                pvCoName.AddValue(CStr(drData.Item(0)))
                objRPT.ParameterFields.Item("CoName").CurrentValues = pvCoName
                Dim pvCoAddress1 As ParameterValues = New ParameterValues
                pvCoAddress1.AddValue(CStr(drData.Item(1)))
                objRPT.ParameterFields.Item("CoAddress1").CurrentValues = pvCoAddress1
                Dim pvCoAddress2 As ParameterValues = New ParameterValues
                pvCoAddress2.AddValue(CStr(drData.Item(2)))
                objRPT.ParameterFields.Item("CoAddress2").CurrentValues = pvCoAddress2
                Dim pvCoCity As ParameterValues = New ParameterValues
                pvCoCity.AddValue(CStr(drData.Item(3)))
                objRPT.ParameterFields.Item("CoCity").CurrentValues = pvCoCity
                Dim pvCoProvince As ParameterValues = New ParameterValues
                pvCoProvince.AddValue(CStr(drData.Item(4)))
                objRPT.ParameterFields.Item("CoProvince").CurrentValues = pvCoProvince
                Dim pvCoPostal As ParameterValues = New ParameterValues
                pvCoPostal.AddValue(CStr(drData.Item(5)))
                objRPT.ParameterFields.Item("CoPostal").CurrentValues = pvCoPostal
                Dim pvCoPhone1 As ParameterValues = New ParameterValues
                pvCoPhone1.AddValue(CStr(drData.Item(7)))
                objRPT.ParameterFields.Item("CoPhone1").CurrentValues = pvCoPhone1
                Dim pvCoPhone2 As ParameterValues = New ParameterValues
                pvCoPhone2.AddValue(CStr(drData.Item(8)))
                objRPT.ParameterFields.Item("CoPhone2").CurrentValues = pvCoPhone2
                Dim pvCoFax As ParameterValues = New ParameterValues
                pvCoFax.AddValue(CStr(drData.Item(9)))
                objRPT.ParameterFields.Item("CoFax").CurrentValues = pvCoFax
                Dim pvCoEmail As ParameterValues = New ParameterValues
                pvCoEmail.AddValue(CStr(drData.Item(10)))
                objRPT.ParameterFields.Item("CoEmail").CurrentValues = pvCoEmail
                Dim pvCoCK As ParameterValues = New ParameterValues
                pvCoCK.AddValue(CStr(drData.Item(11)))
                objRPT.ParameterFields.Item("CoCK").CurrentValues = pvCoCK
                Dim pvCoVAT As ParameterValues = New ParameterValues
                pvCoVAT.AddValue(CStr(drData.Item(12)))
                objRPT.ParameterFields.Item("CoVAT").CurrentValues = pvCoVAT
                drData.Close()
            End Using

            Dim pvCustomer As ParameterValues = New ParameterValues
            pvCustomer.AddValue(txtCustName.Text)
            objRPT.ParameterFields.Item("Customer").CurrentValues = pvCustomer
            Dim pvReference As ParameterValues = New ParameterValues
            pvReference.AddValue(Me.txtSourceDoc.Text + ", " + Me.txtComment.Text)
            objRPT.ParameterFields.Item("Reference").CurrentValues = pvReference
            Dim pvDate As ParameterValues = New ParameterValues
            pvDate.AddValue(Me.dtpDocDate.Value)
            objRPT.ParameterFields.Item("Date").CurrentValues = pvDate
            Dim pvReceiptTotal As ParameterValues = New ParameterValues
            pvReceiptTotal.AddValue(Me.nudTotal.Value)
            objRPT.ParameterFields.Item("ReceiptTotal").CurrentValues = pvReceiptTotal

            Dim strFilePath As String
            ' The PDF is written under a fixed name in the user's Internet cache folder, so each
            ' email export overwrites the previous Receipt.pdf.
            strFilePath = System.Environment.GetFolderPath(Environment.SpecialFolder.InternetCache) + "\Receipt.pdf"
            objRPT.ExportToDisk(ExportFormatType.PortableDocFormat, strFilePath)

            ' SendMail receives the customer address, a subject built from the current company
            ' name, the ReceivablesEmail setting from clFormsSets, and the path of the exported
            ' file.
            objEmail.SendMail(strEmail, "Receipt from " & mSysVariables.PL_CurrentCompanyName, ssReportLocation.ReceivablesEmail, strFilePath)

            ' The report is closed only after sending, and cleanup errors are swallowed as in
            ' printing.
            Try
                If Not objRPT Is Nothing Then
                    objRPT.Close()
                End If
                GC.WaitForPendingFinalizers()
                GC.Collect()
            Catch
            End Try

        Catch ex As Exception
            ' A failure in lookup, export or sending closes the report and shows the error; cn is
            ' then closed in Finally.
            Try
                If Not objRPT Is Nothing Then objRPT.Close()
            Catch
            End Try
            Call ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

End Class
