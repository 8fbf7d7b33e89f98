' Provides a dialog for choosing, per document type, the form file that is used and, for a
' machine-local set, the printer it goes to. On load it first asks through frmFormsSetupSet
' whether to edit the global set or this machine's local set. That choice is kept in
' blnGlobalSetsLoaded and decides which set every read and write addresses, and whether the
' printer controls appear at all. The fields are filled from a clFormsSets instance held in
' oForms. On OK every non-blank path is checked for existence before anything is written, then the
' values go back to oForms and SaveSet is called once. The clear buttons call delete methods on
' the same instance and then close the dialog as cancelled.
Imports System.Windows.Forms
Imports System.IO
Imports NorreLio.Obberen.Common.Settings

Public Class frmFormsSetup

    ''' <summary>
    ''' Created in LoadTheForm and reused by the OK and clear handlers. It stays Nothing if the set
    ''' picker is cancelled or the constructor throws.
    ''' </summary>
    Private oForms As clFormsSets
    ''' <summary>
    ''' Starts as True, so if LoadTheForm returns early because the picker was cancelled, the Load
    ''' handler still takes the global path and removes the printer tabs.
    ''' </summary>
    Private blnGlobalSetsLoaded As Boolean = True

    ''' <summary>
    ''' LoadTheForm must run first, because the tab removal below depends on the mode it records.
    ''' </summary>
    Private Sub frmFormLocations_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        LoadTheForm()
        If blnGlobalSetsLoaded = True Then
            ' A global set holds no printer choices, so both printer tabs and the collection
            ' printer group are hidden rather than shown empty.
            TabControl1.TabPages.Remove(tpgPrintersREC)
            TabControl1.TabPages.Remove(tpgPrintersPay)
            gbxColPrinters.Visible = False
        End If

        'If general user settings spell checker set to comobodo then don't spell check
        Try
            ' The active spell checking and both dictionary paths are set only when a dictionary
            ' mode other than None is configured. Any exception here is swallowed, so the form
            ' still opens without spell checking.
            If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.None Then
                Me.C1SpellChecker1.SetActiveSpellChecking(txtPayMessage, True)
                Me.C1SpellChecker1.SetActiveSpellChecking(txtRecMessage, True)
                ' The main dictionary file is looked up by name in the application's startup
                ' folder.
                Me.C1SpellChecker1.MainDictionary.FileName = Application.StartupPath + "\" + mSysFunctions.GetCurrentDictionaryFileName()
                ' The user dictionary lives in the current user's local application data folder,
                ' so words a user adds are kept per user rather than per install.
                Me.C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\CustomDict.dct"
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Asks which set to edit, sets the caption and the visible buttons for that mode, and then
    ''' copies the chosen set's form paths, and in local mode its printers, into the controls.
    ''' </summary>
    Private Sub LoadTheForm()
        Dim aSet As New frmFormsSetupSet
        ' Any result other than OK, including closing the picker, closes this form and loads
        ' nothing.
        If aSet.ShowDialog(Me) <> Windows.Forms.DialogResult.OK Then
            Me.Close()
            Return
        End If
        ' Global mode hides both local clear buttons. The clear-all button stays visible in both
        ' modes.
        If aSet.optGlobal.Checked = True Then
            blnGlobalSetsLoaded = True
            Me.Text = Me.Text & " (Global)"
            cmdClearAllLcl.Visible = False
            cmdClearLcl.Visible = False
        Else
            blnGlobalSetsLoaded = False
            ' The caption names the machine whose local set is being edited, for example "(Local -
            ' PC01)".
            Me.Text = Me.Text & " (Local - " & Environment.MachineName & ")"
            cmdClearAllLcl.Visible = True
            cmdClearLcl.Visible = True
        End If
        Try
            ' A fresh clFormsSets is built on every load. If it throws, the Catch below reports
            ' the error and closes the form.
            oForms = New clFormsSets
            If blnGlobalSetsLoaded = True Then
                ' Each Read call takes the set selector, so the global and local branches differ
                ' only in that argument and in the printer handling that follows.
                txtPO.Text = oForms.ReadPO(clFormsSets.FormsSet.GlobalSet)
                txtPI.Text = oForms.ReadPI(clFormsSets.FormsSet.GlobalSet)
                txtQU.Text = oForms.ReadQU(clFormsSets.FormsSet.GlobalSet)
                txtSO.Text = oForms.ReadSO(clFormsSets.FormsSet.GlobalSet)
                txtINV.Text = oForms.ReadINV(clFormsSets.FormsSet.GlobalSet)
                txtDN.Text = oForms.ReadDN(clFormsSets.FormsSet.GlobalSet)
                txtST.Text = oForms.ReadST(clFormsSets.FormsSet.GlobalSet)
                txtSTBBF.Text = oForms.ReadSTBBF(clFormsSets.FormsSet.GlobalSet)
                txtRC.Text = oForms.ReadRC(clFormsSets.FormsSet.GlobalSet)
                txtRM.Text = oForms.ReadRM(clFormsSets.FormsSet.GlobalSet)
                txtRecMessage.Text = oForms.ReadReceivablesEmail(clFormsSets.FormsSet.GlobalSet)
                txtPayMessage.Text = oForms.ReadPayablesEmail(clFormsSets.FormsSet.GlobalSet)
                txtINVCOPY.Text = oForms.ReadINVCOPY(clFormsSets.FormsSet.GlobalSet)
                txtINVDUPLICATE.Text = oForms.ReadINVDUPLICATE(clFormsSets.FormsSet.GlobalSet)
                txtINVCARBON.Text = oForms.ReadINVCARBON(clFormsSets.FormsSet.GlobalSet)
                txtINVOTHER.Text = oForms.ReadINVOTHER(clFormsSets.FormsSet.GlobalSet)
                txtRQ.Text = oForms.ReadRQ(clFormsSets.FormsSet.GlobalSet)
                txtCol1.Text = oForms.ReadCollection1(clFormsSets.FormsSet.GlobalSet)
                txtCol2.Text = oForms.ReadCollection2(clFormsSets.FormsSet.GlobalSet)
                txtCol3.Text = oForms.ReadCollection3(clFormsSets.FormsSet.GlobalSet)
            Else
                ' Local branch: the same twenty fields are read from the machine's set, including
                ' both email message texts and the three collection letters.
                txtPO.Text = oForms.ReadPO(clFormsSets.FormsSet.LocalSet)
                txtPI.Text = oForms.ReadPI(clFormsSets.FormsSet.LocalSet)
                txtQU.Text = oForms.ReadQU(clFormsSets.FormsSet.LocalSet)
                txtSO.Text = oForms.ReadSO(clFormsSets.FormsSet.LocalSet)
                txtINV.Text = oForms.ReadINV(clFormsSets.FormsSet.LocalSet)
                txtDN.Text = oForms.ReadDN(clFormsSets.FormsSet.LocalSet)
                txtST.Text = oForms.ReadST(clFormsSets.FormsSet.LocalSet)
                txtSTBBF.Text = oForms.ReadSTBBF(clFormsSets.FormsSet.LocalSet)
                txtRC.Text = oForms.ReadRC(clFormsSets.FormsSet.LocalSet)
                txtRM.Text = oForms.ReadRM(clFormsSets.FormsSet.LocalSet)
                txtRecMessage.Text = oForms.ReadReceivablesEmail(clFormsSets.FormsSet.LocalSet)
                txtPayMessage.Text = oForms.ReadPayablesEmail(clFormsSets.FormsSet.LocalSet)
                txtINVCOPY.Text = oForms.ReadINVCOPY(clFormsSets.FormsSet.LocalSet)
                txtINVDUPLICATE.Text = oForms.ReadINVDUPLICATE(clFormsSets.FormsSet.LocalSet)
                txtINVCARBON.Text = oForms.ReadINVCARBON(clFormsSets.FormsSet.LocalSet)
                txtINVOTHER.Text = oForms.ReadINVOTHER(clFormsSets.FormsSet.LocalSet)
                txtRQ.Text = oForms.ReadRQ(clFormsSets.FormsSet.LocalSet)
                txtCol1.Text = oForms.ReadCollection1(clFormsSets.FormsSet.LocalSet)
                txtCol2.Text = oForms.ReadCollection2(clFormsSets.FormsSet.LocalSet)
                txtCol3.Text = oForms.ReadCollection3(clFormsSets.FormsSet.LocalSet)
                Dim item As String
                ' Each installed printer is added to all eighteen printer combos. This has to
                ' happen before the selections below, because FindStringExact only searches items
                ' already in the list.
                For Each item In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                    cboDN.Items.Add(item)
                    cboINV.Items.Add(item)
                    cboINVCARBON.Items.Add(item)
                    cboINVCOPY.Items.Add(item)
                    cboINVDUPLICATE.Items.Add(item)
                    cboINVOTHER.Items.Add(item)
                    cboPI.Items.Add(item)
                    cboPO.Items.Add(item)
                    cboQU.Items.Add(item)
                    cboRC.Items.Add(item)
                    cboRM.Items.Add(item)
                    cboRQ.Items.Add(item)
                    cboSO.Items.Add(item)
                    cboST.Items.Add(item)
                    cboSTBBF.Items.Add(item)
                    cboCol1.Items.Add(item)
                    cboCol2.Items.Add(item)
                    cboCol3.Items.Add(item)
                Next
                ' An empty stored name means no specific printer, so the checkbox is ticked
                ' instead. Its CheckedChanged handler then clears and disables the combo. Len
                ' returns 0 for Nothing as well as for "", so both count as empty. For example,
                ' PrinterCarbon = "" ticks chkINVCARBON.
                If Len(oForms.PrinterCarbon) = 0 Then
                    chkINVCARBON.Checked = True
                Else
                    ' If the stored printer is no longer installed, FindStringExact returns -1 and
                    ' the combo is left with no selection and its checkbox unticked.
                    cboINVCARBON.SelectedIndex = cboINVCARBON.FindStringExact(oForms.PrinterCarbon)
                End If
                ' The same empty-or-select rule repeats for every printer property below, each
                ' paired with its own checkbox and combo.
                If Len(oForms.PrinterCopy) = 0 Then
                    chkINVCOPY.Checked = True
                Else
                    cboINVCOPY.SelectedIndex = cboINVCOPY.FindStringExact(oForms.PrinterCopy)
                End If
                If Len(oForms.PrinterDN) = 0 Then
                    chkDN.Checked = True
                Else
                    cboDN.SelectedIndex = cboDN.FindStringExact(oForms.PrinterDN)
                End If
                If Len(oForms.PrinterDup) = 0 Then
                    chkINVDUPLICATE.Checked = True
                Else
                    cboINVDUPLICATE.SelectedIndex = cboINVDUPLICATE.FindStringExact(oForms.PrinterDup)
                End If
                If Len(oForms.PrinterIN) = 0 Then
                    chkINV.Checked = True
                Else
                    cboINV.SelectedIndex = cboINV.FindStringExact(oForms.PrinterIN)
                End If
                If Len(oForms.PrinterOtherInv) = 0 Then
                    chkINVOTHER.Checked = True
                Else
                    cboINVOTHER.SelectedIndex = cboINVOTHER.FindStringExact(oForms.PrinterOtherInv)
                End If
                If Len(oForms.PrinterPI) = 0 Then
                    chkPI.Checked = True
                Else
                    cboPI.SelectedIndex = cboPI.FindStringExact(oForms.PrinterPI)
                End If
                If Len(oForms.PrinterPO) = 0 Then
                    chkPO.Checked = True
                Else
                    cboPO.SelectedIndex = cboPO.FindStringExact(oForms.PrinterPO)
                End If
                If Len(oForms.PrinterQU) = 0 Then
                    chkQU.Checked = True
                Else
                    cboQU.SelectedIndex = cboQU.FindStringExact(oForms.PrinterQU)
                End If
                If Len(oForms.PrinterRC) = 0 Then
                    chkRC.Checked = True
                Else
                    cboRC.SelectedIndex = cboRC.FindStringExact(oForms.PrinterRC)
                End If
                If Len(oForms.PrinterRM) = 0 Then
                    chkRM.Checked = True
                Else
                    cboRM.SelectedIndex = cboRM.FindStringExact(oForms.PrinterRM)
                End If
                If Len(oForms.PrinterRQ) = 0 Then
                    chkRQ.Checked = True
                Else
                    cboRQ.SelectedIndex = cboRQ.FindStringExact(oForms.PrinterRQ)
                End If
                If Len(oForms.PrinterSO) = 0 Then
                    chkSO.Checked = True
                Else
                    cboSO.SelectedIndex = cboSO.FindStringExact(oForms.PrinterSO)
                End If
                If Len(oForms.PrinterST) = 0 Then
                    chkST.Checked = True
                Else
                    cboST.SelectedIndex = cboST.FindStringExact(oForms.PrinterST)
                End If
                If Len(oForms.PrinterSTBBF) = 0 Then
                    chkSTBBF.Checked = True
                Else
                    cboSTBBF.SelectedIndex = cboST.FindStringExact(oForms.PrinterSTBBF)
                End If
                ' The three collection letter printers follow the same rule and sit in the group
                ' that global mode hides.
                If Len(oForms.PrinterCollection1) = 0 Then
                    chkCol1.Checked = True
                Else
                    cboCol1.SelectedIndex = cboCol1.FindStringExact(oForms.PrinterCollection1)
                End If
                If Len(oForms.PrinterCollection2) = 0 Then
                    chkCol2.Checked = True
                Else
                    cboCol2.SelectedIndex = cboCol2.FindStringExact(oForms.PrinterCollection2)
                End If
                If Len(oForms.PrinterCollection3) = 0 Then
                    chkCol3.Checked = True
                Else
                    cboCol3.SelectedIndex = cboCol3.FindStringExact(oForms.PrinterCollection3)
                End If

            End If
        Catch ex As Exception
            ' A failure while reading any value reports the error and closes the form, so a partly
            ' filled dialog is never left open for editing.
            ErrorDialog.Show(ex, Me)
            Me.Close()
        Finally
            ' The Finally runs whether the reads succeeded or failed. The inner Try discards any
            ' exception from the cleanup line, so it cannot replace the original error.
            Try
                If cn.State <> 0 Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Works in two phases: first every path is validated, then everything is written. A bad path
    ''' therefore leaves the stored set untouched.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Try
            ' A blank path is accepted and passes the check. A non-blank path must name an
            ' existing file. The checks run in order and stop at the first missing file, so only
            ' that one is reported. For example, an empty txtPO with a missing txtPI reports only
            ' the purchase invoice form.
            If Len(txtPO.Text) > 0 AndAlso _
               IO.File.Exists(txtPO.Text) = False Then _
                Throw New FileNotFoundException("Purchase Order Form does not exist.")
            If Len(txtPI.Text) > 0 AndAlso _
               IO.File.Exists(txtPI.Text) = False Then _
                Throw New FileNotFoundException("Purchase Invoice Form does not exist.")
            If Len(txtQU.Text) > 0 AndAlso _
               IO.File.Exists(txtQU.Text) = False Then _
                Throw New FileNotFoundException("Sales Quote Form does not exist.")
            If Len(txtSO.Text) > 0 AndAlso _
               IO.File.Exists(txtSO.Text) = False Then _
                Throw New FileNotFoundException("Sales Order Form does not exist.")
            If Len(txtINV.Text) > 0 AndAlso _
               IO.File.Exists(txtINV.Text) = False Then _
                Throw New FileNotFoundException("Original Sales Invoice Form does not exist.")
            If Len(txtDN.Text) > 0 AndAlso _
               IO.File.Exists(txtDN.Text) = False Then _
                Throw New FileNotFoundException("Delivery Note Form does not exist.")
            If Len(txtST.Text) > 0 AndAlso _
               IO.File.Exists(txtST.Text) = False Then _
                Throw New FileNotFoundException("Statement Form does not exist.")
            If Len(txtSTBBF.Text) > 0 AndAlso _
               IO.File.Exists(txtSTBBF.Text) = False Then _
                Throw New FileNotFoundException("Balance Forward Statement Form does not exist.")
            If Len(txtRC.Text) > 0 AndAlso _
               IO.File.Exists(txtRC.Text) = False Then _
                Throw New FileNotFoundException("Receipt Form does not exist.")
            If Len(txtRM.Text) > 0 AndAlso _
               IO.File.Exists(txtRM.Text) = False Then _
                Throw New FileNotFoundException("Remittance Form does not exist.")
            If Len(txtINVCOPY.Text) > 0 AndAlso _
               IO.File.Exists(txtINVCOPY.Text) = False Then _
                Throw New FileNotFoundException("Copy Sales Invoice Form does not exist.")
            If Len(txtINVDUPLICATE.Text) > 0 AndAlso _
               IO.File.Exists(txtINVDUPLICATE.Text) = False Then _
                Throw New FileNotFoundException("Duplicate Sales Invoice Form does not exist.")
            If Len(txtINVCARBON.Text) > 0 AndAlso _
               IO.File.Exists(txtINVCARBON.Text) = False Then _
                Throw New FileNotFoundException("Carbon Copy Sales Invoice Form does not exist.")
            If Len(txtINVOTHER.Text) > 0 AndAlso _
               IO.File.Exists(txtINVOTHER.Text) = False Then _
                Throw New FileNotFoundException("Other Sales Invoice Form does not exist.")
            If Len(txtRQ.Text) > 0 AndAlso _
               IO.File.Exists(txtRQ.Text) = False Then _
                Throw New FileNotFoundException("Requisition Form does not exist.")
            ' The collection letter checks use the block If form but behave the same as the
            ' single-line checks above.
            If Len(txtCol1.Text) > 0 AndAlso _
                IO.File.Exists(txtCol1.Text) = False Then
                Throw New FileNotFoundException("Reminder Collection Letter Form does not exist.")
            End If
            If Len(txtCol2.Text) > 0 AndAlso _
               IO.File.Exists(txtCol2.Text) = False Then
                Throw New FileNotFoundException("Demand Collection Letter Form does not exist.")
            End If
            If Len(txtCol3.Text) > 0 AndAlso _
                IO.File.Exists(txtCol3.Text) = False Then
                Throw New FileNotFoundException("Legal Collection Letter Form does not exist.")
            End If
        Catch ex As Exception
            ' After the error is shown, Return keeps the dialog open with the user's edits so the
            ' path can be corrected.
            ErrorDialog.Show(ex, Me)
            Return
        End Try

        Try
            ' The set written to is the one chosen at load time, so an edit can never cross from
            ' the global set to the local set or back.
            If blnGlobalSetsLoaded = True Then
                ' Each Update property is indexed by the set selector and takes the text as
                ' entered. A blank path is passed on as an empty string.
                oForms.UpdatePO(clFormsSets.FormsSet.GlobalSet) = (txtPO.Text)
                oForms.UpdatePI(clFormsSets.FormsSet.GlobalSet) = (txtPI.Text)
                oForms.UpdateQU(clFormsSets.FormsSet.GlobalSet) = (txtQU.Text)
                oForms.UpdateSO(clFormsSets.FormsSet.GlobalSet) = (txtSO.Text)
                oForms.UpdateINV(clFormsSets.FormsSet.GlobalSet) = (txtINV.Text)
                oForms.UpdateDN(clFormsSets.FormsSet.GlobalSet) = (txtDN.Text)
                oForms.UpdateST(clFormsSets.FormsSet.GlobalSet) = (txtST.Text)
                oForms.UpdateSTBBF(clFormsSets.FormsSet.GlobalSet) = (txtSTBBF.Text)
                oForms.UpdateRC(clFormsSets.FormsSet.GlobalSet) = (txtRC.Text)
                oForms.UpdateRM(clFormsSets.FormsSet.GlobalSet) = (txtRM.Text)
                oForms.UpdateReceivablesEmail(clFormsSets.FormsSet.GlobalSet) = (txtRecMessage.Text)
                oForms.UpdatePayablesEmail(clFormsSets.FormsSet.GlobalSet) = (txtPayMessage.Text)
                oForms.UpdateINVCOPY(clFormsSets.FormsSet.GlobalSet) = (txtINVCOPY.Text)
                oForms.UpdateINVDUPLICATE(clFormsSets.FormsSet.GlobalSet) = (txtINVDUPLICATE.Text)
                oForms.UpdateINVCARBON(clFormsSets.FormsSet.GlobalSet) = (txtINVCARBON.Text)
                oForms.UpdateINVOTHER(clFormsSets.FormsSet.GlobalSet) = (txtINVOTHER.Text)
                oForms.UpdateRQ(clFormsSets.FormsSet.GlobalSet) = (txtRQ.Text)
                oForms.UpdateCollection1(clFormsSets.FormsSet.GlobalSet) = (txtCol1.Text)
                oForms.UpdateCollection2(clFormsSets.FormsSet.GlobalSet) = (txtCol2.Text)
                oForms.UpdateCollection3(clFormsSets.FormsSet.GlobalSet) = (txtCol3.Text)
                ' SaveSet is called once, after all the Update assignments for the set.
                oForms.SaveSet(clFormsSets.FormsSet.GlobalSet)
            Else
                oForms.UpdatePO(clFormsSets.FormsSet.LocalSet) = (txtPO.Text)
                oForms.UpdatePI(clFormsSets.FormsSet.LocalSet) = (txtPI.Text)
                oForms.UpdateQU(clFormsSets.FormsSet.LocalSet) = (txtQU.Text)
                oForms.UpdateSO(clFormsSets.FormsSet.LocalSet) = (txtSO.Text)
                oForms.UpdateINV(clFormsSets.FormsSet.LocalSet) = (txtINV.Text)
                oForms.UpdateDN(clFormsSets.FormsSet.LocalSet) = (txtDN.Text)
                oForms.UpdateST(clFormsSets.FormsSet.LocalSet) = (txtST.Text)
                oForms.UpdateSTBBF(clFormsSets.FormsSet.LocalSet) = (txtSTBBF.Text)
                oForms.UpdateRC(clFormsSets.FormsSet.LocalSet) = (txtRC.Text)
                oForms.UpdateRM(clFormsSets.FormsSet.LocalSet) = (txtRM.Text)
                oForms.UpdateReceivablesEmail(clFormsSets.FormsSet.LocalSet) = (txtRecMessage.Text)
                oForms.UpdatePayablesEmail(clFormsSets.FormsSet.LocalSet) = (txtPayMessage.Text)
                oForms.UpdateINVCOPY(clFormsSets.FormsSet.LocalSet) = (txtINVCOPY.Text)
                oForms.UpdateINVDUPLICATE(clFormsSets.FormsSet.LocalSet) = (txtINVDUPLICATE.Text)
                oForms.UpdateINVCARBON(clFormsSets.FormsSet.LocalSet) = (txtINVCARBON.Text)
                oForms.UpdateINVOTHER(clFormsSets.FormsSet.LocalSet) = (txtINVOTHER.Text)
                oForms.UpdateRQ(clFormsSets.FormsSet.LocalSet) = (txtRQ.Text)
                oForms.UpdateCollection1(clFormsSets.FormsSet.LocalSet) = (txtCol1.Text)
                oForms.UpdateCollection2(clFormsSets.FormsSet.LocalSet) = (txtCol2.Text)
                oForms.UpdateCollection3(clFormsSets.FormsSet.LocalSet) = (txtCol3.Text)
                ' Only the local set stores printers. A combo whose checkbox is ticked has no
                ' selection, so its Text is read back as the printer name to store. The load code
                ' above treats an empty name as "checkbox ticked".
                oForms.PrinterCarbon = cboINVCARBON.Text
                oForms.PrinterCopy = cboINVCOPY.Text
                oForms.PrinterDN = cboDN.Text
                oForms.PrinterDup = cboINVDUPLICATE.Text
                oForms.PrinterIN = cboINV.Text
                oForms.PrinterOtherInv = cboINVOTHER.Text
                oForms.PrinterPI = cboPI.Text
                oForms.PrinterPO = cboPO.Text
                oForms.PrinterQU = cboQU.Text
                oForms.PrinterRC = cboRC.Text
                oForms.PrinterRM = cboRM.Text
                oForms.PrinterRQ = cboRQ.Text
                oForms.PrinterSO = cboSO.Text
                oForms.PrinterST = cboST.Text
                oForms.PrinterSTBBF = cboSTBBF.Text
                oForms.PrinterCollection1 = cboCol1.Text
                oForms.PrinterCollection2 = cboCol2.Text
                oForms.PrinterCollection3 = cboCol3.Text
                ' The local save includes both the form paths and the printer properties assigned
                ' just above.
                oForms.SaveSet(clFormsSets.FormsSet.LocalSet)
            End If
        Catch ex As Exception
            ' If the save fails, DialogResult is never set to OK and the form stays open, so the
            ' caller does not see a success.
            ErrorDialog.Show(ex, Me)
            Return
        End Try

        ' OK is returned only after validation and saving have both finished without an exception.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' Cancel discards every edit. Nothing is written back through oForms.
    ''' </summary>
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each browse button shows the one shared ofdLocations dialog and copies the chosen path into
    ''' its own text box. If the user cancels, the text is left unchanged. The path is only checked
    ''' for existence when OK is pressed.
    ''' </summary>
    Private Sub cmdFindPO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindPO.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtPO.Text = Me.ofdLocations.FileName
        End If
    End Sub

    Private Sub cmdFindPI_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindPI.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtPI.Text = Me.ofdLocations.FileName
        End If
    End Sub

    Private Sub cmdFindQU_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindQU.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtQU.Text = Me.ofdLocations.FileName
        End If
    End Sub

    Private Sub cmdFindSO_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindSO.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtSO.Text = Me.ofdLocations.FileName
        End If
    End Sub

    Private Sub cmdFindINV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindINV.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtINV.Text = Me.ofdLocations.FileName
        End If
    End Sub

    Private Sub cmdFindDN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindDN.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtDN.Text = Me.ofdLocations.FileName
        End If
    End Sub

    Private Sub cmdFindST_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindST.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtST.Text = Me.ofdLocations.FileName
        End If
    End Sub
    ''' <summary>
    ''' Same browse pattern for the balance forward statement form.
    ''' </summary>
    Private Sub cmdFindSTBBF_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindSTBBF.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtSTBBF.Text = Me.ofdLocations.FileName
        End If
    End Sub

    Private Sub cmdFindRC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindRC.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtRC.Text = Me.ofdLocations.FileName
        End If
    End Sub

    Private Sub cmdFindRM_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindRM.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtRM.Text = Me.ofdLocations.FileName
        End If
    End Sub
    ''' <summary>
    ''' The invoice variant buttons are named COPY, DUP, CARBON and OTHER but fill the
    ''' txtINV-prefixed boxes.
    ''' </summary>
    Private Sub cmdFindCOPY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindCOPY.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtINVCOPY.Text = Me.ofdLocations.FileName
        End If
    End Sub
    Private Sub cmdFindDUP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindDUP.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtINVDUPLICATE.Text = Me.ofdLocations.FileName
        End If
    End Sub
    Private Sub cmdFindCARBON_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindCARBON.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtINVCARBON.Text = Me.ofdLocations.FileName
        End If
    End Sub
    Private Sub cmdFindOTHER_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindOTHER.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtINVOTHER.Text = Me.ofdLocations.FileName
        End If
    End Sub
    Private Sub cmdFindRQ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindRQ.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtRQ.Text = Me.ofdLocations.FileName
        End If
    End Sub
    ''' <summary>
    ''' The three collection letter buttons fill txtCol1 to txtCol3 in the same way.
    ''' </summary>
    Private Sub cmdFindCol1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindCol1.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtCol1.Text = Me.ofdLocations.FileName
        End If
    End Sub
    Private Sub cmdFindCol2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindCol2.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtCol2.Text = Me.ofdLocations.FileName
        End If
    End Sub
    Private Sub cmdFindCol3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFindCol3.Click
        If Me.ofdLocations.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            txtCol3.Text = Me.ofdLocations.FileName
        End If
    End Sub
    ''' <summary>
    ''' Deletes every set, global and local, after a confirmation. Only Cancel in the message box
    ''' aborts the operation.
    ''' </summary>
    Private Sub cmdClearAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAll.Click
        If MessageBox.Show("Clearing all form sets will clear global as well as local " & _
                            "form sets (for all systems). All forms will revert back to the default templates " & _
                            "in the install directories. Do you wish to continue?", Application.ProductName, _
                            MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Return
        Try
            ' Any error is shown, and the form then closes as cancelled anyway, so the dialog does
            ' not stay open on the deleted data.
            oForms.DeleteAllSets()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
        ' Closing through the Cancel button sets DialogResult to Cancel, so the caller cannot tell
        ' whether the delete succeeded.
        Me.Cancel_Button.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes only this machine's local set. The button is shown only in local mode, see
    ''' LoadTheForm.
    ''' </summary>
    Private Sub cmdClearLcl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearLcl.Click
        If MessageBox.Show("Clearing your local set will revert all forms back to the global cache. Do you wish to continue?", Application.ProductName, _
                           MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Return
        Try
            ' As with clear all, an error is reported and the dialog still closes as cancelled.
            oForms.DeleteCurrentLocalSet()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
        Me.Cancel_Button.PerformClick()
    End Sub

    ''' <summary>
    ''' Deletes the local sets of all machines, leaving the global set in place. This button is also
    ''' shown only in local mode.
    ''' </summary>
    Private Sub cmdClearAllLcl_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAllLcl.Click
        If MessageBox.Show("Clearing all local sets will revert all systems for this company back to the global cache. Do you wish to continue?", Application.ProductName, _
                           MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Return
        Try
            oForms.DeleteAllLocalSets()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
        Me.Cancel_Button.PerformClick()
    End Sub

    ''' <summary>
    ''' Ticking the checkbox clears the combo's selection and disables it, so saving stores an empty
    ''' printer name. Unticking enables the combo again with nothing selected. This also fires
    ''' during LoadTheForm when an empty stored printer ticks the box.
    ''' </summary>
    Private Sub chkQU_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkQU.CheckedChanged
        If chkQU.Checked = True Then cboQU.SelectedIndex = -1
        cboQU.Enabled = Not chkQU.Checked

    End Sub

    ''' <summary>
    ''' The same tick-to-clear rule applies to the sales order printer and to every handler below,
    ''' each tied to its own combo.
    ''' </summary>
    Private Sub chkSO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSO.CheckedChanged
        If chkSO.Checked = True Then cboSO.SelectedIndex = -1
        cboSO.Enabled = Not chkSO.Checked

    End Sub

    Private Sub chkDN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDN.CheckedChanged
        If chkDN.Checked = True Then cboDN.SelectedIndex = -1
        cboDN.Enabled = Not chkDN.Checked

    End Sub

    Private Sub chkST_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkST.CheckedChanged
        If chkST.Checked = True Then cboST.SelectedIndex = -1
        cboST.Enabled = Not chkST.Checked

    End Sub

    Private Sub chkSTBBF_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkSTBBF.CheckedChanged
        If chkSTBBF.Checked = True Then cboSTBBF.SelectedIndex = -1
        cboSTBBF.Enabled = Not chkSTBBF.Checked

    End Sub

    Private Sub chkRC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRC.CheckedChanged
        If chkRC.Checked = True Then cboRC.SelectedIndex = -1
        cboRC.Enabled = Not chkRC.Checked

    End Sub

    ''' <summary>
    ''' Sales invoice printer. Its copy, duplicate, carbon and other variants follow in the handlers
    ''' below.
    ''' </summary>
    Private Sub chkINV_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkINV.CheckedChanged
        If chkINV.Checked = True Then cboINV.SelectedIndex = -1
        cboINV.Enabled = Not chkINV.Checked

    End Sub

    Private Sub chkINVCOPY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkINVCOPY.CheckedChanged
        If chkINVCOPY.Checked = True Then cboINVCOPY.SelectedIndex = -1
        cboINVCOPY.Enabled = Not chkINVCOPY.Checked

    End Sub

    Private Sub chkINVDUPLICATE_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkINVDUPLICATE.CheckedChanged
        If chkINVDUPLICATE.Checked = True Then cboINVDUPLICATE.SelectedIndex = -1
        cboINVDUPLICATE.Enabled = Not chkINVDUPLICATE.Checked

    End Sub

    Private Sub chkINVCARBON_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkINVCARBON.CheckedChanged
        If chkINVCARBON.Checked = True Then cboINVCARBON.SelectedIndex = -1
        cboINVCARBON.Enabled = Not chkINVCARBON.Checked

    End Sub

    Private Sub chkINVOTHER_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkINVOTHER.CheckedChanged
        If chkINVOTHER.Checked = True Then cboINVOTHER.SelectedIndex = -1
        cboINVOTHER.Enabled = Not chkINVOTHER.Checked

    End Sub

    Private Sub chkRQ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRQ.CheckedChanged
        If chkRQ.Checked = True Then cboRQ.SelectedIndex = -1
        cboRQ.Enabled = Not chkRQ.Checked

    End Sub

    Private Sub chkPO_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPO.CheckedChanged
        If chkPO.Checked = True Then cboPO.SelectedIndex = -1
        cboPO.Enabled = Not chkPO.Checked

    End Sub

    Private Sub chkPI_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPI.CheckedChanged
        If chkPI.Checked = True Then cboPI.SelectedIndex = -1
        cboPI.Enabled = Not chkPI.Checked

    End Sub

    Private Sub chkRM_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkRM.CheckedChanged
        If chkRM.Checked = True Then cboRM.SelectedIndex = -1
        cboRM.Enabled = Not chkRM.Checked

    End Sub

    ''' <summary>
    ''' The collection letter checkboxes follow the same rule as the document printers above.
    ''' </summary>
    Private Sub chkCol1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCol1.CheckedChanged
        If chkCol1.Checked = True Then cboCol1.SelectedIndex = -1
        cboCol1.Enabled = Not chkCol1.Checked

    End Sub

    Private Sub chkCol2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCol2.CheckedChanged
        If chkCol2.Checked = True Then cboCol2.SelectedIndex = -1
        cboCol2.Enabled = Not chkCol2.Checked

    End Sub

    ''' <summary>
    ''' Last of the eighteen checkbox handlers. Each checkbox controls exactly one combo and no
    ''' handler affects any other control.
    ''' </summary>
    Private Sub chkCol3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkCol3.CheckedChanged
        If chkCol3.Checked = True Then cboCol3.SelectedIndex = -1
        cboCol3.Enabled = Not chkCol3.Checked

    End Sub

End Class
