Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient

Partial Public Class frmCashBookBatch
    Inherits System.Windows.Forms.Form

#Region " Class Variables "

    ' Holds instance of clTaxCodes object

    ' Holds instance of clTaxExemptions object

    ' Holds the next Journal Entry number from the LastIDs table

    ' Boolean representing whether or not users should be automatically prompted with
    ' the center allocation screen or not

    ' Boolean representing whether or not the center allocation screen was called
    ' automatically when a certain expenditure account is referenced

    ' Boolean representing whether or not Journal Entries generated within
    ' the Payables area can be linked to this Journal Entry

#End Region

#Region " Exposed Class Variables "

    ' Boolean representing whether or not this Journal Entry screen was opened
    ' via the CashBook screen (blnUsingCashBook property represents whether or
    ' not the user is actually in the middle of using the CashBook screen)

#End Region

#Region " Form Resizing Handling Code "

    Private Sub frmCashBookBatch_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' When opened from the CashBook, every resize forces the window back to maximized, so it
        ' cannot stay restored or minimized.
        If blnOpenViaCashBook Then
            Me.WindowState = FormWindowState.Maximized
        End If
    End Sub

#End Region

#Region " Form Loading / Initialisation Code "

    Private Sub frmCashBookBatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' This stays True while controls are filled in during Load.
        blnFormLoading = True

        ' Show the current company name in the lower right hand corner of the screen
        tslCoName.Text = NorreLio.Obberen.Common.Settings.mSysVariables.PL_CurrentCompanyName

        ' Retrieve last ID numbers for transactions entered via this screen, and
        ' whether or not users should be automatically prompted as to whether or
        ' not they want to center allocate certain transactions being entered via
        ' this screen.

        Try

            ' Connect to the database.
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' Retrieve the next Journal Entry Number from the LastIDs table
            Dim getLngNextJENumber As New SqlCommand("SELECT ISNULL(MAX(lngJENumber), 0) + 1 FROM tblLastIDs", cn)
            ' ISNULL turns an empty tblLastIDs into 0, so the first entry is 1. If the highest
            ' stored number is 57, lngNextJENumber becomes 58.
            Using LngJEReader As SqlDataReader = getLngNextJENumber.ExecuteReader()
                LngJEReader.Read()
                lngNextJENumber = CLng(LngJEReader.Item(0))
                LngJEReader.Close()
            End Using

            ' Initialise the Tax Codes class for Receipts and Payments
            oTaxCodesReceipts = New NorreLio.Obberen.Common.Tax.clTaxCodes(NorreLio.Obberen.Common.Tax.modTxFunctions.PL_TaxType.Sales, cn)
            oTaxCodesPayments = New NorreLio.Obberen.Common.Tax.clTaxCodes(NorreLio.Obberen.Common.Tax.modTxFunctions.PL_TaxType.Purchases, cn)

            ' Initialise the Tax Exemptions classes
            oCustomerExemptions = New NorreLio.Obberen.Common.Tax.clTaxExemptions
            oVendorExemptions = New NorreLio.Obberen.Common.Tax.clTaxExemptions

            ' Set the background colour on the Receipts / Payments spread sheets
            flxReceipts.Styles.Normal.BackColor = System.Drawing.Color.FromArgb(&HC2, &HFF, &HFF, &HFF)
            flxPayments.Styles.Normal.BackColor = System.Drawing.Color.FromArgb(&HC2, &HFF, &HFF, &HFF)

            ' Hide the Tax Type and Tax Code columns if Tax is not setup in the system
            If oTaxCodesReceipts.TaxNotSetup Then
                flxReceipts.Cols(5).Visible = False
                flxReceipts.Cols(6).Visible = False
            End If
            If oTaxCodesPayments.TaxNotSetup Then
                flxPayments.Cols(5).Visible = False
                flxPayments.Cols(6).Visible = False
            End If

            ' Retrieve value for bitPCJournal option from tblCoOpts
            Dim getblnAutoCenters As New SqlCommand("SELECT bitPCJournal FROM tblCoOpts", cn)
            ' ExecuteScalar reads only the first column of the first row of tblCoOpts.
            blnAutoCenters = CBool(getblnAutoCenters.ExecuteScalar)

            ' Retrieve value for bitJELinked option from tblCoOpts
            Dim getblnAllowLinkedJE As New SqlCommand("SELECT bitJELinked FROM tblCoOpts", cn)
            blnAllowLinkedJE = CBool(getblnAllowLinkedJE.ExecuteScalar)

            ' If user is coming from the Cash book page, then fill in relevant controls now
            If blnUsingCashBook Then
                txtAcct1.Text = CStr(intCBAccount)
                txtDesc1.Text = strCBAcctDesc
            End If

            RetrieveDefaultSettings()

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally                                                 ' Ensures database
            Try                                                 ' gets closed even if
                If cn.State <> ConnectionState.Closed Then      ' error occurs.
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        ' This is cleared after the Try block, so it resets even when loading failed.
        blnFormLoading = False

        ' Ensure relevant form controls are disabled and some are reset
        ClearForm(True)
    End Sub

#End Region

#Region " Form Closing Code "

    Private Sub frmCashBookBatch_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' If the recording button is enabled then it is likely that an open transaction is present.
        ' If an open transaction is present then the user will be warned before closing
        If btnRecord.Enabled Then
            ' Check Receipts grid first
            Dim lngLastRowLoop As Integer
            ' Row 0 is the fixed header row, so the scan starts at row 1. Column 1 holds the
            ' account shortcut, and a non-empty value there counts as an entered line.
            For lngLastRowLoop = 1 To flxReceipts.Rows.Count - 1
                'Try to find an account shortcut in the current row
                If Len(CStr(flxReceipts.Item(lngLastRowLoop, 1))) > 0 Then
                    ' Button2 is the default, so pressing Enter keeps the form open.
                    If MessageBox.Show("Are you sure you want to discard this transaction?" _
                                       , Application.ProductName, MessageBoxButtons.OKCancel _
                                       , MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    End If
                    ' This leaves the whole handler after the first prompt, so the Payments grid
                    ' is not checked and the user is asked only once.
                    Exit Sub
                End If
            Next
            ' Check Payments grid
            For lngLastRowLoop = 1 To flxPayments.Rows.Count - 1
                'Try to find an account shortcut in the current row
                If Len(CStr(flxPayments.Item(lngLastRowLoop, 1))) > 0 Then
                    If MessageBox.Show("Are you sure you want to discard this transaction?" _
                                       , Application.ProductName, MessageBoxButtons.OKCancel _
                                       , MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                        e.Cancel = True
                    End If
                    Exit For
                End If
            Next
        End If
    End Sub

#End Region

#Region " Reveal Centers Allocation Screen "

    Private Sub btnCenters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCenters.Click, mnuCenters.Click

        ' Centers are allocated only for a document that is already recorded, which is when
        ' btnRecord is disabled.
        If Not Me.btnRecord.Enabled Then

            Try

                ' Create instance of clCentersAlloc object
                Dim oCenterAlloc As New clCentersAlloc(lngJournalID, Me.dtpDate.Value, Me, Me.blnCenterCalledByAuto)

            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                ' This is reset on every exit so the next manual click is not treated as an
                ' automatic call.
                blnCenterCalledByAuto = False

                Try
                    ' This closes the shared connection in case it was left open during
                    ' allocation.
                    If cn.State <> ConnectionState.Closed Then
                        cn.Close()
                    End If
                Catch
                End Try
            End Try

        End If

    End Sub

    Private Sub btnCenters_EnabledChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCenters.EnabledChanged
        ' This keeps the menu item in step with the toolbar button.
        Me.mnuCenters.Enabled = Me.btnCenters.Enabled
    End Sub

#End Region

#Region " Previous / Next / New / Print / Preview Buttons / Close / Menu Items "

    Private Sub mnuFileClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileClose.Click
        Me.Close()
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuFileNew.Click, btnNew.Click
        ClearForm(False)
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuFileOpen.Click, btnOpen.Click

        ' The picker is shown only when ClearForm returns True.
        If ClearForm(False) Then

            Dim JournalEntryPicker As New frmJournalEntryPicker
            ' This limits the picker to receipt and payment journal documents.
            JournalEntryPicker.blnReceiptPaymentJournal = True

            If JournalEntryPicker.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                LoadDocument(JournalEntryPicker.strPickedDocID)
            End If

        End If

    End Sub

    Private Sub mnuNavPreviousNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavPreviousNumber.Click, btnPrev.Click

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' MAX on a string column compares text, not numbers, so "100" sorts before "99". Only
            ' rows with a non-zero lngJourID are stepped through. With no earlier document, MAX
            ' returns NULL, which is reported as the end of the list.
            Dim getStrPreviousNumber As New SqlCommand("SELECT MAX(strJEDocID) FROM tblJournalEntryDocCB WHERE (strJEDocID < @SQDocNumber) AND (lngJourID <> 0)", cn)
            getStrPreviousNumber.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
            Dim objPreviousNumber As Object = getStrPreviousNumber.ExecuteScalar
            If objPreviousNumber Is Nothing OrElse IsDBNull(objPreviousNumber) Then
                MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim StrPreviousNumber As String = CStr(objPreviousNumber)

            ' The neighbouring number is read before ClearForm runs, while txtDocNumber still
            ' holds the current document.
            If ClearForm(False) Then
                LoadDocument(StrPreviousNumber)
            End If

        Catch ex As Exception
            ' Every exception in this block ends here, including a failed cn.Open.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

    Private Sub mnuNavNextNumber_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuNavNextNumber.Click, btnNext.Click

        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            ' This mirrors the previous-number query. MIN of the larger IDs gives the next one in
            ' text order, and NULL at the end leads to the end-of-list message.
            Dim getStrNextNumber As New SqlCommand("SELECT MIN(strJEDocID) FROM tblJournalEntryDocCB WHERE (strJEDocID > @SQDocNumber) AND (lngJourID <> 0)", cn)
            getStrNextNumber.Parameters.AddWithValue("@SQDocNumber", Me.txtDocNumber.Text)
            Dim objNextNumber As Object = getStrNextNumber.ExecuteScalar
            If objNextNumber Is Nothing OrElse IsDBNull(objNextNumber) Then
                MessageBox.Show("No further documents found.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim StrNextNumber As String = CStr(objNextNumber)

            If ClearForm(False) Then
                LoadDocument(StrNextNumber)
            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try
    End Sub

#End Region

#Region " Show User Entered Information Screen  "

    Private Sub btnUserEntered_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUserEntered.Click, mnuReportUserEntered.Click

        ' Ensure a record is active / loaded
        If Me.btnRecord.Enabled Then
            Try
                ' The error is thrown and caught here so it is shown through the same ErrorDialog
                ' as other failures.
                Throw New NorreLio.Obberen.Common.Settings.InvalidUserOperationException("Document must be recorded to read user information.")
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
                ' User details exist only for recorded documents, so nothing further runs.
                Exit Sub
            End Try
        End If

        ' A variable to store the form to be shown
        Dim dlgUserEntered As frmUserEntered
        Try
            If cn.State <> ConnectionState.Open Then
                cn.Open()
            End If

            Dim getUserDate As New SqlCommand("SELECT dteSystemDate,strUserName FROM tblJournalEntryDocCB WHERE strJEDocID = @SQDocID", cn)
            getUserDate.Parameters.AddWithValue("@SQDocID", Me.txtDocNumber.Text)
            Using dr As SqlDataReader = getUserDate.ExecuteReader
                ' This handles a document number that has no row in tblJournalEntryDocCB.
                If Not dr.HasRows Then
                    Throw New NorreLio.Obberen.Common.Settings.NoDataFoundException("User / Document not found.")
                End If
                dr.Read()
                ' Column 1 is strUserName and column 0 is dteSystemDate, matching the order in the
                ' SELECT.
                dlgUserEntered = New frmUserEntered(CStr(dr(1)), CDate(dr(0)))
                dr.Close()
            End Using
        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' Leaving here keeps the ShowDialog below from running when dlgUserEntered was never
            ' assigned.
            Exit Sub
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then
                    cn.Close()
                End If
            Catch
            End Try
        End Try

        dlgUserEntered.ShowDialog(Me)
    End Sub

#End Region

    Private Sub btnAdjust_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAdjust.EnabledChanged
        ' This keeps the Adjust menu item in step with the toolbar button.
        mnuEditAdjust.Enabled = btnAdjust.Enabled
    End Sub

End Class
