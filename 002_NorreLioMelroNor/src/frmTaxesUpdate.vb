' Replaces one tax code with another across the customer or vendor master file and their open or
' saved documents, with all changes made in one database transaction. Choosing the Customers or
' Vendors option reloads both tax-code lists with the codes allowed for that side and preselects
' that side's default in the From list. Every selection or checkbox change reruns GoodToGo, which
' enables OK only when both codes and at least one document kind are chosen. OK first checks that
' the two codes differ and agree on inclusive pricing, then runs up to six UPDATE statements in
' fixed order, writing each row count into the matching checkbox caption. Each visible combo box
' has a hidden twin filled in step, so the same index gives the display text and the bare code.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common
Imports NorreLio.Obberen.Common.Settings
Imports NorreLio.MelroNor.Classes

Public Class frmTaxesUpdate

    Private Sub frmTaxesUpdate_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        Me.lblStatus.Text = ""
        ' Checking the option raises optCustomers_CheckedChanged, which performs the first load of
        ' the tax-code lists.
        Me.optCustomers.Checked = True
    End Sub

    ''' <summary>
    ''' CheckedChanged also fires when the option is unchecked; the Checked test ignores that event,
    ''' and the gbModule.Enabled test ignores changes while OK_Button_Click has the group disabled.
    ''' </summary>
    Private Sub optCustomers_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optCustomers.CheckedChanged
        If Me.gbModule.Enabled AndAlso Me.optCustomers.Checked = True Then
            Me.chkMasterfile.Checked = True
            Me.chkOpenOrders.Checked = True
            Me.chkOpenQuotes.Checked = True
            Me.chkRecallInvoices.Checked = True
            Me.chkRecallJE.Checked = True
            ' Text and Tag are set together because the Tag holds the bare caption that the update
            ' run and RestoreDocumentCaptions read back.
            Me.chkRecallRecPayJnl.Text = "Saved Receipt Journals"
            Me.chkRecallRecPayJnl.Tag = Me.chkRecallRecPayJnl.Text
            Me.chkRecallRecPayJnl.Checked = True

            ' Stays 0 when no row carries the default flag, so the first code is selected. If
            ' several rows are flagged, the last one wins: rows A, B (default), C give 1.
            Dim intIndex As Integer = 0
            Try
                If Cn.State <> ConnectionState.Open Then Cn.Open()
                Me.cboTaxCodeFrom.Items.Clear()
                Me.cboTaxCodeFromHidden.Items.Clear()
                Me.cboTaxCodeTo.Items.Clear()
                Me.cboTaxCodeToHidden.Items.Clear()
                ' Customer lists admit intAllowedJournals 0 or 1, and vendor lists admit 0 or 2,
                ' so a code with 0 appears on both sides. Column 0 is the display text, column 1
                ' is the bare code and column 2 is the default flag.
                Dim sqCm As New SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode, bitDefCustomers FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 1 ORDER BY strTaxCode", Cn)
                Using dtr As SqlDataReader = sqCm.ExecuteReader
                    Do While dtr.Read
                        ' Items.Add returns the new item's index. All four lists gain one item per
                        ' row, so this index points to the same code in each of them.
                        Dim intIndx As Integer = Me.cboTaxCodeFrom.Items.Add(CStr(dtr.Item(0)))
                        Me.cboTaxCodeFromHidden.Items.Add(CStr(dtr.Item(1)))
                        Me.cboTaxCodeTo.Items.Add(CStr(dtr.Item(0)))
                        Me.cboTaxCodeToHidden.Items.Add(CStr(dtr.Item(1)))
                        ' A NULL flag makes CBool throw. That ends the load and shows the error,
                        ' keeping the rows already added.
                        If CBool(dtr.Item(2)) Then
                            intIndex = intIndx
                        End If
                    Loop
                    dtr.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    ' Close errors are swallowed so they cannot replace the original error or skip
                    ' the selection step below.
                    If Cn.State <> ConnectionState.Closed Then Cn.Close()
                Catch
                End Try
            End Try

            ' Setting SelectedIndex raises cboTaxCodeFrom_SelectedIndexChanged, which syncs the
            ' hidden list. The To list was cleared and has no selection, so the user must pick a
            ' To code before OK can be enabled.
            If Me.cboTaxCodeFrom.Items.Count > 0 Then
                Me.cboTaxCodeFrom.SelectedIndex = intIndex
            End If

            ' Needed even when the From list is empty, because then no selection event fires to
            ' refresh OK.
            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the customer handler, but uses the vendor caption, the bitDefVendors default flag
    ''' and intAllowedJournals 0 or 2.
    ''' </summary>
    Private Sub optVendors_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles optVendors.CheckedChanged
        If Me.gbModule.Enabled AndAlso Me.optVendors.Checked = True Then
            Me.chkMasterfile.Checked = True
            Me.chkOpenOrders.Checked = True
            Me.chkOpenQuotes.Checked = True
            Me.chkRecallInvoices.Checked = True
            Me.chkRecallJE.Checked = True
            Me.chkRecallRecPayJnl.Text = "Saved Payment Journals"
            Me.chkRecallRecPayJnl.Tag = Me.chkRecallRecPayJnl.Text
            Me.chkRecallRecPayJnl.Checked = True

            Dim intIndex As Integer = 0
            Try
                If Cn.State <> ConnectionState.Open Then Cn.Open()
                Me.cboTaxCodeFrom.Items.Clear()
                Me.cboTaxCodeFromHidden.Items.Clear()
                Me.cboTaxCodeTo.Items.Clear()
                Me.cboTaxCodeToHidden.Items.Clear()
                Dim sqCm As New SqlCommand("SELECT strTaxCode + ' - ' + strDescription, strTaxCode, bitDefVendors FROM tblTaxCodes WHERE intAllowedJournals = 0 OR intAllowedJournals = 2 ORDER BY strTaxCode", Cn)
                Using dtr As SqlDataReader = sqCm.ExecuteReader
                    Do While dtr.Read
                        Dim intIndx As Integer = Me.cboTaxCodeFrom.Items.Add(CStr(dtr.Item(0)))
                        Me.cboTaxCodeFromHidden.Items.Add(CStr(dtr.Item(1)))
                        Me.cboTaxCodeTo.Items.Add(CStr(dtr.Item(0)))
                        Me.cboTaxCodeToHidden.Items.Add(CStr(dtr.Item(1)))
                        If CBool(dtr.Item(2)) Then
                            intIndex = intIndx
                        End If
                    Loop
                    dtr.Close()
                End Using
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                Try
                    If Cn.State <> ConnectionState.Closed Then Cn.Close()
                Catch
                End Try
            End Try

            If Me.cboTaxCodeFrom.Items.Count > 0 Then
                Me.cboTaxCodeFrom.SelectedIndex = intIndex
            End If

            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' gbTaxCodes is disabled during a run, so selection changes made by code at that time skip
    ''' this handler, and the hidden list must then be synced by hand.
    ''' </summary>
    Private Sub cboTaxCodeFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTaxCodeFrom.SelectedIndexChanged
        If Me.gbTaxCodes.Enabled Then
            Me.lblStatus.Text = ""
            Me.lblStatus.ForeColor = Color.Black
            ' gbDocuments stays disabled after a successful run to show the counts. Picking a new
            ' From code strips the counts and re-enables the group for another run.
            If Not Me.gbDocuments.Enabled Then
                RestoreDocumentCaptions()
                Me.gbDocuments.Enabled = True
            End If
            ' The hidden list's Text is what the queries pass as the tax code, so it must follow
            ' the visible selection index.
            Me.cboTaxCodeFromHidden.SelectedIndex = Me.cboTaxCodeFrom.SelectedIndex
            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Puts back the bare captions held in the Tags, without the row counts a run appends.
    ''' </summary>
    Private Sub RestoreDocumentCaptions()
        ' Also called after a failed update, so counts from a rolled-back run are not left on
        ' screen.
        Me.chkMasterfile.Text = CStr(Me.chkMasterfile.Tag)
        Me.chkOpenOrders.Text = CStr(Me.chkOpenOrders.Tag)
        Me.chkOpenQuotes.Text = CStr(Me.chkOpenQuotes.Tag)
        Me.chkRecallInvoices.Text = CStr(Me.chkRecallInvoices.Tag)
        Me.chkRecallJE.Text = CStr(Me.chkRecallJE.Tag)
        Me.chkRecallRecPayJnl.Text = CStr(Me.chkRecallRecPayJnl.Tag)
    End Sub

    Private Sub cboTaxCodeTo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTaxCodeTo.SelectedIndexChanged
        If Me.gbTaxCodes.Enabled Then
            ' Keeps the To hidden list in step so its Text holds the bare code used as
            ' @SQTaxCodeTo.
            Me.cboTaxCodeToHidden.SelectedIndex = Me.cboTaxCodeTo.SelectedIndex
            GoodToGo()
        End If
    End Sub

    ''' <summary>
    ''' Runs the checks in order and returns with OK disabled at the first one that fails. For
    ''' example, a From code chosen with no To code disables OK at the second check. Any exception
    ''' also leaves OK disabled.
    ''' </summary>
    Private Sub GoodToGo()
        Try
            ' Clears the progress bar each time the selection state is re-evaluated.
            Me.proStatusBar.Maximum = 0

            If Me.cboTaxCodeFrom.SelectedIndex = -1 Then
                Me.OK_Button.Enabled = False
                Exit Sub
            ElseIf Me.cboTaxCodeTo.SelectedIndex = -1 Then
                Me.OK_Button.Enabled = False
                Exit Sub
            ElseIf Not Me.chkMasterfile.Checked And _
                   Not Me.chkOpenOrders.Checked And _
                   Not Me.chkOpenQuotes.Checked And _
                   Not Me.chkRecallInvoices.Checked And _
                   Not Me.chkRecallJE.Checked And _
                   Not Me.chkRecallRecPayJnl.Checked Then
                ' Reached only when all six document boxes are unchecked, because every Not term
                ' must be True. The And operator evaluates all six terms.
                Me.OK_Button.Enabled = False
                Exit Sub
            End If

        Catch
            Me.OK_Button.Enabled = False
            Exit Sub
        End Try

        Me.OK_Button.Enabled = True

    End Sub

    Private Sub chk_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMasterfile.CheckedChanged, chkOpenOrders.CheckedChanged, chkOpenQuotes.CheckedChanged, chkRecallInvoices.CheckedChanged, chkRecallJE.CheckedChanged, chkRecallRecPayJnl.CheckedChanged
        ' One handler serves all six document checkboxes, since any of them can change whether a
        ' run is possible.
        GoodToGo()
    End Sub

    Private Sub OK_Button_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Everything is disabled before DoEvents is called, so the repaint cannot also process a
        ' second click or a selection change during the run.
        Me.OK_Button.Enabled = False
        Me.Cancel_Button.Enabled = False
        Me.gbModule.Enabled = False
        Me.gbTaxCodes.Enabled = False
        Me.gbDocuments.Enabled = False

        Me.lblStatus.Text = "Validating ..."
        Application.DoEvents()

        ' Make sure that both Tax Codes agree on Inclusive Price
        Try
            Me.proStatusBar.Maximum = 100
            Application.DoEvents()

            If Cn.State <> ConnectionState.Open Then Cn.Open()

            ' Both lists hold the same items in the same order, so equal indexes mean the same
            ' code.
            If Me.cboTaxCodeFrom.SelectedIndex = Me.cboTaxCodeTo.SelectedIndex Then
                Me.proStatusBar.Maximum = 0
                Throw New InvalidUserOperationException("To Tax Code cannot be the same as From Tax Code.")
            End If

            Dim sqCmFrom As New SqlCommand("SELECT bitIncluded FROM tblTaxCodeExt WHERE strTaxCode = @SQTaxCode", Cn)
            sqCmFrom.Parameters.AddWithValue("@SQTaxCode", Me.cboTaxCodeFromHidden.Text)
            ' When tblTaxCodeExt has no row for the code, ExecuteScalar returns Nothing and CBool
            ' gives False. A code without an extension row is therefore treated as not inclusive.
            Dim blnFromIncTaxCode As Boolean = CBool(sqCmFrom.ExecuteScalar)

            Dim sqCmTo As New SqlCommand("SELECT bitIncluded FROM tblTaxCodeExt WHERE strTaxCode = @SQTaxCode", Cn)
            sqCmTo.Parameters.AddWithValue("@SQTaxCode", Me.cboTaxCodeToHidden.Text)
            Dim blnToIncTaxCode As Boolean = CBool(sqCmTo.ExecuteScalar)

            ' Both codes must be inclusive or both exclusive. An inclusive From code with an
            ' exclusive To code fails here, and so does the reverse case below.
            If blnFromIncTaxCode Then
                If Not blnToIncTaxCode Then
                    Me.proStatusBar.Maximum = 0
                    Throw New InvalidUserOperationException("To Tax Code needs to contain an Inclusive Price Tax Code.")
                End If
            Else
                If blnToIncTaxCode Then
                    Me.proStatusBar.Maximum = 0
                    Throw New InvalidUserOperationException("From Tax Code needs to contain an Inclusive Price Tax Code.")
                End If
            End If

        Catch ex As Exception
            ' Clears the To selection so the user must pick again, then re-enables the groups.
            ' GoodToGo then leaves OK disabled because To is -1.
            ErrorDialog.Show(ex, Me)
            Me.cboTaxCodeTo.SelectedIndex = -1
            ' Set directly because cboTaxCodeTo_SelectedIndexChanged skips its sync while
            ' gbTaxCodes is still disabled.
            Me.cboTaxCodeToHidden.SelectedIndex = -1
            Me.lblStatus.Text = ""
            Me.proStatusBar.Maximum = 0
            Me.gbModule.Enabled = True
            Me.gbTaxCodes.Enabled = True
            Me.gbDocuments.Enabled = True
            GoodToGo()
            Me.Cancel_Button.Enabled = True
            Exit Sub
        Finally
            Try
                ' Cn is closed after validation and opened again below, inside the update's own
                ' Try.
                If Cn.State <> ConnectionState.Closed Then Cn.Close()
            Catch
            End Try
        End Try

        ' Execute Global Update

        Dim sqTrans As SqlTransaction = Nothing

        Try
            If Cn.State <> ConnectionState.Open Then Cn.Open()
            ' All selected updates share one transaction, so either all of them apply or none do.
            sqTrans = Cn.BeginTransaction

            ' The six passes map to the six checkboxes in fixed order. Unchecked kinds leave the
            ' command unused.
            For i As Integer = 1 To 6
                Dim sqCm As New SqlCommand
                sqCm.Connection = Cn
                sqCm.Transaction = sqTrans
                ' Allows each statement up to 600 seconds, because a global update can touch many
                ' rows.
                sqCm.CommandTimeout = 600
                sqCm.Parameters.Clear()
                sqCm.Parameters.AddWithValue("@SQTaxCodeFrom", Me.cboTaxCodeFromHidden.Text)
                sqCm.Parameters.AddWithValue("@SQTaxCodeTo", Me.cboTaxCodeToHidden.Text)
                ' Holds the rows-affected count that is shown in the caption. It stays 0 for
                ' skipped kinds, but their captions are not touched.
                Dim intCount As Long = 0

                Select Case i

                    Case 1
                        If Me.chkMasterfile.Checked Then
                            Me.lblStatus.Text = String.Format("Updating {0} ...", Me.chkMasterfile.Tag)
                            Application.DoEvents()
                            If Me.optCustomers.Checked Then
                                'Customer
                                sqCm.CommandText = "UPDATE tblCustomers SET strTaxCode = @SQTaxCodeTo WHERE (strTaxCode = @SQTaxCodeFrom)"
                            Else
                                'Vendor
                                sqCm.CommandText = "UPDATE tblVendors SET strTaxCode = @SQTaxCodeTo WHERE (strTaxCode = @SQTaxCodeFrom)"
                            End If
                            intCount = sqCm.ExecuteNonQuery
                            ' Appends the count to the bare caption from the Tag. A caption with
                            ' 12 affected rows becomes "<tag> (12)", and the next run starts again
                            ' from the Tag.
                            Me.chkMasterfile.Text = String.Format("{0} ({1})", Me.chkMasterfile.Tag, intCount)
                        End If

                    Case 2
                        If Me.chkOpenOrders.Checked Then
                            Me.lblStatus.Text = String.Format("Updating {0} ...", Me.chkOpenOrders.Tag)
                            Application.DoEvents()
                            ' Open orders are document type 1 on uncleared documents. Only lines
                            ' with a nonzero remaining quantity are changed, so fully delivered
                            ' lines keep the old code.
                            If Me.optCustomers.Checked Then
                                'Customer
                                sqCm.CommandText = "UPDATE tblOrderDocDT " & _
                                                   "SET strTaxCode = @SQTaxCodeTo, imgTaxObj = NULL " & _
                                                   "FROM tblOrderDoc " & _
                                                   "WHERE (tblOrderDocDT.strOrdDocID = tblOrderDoc.strOrdDocID) " & _
                                                   "AND (tblOrderDoc.intDocType = 1) AND (tblOrderDoc.bitCleared = 0) " & _
                                                   "AND (tblOrderDocDT.strTaxCode = @SQTaxCodeFrom) AND (tblOrderDocDT.decQtyRemaining <> 0)"
                            Else
                                'Vendor
                                sqCm.CommandText = "UPDATE tblOrderDocPDT " & _
                                                   "SET strTaxCode = @SQTaxCodeTo, imgTaxObj = NULL " & _
                                                   "FROM tblOrderDocP " & _
                                                   "WHERE (tblOrderDocPDT.strOrdPDocID = tblOrderDocP.strOrdPDocID) " & _
                                                   "AND (tblOrderDocP.intDocType = 1) AND (tblOrderDocP.bitCleared = 0) " & _
                                                   "AND (tblOrderDocPDT.strTaxCode = @SQTaxCodeFrom) AND (tblOrderDocPDT.decBuyQtyRemain <> 0)"
                            End If
                            intCount = sqCm.ExecuteNonQuery
                            Me.chkOpenOrders.Text = String.Format("{0} ({1})", Me.chkOpenOrders.Tag, intCount)
                        End If

                    Case 3
                        If Me.chkOpenQuotes.Checked Then
                            Me.lblStatus.Text = String.Format("Updating {0} ...", Me.chkOpenQuotes.Tag)
                            Application.DoEvents()
                            ' Quotes are document type 2. Unlike orders, they have no
                            ' remaining-quantity filter, so every matching line on an uncleared
                            ' quote changes.
                            If Me.optCustomers.Checked Then
                                'Customer
                                sqCm.CommandText = "UPDATE tblOrderDocDT " & _
                                                   "SET strTaxCode = @SQTaxCodeTo, imgTaxObj = NULL " & _
                                                   "FROM tblOrderDoc " & _
                                                   "WHERE (tblOrderDocDT.strOrdDocID = tblOrderDoc.strOrdDocID) " & _
                                                   "AND (tblOrderDoc.intDocType = 2) AND (tblOrderDoc.bitCleared = 0) " & _
                                                   "AND (tblOrderDocDT.strTaxCode = @SQTaxCodeFrom)"
                            Else
                                'Vendor
                                sqCm.CommandText = "UPDATE tblOrderDocPDT " & _
                                                   "SET strTaxCode = @SQTaxCodeTo, imgTaxObj = NULL " & _
                                                   "FROM tblOrderDocP " & _
                                                   "WHERE (tblOrderDocPDT.strOrdPDocID = tblOrderDocP.strOrdPDocID) " & _
                                                   "AND (tblOrderDocP.intDocType = 2) AND (tblOrderDocP.bitCleared = 0) " & _
                                                   "AND (tblOrderDocPDT.strTaxCode = @SQTaxCodeFrom)"
                            End If
                            intCount = sqCm.ExecuteNonQuery
                            Me.chkOpenQuotes.Text = String.Format("{0} ({1})", Me.chkOpenQuotes.Tag, intCount)
                        End If

                    Case 4
                        If Me.chkRecallInvoices.Checked Then
                            Me.lblStatus.Text = String.Format("Updating {0} ...", Me.chkRecallInvoices.Tag)
                            Application.DoEvents()
                            ' Saved invoice lines are changed with no document filter, so every
                            ' line with the From code is updated.
                            If Me.optCustomers.Checked Then
                                'Customer
                                sqCm.CommandText = "UPDATE tblSalesREDT " & _
                                                   "SET strTaxCode = @SQTaxCodeTo, imgTaxObj = NULL " & _
                                                   "WHERE (strTaxCode = @SQTaxCodeFrom)"
                            Else
                                'Vendor
                                sqCm.CommandText = "UPDATE tblPurchREDT " & _
                                                   "SET strTaxCode = @SQTaxCodeTo, imgTaxObj = NULL " & _
                                                   "WHERE (strTaxCode = @SQTaxCodeFrom)"
                            End If
                            intCount = sqCm.ExecuteNonQuery
                            Me.chkRecallInvoices.Text = String.Format("{0} ({1})", Me.chkRecallInvoices.Tag, intCount)
                        End If

                    Case 5
                        If Me.chkRecallJE.Checked Then
                            Me.lblStatus.Text = String.Format("Updating {0} ...", Me.chkRecallJE.Tag)
                            Application.DoEvents()
                            ' The same statement serves both sides. The tax amount is zeroed, and
                            ' the rate is taken from the To code's extension row, or 0 when it has
                            ' none. For example, if the To code's row has rate 15, every changed
                            ' line gets 15.
                            sqCm.CommandText = "UPDATE tblJournalEntryDocREDTT " & _
                                               "SET strTaxCode = @SQTaxCodeTo, decTaxAmt = 0, " & _
                                               "decRate = ISNULL((SELECT decRate FROM tblTaxCodeExt WHERE strTaxCode = @SQTaxCodeTo),0) " & _
                                               "WHERE (strTaxCode = @SQTaxCodeFrom)"
                            intCount = sqCm.ExecuteNonQuery
                            Me.chkRecallJE.Text = String.Format("{0} ({1})", Me.chkRecallJE.Tag, intCount)
                        End If

                    Case 6
                        If Me.chkRecallRecPayJnl.Checked Then
                            Me.lblStatus.Text = String.Format("Updating {0} ...", Me.chkRecallRecPayJnl.Tag)
                            Application.DoEvents()
                            ' Customers and vendors share this table, so intType picks the rows: 0
                            ' for receipt journals on the customer side and 1 for payment journals
                            ' on the vendor side.
                            If Me.optCustomers.Checked Then
                                'Customer
                                sqCm.CommandText = "UPDATE tblJournalEntryDocCBREDT " & _
                                                   "SET strTaxCode = @SQTaxCodeTo, imgTaxObj = NULL " & _
                                                   "WHERE (intType = 0) AND (strTaxCode = @SQTaxCodeFrom)"
                            Else
                                'Vendor
                                sqCm.CommandText = "UPDATE tblJournalEntryDocCBREDT " & _
                                                   "SET strTaxCode = @SQTaxCodeTo, imgTaxObj = NULL " & _
                                                   "WHERE (intType = 1) AND (strTaxCode = @SQTaxCodeFrom)"
                            End If
                            intCount = sqCm.ExecuteNonQuery
                            Me.chkRecallRecPayJnl.Text = String.Format("{0} ({1})", Me.chkRecallRecPayJnl.Tag, intCount)
                        End If

                End Select

            Next

            ' Commit runs only after all six passes succeed. OK is then disabled so the same run
            ' cannot be repeated until the selection changes.
            sqTrans.Commit()
            Me.OK_Button.Enabled = False
            Me.lblStatus.ForeColor = Color.Blue
            Me.lblStatus.Text = "Tax Code Global Update Completed Successfully"

        Catch ex As Exception
            Try
                ' sqTrans is Nothing when Open or BeginTransaction failed. Rollback errors are
                ' swallowed so the original error is still shown.
                If Not sqTrans Is Nothing Then sqTrans.Rollback()
            Catch
            End Try
            ErrorDialog.Show(ex, Me)
            ' The counts come from a rolled-back run, so the bare captions are restored. OK is
            ' re-enabled because the chosen codes and boxes remain valid for a retry.
            RestoreDocumentCaptions()
            Me.gbDocuments.Enabled = True
            Me.OK_Button.Enabled = True
            Me.lblStatus.Text = ""
        Finally
            ' Runs on success and on failure. gbDocuments is left out here because success keeps
            ' it disabled to show the counts.
            Me.proStatusBar.Maximum = 0
            Me.gbModule.Enabled = True
            Me.gbTaxCodes.Enabled = True
            Me.Cancel_Button.Enabled = True
            Try
                If Cn.State <> ConnectionState.Closed Then Cn.Close()
            Catch
            End Try
        End Try

    End Sub

End Class
