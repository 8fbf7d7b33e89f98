' Lists the invoices, sales orders or quotes that are not yet flagged as emailed, depending on the
' document-type combo, and lets the user check rows to act on. Checked rows can either be flagged
' as emailed in the database inside one transaction, or emailed one by one through a hidden sales
' form. The shared connection cn is opened on demand and closed again at the end of every
' operation. blnSuspendRefresh stops RefreshForm from rebuilding the list while a batch email
' walks its checked items.
Imports System.Data.SqlClient

Public Class frmEmailBatchesREC

    ''' <summary>
    ''' While True, RefreshForm returns at once, so the list whose CheckedItems the email loop is
    ''' walking is not cleared and rebuilt partway through the loop.
    ''' </summary>
    Dim blnSuspendRefresh As Boolean = False

#Region " Form Events "


    Private Sub frmEmailBatchesREC_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

    End Sub

    Private Sub btnHome_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHome.Click
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub frmEmailBatchesREC_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        tslCoName.Text = Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName
        ' Changing the index raises SelectedIndexChanged, whose handler calls RefreshForm, so the
        ' form opens already showing the first document type.
        cboDocType.SelectedIndex = 0

    End Sub
#End Region

#Region " Control Events "
    Private Sub cboDocType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboDocType.SelectedIndexChanged

        ' Refresh the list of documents
        RefreshForm()

    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the list from the query matching the combo index and shows each document's ID, two
    ''' dates, three text columns and its total; it does nothing while blnSuspendRefresh is set.
    ''' </summary>
    Public Sub RefreshForm()

        ' =====================================================================
        ' Display - List the documents not yet emailed
        ' =====================================================================

        If blnSuspendRefresh Then
            Exit Sub
        End If

        
        Try

            ' The connection is opened only if needed and is closed in the Finally block, whatever
            ' the outcome.
            If cn.State <> ConnectionState.Open Then cn.Open()

            ' BeginUpdate is paired with EndUpdate in Finally, so the list redraws even if the
            ' query fails.
            lvwEmailBatch.BeginUpdate()
            lvwEmailBatch.Items.Clear()

            Dim cm As New SqlCommand

            cm.Connection = cn

            ' Index 0 reads unemailed invoices that are not history; index 1 and index 2 read
            ' uncleared order documents with intDocType 1 and 2 respectively.
            Select Case Me.cboDocType.SelectedIndex
                Case 0
                    cm.CommandText = "SELECT strInvDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decTotal" & _
                                     " FROM tblInvoiceDoc WHERE (bitEmailed = 0) AND (bitHistoryTrans = 0)"
                Case 1
                    cm.CommandText = "SELECT strOrdDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decTotal" & _
                                     " FROM tblOrderDoc WHERE (bitEmailed = 0) AND (bitCleared = 0) AND intDocType = 1"
                Case 2
                    cm.CommandText = "SELECT strOrdDocID, dteJournalDate, dteRequired, strUserName, strCustName, strReference, decTotal" & _
                                                         " FROM tblOrderDoc WHERE (bitEmailed = 0) AND (bitCleared = 0) AND intDocType = 2"

            End Select

            Using dr As SqlDataReader = cm.ExecuteReader

                Do While dr.Read

                    ' The document ID becomes the item Text, which the mark-as-emailed and email
                    ' buttons use as the key for each row.
                    Dim itm As ListViewItem = lvwEmailBatch.Items.Add(CStr(dr(0)))

                    ' Dates use VB's named "SHORT DATE" format. A NULL in any column makes the
                    ' cast throw, and the Catch then clears the partly filled list.
                    itm.SubItems.Add(Format(CDate(dr(1)), "SHORT DATE"))
                    itm.SubItems.Add(Format(CDate(dr(2)), "SHORT DATE"))

                    For i As Integer = 3 To 5
                        itm.SubItems.Add(CStr(dr(i)))
                    Next

                    ' The total is shown with thousands separators and two decimals, so 1234.5
                    ' displays as "1,234.50".
                    itm.SubItems.Add(Format(CDec(dr(6)), "#,##0.00"))


                Loop

                dr.Close()

            End Using

        Catch ex As Exception

            ' The list is emptied so that no half-loaded list stays on screen after an error.
            lvwEmailBatch.Items.Clear()
            mSystemVariables.ErrorDialog.Show(ex, Me)

        Finally
            lvwEmailBatch.EndUpdate()
            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try

        End Try

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Try
            For Each li As ListViewItem In lvwEmailBatch.Items
                li.Checked = True
            Next
        Catch
        End Try
    End Sub

    Private Sub btnRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemove.Click

        ' OrElse means no prompt appears when nothing is checked. The dialog defaults to No, so
        ' pressing Enter cancels.
        If lvwEmailBatch.CheckedItems.Count = 0 OrElse _
            MessageBox.Show("Do you wish to set all selected documents as emailed?", Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.No Then Exit Sub

        Dim tnx As SqlTransaction = Nothing

        Try

            If cn.State <> ConnectionState.Open Then cn.Open()

            ' Every UPDATE runs in this one transaction, so either all checked documents are
            ' flagged or, after the rollback, none are.
            tnx = cn.BeginTransaction

            If Me.cboDocType.SelectedIndex = 0 Then
                For Each li As ListViewItem In lvwEmailBatch.CheckedItems
                    ' Each checked row's ID is passed as a parameter, one UPDATE per row.
                    Dim cm As New SqlCommand("UPDATE tblInvoiceDoc SET bitEmailed = 1 WHERE strInvDocID = @SQDocID", cn, tnx)
                    cm.Parameters.AddWithValue("@SQDocID", li.Text)
                    cm.ExecuteNonQuery()
                Next
            Else
                For Each li As ListViewItem In lvwEmailBatch.CheckedItems
                    Dim cmOrd As New SqlCommand("UPDATE tblOrderDoc SET bitEmailed = 1 WHERE strOrdDocID = @SQDocID", cn, tnx)
                    cmOrd.Parameters.AddWithValue("@SQDocID", li.Text)
                    cmOrd.ExecuteNonQuery()
                Next
            End If

            tnx.Commit()

            mSystemVariables.MainForm.RefreshAllForms()

        Catch ex As Exception

            'Roll back changes on error
            Try : If Not tnx Is Nothing Then tnx.Rollback()
            Catch : End Try

            mSystemVariables.ErrorDialog.Show(ex, Me)

        Finally

            Try : If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch : End Try

        End Try

    End Sub

    Private Sub btnEmail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmail.Click

        ' With no checked rows there is nothing to email, so the flag and the final refresh are
        ' skipped.
        If lvwEmailBatch.Items.Count = 0 OrElse lvwEmailBatch.CheckedItems.Count = 0 Then Exit Sub

        Try
            blnSuspendRefresh = True
            Select Case cboDocType.SelectedIndex

                Case 0

                    For Each li As ListViewItem In lvwEmailBatch.CheckedItems
                        Dim frm As New frmSales(frmSales.SalesType.Invoice)
                        Try
                        ' Show raises the form's Load event before the document is loaded. Hide
                        ' keeps it off screen, and DoEvents lets pending messages be processed
                        ' first.
                        frm.Show() : frm.Hide() : Application.DoEvents()
                        frm.LoadInv(li.Text)
                        ' This is set after loading and before the email menu click is performed,
                        ' so the emailing run by PerformClick sees it.
                        frm.blnSupressPrintEmailMessages = True
                        frm.mnuFileEmail.PerformClick()
                        Finally
                        ' Each form is closed even if loading or emailing throws. The exception
                        ' then leaves the loop, so the remaining checked rows are not emailed.
                        frm.Close()
                        End Try
                    Next

                Case 1

                    For Each li As ListViewItem In lvwEmailBatch.CheckedItems
                        Dim frmOrder As New frmSales(frmSales.SalesType.SalesOrder)
                        Try
                        frmOrder.Show() : frmOrder.Hide() : Application.DoEvents()
                        frmOrder.LoadDocument(li.Text)
                        frmOrder.blnSupressPrintEmailMessages = True
                        frmOrder.mnuFileEmail.PerformClick()
                        Finally
                        frmOrder.Close()
                        End Try
                    Next

                Case 2

                    For Each li As ListViewItem In lvwEmailBatch.CheckedItems
                        Dim frmQuote As New frmSales(frmSales.SalesType.Quote)
                        Try
                        frmQuote.Show() : frmQuote.Hide() : Application.DoEvents()
                        frmQuote.LoadDocument(li.Text)
                        frmQuote.blnSupressPrintEmailMessages = True
                        frmQuote.mnuFileEmail.PerformClick()
                        Finally
                        frmQuote.Close()
                        End Try
                    Next

            End Select

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)

        Finally
            ' This is reset in Finally so that later refreshes work even after a failure, and then
            ' every open form is refreshed.
            blnSuspendRefresh = False
            mSystemVariables.MainForm.RefreshAllForms()
        End Try

    End Sub

    
End Class
