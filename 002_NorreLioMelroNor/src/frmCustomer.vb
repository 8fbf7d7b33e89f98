' Edits one customer record in a dialog: contact details, tax exemptions, a hand-entered sales
' history, delivery locations, and files stored as rows of tblCustomerF. Every database step
' shares the connection cn. It opens cn only when it is not already open and closes it in a
' Finally block, so one helper can call another (ExtractFile calls DeleteFile) inside the same
' work. GoodToGo recomputes the required-field markers and cmdOk's enabled state after each
' relevant edit, and cmdOk_EnabledChanged copies that state to the navigation buttons. The file
' handlers all key on strCustNameInDB, which is set at load, and they finish by calling
' RefreshFiles to reread the list.
Imports System.Data.SqlClient
Imports System.IO
Imports NorreLio.Obberen.Common.Settings

Public Class frmCustomer

    ''' <summary>
    ''' Customer name as it stood when the form loaded. Every tblCustomerF query uses it, so later
    ''' edits to txtCustomerName do not change which file rows are read or deleted. It is set only
    ''' when the Files tab is present.
    ''' </summary>
    Private strCustNameInDB As String

#Region "Form-Wide Events"
    ''' <summary>
    ''' Prepares the form in order: spell checking, optional field captions, session date,
    ''' credit-control permissions, then the file list.
    ''' </summary>
    Private Sub frmCustomer_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'Language
        Try
            ' Any failure while configuring the spell checker is swallowed below, so the form
            ' still opens, just without checking in txtNotes.
            If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.None Then
                C1SpellChecker1.SetActiveSpellChecking(txtNotes, True)
                ' The main dictionary comes from the application folder.
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName
                ' The user dictionary lives in the per-user local application data folder, so each
                ' Windows user keeps a separate word list.
                C1SpellChecker1.UserDictionary.FileName = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch
            'Do nothing...
        End Try

        'Set Optional Field Names
        Try
            If (cn.State <> ConnectionState.Open) Then cn.Open()
            ' Columns at ordinals 12 to 17 of tblOptFields hold the captions for the six optional
            ' fields. A label keeps its designer text when its column is empty, and if several
            ' rows exist the last non-empty value read wins.
            Dim dcomCoOpt As New SqlCommand("SELECT * FROM tblOptFields", cn)
            Using drdCoOpt As SqlDataReader = dcomCoOpt.ExecuteReader()
                Do While drdCoOpt.Read()
                    If Len(CType(drdCoOpt(12), String)) > 0 Then
                        lblField1.Text = CType(drdCoOpt(12), String) & ":"
                    End If
                    If Len(CType(drdCoOpt(13), String)) > 0 Then
                        lblField2.Text = CType(drdCoOpt(13), String) & ":"
                    End If
                    If Len(CType(drdCoOpt(14), String)) > 0 Then
                        lblField3.Text = CType(drdCoOpt(14), String) & ":"
                    End If
                    If Len(CType(drdCoOpt(15), String)) > 0 Then
                        lblField4.Text = CType(drdCoOpt(15), String) & ":"
                    End If
                    If Len(CType(drdCoOpt(16), String)) > 0 Then
                        lblField5.Text = CType(drdCoOpt(16), String) & ":"
                    End If
                    If Len(CType(drdCoOpt(17), String)) > 0 Then
                        lblField6.Text = CType(drdCoOpt(17), String) & ":"
                    End If
                Loop
                drdCoOpt.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        ' The history date picker starts on the session date rather than on the current date.
        dtpDate.Value = mSysVariables.dteSessionDate

        'Credit Control
        gbxCreditControl.Enabled = mSystemVariables.PL_oCurrentUser.ARCreditControl
        ' The credit limit and payment terms groups are both editable only for users who have the
        ' credit control right.
        gbxPayTerms.Enabled = mSystemVariables.PL_oCurrentUser.ARCreditControl

        'Files
        If TabControl1.TabPages.Contains(tpgFiles) Then
            ' The name is captured before any edit so that the file queries match the stored
            ' customer.
            strCustNameInDB = txtCustomerName.Text
            RefreshFiles()
        End If

    End Sub

#End Region

#Region "Customer Info"
    Private Sub txtPhone_Leave(sender As Object, e As EventArgs) Handles txtPhone.Leave
        Dim strPhone As String = txtPhone.Text
        ' After StripCharsFromNumber, a result of exactly ten characters is regrouped: for
        ' example, 1234567890 is shown as (123) 456-7890. Any other length leaves the text as
        ' typed.
        strPhone = mSysFunctions.StripCharsFromNumber(strPhone)
        If Len(strPhone) = 10 Then
            txtPhone.Text = "(" & Mid(strPhone, 1, 3) & ") " & Mid(strPhone, 4, 3) & "-" & Mid(strPhone, 7, 4)
        End If
    End Sub
    Private Sub txtFax_Leave(sender As Object, e As EventArgs) Handles txtFax.Leave
        Dim strFax As String = txtFax.Text
        ' Same ten-character rule as the phone number.
        strFax = mSysFunctions.StripCharsFromNumber(strFax)
        If Len(strFax) = 10 Then
            txtFax.Text = "(" & Mid(strFax, 1, 3) & ") " & Mid(strFax, 4, 3) & "-" & Mid(strFax, 7, 4)
        End If
    End Sub
    ''' <summary>
    ''' Shared handler for the contact and address boxes. It revalidates the form, allows the
    ''' Outlook button only when an email is present, and allows the map button only when all four
    ''' of TextBox2 to TextBox5 have text.
    ''' </summary>
    Private Sub TextChangedHANDLER(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox11.TextChanged, TextBox6.TextChanged, TextBox5.TextChanged, TextBox4.TextChanged, TextBox3.TextChanged, TextBox2.TextChanged, txtCustomerName.TextChanged, txtEmail.TextChanged, txtFax.TextChanged, txtPhone.TextChanged, TextBox10.TextChanged, txtContact.TextChanged, mskCell.TextChanged
        GoodToGo()

        If Len(txtEmail.Text) > 0 Then
            cmdOutlook.Enabled = True
        Else
            cmdOutlook.Enabled = False
        End If

        btnLocation.Enabled = TextBox2.Text.Length > 0 And TextBox3.Text.Length > 0 And TextBox4.Text.Length > 0 And TextBox5.Text.Length > 0

    End Sub
    ''' <summary>
    ''' Checks the required fields, shows a marker beside each failing one, and enables cmdOk only
    ''' when all of them pass. Every check runs even after a failure, so all markers update at once.
    ''' </summary>
    Private Sub GoodToGo()
        Dim Valid As Boolean = True

        If Len(Trim(txtCustomerName.Text)) = 0 Then
            lblNameReq.Visible = True
            Valid = False
        Else
            lblNameReq.Visible = False
        End If

        ' A tax code is required only when the combo has entries; with an empty list this rule is
        ' skipped.
        If (cboTaxCode.SelectedIndex < 0) And (cboTaxCode.Items.Count > 0) Then
            lblTaxReq.Visible = True
            Valid = False
        Else
            lblTaxReq.Visible = False
        End If

        ' The cell number is optional, but once anything is typed the mask must be complete.
        If Len(mskCell.Text) > 0 Then
            If mskCell.MaskCompleted = False Then
                lblCellReq.Visible = True
                Valid = False
            Else
                lblCellReq.Visible = False
            End If
        Else
            lblCellReq.Visible = False
        End If

        ' A price list must always be selected.
        If cboPricelist.SelectedIndex < 0 Then
            lblPricelistReq.Visible = True
            Valid = False
        Else
            lblPricelistReq.Visible = False
        End If

        If Valid = True Then
            lblRequired.Visible = False
            cmdOk.Enabled = True
        Else
            lblRequired.Visible = True
            cmdOk.Enabled = False
        End If
    End Sub
#End Region

#Region "Settings"
    Private Sub chkUseCredControl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCredControl.CheckedChanged
        ' The credit limit can be edited only while credit control is checked.
        nudCreditLimit.Enabled = chkUseCredControl.Checked
    End Sub
#End Region

#Region "Taxes"
    ''' <summary>
    ''' Offers every tax definition that is not already in the exempt list and adds the one the user
    ''' picks.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        Dim x As New frmTaxDefPicker

        'Open Connection
        Try
            If (cn.State <> ConnectionState.Open) Then cn.Open()

            'Get List of Available
            Dim dcomTxDef As New SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", cn)
            Using drdTxDef As SqlDataReader = dcomTxDef.ExecuteReader()
                Do While drdTxDef.Read()
                    Dim TaxName As String = CType(drdTxDef.Item(0), String)
                    For i As Integer = 0 To lstExempt.Items.Count - 1
                        ' The comparison ignores case, so "Tax A" and "TAX A" count as the same. A
                        ' match blanks TaxName so that the name is skipped.
                        If StrComp(TaxName, CStr(lstExempt.Items.Item(i)), CompareMethod.Text) = 0 Then
                            TaxName = ""
                            Exit For
                        End If
                    Next
                    ' The reader value is added rather than TaxName, because TaxName may have been
                    ' blanked.
                    If Len(TaxName) > 0 Then x.lvwTaxDef.Items.Add(CType(drdTxDef.Item(0), String))
                Loop
                drdTxDef.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            ' On a database error the picker is not shown at all.
            Return
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try

        'Open Form
        If x.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then lstExempt.Items.Add(x.lvwTaxDef.SelectedItems.Item(0).Text)
    End Sub
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If lstExempt.SelectedItems.Count = 0 Then Return
        ' Removes the selected entry by its index; the guard above means there is a selection to
        ' remove.
        lstExempt.Items.RemoveAt(lstExempt.SelectedIndex)
    End Sub
    Private Sub cboTaxCode_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTaxCode.SelectedIndexChanged
        GoodToGo()
    End Sub
#End Region

#Region "Pricelist"
    Private Sub cboPricelist_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPricelist.SelectedIndexChanged
        GoodToGo()
    End Sub
#End Region

#Region "History"
    Private Sub nudAmount_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudAmount.Enter
        ' Selecting from 0 for a length longer than any value's text highlights the whole number,
        ' so typing replaces it. The handlers below do the same for their controls.
        nudAmount.Select(0, 1000)
    End Sub
    Private Sub nudCreditLimit_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudCreditLimit.Enter
        nudCreditLimit.Select(0, 1000)
    End Sub
    Private Sub nudDiscDays_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDiscDays.Enter
        nudDiscDays.Select(0, 1000)
    End Sub
    Private Sub nudDiscPct_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDiscPct.Enter
        nudDiscPct.Select(0, 1000)
    End Sub
    Private Sub nudNetDays_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudNetDays.Enter
        nudNetDays.Select(0, 1000)
    End Sub
    ''' <summary>
    ''' Adds a row to the sales history list on the form only; nothing is written to the database
    ''' here.
    ''' </summary>
    Private Sub cmdAddHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddHistory.Click
        'Check that there is an amount entered!
        If nudAmount.Value = 0 Then
            MessageBox.Show("Cannot enter a zero value history receivable.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Check that there is an invoice number
        If Len(txtInvNumber.Text) = 0 Then
            MessageBox.Show("Please enter your invoice number.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        'Add it!
        Dim lvwItemX As ListViewItem = lvwSalesHistory.Items.Add(txtInvNumber.Text)
        ' Subitem 1 holds the date and subitem 2 holds the amount as formatted text, which
        ' CalcTotals parses back.
        lvwItemX.SubItems.Add(Format(dtpDate.Value, "yyyy/MM/dd"))
        lvwItemX.SubItems.Add(Format(nudAmount.Value, "#,##0.00"))

        'Clear
        txtInvNumber.Clear()
        nudAmount.Value = 0
        txtInvNumber.Focus()

        'Add up amount
        CalcTotals()
    End Sub
    Private Sub cmdDeleteHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDeleteHistory.Click

        'Check that there is a row selected!
        If lvwSalesHistory.SelectedItems.Count = 0 Then Exit Sub

        'Delete
        lvwSalesHistory.Items.Remove(lvwSalesHistory.SelectedItems(0))

        'Calc
        CalcTotals()

    End Sub
    ''' <summary>
    ''' Sums subitem 2 of every history row by parsing its formatted text. For example, 1,234.50 and
    ''' 10.00 give 1244.50, shown in the current culture's currency format. An empty list shows
    ''' zero.
    ''' </summary>
    Private Sub CalcTotals()
        Dim curTotal As Decimal = 0
        For Each History As ListViewItem In lvwSalesHistory.Items
            curTotal = curTotal + CDec(History.SubItems(2).Text)
        Next
        lblTotal.Text = Format(curTotal, "CURRENCY")
    End Sub
#End Region

#Region "Outlook"
    Private Sub cmdOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutlook.Click
        If Len(txtEmail.Text) = 0 Then Exit Sub
        Try
            If (cn.State <> ConnectionState.Open) Then cn.Open()

            'Priority!
            Dim dcomCoOpt As New SqlCommand("SELECT bitHighPriority, bitReadReceipt FROM tblCoOpts", cn)
            Dim Priority As Boolean = False
            Dim ReadReceipt As Boolean = False
            Using drdCoOpt As SqlDataReader = dcomCoOpt.ExecuteReader()
                ' If tblCoOpts has several rows, the last row's flags win; with no rows both flags
                ' stay False.
                Do While drdCoOpt.Read()
                    Priority = CBool(drdCoOpt.Item(0))
                    ReadReceipt = CBool(drdCoOpt.Item(1))
                Loop
                drdCoOpt.Close()
            End Using

            Dim App As Microsoft.Office.Interop.Outlook.Application = New Microsoft.Office.Interop.Outlook.Application()
            Dim myNamespace As Microsoft.Office.Interop.Outlook._NameSpace = App.GetNamespace("MAPI")
            ' Logs on to the current MAPI profile without showing a dialog and without forcing a
            ' new session.
            myNamespace.Logon(Nothing, Nothing, False, False)
            Dim newMsg As Microsoft.Office.Interop.Outlook.MailItem = CType(App.CreateItem(Microsoft.Office.Interop.Outlook.OlItemType.olMailItem), Microsoft.Office.Interop.Outlook.MailItem)
            newMsg.To = txtEmail.Text
            If Priority = True Then
                newMsg.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceHigh
            Else
                newMsg.Importance = Microsoft.Office.Interop.Outlook.OlImportance.olImportanceNormal
            End If
            newMsg.ReadReceiptRequested = ReadReceipt
            ' Shows the draft so the user can finish it; nothing is sent here.
            newMsg.Display()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region "Locations"
    ''' <summary>
    ''' Repeats the location dialog until a unique name is added or the user cancels. After a
    ''' duplicate error, the same dialog instance is shown again with the user's entries still in
    ''' place.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        'Launch form
        Dim x As New frmCustomerLocation
100:    Do While x.ShowDialog(Me) = DialogResult.OK
            Try
                'Scan through existing list of locations for same name
                For Each US As ListViewItem In lvwLocations.Items
                    ' Names are compared without regard to case.
                    If StrComp(US.Text, x.txtName.Text, CompareMethod.Text) = 0 Then
                        Throw New InvalidUserOperationException("This location name already exists. Please change location name and try again.")
                    End If
                Next

                'Otherwise, add to list
                Dim NewLocation As ListViewItem = lvwLocations.Items.Add(x.txtName.Text)
                ' Subitems 1 to 5 hold street 1, street 2, city, province and postal code;
                ' btnEdit_Click reads them back by these positions.
                NewLocation.SubItems.Add(x.txtStreet1.Text)
                NewLocation.SubItems.Add(x.txtStreet2.Text)
                NewLocation.SubItems.Add(x.txtCity.Text)
                NewLocation.SubItems.Add(x.txtProvince.Text)
                NewLocation.SubItems.Add(x.txtPostal.Text)
                ' Leave the loop once the row has been added.
                Exit Do
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            End Try
        Loop
    End Sub
    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If lvwLocations.SelectedItems.Count = 0 Then Exit Sub

        Dim x As New frmCustomerLocation

        'Set current details
        Try
            ' Copies the selected row into the dialog by subitem position. A row with fewer than
            ' six columns throws, and the edit is abandoned.
            Dim SelectedAccount As ListViewItem = lvwLocations.SelectedItems(0)
            x.txtName.Text = SelectedAccount.Text
            x.txtStreet1.Text = SelectedAccount.SubItems(1).Text
            x.txtStreet2.Text = SelectedAccount.SubItems(2).Text
            x.txtCity.Text = SelectedAccount.SubItems(3).Text
            x.txtProvince.Text = SelectedAccount.SubItems(4).Text
            x.txtPostal.Text = SelectedAccount.SubItems(5).Text
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        'Display form until success or cancel is pressed
100:    Do While x.ShowDialog(Me) = DialogResult.OK
            Try
                'Scan through existing list of locations for same name
                For Each US As ListViewItem In lvwLocations.Items
                    ' Skip the row being edited, so keeping its own name is not reported as a
                    ' duplicate.
                    If US.Index <> lvwLocations.SelectedItems.Item(0).Index Then
                        If StrComp(US.Text, x.txtName.Text, CompareMethod.Text) = 0 Then
                            Throw New InvalidUserOperationException("This location name already exists. Please change location name and try again.")
                        End If
                    End If
                Next

                ' Updates the selected row in place, so it keeps its position in the list.
                With lvwLocations.SelectedItems(0)
                    .Text = x.txtName.Text
                    .SubItems(1).Text = x.txtStreet1.Text
                    .SubItems(2).Text = x.txtStreet2.Text
                    .SubItems(3).Text = x.txtCity.Text
                    .SubItems(4).Text = x.txtProvince.Text
                    .SubItems(5).Text = x.txtPostal.Text
                End With
                Exit Do
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            End Try
        Loop
    End Sub
    Private Sub lvwLocations_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwLocations.ItemActivate
        ' Activating a row, for example by double-clicking it, reuses the edit logic.
        btnEdit.PerformClick()
    End Sub
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If lvwLocations.SelectedItems.Count = 0 Then Exit Sub
        Try
            lvwLocations.Items.RemoveAt(lvwLocations.SelectedItems.Item(0).Index)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub
    Private Sub lvwLocations_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwLocations.KeyDown
        'Check if delete button and delete is allowed
        If (e.KeyCode = Keys.Delete) And (btnDelete.Enabled = True) Then
            'Check selected item
            If lvwLocations.SelectedItems.Count = 0 Then Exit Sub

            'If so, confirm delete
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub

            'Remove item from list
            btnDelete.PerformClick()
        End If
    End Sub

#End Region

#Region "Buttons"
    ''' <summary>
    ''' Keeps the add-another and navigation buttons in step with cmdOk, so GoodToGo's result gates
    ''' them as well.
    ''' </summary>
    Private Sub cmdOk_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.EnabledChanged
        cmdAddAnother.Enabled = cmdOk.Enabled
        cmdPrevious.Enabled = cmdOk.Enabled
        cmdNext.Enabled = cmdOk.Enabled
    End Sub
#End Region

#Region "Files"
    ''' <summary>
    ''' Turning encryption off hides and clears the password, so later extracts run with no
    ''' password.
    ''' </summary>
    Private Sub btnFEncryption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFEncryption.CheckedChanged
        If btnFEncryption.Checked = True Then
            lblFPassword.Visible = True
            txtFPassword.Visible = True
        Else
            lblFPassword.Visible = False
            txtFPassword.Visible = False
            txtFPassword.Clear()
        End If
    End Sub
    Private Sub lvwFiles_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragEnter
        Try
            'Make sure we have a file to add!
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                ' Only dragged files are accepted. DragDrop checks for an effect of None, so
                ' anything else is ignored.
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try
    End Sub
    Private Sub lvwFiles_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragDrop
        ' The password check runs before any file is added.
        If e.Effect <> DragDropEffects.None Then
            Try
                'Check to see if encryption is in use
                If (btnFEncryption.Checked = True) And (Len(txtFPassword.Text) = 0) Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")

                'Add all the files
                Dim FileNameList() As String = CType(e.Data.GetData(System.Windows.Forms.DataFormats.FileDrop), String())
                ' Paths are checked one at a time. The first folder or missing path throws and
                ' stops the loop, so earlier files stay added and later ones are not, and Finally
                ' still rereads the list.
                For i As Integer = 0 To FileNameList.Length - 1

                    'Check and throw exceptions
                    If File.Exists(FileNameList(i)) = False Then
                        If Directory.Exists(FileNameList(i)) = False Then
                            Throw New InvalidUserOperationException("Unable to operate on this file.")
                        Else
                            Throw New InvalidUserOperationException("Folders are not allowed to be stored in Obberen. Please use a zip program to compress the folder into a single file and try again.")
                        End If
                    End If

                    'Add file
                    AddFile(FileNameList(i))
                Next

            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
            Finally
                RefreshFiles()
            End Try
        End If
    End Sub
    Private Sub btnFAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFAdd.Click
        'Check to see if encryption is in use
        Try
            ' The password check happens before the file dialog, so no files are picked while
            ' encryption is on without a password.
            If (btnFEncryption.Checked = True) And (Len(txtFPassword.Text) = 0) Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        'Pop up file browser
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            'Add file
            For Each FileNameX As String In OpenFileDialog1.FileNames
                AddFile(FileNameX)
            Next
            ' One refresh after the whole batch rather than one per file.
            RefreshFiles()
        End If
    End Sub
    ''' <summary>
    ''' Writes each selected stored file into a folder the user chooses.
    ''' </summary>
    Private Sub btnFExtract_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFExtract.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub

        'Check to see if encryption is in use
        Try
            If (btnFEncryption.Checked = True) And (Len(txtFPassword.Text) = 0) Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        'Open dialog and specify folder
        If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strFileName As String = ""
            For Each Attachment As ListViewItem In lvwFiles.SelectedItems
                ' Each file keeps its stored name inside the chosen folder.
                strFileName = fbdFolders.SelectedPath & "\" & Attachment.Text
                ExtractFile(Attachment.Text, strFileName)
            Next
            RefreshFiles()
        End If
    End Sub
    ''' <summary>
    ''' Same as extract, except that each file is removed from the database after it is written.
    ''' </summary>
    Private Sub btnFEject_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFEject.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub

        'Check to see if encryption is in use
        Try
            If (btnFEncryption.Checked = True) And (Len(txtFPassword.Text) = 0) Then Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        'Open dialog and specify folder
        If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strFileName As String = ""
            For Each Attachment As ListViewItem In lvwFiles.SelectedItems
                strFileName = fbdFolders.SelectedPath & "\" & Attachment.Text
                ExtractFile(Attachment.Text, strFileName, True)
            Next
            RefreshFiles()
        End If
    End Sub
    ''' <summary>
    ''' Deletes without asking for confirmation, unlike the Delete key in lvwFiles_KeyDown.
    ''' </summary>
    Private Sub btnFDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFDelete.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub

        'Delete
        For Each DeleteMe As ListViewItem In lvwFiles.SelectedItems
            DeleteFile(DeleteMe.Text)
        Next

        'Refresh
        RefreshFiles()
    End Sub
    Private Sub lvwFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwFiles.KeyDown
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            ' Cancel leaves every selected file in place.
            If MessageBox.Show("Delete Selected Files?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = DialogResult.Cancel Then Exit Sub
            For Each DeleteMe As ListViewItem In lvwFiles.SelectedItems
                DeleteFile(DeleteMe.Text)
            Next
            RefreshFiles()
        End If
    End Sub
    ''' <summary>
    ''' Rebuilds the file list from tblCustomerF for strCustNameInDB. EndUpdate sits in Finally so
    ''' the list repaints even after an error.
    ''' </summary>
    Private Sub RefreshFiles()
        Try
            lvwFiles.BeginUpdate()

            'Clear
            lvwFiles.Items.Clear()

            'Connect to database and get data
            If (cn.State <> ConnectionState.Open) Then cn.Open()
            ' Columns are read by ordinal below, so their order here must stay: name, modified,
            ' type, size, user, encryption flag.
            Dim dcomFiles As New System.Data.SqlClient.SqlCommand("SELECT strFileName, dteModified, strType, intSize, strUserName, bitEnc FROM tblCustomerF WHERE (strCustName = @SQCust) ORDER BY strFileName", cn)
            dcomFiles.Parameters.AddWithValue("@SQCust", strCustNameInDB)
            Using drdFiles As System.Data.SqlClient.SqlDataReader = dcomFiles.ExecuteReader()
                Do While drdFiles.Read()
                    Dim newListViewItem As ListViewItem = lvwFiles.Items.Add(CType(drdFiles.Item(0), String))
                    newListViewItem.SubItems.Add(Format(CType(drdFiles.Item(1), DateTime), "GENERAL DATE"))
                    newListViewItem.SubItems.Add(CType(drdFiles.Item(2), String))
                    Dim lngFileSize As Long = CType(drdFiles.Item(3), Long)
                    ' CLng rounds half to even. For example, 1536 bytes gives 1.5 and shows 2 KB,
                    ' 2560 gives 2.5 and shows 2 KB, and files of 512 bytes or less show 0 KB.
                    lngFileSize = CLng(lngFileSize / 1024)
                    newListViewItem.SubItems.Add(Format(lngFileSize, "#,##0") & " KB")
                    newListViewItem.SubItems.Add(CType(drdFiles.Item(4), String))
                    ' Image 0 marks an unencrypted file and image 1 an encrypted one.
                    If Not CType(drdFiles.Item(5), Boolean) Then
                        newListViewItem.ImageIndex = 0
                    Else
                        newListViewItem.ImageIndex = 1
                    End If
                Loop
                drdFiles.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwFiles.EndUpdate()
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Reads one stored file by customer and file name, decrypts it when needed, and writes it into
    ''' the folder selected in fbdFolders under FileName.
    ''' </summary>
    Private Sub ExtractFile(ByVal FileName As String, ByVal PathAndName As String, Optional ByVal WithEject As Boolean = False)
        Try
            If (cn.State <> ConnectionState.Open) Then cn.Open()

            'Extract Byte File
            Dim dcomFiles As New System.Data.SqlClient.SqlCommand("SELECT imgFile, bitEnc FROM tblCustomerF WHERE strCustName = @SQCust AND strFileName = @SQFile", cn)
            dcomFiles.Parameters.AddWithValue("@SQCust", strCustNameInDB)
            dcomFiles.Parameters.AddWithValue("@SQFile", FileName)
            Dim byFile() As Byte = Nothing
            Dim blnEnc As Boolean
            Using dr As SqlDataReader = dcomFiles.ExecuteReader
                ' If no row matches, byFile stays Nothing; reading its length below then throws,
                ' and the Catch reports the error.
                If dr.Read Then byFile = CType(dr(0), Byte()) : blnEnc = CBool(dr(1))
            End Using

            'Send to encryption object if needed...
            If blnEnc And (Len(txtFPassword.Text) > 0) Then
                ' Decryption is chosen by the file's stored bitEnc flag, with the password typed at
                ' the moment of extraction.
                Dim enc As New clEncryption2
                byFile = enc.EncryptOrDecrypt(byFile, txtFPassword.Text, clEncryption2.CryptoAction.ActionDecrypt)
            End If

            'Write file out to disk
            Dim lngFileSize As Long = byFile.Length
            Dim fsFileX As String = fbdFolders.SelectedPath & "\" & FileName
            ' FileMode.Create overwrites an existing file of the same name. Because an error here
            ' jumps to Catch, the eject below runs only after a successful write.
            Using StrmX As New FileStream(fsFileX, FileMode.Create, FileAccess.Write)
                StrmX.Write(byFile, 0, CInt(lngFileSize))
            End Using

            'Eject or Exit
            If WithEject Then DeleteFile(FileName)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the stored row for this customer and file name. It does not refresh the list, so
    ''' callers call RefreshFiles once after their loop.
    ''' </summary>
    Private Sub DeleteFile(ByVal FileName As String)
        Try
            If (cn.State <> ConnectionState.Open) Then cn.Open()

            Dim dcomFiles As New System.Data.SqlClient.SqlCommand("DELETE FROM tblCustomerF WHERE strCustName = @SQCust AND strFileName = @SQFile", cn)
            dcomFiles.Parameters.AddWithValue("@SQCust", strCustNameInDB)
            dcomFiles.Parameters.AddWithValue("@SQFile", FileName)
            dcomFiles.ExecuteNonQuery()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
#End Region

#Region "Maps"

    ''' <summary>
    ''' Opens the map form non-modally with the four address boxes and an empty fifth argument. The
    ''' button is enabled only when all four boxes have text.
    ''' </summary>
    Private Sub btnLocation_Click(sender As Object, e As EventArgs) Handles btnLocation.Click
        Dim frm As New frmGoogleMaps
        frm.SetLocation(TextBox2.Text, TextBox3.Text, TextBox4.Text, TextBox5.Text, "")
        frm.Show()
    End Sub

#End Region

End Class
