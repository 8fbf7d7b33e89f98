' Lists unprinted purchase documents of the kind chosen in cboDocType (purchase invoices, or order
' documents of type 1 or 2), lets the user check some of them, and either marks the checked ones
' as printed or prints each one. RefreshForm reloads the list from the shared connection cn,
' opening it and closing it again on every call. Printing opens a hidden frmPurchases for each
' checked document and clicks its print menu, then can print a batch list report built by
' uFillData from the same checked rows. The blnSuspendRefresh flag turns RefreshForm into a no-op
' for the length of a print run.
Imports NorreLio.Obberen

Public Class frmPrintBatchesPAY

  ''' <summary>
  ''' While True, RefreshForm returns at once without touching the list; only btnPrint_Click sets
  ''' it, and its Finally resets it.
  ''' </summary>
  Private blnSuspendRefresh As Boolean = False

  Private Sub frmPrintBatches_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
  End Sub

  Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
    If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
      mSystemVariables.MainForm.WindowState = FormWindowState.Normal
    End If
    mSystemVariables.MainForm.BringToFront()
  End Sub

  Private Sub frmPrintBatches_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    tslCoName.Text = Common.Settings.mSysVariables.PL_CurrentCompanyName
    ' Moving the index from none to 0 raises SelectedIndexChanged, so the list is filled with
    ' unprinted invoices as the form opens.
    cboDocType.SelectedIndex = 0
  End Sub

  Private Sub cboDocType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboDocType.SelectedIndexChanged
    RefreshForm()
  End Sub

  Public Sub RefreshForm()
    If Not blnSuspendRefresh Then
      Try
        If cn.State <> ConnectionState.Open Then cn.Open()
        lvwPrintBatch.BeginUpdate()
        lvwPrintBatch.Items.Clear()
        Dim cmd As New SqlClient.SqlCommand
        cmd.Connection = cn
        ' Index 0 reads invoices not yet moved to history; 1 and 2 read uncleared order documents
        ' with intDocType 1 or 2. The order queries select an empty string where invoices have a
        ' vendor invoice number, so every case yields the same seven columns read by ordinal
        ' below.
        Select Case cboDocType.SelectedIndex
          Case 0
            cmd.CommandText = "SELECT strInvPDocID, dteJournalDate, dteRequired, strUserName, strVendName, strVendInvNo, decTotal FROM tblInvoiceDocP WHERE (bitPrinted = 0) AND (bitHistoryTrans = 0)"
          Case 1
            cmd.CommandText = "SELECT strOrdPDocID, dteJournalDate, dteRequired, strUserName, strVendName, '', decTotal FROM tblOrderDocP WHERE (bitPrinted = 0) AND (bitCleared = 0) AND intDocType = 1"
          Case 2
            cmd.CommandText = "SELECT strOrdPDocID, dteJournalDate, dteRequired, strUserName, strVendName, '', decTotal FROM tblOrderDocP WHERE (bitPrinted = 0) AND (bitCleared = 0) AND intDocType = 2"
        End Select
        Using myReader As SqlClient.SqlDataReader = cmd.ExecuteReader
          While myReader.Read
            Dim Number As ListViewItem = lvwPrintBatch.Items.Add(CStr(myReader(0)))
            ' CDate fails on a NULL date, which sends control to the Catch and leaves the list
            ' empty.
            Number.SubItems.Add(Format(CDate(myReader(1)), "SHORT DATE"))
            Number.SubItems.Add(Format(CDate(myReader(2)), "SHORT DATE"))
            ' Columns 3 to 5 (user, vendor, vendor invoice number) become sub-items 3 to 5, the
            ' positions uFillData copies back.
            For n As Integer = 3 To 5
              Number.SubItems.Add(CStr(myReader(n)))
            Next
            ' A total of 1234.5 is shown as 1,234.50.
            Number.SubItems.Add(Format(CDec(myReader(6)), "#,##0.00"))
          End While
          myReader.Close()
        End Using
      Catch ex As Exception
        ' Clears rows added before the error, so a failed load never shows a partial list.
        lvwPrintBatch.Items.Clear()
        mSystemVariables.ErrorDialog.Show(ex, Me)
      Finally
        lvwPrintBatch.EndUpdate()
        ' A failure while closing is ignored so it cannot replace the error already reported.
        Try
          If cn.State <> ConnectionState.Closed Then cn.Close()
        Catch
        End Try
      End Try
    End If
  End Sub

  Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
    Try
      For Each lvi As ListViewItem In lvwPrintBatch.Items
        lvi.Checked = True
      Next
    Catch
    End Try
  End Sub

  Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click
    If lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub
    If MessageBox.Show("Do you wish to set all selected documents as printed?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = DialogResult.No Then Exit Sub
    Dim tr As SqlClient.SqlTransaction = Nothing
    Try
      If cn.State <> ConnectionState.Open Then cn.Open()
      ' All updates share one transaction, so if any fails the rollback leaves none of the checked
      ' documents marked.
      tr = cn.BeginTransaction
      ' Index 1 and 2 both update tblOrderDocP, since order documents of either type share that
      ' table and its ID column.
      If cboDocType.SelectedIndex = 0 Then
        For Each lvi As ListViewItem In lvwPrintBatch.CheckedItems
          Dim cmd As New SqlClient.SqlCommand("UPDATE tblInvoiceDocP SET bitPrinted = 1 WHERE strInvPDocID = @SQDocID", cn, tr)
          cmd.Parameters.AddWithValue("@SQDocID", lvi.Text)
          cmd.ExecuteNonQuery()
        Next
      Else
        For Each lvi As ListViewItem In lvwPrintBatch.CheckedItems
          Dim cmd As New SqlClient.SqlCommand("UPDATE tblOrderDocP SET bitPrinted = 1 WHERE strOrdPDocID = @SQDocID", cn, tr)
          cmd.Parameters.AddWithValue("@SQDocID", lvi.Text)
          cmd.ExecuteNonQuery()
        Next
      End If
      tr.Commit()
      mSystemVariables.MainForm.RefreshAllForms()
    Catch ex As Exception
      Try
        If tr IsNot Nothing Then tr.Rollback()
      Catch
      End Try
      mSystemVariables.ErrorDialog.Show(ex, Me)
    Finally
      Try
        If cn.State <> ConnectionState.Closed Then cn.Close()
      Catch
      End Try
    End Try
  End Sub

  Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
    If lvwPrintBatch.Items.Count = 0 Then Exit Sub
    If lvwPrintBatch.CheckedItems.Count = 0 Then Exit Sub
    ' Yes prints the batch list after the documents, No skips it, and Cancel stops before anything
    ' prints.
    Dim dr As DialogResult = MessageBox.Show("Include Batch List Report?", Application.ProductName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
    If dr = DialogResult.Cancel Then Exit Sub
    Dim blnPrintBatchList As Boolean
    If dr = DialogResult.Yes Then
      blnPrintBatchList = True
    ElseIf dr = DialogResult.No Then
      blnPrintBatchList = False
    End If
    Try
      ' Keeps the list and its checked items unchanged during the run, since both loops and
      ' uFillData read them.
      blnSuspendRefresh = True
      Select Case cboDocType.SelectedIndex
        Case 0
          For Each lvi As ListViewItem In lvwPrintBatch.CheckedItems
            Dim Invoices As New frmPurchases(frmPurchases.PurchaseType.PurchaseInvoice)
            Try
            ' Showing the form raises its Load before LoadPI fills it; hiding it and pumping
            ' messages keeps it out of sight.
            Invoices.Show()
            Invoices.Hide()
            Application.DoEvents()
            Invoices.LoadPI(lvi.Text)

            ' Suppress yes/no confirmation dialog boxes
            Invoices.blnSupressPrintEmailMessages = True

            Invoices.mnuFilePrint.PerformClick()
            Finally
            ' Each form is closed even if loading or printing fails, but the exception still ends
            ' the loop at the outer Catch, so later checked documents are not printed.
            Invoices.Close()
            End Try
          Next
        Case Else
          For Each lvi As ListViewItem In lvwPrintBatch.CheckedItems
            Dim Orders As frmPurchases

            Select Case cboDocType.SelectedIndex
              Case 1
                Orders = New frmPurchases(frmPurchases.PurchaseType.PurchaseOrder)
              Case 2
                Orders = New frmPurchases(frmPurchases.PurchaseType.Requisition)
              Case Else
                Throw New ArgumentException("Invalid document type.")
            End Select

            Try
            Orders.Show()
            Orders.Hide()
            Application.DoEvents()
            Orders.LoadDocument(lvi.Text)

            ' Suppress yes/no confirmation dialog boxes
            Orders.blnSupressPrintEmailMessages = True

            Orders.mnuFilePrint.PerformClick()
            Finally
            Orders.Close()
            End Try
          Next
      End Select
      If blnPrintBatchList Then
        Dim mReport As New crPrintBatches
        Try
        Dim ds As dsPrintBatches = uFillData()
        ' An empty dataset is turned into NoDataFoundException, which the outer Catch shows to the
        ' user.
        If ds.Tables(0).Rows.Count = 0 Then
          Throw New Common.Settings.NoDataFoundException("The report requested was blank and therefore cancelled.")
        End If
        mReport.SetDataSource(ds)
        Dim val As New CrystalDecisions.Shared.ParameterValues
        val.AddValue(Common.Settings.mSysVariables.PL_CurrentCompanyName)
        mReport.ParameterFields.Item("CoName").CurrentValues = val
        ' Prints one collated copy; a start and end page of 0 tells Crystal Reports to print every
        ' page.
        mReport.PrintToPrinter(1, True, 0, 0)
        Finally
        Try
          If mReport Is Nothing = False Then
            mReport.Close()
          End If
          ' Errors while closing the report or collecting are ignored so they cannot hide a
          ' printing error.
          GC.WaitForPendingFinalizers()
          GC.Collect()
        Catch
        End Try
        End Try
      End If
    Catch ex As Exception
      mSystemVariables.ErrorDialog.Show(ex, Me)
    Finally
      ' The flag is cleared before RefreshAllForms runs, so any refresh it triggers can reload
      ' this list again.
      blnSuspendRefresh = False
      mSystemVariables.MainForm.RefreshAllForms()
    End Try
  End Sub

  ''' <summary>
  ''' Adds one tblBatch row per checked item, copying the document ID into column 0 and sub-items 1
  ''' to 5 (both formatted dates, user, vendor, vendor invoice number) into columns 1 to 5; the
  ''' total in sub-item 6 is not copied, and no checked items gives an empty table.
  ''' </summary>
  Private Function uFillData() As dsPrintBatches
    Try
      Dim ds As New dsPrintBatches
      For Each lvi As ListViewItem In lvwPrintBatch.CheckedItems
        Dim row As DataRow = ds.tblBatch.Rows.Add()
        row(0) = lvi.Text
        For n As Integer = 1 To 5
          row(n) = lvi.SubItems(n).Text
        Next
      Next
      uFillData = ds
    Catch ex As Exception
      Throw ex
    End Try
  End Function
End Class
