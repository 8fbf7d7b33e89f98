' Backs a vendor entry form. It validates the fields live and formats phone numbers. It keeps a
' local list of tax exemptions and a local payment history, and opens pre-filled mail and map
' windows. It also manages files that are stored against the vendor in tblVendorF. Nearly every
' edit ends in GoodToGo, which sets cmdOk. cmdOk_EnabledChanged then copies that state to the
' navigation buttons. All file operations are keyed by strVendNameInDB, which is captured once at
' load, and each database helper opens the shared connection cn itself and closes it in its own
' Finally.
Imports NorreLio.Obberen.Common.Settings
Imports System.Runtime.InteropServices
Imports System.IO
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings.mSysVariables
Imports NorreLio.crViewer
Imports NorreLio.Obberen.Common.Legacy
Imports NorreLio.Obberen.Common.Settings.mEnums

Public Class frmVendor
#Region "Vendor"
    ''' <summary>
    ''' Vendor name used as the key for every tblVendorF query. It is assigned only in the load
    ''' handler, so later edits to txtVendorName do not move the files to another key. It stays
    ''' empty if the Files tab is absent.
    ''' </summary>
    Dim strVendNameInDB As String

#Region "Form Load"
    Private Sub frmVendor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Load spell chcker settings
        Try
            ' Any failure while setting up the spell checker is swallowed by the empty Catch, so
            ' the form still loads without spell checking.
            If mSysVariables.PL_CurrentSpellCheckDictionary = PL_SpellCheckMode.None Then
                'Do nothing
            Else
                'Spell Check
                C1SpellChecker1.SetActiveSpellChecking(txtNotes, True)
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName()
                ' The user's custom dictionary lives in the per-user local application data
                ' folder, while the main dictionary sits beside the executable.
                C1SpellChecker1.UserDictionary.FileName = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch
        End Try

        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' The columns are read by position, so this depends on tblOptFields keeping the six
            ' caption columns at indexes 6 to 11. An empty caption leaves the label's designer
            ' text in place. If there are several rows, the last non-empty value for each column
            ' wins.
            Dim cmdGetOptFields As New SqlCommand("SELECT * FROM tblOptFields", cn)
            Using dr As SqlDataReader = cmdGetOptFields.ExecuteReader
                While dr.Read
                    If Len(CStr(dr(6))) > 0 Then 'field 1
                        lblField1.Text = CStr(dr(6)) & ":"
                    End If
                    If Len(CStr(dr(7))) > 0 Then 'field 2
                        lblField2.Text = CStr(dr(7)) & ":"
                    End If
                    If Len(CStr(dr(8))) > 0 Then 'field 3
                        lblField3.Text = CStr(dr(8)) & ":"
                    End If
                    If Len(CStr(dr(9))) > 0 Then 'field 4
                        lblField4.Text = CStr(dr(9)) & ":"
                    End If
                    If Len(CStr(dr(10))) > 0 Then 'field 5
                        lblField5.Text = CStr(dr(10)) & ":"
                    End If
                    If Len(CStr(dr(11))) > 0 Then 'field 6
                        lblField6.Text = CStr(dr(11)) & ":"
                    End If
                End While
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' ConnectionState.Closed is 0, so any other state converts to True here and the
                ' connection gets closed.
                If cn.State Then cn.Close()
            Catch
                'do nothing
            End Try
        End Try

        ' The history date picker starts at the session date rather than today.
        dtpHistoryDate.Value = dteSessionDate

        'load files if files in the tabpages
        If TabControl1.TabPages.Contains(tpgFiles) Then
            ' The name must be captured before RefreshFiles, because the file query filters on it.
            strVendNameInDB = txtVendorName.Text
            RefreshFiles()
        End If

    End Sub

#End Region
#Region "Text Change"
    Private Sub txtPhone_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPhone.Leave
        Dim _strNum As String
        _strNum = txtPhone.Text
        _strNum = mSysFunctions.StripCharsFromNumber(_strNum)
        If Len(_strNum) = 10 Then
            ' Formats only when exactly ten characters survive StripCharsFromNumber. For example,
            ' 5551234567 becomes (555) 123-4567. Any other length is left as typed.
            txtPhone.Text = "(" & Mid(_strNum, 1, 3) & ") " & Mid(_strNum, 4, 3) & "-" & Mid(_strNum, 7, 4)
        End If
    End Sub

    Private Sub txtFax_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFax.Leave
        Dim _strNum As String
        _strNum = txtFax.Text
        _strNum = mSysFunctions.StripCharsFromNumber(_strNum)
        If Len(_strNum) = 10 Then
            txtFax.Text = "(" & Mid(_strNum, 1, 3) & ") " & Mid(_strNum, 4, 3) & "-" & Mid(_strNum, 7, 4)
        End If
    End Sub

    ''' <summary>
    ''' Shared handler for the edited text fields. It re-runs validation, enables the mail button
    ''' only when an email is present, and enables the map button only when all four of TextBox2 to
    ''' TextBox5 are filled.
    ''' </summary>
    Private Sub TextChangedHANDLER(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
        txtVendorName.TextChanged, mskCell.TextChanged, txtContact.TextChanged, txtFax.TextChanged, txtPhone.TextChanged, _
        txtEmail.TextChanged, TextBox10.TextChanged, TextBox2.TextChanged, TextBox3.TextChanged, TextBox4.TextChanged, _
        TextBox5.TextChanged, TextBox6.TextChanged
        GoodToGo()
        If Len(txtEmail.Text) > 0 Then
            cmdOutlook.Enabled = True
        Else
            cmdOutlook.Enabled = False
        End If
        btnLocation.Enabled = TextBox2.Text.Length > 0 And TextBox3.Text.Length > 0 And TextBox4.Text.Length > 0 And TextBox5.Text.Length > 0
    End Sub

#End Region
#Region "Input Validation"
    ''' <summary>
    ''' Recomputes every required-field marker on each call instead of tracking changes, so it can
    ''' be called from any handler in any order. cmdOk is enabled only when all four checks pass.
    ''' </summary>
    Private Sub GoodToGo()
        Dim blnOK As Boolean
        blnOK = True
        'Name
        If Len(Trim(txtVendorName.Text)) = 0 Then
            lblNameReq.Visible = True
            blnOK = False
        Else
            lblNameReq.Visible = False
        End If
        'Tax
        If cboTaxCode.SelectedIndex < 0 And cboTaxCode.Items.Count > 0 Then
            lblTaxReq.Visible = True
            blnOK = False
        Else
            lblTaxReq.Visible = False
        End If
        'Cell
        If Len(mskCell.Text) > 0 Then
            If mskCell.MaskCompleted = False Then
                lblCellReq.Visible = True
                blnOK = False
            Else
                lblCellReq.Visible = False
            End If
        Else
            lblCellReq.Visible = False
        End If
        'Type
        If Len(txtAcct1.Text) = 0 And optTypeExpense.Checked Then
            lblTypeReq.Visible = True
            blnOK = False
        Else
            lblTypeReq.Visible = False
        End If

        'Set
        If blnOK Then
            lblRequired.Visible = False
            cmdOk.Enabled = True
        Else
            lblRequired.Visible = True
            cmdOk.Enabled = False
        End If
    End Sub
#End Region

#Region "Vendor Type"
    Private Sub optTypeInventory_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTypeInventory.CheckedChanged
        If optTypeInventory.Checked = True Then
            ' Switching to inventory discards any expense account, so a stale account cannot
            ' satisfy the expense check later.
            txtAcct1.Clear()
            txtDesc1.Clear()
            cmdFind1.Enabled = False
        End If
        GoodToGo()
    End Sub

    Private Sub optTypeExpense_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optTypeExpense.CheckedChanged
        If optTypeExpense.Checked = True Then cmdFind1.Enabled = True
        GoodToGo()
    End Sub

    Private Sub cmdFind1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFind1.Click
        ' The picker is opened restricted to expense accounts. Its result is copied only on OK, so
        ' Cancel leaves the current account untouched.
        Dim frmAcctPicker As New frmAccountPicker(frmAccountPicker.AcctToFind.Expense, False, "")
        If frmAcctPicker.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            txtAcct1.Text = frmAcctPicker.intPickedAccount
            txtDesc1.Text = frmAcctPicker.strPickedAccountDesc
            GoodToGo()
        End If
    End Sub

#End Region
#Region "Taxes"
    ''' <summary>
    ''' Builds the tax picker's list from tblTaxDef, leaving out names already in lstExempt. The
    ''' comparison is case-insensitive, so "GST" and "gst" count as the same. On a database error
    ''' the picker is never shown.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim frmTaxPicker As New frmTaxDefPicker()
        Dim strTaxName As String
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdPickTaxDef As New SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", cn)
            Using dr As SqlDataReader = cmdPickTaxDef.ExecuteReader()
                While dr.Read
                    strTaxName = (dr(0))
                    For i As Integer = 0 To lstExempt.Items.Count - 1 'Check it's not already in the exempt list
                        If StrComp(strTaxName, lstExempt.Items(i), vbTextCompare) = 0 Then
                            ' Blanking the name marks it as a duplicate, so the Len test below
                            ' skips it.
                            strTaxName = ""
                            Exit For
                        End If
                    Next
                    If Len(strTaxName) > 0 Then frmTaxPicker.lvwTaxDef.Items.Add(CStr(dr(0)))
                End While
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
                'do nothing
            End Try
        End Try
        If frmTaxPicker.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' Relies on the picker returning OK only with an item selected; SelectedItems(0) is
            ' read without a count check.
            lstExempt.Items.Add(frmTaxPicker.lvwTaxDef.SelectedItems(0).Text)
        End If
   End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If lstExempt.SelectedItems.Count <> 0 Then
            ' Removes the selected exemption only from the local list box.
            lstExempt.Items.RemoveAt(lstExempt.SelectedIndex)
        End If
    End Sub

    Private Sub cboTaxCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaxCode.SelectedIndexChanged
        GoodToGo()
    End Sub
#End Region
#Region "Payment History"
    Private Sub cmdAddHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddHistory.Click
        Dim lviItem As System.Windows.Forms.ListViewItem
        ' A zero amount or an empty invoice number is rejected before anything is added, so every
        ' history row has both values.
        If nudHistoryAmount.Value = 0 Then
            MessageBox.Show("Cannot enter a zero value history payable.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If Len(txtHistoryInvNumber.Text) = 0 Then
            MessageBox.Show("Please enter vendor invoice number.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        lviItem = lvwHistory.Items.Add(txtHistoryInvNumber.Text)
        lviItem.SubItems.Add(Format(dtpHistoryDate.Value, "yyyy/MM/dd"))
        ' The amount is stored as formatted text, and CalcTotals parses that text back. For
        ' example, 1234.5 is stored as "1,234.50", and CDec reads it back as 1234.5 using the same
        ' current-culture separators.
        lviItem.SubItems.Add(Format(nudHistoryAmount.Value, "#,##0.00"))
        txtHistoryInvNumber.Clear()
        nudHistoryAmount.Value = 0
        ' Clearing and refocusing the fields lets the next invoice be typed straight away.
        txtHistoryInvNumber.Focus()
        CalcTotals()
    End Sub

    Private Sub cmdDeleteHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteHistory.Click
        If lvwHistory.SelectedItems.Count = 0 Then Exit Sub
        lvwHistory.Items.Remove(lvwHistory.SelectedItems(0))
        CalcTotals()
    End Sub

    ''' <summary>
    ''' Re-sums the whole list on each add or delete instead of adjusting a running total, so the
    ''' label always matches the rows. With no rows the total shows as zero currency.
    ''' </summary>
    Private Sub CalcTotals()
        Dim decTemp As Decimal
        decTemp = 0
        For Each lvi As ListViewItem In lvwHistory.Items
            decTemp = decTemp + CDec(lvi.SubItems(2).Text)
        Next
        lblTotal.Text = Format(decTemp, "CURRENCY")
    End Sub

    Private Sub nudAmount_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudHistoryAmount.Enter
        ' Selecting from 0 with a length larger than any value selects all of the text, so typing
        ' replaces the old amount. The three handlers below use the same approach.
        nudHistoryAmount.Select(0, 1000)
    End Sub

#End Region
#Region "Optional Fields"
    Private Sub nudDiscDays_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDiscDays.Enter
        nudDiscDays.Select(0, 1000)
    End Sub

    Private Sub nudDiscPct_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudDiscPct.Enter
        nudDiscPct.Select(0, 1000)
    End Sub

    Private Sub nudNetDays_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudNetDays.Enter
        nudNetDays.Select(0, 1000)
    End Sub
#End Region
#Region "Email"
    ''' <summary>
    ''' Opens a new mail addressed to txtEmail and displays it for the user to finish; nothing is
    ''' sent here.
    ''' </summary>
    Private Sub cmdOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutlook.Click
        If Len(txtEmail.Text) = 0 Then Exit Sub
        Dim ol As Microsoft.Office.Interop.Outlook.Application
        Dim nSpace As Microsoft.Office.Interop.Outlook.NameSpace
        Dim newMail As Microsoft.Office.Interop.Outlook.MailItem
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdGetHighPriority As New SqlCommand("SELECT bitHighPriority, bitReadReceipt FROM tblCoOpts", cn)
            Dim bitHighPriority As Boolean = False
            Dim bitReadReceipt As Boolean = False
            Using dr As SqlDataReader = cmdGetHighPriority.ExecuteReader
                ' If tblCoOpts has several rows, the last row's flags win. If it has none, both
                ' flags stay False and the mail gets normal importance and no read receipt.
                While dr.Read
                    bitHighPriority = CBool(dr(0))
                    bitReadReceipt = CBool(dr(1))
                End While
                dr.Close()
            End Using

            ol = New Microsoft.Office.Interop.Outlook.Application
            nSpace = ol.GetNamespace("MAPI")
            ' Logs on to the MAPI namespace without showing a profile dialog and without forcing a
            ' new session.
            nSpace.Logon(Nothing, Nothing, False, False)
            newMail = ol.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem)
            newMail.To = txtEmail.Text
            If bitHighPriority Then
                newMail.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceHigh
            Else
                newMail.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal
            End If
            newMail.ReadReceiptRequested = bitReadReceipt
            newMail.Display()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
                'do nothing
            End Try
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Keeps Add Another, Previous and Next in step with cmdOk, so GoodToGo's result also controls
    ''' navigation.
    ''' </summary>
    Private Sub cmdOk_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.EnabledChanged
        cmdAddAnother.Enabled = cmdOk.Enabled
        cmdPrevious.Enabled = cmdOk.Enabled
        cmdNext.Enabled = cmdOk.Enabled
    End Sub

#End Region
#Region "Files"
    ''' <summary>
    ''' Show or hide password box
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub btnFEncryption_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btnFEncryption.CheckedChanged
        If btnFEncryption.Checked = True Then
            lblFPassword.Visible = True
            txtFPassword.Visible = True
        Else
            lblFPassword.Visible = False
            txtFPassword.Visible = False
            ' Clearing the password on uncheck matters for ExtractFile, which decrypts only when a
            ' password is present.
            txtFPassword.Clear()
        End If
    End Sub

    Private Sub lvwFiles_DragEnter(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvwFiles.DragEnter
        Try
            ' Only file drops are accepted; any other dragged data shows the no-drop cursor, and
            ' DragDrop then exits early.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwFiles_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs) Handles lvwFiles.DragDrop
        If e.Effect = DragDropEffects.None Then Exit Sub
        Try
            'VError appropriately
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            Dim s As String() = e.Data.GetData(DataFormats.FileDrop)
            Dim counter As Integer
            ' Paths are checked one at a time, and the first invalid one throws and ends the loop.
            ' Files already passed to AddFile stay stored, and the Finally still refreshes the
            ' list so it shows them.
            For counter = 0 To s.Length - 1
                'VError appropriately
                If File.Exists(s(counter)) = False Then
                    ' A dropped folder gets its own message, since File.Exists is False for
                    ' directories too.
                    If IO.Directory.Exists(s(counter)) Then
                        Throw New InvalidUserOperationException("Folders are not allowed to be stored in Obberen. Please use a zip program to compress the folder into a single file and try again.")
                    Else
                        Throw New InvalidUserOperationException("Unable to operate on this file.")
                    End If
                End If
                AddFile(s(counter))
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            RefreshFiles()
        End Try
    End Sub


    Private Sub btnFAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFAdd.Click
        Try
            'VError appropriately
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            For Each f As String In OpenFileDialog1.FileNames
                ' Every file chosen in the multi-select dialog is added before a single refresh.
                AddFile(f)
            Next
            'Refresh
            RefreshFiles()
        End If
    End Sub

    Private Sub btnFExtract_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFExtract.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            'VError appropriately
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strSelectedFolder As String = ""
            'Decrypt and write files
            For Each lvi As ListViewItem In lvwFiles.SelectedItems
                strSelectedFolder = fbdFolders.SelectedPath & "\" & lvi.Text
                ' ExtractFile builds its output path from fbdFolders.SelectedPath and the stored
                ' file name, so each selected file keeps its name in the chosen folder.
                ExtractFile(lvi.Text, strSelectedFolder)
            Next
            'Refresh
            RefreshFiles()
        End If

    End Sub

    Private Sub btnFEject_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFEject.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            'VError appropriately
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strSelectedFolder As String = ""
            'Decrypt and write files
            For Each lvi As ListViewItem In lvwFiles.SelectedItems
                strSelectedFolder = fbdFolders.SelectedPath & "\" & lvi.Text
                ' Eject is Extract followed by removal of the stored row. ExtractFile deletes only
                ' after the write succeeds, because an exception skips that step.
                ExtractFile(lvi.Text, strSelectedFolder, True)
            Next
            'Refresh
            RefreshFiles()
        End If
    End Sub

    ''' <summary>
    ''' The Delete button removes the selected files without asking; only the Delete key path below
    ''' asks for confirmation.
    ''' </summary>
    Private Sub btnFDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFDelete.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        'Delete
        For Each lvi As ListViewItem In lvwFiles.SelectedItems
            ' DeleteFile removes only database rows and leaves lvwFiles unchanged, so looping over
            ' SelectedItems is not disturbed; the list is rebuilt afterwards.
            DeleteFile(lvi.Text)
        Next
        'Refresh
        RefreshFiles()
    End Sub

    Private Sub lvwFiles_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles lvwFiles.KeyDown
        If lvwFiles.SelectedItems.Count <> 0 Then
            If e.KeyCode = Keys.Delete Then
                ' Cancel leaves every selected file in place.
                If MessageBox.Show("Delete Selected Files?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
                For Each lvi As ListViewItem In lvwFiles.SelectedItems
                    DeleteFile(lvi.Text)
                Next
                'Refresh
                RefreshFiles()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds lvwFiles from tblVendorF for strVendNameInDB, sorted by file name. EndUpdate is in
    ''' the Finally, so the list repaints even when the query fails part-way.
    ''' </summary>
    Private Sub RefreshFiles()
        Try
            lvwFiles.BeginUpdate()
            lvwFiles.Items.Clear()
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdGetFileList As New SqlCommand("SELECT strFileName, dteModified, strType, intSize, strUserName, bitEnc FROM tblVendorF WHERE (strVendName = @SQCust) ORDER BY strFileName", cn)
            cmdGetFileList.Parameters.AddWithValue("@SQCust", strVendNameInDB)
            Using dr As SqlDataReader = cmdGetFileList.ExecuteReader
                While dr.Read
                    Dim lvi As ListViewItem
                    lvi = lvwFiles.Items.Add(CStr(dr(0)))
                    lvi.SubItems.Add(Format(CDate(dr(1)), "GENERAL DATE"))
                    lvi.SubItems.Add(CStr(dr(2)))
                    Dim ln As Long = dr(3)
                    ' Sizes are stored in bytes and shown as KB, rounded by CLng with
                    ' round-half-to-even. For example, 1536 bytes gives 1.5 and shows 2 KB, 2560
                    ' bytes gives 2.5 and also shows 2 KB, and anything under 512 bytes shows 0
                    ' KB.
                    ln = CLng(ln / 1024)
                    lvi.SubItems.Add(Format(ln, "#,##0") & " KB")
                    lvi.SubItems.Add(CStr(dr(4)))
                    ' Image 0 marks a plain file and image 1 an encrypted one, taken from bitEnc.
                    If CBool(dr(5)) = False Then
                        lvi.ImageIndex = 0
                    Else
                        lvi.ImageIndex = 1
                    End If
                End While
                dr.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwFiles.EndUpdate()
            Try
                If cn.State Then cn.Close()
            Catch
                'do nothing
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads one stored file for this vendor, decrypts it if needed, and writes it to disk,
    ''' optionally deleting the stored row afterwards. Any error, including a failed write, is
    ''' reported, and the stored copy is then kept.
    ''' </summary>
    Private Sub ExtractFile(ByVal FileName As String, ByVal PathAndName As String, Optional ByVal WithEject As Boolean = False)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            'Array to hold binary image of file
            Dim data As Byte()
            'Get File
            Dim cmdGetFile As New SqlCommand("SELECT imgFile, bitEnc FROM tblVendorF WHERE strVendName = @SQCust AND strFileName = @SQFile", cn)
            cmdGetFile.Parameters.AddWithValue("@SQCust", strVendNameInDB)
            cmdGetFile.Parameters.AddWithValue("@SQFile", FileName)
            Dim blnEnc As Boolean
            Using dr As SqlDataReader = cmdGetFile.ExecuteReader
                ' Takes only the first matching row. If no row matches, data stays Nothing, UBound
                ' raises, and the Catch reports it.
                If dr.Read Then data = CType(dr(0), Byte()) : blnEnc = CBool(dr(1))
            End Using
            'Decrypting if the file was stored encrypted
            If blnEnc And Len(txtFPassword.Text) > 0 Then
                Dim Encryptor As New clEncryption2
                data = Encryptor.EncryptOrDecrypt(data, txtFPassword.Text, clEncryption2.CryptoAction.ActionDecrypt)
            End If
            ' UBound is the last index, so UBound + 1 is the byte count. For example, a 100-byte
            ' array has UBound 99 and writes 100 bytes.
            Dim UpperBoundData As Long = UBound(data)
            Dim StrPathAndFileName As String
            StrPathAndFileName = fbdFolders.SelectedPath & "\" & FileName
            ' Write the file to the disk.
            Dim oFileStream As New System.IO.FileStream(StrPathAndFileName, IO.FileMode.Create, IO.FileAccess.Write)
            oFileStream.Write(data, 0, CInt(UpperBoundData) + 1)
            oFileStream.Close()
            'Eject
            If WithEject = True Then DeleteFile(FileName)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
                'do nothing
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Deletes every tblVendorF row matching this vendor key and file name; a name with no row
    ''' deletes nothing and raises no error.
    ''' </summary>
    Private Sub DeleteFile(ByVal FileName As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdDeleteFile As New SqlCommand("DELETE FROM tblVendorF WHERE strVendName = @SQCust AND strFileName = @SQFile", cn)
            cmdDeleteFile.Parameters.AddWithValue("@SQCust", strVendNameInDB)
            cmdDeleteFile.Parameters.AddWithValue("@SQFile", FileName)
            cmdDeleteFile.ExecuteNonQuery()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State Then cn.Close()
            Catch
                'do nothing
            End Try
        End Try
    End Sub

#End Region

#Region "Location"
    ''' <summary>
    ''' Opens the map form without blocking, passing the four address fields that btnLocation's
    ''' enable rule requires, plus an empty fifth argument.
    ''' </summary>
    Private Sub btnLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocation.Click

        Dim tmpFrm As New frmGoogleMaps

        tmpFrm.SetLocation(TextBox2.Text, TextBox3.Text, TextBox4.Text, TextBox5.Text, "")

        tmpFrm.Show()

    End Sub

#End Region

End Class
