' Loads a saved cash book batch into the form and manages its two entry grids, receipts and
' payments. LoadDocument opens the shared connection, caches the default tax codes, and fills the
' header controls and grid rows from the database. It then locks the form for viewing and
' recomputes the totals from the grids. The validate helpers append a blank typing line once every
' existing row is complete, and the save-default helpers store a tax code as the default only when
' none was found. Database helpers other than LoadDocument and LoadBankAccount expect cn to be
' open already.
Imports System.Math
Imports C1.Win.C1FlexGrid
Imports NorreLio.Obberen.Common.Tax
Imports System.Data.SqlClient

Partial Public Class frmCashBookBatch
    Inherits System.Windows.Forms.Form

#Region "Variables"

#End Region
#Region "Methods"
    Friend Sub LoadDocument(ByVal DocumentNumber As String)
        ' Load data into form
        If Len(DocumentNumber) = 0 Then Exit Sub
        Try
            ' The connection is opened here and closed in Finally, so RetrieveDefaultSettings,
            ' which does not open it itself, must run inside this block.
            If cn.State <> ConnectionState.Open Then cn.Open()

            'Default Tax Codes
            RetrieveDefaultSettings()

            Dim cmd As New SqlCommand("SELECT * FROM tblJournalEntryDocCB WHERE strJEDocID = @SQDocID", cn)
            cmd.Parameters.AddWithValue("@SQDocID", DocumentNumber)
            Using dr As SqlDataReader = cmd.ExecuteReader() ' Get the data.
                ' Load the form.
                dr.Read()
                ' Fields are read by position from SELECT *, so this mapping depends on the
                ' table's column order; positions 3 and 6 are not used.
                txtDocNumber.Text = dr(0)
                txtAcct1.Text = dr(1)
                lngJournalID = dr(2)
                ' The bounds are set before Value so that a stored date is accepted. A date
                ' outside 1980 to 2079 raises an error that the outer handler catches.
                dtpDate.MaxDate = New DateTime(2079, 1, 1)
                dtpDate.MinDate = New DateTime(1980, 1, 1)
                dtpDate.Value = dr(4)
                txtDesc1.Text = dr(5)
                txtComment.Text = dr(7)
                nudDebits.Value = dr(8)
                nudCredits.Value = dr(9)
                cboUpdateBank.SelectedIndex = dr(10)
                dr.Close()
            End Using
            'Now the details side
            Dim cmd2 As New SqlCommand("SELECT tblJournalEntryDocCBDT.*, tblTaxCodeExt.strTaxName, tblTaxCodeExt.decRate, tblTaxCodeExt.bitRefundable, tblTaxCodeExt.intStatus FROM tblJournalEntryDocCBDT LEFT JOIN tblTaxCodeExt ON tblJournalEntryDocCBDT.strTaxCode = tblTaxCodeExt.strTaxCode WHERE strJEDocID = @SQDocID", cn)
            cmd2.Parameters.AddWithValue("@SQDocID", DocumentNumber)
            ' A row count of 1 keeps only the fixed header row 0 and drops all data rows before
            ' they are refilled.
            flxReceipts.Rows.Count = 1
            flxPayments.Rows.Count = 1

            Dim RP As Integer
            Using dr As SqlDataReader = cmd2.ExecuteReader()
                While dr.Read() = True
                    ' Column 9 decides the grid, with values as in ReceiptPaymentType. A row with
                    ' any other value is read but not shown.
                    RP = dr(9) '0 = rec, 1 = pay

                    Select Case RP
                        Case 0
                            Dim rowND As Row = flxReceipts.Rows.Add
                            rowND(1) = CInt(dr(1))
                            rowND(2) = CStr(dr(2))
                            rowND(3) = CStr(dr(3))
                            ' Zero amounts leave the cell empty rather than showing 0. CDec later
                            ' reads an empty cell as 0, so totals are unaffected.
                            If CDec(dr(4)) <> 0 Then rowND(4) = CDec(dr(4))
                            If Not dr.IsDBNull(7) Then
                                rowND(5) = CStr(dr(7))
                            Else
                                rowND(5) = ""
                            End If
                            If CDec(dr(5)) <> 0 Then rowND(6) = CDec(dr(5))
                            If CDec(dr(6)) <> 0 Then rowND(7) = CDec(dr(6))
                            ' Tax detail is filled only when tax codes are set up. Otherwise
                            ' columns 8 to 12 stay empty.
                            If oTaxCodesReceipts.TaxNotSetup = False Then
                                If dr.IsDBNull(8) = False Then
                                    Try
                                        ' A stored tax object that cannot be deserialized leaves
                                        ' column 8 empty and loading goes on. Other errors are
                                        ' rethrown to the outer handler.
                                        rowND(8) = modTxFunctions.TaxObjectDeserialize(dr(8))
                                    Catch ex As System.Runtime.Serialization.SerializationException
                                    Catch ex As Exception
                                        Throw ex
                                    End Try
                                End If
                                If dr.IsDBNull(10) = False Then
                                    rowND(9) = CStr(dr(10))
                                Else
                                    rowND(9) = ""
                                End If
                                If dr.IsDBNull(11) = False Then
                                    rowND(10) = CDec(dr(11))
                                Else
                                    rowND(10) = 0D
                                End If
                                ' Null joined values fall back to an empty name, a zero rate and
                                ' not refundable. Status stays empty when null.
                                If dr.IsDBNull(12) = False Then
                                    rowND(11) = CBool(dr(12))
                                Else
                                    rowND(11) = False
                                End If
                                If dr.IsDBNull(13) = False Then
                                    rowND(12) = CInt(dr(13))
                                End If
                            End If
                        Case 1
                            ' This branch mirrors the receipts branch above, using the payments
                            ' grid and the payment tax-code setting.
                            Dim rowND As Row = flxPayments.Rows.Add
                            rowND(1) = CInt(dr(1))
                            rowND(2) = CStr(dr(2))
                            rowND(3) = CStr(dr(3))
                            If CDec(dr(4)) <> 0 Then rowND(4) = CDec(dr(4))
                            If Not dr.IsDBNull(7) Then
                                rowND(5) = CStr(dr(7))
                            Else
                                rowND(5) = ""
                            End If
                            If CDec(dr(5)) <> 0 Then rowND(6) = CDec(dr(5))
                            If CDec(dr(6)) <> 0 Then rowND(7) = CDec(dr(6))
                            If oTaxCodesPayments.TaxNotSetup = False Then
                                If dr.IsDBNull(8) = False Then
                                    Try
                                        rowND(8) = modTxFunctions.TaxObjectDeserialize(dr(8))
                                    Catch ex As System.Runtime.Serialization.SerializationException
                                    Catch ex As Exception
                                        Throw ex
                                    End Try
                                End If
                                If dr.IsDBNull(10) = False Then
                                    rowND(9) = CStr(dr(10))
                                Else
                                    rowND(9) = ""
                                End If
                                If dr.IsDBNull(11) = False Then
                                    rowND(10) = CDec(dr(11))
                                Else
                                    rowND(10) = 0D
                                End If
                                If dr.IsDBNull(12) = False Then
                                    rowND(11) = CBool(dr(12))
                                Else
                                    rowND(11) = False
                                End If
                                If dr.IsDBNull(13) = False Then
                                    rowND(12) = CInt(dr(13))
                                End If
                            End If
                    End Select
                End While
                dr.Close()
            End Using
            ' Locking comes before CalcTotal, so totals are summed only over rows that survive the
            ' removal of blank lines. The debit and credit values read from the header are then
            ' overwritten by these sums.
            LockDownAfterRecord()
            CalcTotal()
        Catch ex As System.Exception ' Any error.
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' ConnectionState converts to Boolean, and Closed is 0, so any state other than
                ' Closed leads to Close.
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Offers the account from the document with the highest lngJourID as the bank account. With no
    ''' documents, both text boxes keep their values.
    ''' </summary>
    Private Sub LoadBankAccount()
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlCommand("SELECT tblJournalEntryDocCB.intGLNumber, tblAccounts.strDesc FROM tblJournalEntryDocCB INNER JOIN tblAccounts ON tblJournalEntryDocCB.intGLNumber = tblAccounts.intGLNumber WHERE tblJournalEntryDocCB.lngJourID = (SELECT MAX(lngJourID) FROM tblJournalEntryDocCB)", cn)
            Using dr As SqlDataReader = cmd.ExecuteReader() ' Get the data.
                If dr.HasRows Then
                    'Load the default values and set current account to default bank account
                    dr.Read()
                    ' Load the form.
                    txtAcct1.Text = CType(CInt(dr(0)), String)
                    txtDesc1.Text = dr(1)
                End If
                dr.Close()
            End Using
        Catch ex As System.Exception ' Any error.
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' The grid is complete when each data row has columns 1 and 2, a nonzero amount in column 4
    ''' and, when tax is set up, a tax code in column 5. With no data rows the loop does not run, so
    ''' an empty grid gets its first typing line.
    ''' </summary>
    Private Sub ValidateGridAddNewIfNeededReceipts()
        'Add new line if all lines are complete

        Dim i As Integer
        For i = 1 To Me.flxReceipts.Rows.Count - 1
            ' And binds tighter than OrElse, so the tax-code test only counts when tax codes are
            ' set up. Example: a row with account, text and amount 50 but no tax code stops the
            ' append only if TaxNotSetup is False.
            If Len(CStr(flxReceipts(i, 1))) = 0 OrElse Len(CStr(flxReceipts(i, 2))) = 0 OrElse CDec(flxReceipts(i, 4)) = 0 OrElse Len(CStr(flxReceipts(i, 5))) = 0 And Not oTaxCodesReceipts.TaxNotSetup Then
                Exit Sub
            End If
        Next
        Me.flxReceipts.Rows.Count += 1
        ' Scrolls the new blank row into view.
        Me.flxReceipts.ShowCell(Me.flxReceipts.Rows.Count - 1, 0)
    End Sub
    Private Sub ValidateGridAddNewIfNeededPayments()
        'Add new line if all lines are complete
        Dim i As Integer
        For i = 1 To Me.flxPayments.Rows.Count - 1
            If Len(CStr(flxPayments(i, 1))) = 0 OrElse Len(CStr(flxPayments(i, 2))) = 0 OrElse CDec(flxPayments(i, 4)) = 0 OrElse Len(CStr(flxPayments(i, 5))) = 0 And Not oTaxCodesPayments.TaxNotSetup Then
                Exit Sub
            End If
        Next
        Me.flxPayments.Rows.Count += 1
        Me.flxPayments.ShowCell(Me.flxPayments.Rows.Count - 1, 0)
    End Sub
    ''' <summary>
    ''' Receipts column 7 sums into debits and payments column 7 into credits. For example, receipts
    ''' of 100 and 20 give debits of 120. A non-numeric cell raises an error, which shows the dialog
    ''' and clears the form.
    ''' </summary>
    Private Sub CalcTotal()
        Try
            Dim i As Integer

            Me.nudCredits.Value = 0
            Me.nudDebits.Value = 0
            For i = 1 To Me.flxReceipts.Rows.Count - 1
                Me.nudDebits.Value += CDec(flxReceipts(i, 7))
            Next
            For i = 1 To Me.flxPayments.Rows.Count - 1
                Me.nudCredits.Value += CDec(flxPayments(i, 7))
            Next

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        End Try
    End Sub
    Private Sub LockDownAfterRecord()
        ' The blank typing lines go, or Save would store them as lines on account 0.
        For Each flxGrid As C1FlexGrid In New C1FlexGrid() {flxReceipts, flxPayments}
            ' The loop runs backwards so that removing a row does not shift rows that have not yet
            ' been checked.
            For i As Integer = flxGrid.Rows.Count - 1 To 1 Step -1
                If Len(CStr(flxGrid(i, 1))) = 0 Then flxGrid.Rows.Remove(i)
            Next
        Next
        ' After loading, the batch is view-only. Record is disabled, while Centers, Save and
        ' Adjust stay available.
        Me.txtComment.ReadOnly = True
        Me.dtpDate.Enabled = False
        Me.flxReceipts.AllowEditing = False
        Me.flxReceipts.AllowDelete = False
        Me.flxPayments.AllowEditing = False
        Me.flxPayments.AllowDelete = False
        Me.btnRecord.Enabled = False
        Me.btnCenters.Enabled = True
        Me.btnSave.Enabled = True
        Me.btnAdjust.Enabled = True

        strREName = ""
    End Sub
    'Default TaxCodesDs

    Private Sub TabControl1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabControl1.SelectedIndexChanged
        ' Tab 0 shows the payments layout and tab 1 shows the receipts layout.
        Select Case Me.TabControl1.SelectedIndex
            Case 0
                Me.tlpReceipts.Visible = False
                Me.tlpPayments.Visible = True
            Case 1
                Me.tlpPayments.Visible = False
                Me.tlpReceipts.Visible = True
        End Select
    End Sub

    ''' <summary>
    ''' Caches the default payment and receipt tax codes. An empty string means no code is flagged.
    ''' If several codes are flagged, the first row returned is used.
    ''' </summary>
    Private Sub RetrieveDefaultSettings()
        'Fetch defaults
        Try
            Dim cmd As New SqlCommand("SELECT strTaxCode FROM tblTaxCodes WHERE bitDefCBPayments = 1", cn)
            Using dr As SqlDataReader = cmd.ExecuteReader() ' Get the data.
                If Not dr.HasRows Then
                    strDefCBPayments = ""
                    dr.Close()
                Else
                    dr.Read()
                    strDefCBPayments = dr(0)
                    dr.Close()
                End If
            End Using

            'Load Receipts
            Dim cmd2 As New SqlCommand("SELECT strTaxCode FROM tblTaxCodes WHERE bitDefCBReceipts = 1", cn)
            Using dr As SqlDataReader = cmd2.ExecuteReader() ' Get the data.
                If Not dr.HasRows Then
                    strDefCBReceipts = ""
                    dr.Close()
                Else
                    dr.Read()
                    strDefCBReceipts = dr(0)
                    dr.Close()
                End If
            End Using

        Catch ex As System.Exception
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing for an empty code or when a payments default is already cached. Otherwise it
    ''' flags the code in the table and caches it, so later calls do nothing. It needs cn to be
    ''' open.
    ''' </summary>
    Private Sub SaveDefaultPayments(ByVal strTaxCode As String)
        If Len(strTaxCode) = 0 Then Exit Sub
        If Len(strDefCBPayments) > 0 Then Exit Sub
        'Save as default tax code
        Try
            Dim cmd As New SqlCommand("UPDATE tblTaxCodes SET bitDefCBPayments = 1 WHERE strTaxCode = @SQstrTaxCode", cn)
            cmd.Parameters.AddWithValue("@SQstrTaxCode", strTaxCode)
            cmd.ExecuteNonQuery()
            strDefCBPayments = strTaxCode
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        End Try
    End Sub
    ''' <summary>
    ''' Same rule as SaveDefaultPayments, applied to the receipts default flag and cache.
    ''' </summary>
    Private Sub SaveDefaultReceipts(ByVal strTaxCode As String)
        If Len(strTaxCode) = 0 Then Exit Sub
        If Len(strDefCBReceipts) > 0 Then Exit Sub
        'Save as default tax code
        Try
            Dim cmd As New SqlCommand("UPDATE tblTaxCodes SET bitDefCBReceipts = 1 WHERE strTaxCode = @SQstrTaxCode", cn)
            cmd.Parameters.AddWithValue("@SQstrTaxCode", strTaxCode)
            cmd.ExecuteNonQuery()
            strDefCBReceipts = strTaxCode
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ClearForm(True)
        End Try
    End Sub

#End Region

#Region "Types"
    ''' <summary>
    ''' Names the 0 and 1 values that LoadDocument reads from column 9 to choose the receipts or
    ''' payments grid.
    ''' </summary>
    Public Enum ReceiptPaymentType
        Receipt = 0
        Payment = 1
    End Enum
#End Region
End Class
