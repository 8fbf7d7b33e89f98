' Lists the unprinted invoices, sales orders or quotes chosen in cboDocType, lets the user tick
' rows, then either prints each ticked document through a hidden sales form or marks them printed
' in a single transaction. RefreshForm rebuilds the list from the database whenever the document
' type changes, opening and closing the shared connection cn itself. During a print run the
' blnSuspendRefresh flag makes RefreshForm return at once, so the list being looped over is not
' rebuilt until the run ends. An optional batch report is built from the ticked rows' displayed
' text rather than from the database.
Imports NorreLio.Obberen.Common.Settings
Public Class frmPrintBatchesREC

    ''' <summary>
    ''' While True, RefreshForm exits without touching the list; btnPrint_Click sets it for the
    ''' print run and clears it in its Finally.
    ''' </summary>
    Private blnSuspendRefresh As Boolean = False

    Private Sub frmPrintBatches_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' BringToFront alone does not restore a minimized window, so the main form is set back to
        ' Normal first.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub frmPrintBatches_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        tslCoName.Text = mSysVariables.PL_CurrentCompanyName
        ' Setting the index raises SelectedIndexChanged when the index actually changes, and that
        ' handler performs the first load of the list.
        cboDocType.SelectedIndex = 0
    End Sub

    Private Sub cboDocType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDocType.SelectedIndexChanged
        RefreshForm()
    End Sub

    Public Sub RefreshForm()

        Dim sqlCmd As SqlClient.SqlCommand

        If blnSuspendRefresh = True Then Exit Sub

        Try
            ' The connection is opened only if needed, and the Finally closes it whatever happens,
            ' so it stays open only for this one query.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate stops repainting while rows are added; the matching EndUpdate sits in
            ' the Finally so painting resumes even after an error.
            lvwPrintBatch.BeginUpdate()
            lvwPrintBatch.Items.Clear()

            sqlCmd = New SqlClient.SqlCommand
            sqlCmd.Connection = cn

            ' All three queries return the same seven columns in the same order, which lets one
            ' reader loop fill the list; sales orders and quotes share tblOrderDoc and differ only
            ' by intDocType 1 or 2.
            Select Case cboDocType.SelectedIndex
                Case 0 ' Invoices
                    sqlCmd.CommandText = "SELECT strInvDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decTotal " & _
                                         "FROM tblInvoiceDoc " & _
                                         "WHERE (bitPrinted = 0) AND (bitHistoryTrans = 0)"
                Case 1 ' Sales Orders
                    sqlCmd.CommandText = "SELECT strOrdDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decTotal " & _
                                        "FROM tblOrderDoc " & _
                                        "WHERE (bitPrinted = 0) AND (bitCleared = 0) AND intDocType = 1"
                Case 2 ' Quotes
                    sqlCmd.CommandText = "SELECT strOrdDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decTotal " & _
                                        "FROM tblOrderDoc " & _
                                        "WHERE (bitPrinted = 0) AND (bitCleared = 0) AND intDocType = 2"
            End Select

            Using sqlRdr As SqlClient.SqlDataReader = sqlCmd.ExecuteReader
                While sqlRdr.Read
                    ' The document ID becomes the item text, which later serves as the key for
                    ' marking rows printed and for loading each document to print. Every column is
                    ' cast directly, so a NULL in any of them throws and lands in the Catch.
                    With lvwPrintBatch.Items.Add(CType(sqlRdr(0), String))
                        ' Subitems end up as 1 journal date, 2 required date, 3 user, 4 customer,
                        ' 5 reference, 6 total; a total of 1234.5 shows as "1,234.50".
                        .SubItems.Add(Format(CType(sqlRdr(1), Date), "SHORT DATE"))
                        .SubItems.Add(Format(CType(sqlRdr(2), Date), "SHORT DATE"))
                        For n As Integer = 3 To 5
                            .SubItems.Add(CType(sqlRdr(n), String))
                        Next
                        .SubItems.Add(Format(CType(sqlRdr(6), Decimal), "#,##0.00"))
                    End With
                End While
                sqlRdr.Close()
            End Using

        Catch ex As Exception
            ' Clearing here removes any rows added before the failure, so the list is never left
            ' half filled.
            lvwPrintBatch.Items.Clear()
            ErrorDialog.Show(ex, Me)
        Finally
            lvwPrintBatch.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Try
            ' Only the Checked state matters to the print and mark-printed actions, so ticking
            ' every item selects them all.
            For Each lvwItem As ListViewItem In lvwPrintBatch.Items
                lvwItem.Checked = True
            Next
        Catch
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        Dim sqlCmd As SqlClient.SqlCommand
        Dim sqlTrans As SqlClient.SqlTransaction = Nothing

        ' With nothing ticked the method leaves before asking; the question defaults to No.
        If lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub

        If MessageBox.Show("Do you wish to set all selected documents as printed?", Application.ProductName, _
                                    MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            Exit Sub
        End If

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Every update runs inside one transaction, so either all ticked documents are marked
            ' printed or, after a rollback, none are.
            sqlTrans = cn.BeginTransaction()

            ' Index 0 updates invoices; indexes 1 and 2 both update tblOrderDoc, matched by
            ' strOrdDocID alone.
            If cboDocType.SelectedIndex = 0 Then
                For Each item As ListViewItem In lvwPrintBatch.CheckedItems
                    sqlCmd = New SqlClient.SqlCommand("UPDATE tblInvoiceDoc SET bitPrinted = 1 WHERE strInvDocID = @SQDocID", cn, sqlTrans)
                    sqlCmd.Parameters.AddWithValue("@SQDocID", item.Text)
                    sqlCmd.ExecuteNonQuery()
                Next
            Else
                For Each item As ListViewItem In lvwPrintBatch.CheckedItems
                    sqlCmd = New SqlClient.SqlCommand("UPDATE tblOrderDoc SET bitPrinted = 1 WHERE strOrdDocID = @SQDocID", cn, sqlTrans)
                    sqlCmd.Parameters.AddWithValue("@SQDocID", item.Text)
                    sqlCmd.ExecuteNonQuery()
                Next
            End If

            sqlTrans.Commit()
            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception
            Try
                ' A failure while rolling back is swallowed so the dialog shows the error that
                ' caused it.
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

    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim blnPrintBatchReport As Boolean
        Dim dlgResult As DialogResult

        If lvwPrintBatch.Items.Count = 0 Then Exit Sub
        If lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub

        ' Cancel aborts before anything prints; Yes or No only decides whether the batch report
        ' follows the documents.
        dlgResult = MessageBox.Show("Include Batch List Report?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
        If dlgResult = DialogResult.Cancel Then Exit Sub
        If dlgResult = DialogResult.Yes Then blnPrintBatchReport = True
        If dlgResult = DialogResult.No Then blnPrintBatchReport = False

        Try
            ' Suspending refresh keeps lvwPrintBatch.CheckedItems unchanged while the loops below
            ' walk it.
            blnSuspendRefresh = True

            Select Case cboDocType.SelectedIndex
                Case 0
                    For Each item As ListViewItem In lvwPrintBatch.CheckedItems
                        ' Each invoice gets its own sales form; Show then Hide creates the form
                        ' and its controls without leaving it visible, and DoEvents handles
                        ' pending messages before the invoice is loaded and its print menu clicked
                        ' with messages suppressed. The inner Finally always closes the form, but
                        ' an error still escapes the loop, so later documents are not printed
                        ' while earlier ones already were.
                        With New frmSales(frmSales.SalesType.Invoice)
                            Try
                            .Show() : .Hide() : Application.DoEvents()
                            .LoadInv(item.Text)
                            .blnSupressPrintEmailMessages = True
                            .mnuFilePrint.PerformClick()
                            Finally
                            .Close()
                            End Try
                        End With
                    Next
                Case 1
                    For Each item As ListViewItem In lvwPrintBatch.CheckedItems
                        ' Same steps as for invoices, but sales orders load through LoadDocument.
                        With New frmSales(frmSales.SalesType.SalesOrder)
                            Try
                            .Show() : .Hide() : Application.DoEvents()
                            .LoadDocument(item.Text)
                            .blnSupressPrintEmailMessages = True
                            .mnuFilePrint.PerformClick()
                            Finally
                            .Close()
                            End Try
                        End With
                    Next
                Case 2
                    For Each item As ListViewItem In lvwPrintBatch.CheckedItems
                        ' Same steps again for quotes, also through LoadDocument.
                        With New frmSales(frmSales.SalesType.Quote)
                            Try
                            .Show() : .Hide() : Application.DoEvents()
                            .LoadDocument(item.Text)
                            .blnSupressPrintEmailMessages = True
                            .mnuFilePrint.PerformClick()
                            Finally
                            .Close()
                            End Try
                        End With
                    Next
            End Select

            If blnPrintBatchReport = True Then
                Dim rptPrintBatches As New crPrintBatches
                Try
                Dim ds As dsPrintBatches = uFillData()
                ' An empty dataset is raised as NoDataFoundException, which the outer Catch shows
                ' in the error dialog.
                If ds.Tables(0).Rows.Count = 0 Then Throw New NoDataFoundException("The report requested was blank and therefore cancelled.")
                Dim pv As New CrystalDecisions.Shared.ParameterValues
                rptPrintBatches.SetDataSource(ds)
                ' The current company name fills the report's CoName parameter.
                pv.AddValue(mSysVariables.PL_CurrentCompanyName)
                rptPrintBatches.ParameterFields("CoName").CurrentValues = pv
                ' Prints one collated copy; start and end page 0 ask for all pages.
                rptPrintBatches.PrintToPrinter(1, True, 0, 0)
                Finally
                Try
                    If rptPrintBatches IsNot Nothing Then rptPrintBatches.Close()
                    ' Releases the report engine's resources at once; a cleanup error is ignored
                    ' so it does not hide the outcome of printing.
                    GC.WaitForPendingFinalizers() : GC.Collect()
                Catch : End Try ' Suppress any CrystalReport cleanup errors
                End Try
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' refresh form
            blnSuspendRefresh = False
            ' The flag is cleared before RefreshAllForms so that any refresh it triggers is not
            ' skipped.
            mSystemVariables.MainForm.RefreshAllForms()
        End Try

    End Sub

    ''' <summary>
    ''' Copies each ticked row into tblBatch: the item text into column 0 and subitems 1 to 5 into
    ''' columns 1 to 5. These are the displayed strings, so dates arrive already formatted, and the
    ''' total in subitem 6 is not copied.
    ''' </summary>
    Private Function uFillData() As dsPrintBatches

        Try

            Dim ds As New dsPrintBatches
            Dim dr As System.Data.DataRow

            For Each item As ListViewItem In lvwPrintBatch.CheckedItems
                ' Rows.Add with no values appends a row of column defaults, which the loop below
                ' then fills.
                dr = ds.tblBatch.Rows.Add()
                dr(0) = item.Text
                For n As Integer = 1 To 5
                    dr(n) = item.SubItems(n).Text
                Next
            Next

            Return ds

        Catch ex As Exception
            Throw ex
        End Try

    End Function

End Class
