' Edits one inventory record in a dialog: item or service type, required fields, a
' bill-of-materials list, tax exemptions, per-location reorder points, pricing and history grids,
' and vendors. Load sets up spell checking and reads optional-field captions through the shared
' connection mSystemVariables.cn. Each handler that touches the database opens that connection
' only if needed and closes it in a Finally block. Almost every edit that affects required data
' ends by calling GoodToGo, which decides whether OK is enabled; OK_Button_EnabledChanged then
' copies that state to the add-another, previous and next buttons.
#Region "Imports"
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings
#End Region

Public Class frmInvItem

    ''' <summary>
    ''' Runs spell-check setup and optional-field loading in separate Try blocks, so an error in one
    ''' does not stop the other, and a spell-check failure is swallowed silently.
    ''' </summary>
    Private Sub frmInvItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set up spell check
        Try
            ' Spell checking is attached to the notes box only when a dictionary mode other than
            ' none is set. The main dictionary comes from the startup folder and the user
            ' dictionary from the local application data folder.
            If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.pl_spChkNone Then
                C1SpellChecker1.SetActiveSpellChecking(txtNotes, True)

                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName
                C1SpellChecker1.UserDictionary.FileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"

            End If

        Catch
        End Try

        'set up any optional fields
        Try
            ' The connection is shared, so it is opened only when not already open; the Finally
            ' below closes it on every path and ignores any error from closing.
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim cmdOptFields As New SqlCommand("SELECT * FROM tblOptFields", mSystemVariables.cn)
            Using drdOptFields As SqlDataReader = cmdOptFields.ExecuteReader

                ' Columns 18 to 23 hold the captions for optional fields 1 to 6. A non-empty value
                ' replaces the label text with a trailing colon, and an empty one leaves the
                ' designer text in place. If the table returns several rows, a later non-empty
                ' value overwrites an earlier one.
                Do While drdOptFields.Read
                    If Len(CStr(drdOptFields(18))) > 0 Then lblField1.Text = CStr(drdOptFields(18)) & ":" 'opt field 1 code
                    If Len(CStr(drdOptFields(19))) > 0 Then lblField2.Text = CStr(drdOptFields(19)) & ":" 'opt field 2 code
                    If Len(CStr(drdOptFields(20))) > 0 Then lblField3.Text = CStr(drdOptFields(20)) & ":" 'opt field 3 code
                    If Len(CStr(drdOptFields(21))) > 0 Then lblField4.Text = CStr(drdOptFields(21)) & ":" 'opt field 4 code
                    If Len(CStr(drdOptFields(22))) > 0 Then lblField5.Text = CStr(drdOptFields(22)) & ":" 'opt field 5 code
                    If Len(CStr(drdOptFields(23))) > 0 Then lblField6.Text = CStr(drdOptFields(23)) & ":" 'opt field 6 code
                Loop

                drdOptFields.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If

            Catch
            End Try
        End Try

        ' These buttons are enabled from the current user's permission flags.
        cmdAcctSet.Enabled = mSystemVariables.PL_oCurrentUser.GLAcctSets
        cmdCategory.Enabled = mSystemVariables.PL_oCurrentUser.InvCategories

        ' Called last so the required markers and OK state match the initial contents of the form.
        GoodToGo()

    End Sub


    ''' <summary>
    ''' Shared by both radio buttons. Choosing service forces buy-to-stock to 1, disables BOM,
    ''' reorder and history entry, and zeroes the reorder point and grid values. Choosing item
    ''' re-enables those controls but does not restore the zeroed values.
    ''' </summary>
    Private Sub optPRIMARY_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optItem.CheckedChanged, optService.CheckedChanged

        If optService.Checked Then
            nudBuyToStock.Value = 1
            nudBuyToStock.Enabled = False
            gbxBOM.Enabled = False
            flxReorder.Enabled = False
            pnlReorder.Enabled = False
            nudReorderPoint.Value = 0

            ' Starts at row 1, as every grid loop in this form does, so row 0 is never written.
            For i As Integer = 1 To flxReorder.Rows.Count - 1
                flxReorder(i, 1) = 0
                flxReorder(i, 2) = 0
            Next

            lblReorderNotAvail.Visible = True
            flxInvHist.Enabled = False
            For i As Integer = 1 To flxInvHist.Rows.Count - 1
                flxInvHist(i, 1) = 0D
                flxInvHist(i, 2) = 0D
            Next

            lblHistoryNotAvail.Visible = True

        ElseIf optItem.Checked Then
            nudBuyToStock.Enabled = True
            gbxBOM.Enabled = True
            flxReorder.Enabled = True
            pnlReorder.Enabled = True
            lblReorderNotAvail.Visible = False
            flxInvHist.Enabled = True
            lblHistoryNotAvail.Visible = False
        End If

        ' The account set list is rebuilt from cboServSets or cboInvSets to match the type.
        ' Clearing it drops any current selection, so the GoodToGo call below shows the
        ' account-set marker until a set is chosen again.
        If optService.Checked Then 'items account set only contains services
            cboAcctSet.Items.Clear()
            For i As Integer = 0 To cboServSets.Items.Count - 1
                cboAcctSet.Items.Add(CStr(cboServSets.Items(i)))
            Next
        Else 'only contains products
            cboAcctSet.Items.Clear()
            For i As Integer = 0 To cboInvSets.Items.Count - 1
                cboAcctSet.Items.Add(CStr(cboInvSets.Items(i)))
            Next
        End If

        GoodToGo()

    End Sub

    ''' <summary>
    ''' When LLP is checked, the cost-used-POs value cannot be edited.
    ''' </summary>
    Private Sub chkUseLLP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseLLP.CheckedChanged
        nudCostUsedPOs.Enabled = Not chkUseLLP.Checked
    End Sub

    ''' <summary>
    ''' Checks five conditions: a part number, a description, an account set selection, a category
    ''' selection, and at least one BOM line when auto-build is checked. Each failed check shows its
    ''' own marker, and OK is enabled only when all pass. For example, with every field filled but
    ''' auto-build checked and an empty BOM, only lblBOMReq shows and OK stays disabled.
    ''' </summary>
    Friend Sub GoodToGo()

        Dim bGTG As Boolean = True

        If Len(txtPartNumber.Text) = 0 Then
            lblNumReq.Visible = True
            bGTG = False
        Else
            lblNumReq.Visible = False
        End If

        If Len(txtDescription.Text) = 0 Then
            lblDescReq.Visible = True
            bGTG = False
        Else
            lblDescReq.Visible = False
        End If

        If cboAcctSet.SelectedIndex < 0 Then
            lblAccSetReq.Visible = True
            bGTG = False
        Else
            lblAccSetReq.Visible = False
        End If

        If cboCategory.SelectedIndex < 0 Then
            lblCategoryReq.Visible = True
            bGTG = False
        Else
            lblCategoryReq.Visible = False
        End If

        If chkAutoBuild.Checked And lvwBOM.Items.Count = 0 Then
            lblBOMReq.Visible = True
            bGTG = False
        Else
            lblBOMReq.Visible = False
        End If

        If bGTG Then
            lblRequired.Visible = False
            OK_Button.Enabled = True
        Else
            lblRequired.Visible = True
            OK_Button.Enabled = False
        End If

    End Sub


    ''' <summary>
    ''' Spaces are blocked in the part number with a beep, so it can never contain one.
    ''' </summary>
    Private Sub txtPartNumber_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPartNumber.KeyDown
        If e.KeyCode = Keys.Space Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

    Private Sub txtPartNumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPartNumber.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtDescription_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged
        GoodToGo()
    End Sub

    Private Sub cboAcctSet_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboAcctSet.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        ' A master part number is required first, because it is compared against the BOM part
        ' below.
        If Len(txtPartNumber.Text) = 0 Then
            MessageBox.Show("Please enter a Item Number on main tab to continue.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        Dim frm As New frmInvItemBOM
        Dim lviTemp As ListViewItem

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' The comparison ignores case, so "abc" is rejected as a component of "ABC". Adding
            ' the same component twice is not checked.
            If StrComp(frm.txtPartNumber.Text, Me.txtPartNumber.Text, CompareMethod.Text) = 0 Then
                MessageBox.Show("Can't add BOM item that is the same item as the master item adding it.", _
                            Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Exit Sub
            End If

            ' BOM columns are, in order: part number, description, location and quantity as text.
            lviTemp = lvwBOM.Items.Add(frm.txtPartNumber.Text)
            lviTemp.SubItems.Add(frm.txtDesc.Text)
            lviTemp.SubItems.Add(frm.cboLocation.Text)
            lviTemp.SubItems.Add(CStr(frm.nudQty.Value))
            GoodToGo()
        End If


    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' Only the first selected BOM line is removed.
        If lvwBOM.SelectedItems.Count = 0 Then Exit Sub

        lvwBOM.Items.RemoveAt(lvwBOM.SelectedItems.Item(0).Index)
        GoodToGo()

    End Sub

    Private Sub nudReorderPoint_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudReorderPoint.Enter
        ' Selecting 1000 characters from position 0 highlights the whole number on entry, so
        ' typing replaces it; the same applies to the three handlers below.
        nudReorderPoint.Select(0, 1000)
    End Sub

    Private Sub nudCostUsedPOs_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudCostUsedPOs.Enter
        nudCostUsedPOs.Select(0, 1000)
    End Sub

    Private Sub nudBuyToStock_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBuyToStock.Enter
        nudBuyToStock.Select(0, 1000)
    End Sub

    Private Sub nudBOMQty_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBOMQty.Enter
        nudBOMQty.Select(0, 1000)
    End Sub

    Private Sub cboCategory_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCategory.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub chkAutoBuild_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAutoBuild.CheckedChanged
        ' Auto-build fixes the BOM quantity at 1 and locks it. GoodToGo also requires a non-empty
        ' BOM while this box is checked.
        If chkAutoBuild.Checked Then
            nudBOMQty.Value = 1 'we only build one at a time (anything more then gets too confusing)
            nudBOMQty.Enabled = False 'just disable it
        Else
            nudBOMQty.Enabled = True
        End If
        GoodToGo()
    End Sub

    Private Sub chkAllowChgSellingPrice_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllowChgSellingPrice.CheckedChanged
        GoodToGo()
    End Sub

    ''' <summary>
    ''' The picker lists tax names from tblTaxDef, alphabetically, leaving out any name already in
    ''' lstExempt. The match ignores case.
    ''' </summary>
    Private Sub cmdAddTax_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddTax.Click

        Dim frm As New frmTaxDefPicker

        Try
            If mSystemVariables.cn.State <> ConnectionState.Open Then
                mSystemVariables.cn.Open()
            End If

            Dim cmdTaxDef As New SqlCommand("SELECT strTaxName FROM tblTaxDef ORDER BY strTaxName", mSystemVariables.cn)
            Using drdTaxDef As SqlDataReader = cmdTaxDef.ExecuteReader()

                Dim str As String

                Do While drdTaxDef.Read
                    'determine if current tax is already added, so we don't add it twice
                    str = CStr(drdTaxDef(0))
                    ' The name is blanked when it is already exempt, and the length check below
                    ' then skips it.
                    For i As Integer = 0 To lstExempt.Items.Count - 1
                        If StrComp(str, CStr(lstExempt.Items(i)), CompareMethod.Text) = 0 Then
                            str = ""
                            Exit For
                        End If
                    Next

                    If Len(str) > 0 Then
                        frm.lvwTaxDef.Items.Add(CStr(drdTaxDef(0)))
                    End If

                Loop
                drdTaxDef.Close()
            End Using

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            ' On a database error the picker is never shown, although the Finally still closes the
            ' connection.
            Exit Sub
        Finally
            Try
                If mSystemVariables.cn.State <> ConnectionState.Closed Then
                    mSystemVariables.cn.Close()
                End If
            Catch
            End Try
        End Try

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Adds the picker's first selected tax name to the exempt list.
            lstExempt.Items.Add(frm.lvwTaxDef.SelectedItems(0).Text)
        End If
        frm.Dispose()

    End Sub

    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If lstExempt.SelectedItems.Count = 0 Then Exit Sub
        ' Removes the item at SelectedIndex, which is the first selected entry.
        lstExempt.Items.RemoveAt(lstExempt.SelectedIndex)
    End Sub

    Private Sub txtBarCode_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtBarCode.KeyDown
        ' Enter is swallowed in the barcode box. OK_Button_Click also does nothing while this box
        ' has focus, so finishing a barcode entry cannot close the dialog through OK.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
        End If
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        If Not txtBarCode.Focused() Then
            Me.DialogResult = System.Windows.Forms.DialogResult.OK
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Column 1 is forced non-negative whichever column was edited: -12.50 becomes 12.50.
    ''' </summary>
    Private Sub flxPricing_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxPricing.AfterEdit
        Dim dblTemp As Decimal = flxPricing(e.Row, 1)

        If dblTemp < 0 Then
            dblTemp *= -1
            flxPricing(e.Row, 1) = dblTemp
        End If

    End Sub


    'Reorder tab event to keep reorder points positive and update the combined reorder point
    Private Sub flxReorder_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxReorder.AfterEdit

        ' Only edits to column 2 matter. A negative entry is flipped positive, then the reorder
        ' point becomes the sum of column 2 over all rows. For example, rows of 3, 4 and 5 give
        ' 12. Each cell goes through CInt, so 2.5 counts as 2, because it rounds half to even.
        If e.Col <> 2 Then Exit Sub

        Dim dblTemp As Decimal = flxReorder(e.Row, 2)
        If dblTemp < 0 Then
            dblTemp *= -1
            flxReorder(e.Row, 2) = dblTemp
        End If

        dblTemp = 0
        'total it all up
        For i As Integer = 1 To flxReorder.Rows.Count - 1
            dblTemp += CDec(CInt(flxReorder(i, 2)))
        Next

        nudReorderPoint.Value = dblTemp

    End Sub
    'This sub takes any inputted Reorder point and figures out the incremental 
    'allocated amount by location.
    Private Sub cmdReorderAllocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReorderAllocate.Click
        ' Splits the reorder point evenly over the location rows, and the last row takes whatever
        ' is left.
        Try
            Dim iAllocateQty As Integer
            'just null everything out
            If nudReorderPoint.Value = 0 Or flxReorder.Rows.Count = 1 Then

                For i As Integer = 1 To flxReorder.Rows.Count - 1
                    flxReorder(i, 2) = 0
                Next

            Else

                ' Integer division gives each location's share. With 10 and three locations
                ' (Rows.Count 4), the share is 10 \ 3 = 3.
                iAllocateQty = CInt(Convert.ToInt64(nudReorderPoint.Value) \ (flxReorder.Rows.Count - 1))
                Dim iRemainder As Integer

                For i As Integer = 1 To flxReorder.Rows.Count - 2
                    'set value
                    flxReorder(i, 2) = iAllocateQty
                Next
                'get the remainder (if any) and place on the last location
                iRemainder = CInt(nudReorderPoint.Value - CDec(iAllocateQty * (flxReorder.Rows.Count - 2)))
                flxReorder(flxReorder.Rows.Count - 1, 2) = iRemainder

            End If

        Catch ex As Exception
            mSystemVariables.ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

    End Sub

    Private Sub flxInvHist_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxInvHist.AfterEdit

        ' The quantity in column 1 is rounded to 2 decimals first, so 0.004 counts as zero and the
        ' total or average cost in column 2 is cleared.
        If Math.Round(CDec(flxInvHist(e.Row, 1)), 2) <= 0 Then
            flxInvHist(e.Row, 2) = 0D 'if qty is zero or less we zero out the totals/avg cost
        End If

        ' A negative cost is flipped positive, so -7.25 becomes 7.25.
        If Math.Round(CDec(flxInvHist(e.Row, 2)), 2) < 0 Then
            flxInvHist(e.Row, 2) = CDec(flxInvHist(e.Row, 2)) * -1
        End If

    End Sub

    ''' <summary>
    ''' The category list is reloaded after the manager closes, whatever its result, and keeps only
    ''' entries with image index 0.
    ''' </summary>
    Private Sub cmdCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCategory.Click

        Dim frm As New frmInvCats
        Dim strLast As String = ""

        If cboCategory.SelectedIndex >= 0 Then strLast = cboCategory.Text

        frm.ShowDialog(Me)

        cboCategory.Items.Clear()
        For Each lviTemp As ListViewItem In frm.lvwCategories.Items
            If lviTemp.ImageIndex = 0 Then
                'grab only inventory items
                cboCategory.Items.Add(lviTemp.Text)
            End If
        Next

        ' The previous choice is restored by exact text. If it was deleted, FindStringExact
        ' returns -1, the selection clears and GoodToGo flags the category as required.
        If Len(strLast) > 0 Then
            cboCategory.SelectedIndex = cboCategory.FindStringExact(strLast)
        End If

        GoodToGo()

    End Sub

    ''' <summary>
    ''' Entries with image index 0 go to the inventory list and entries with index 1 to the service
    ''' list; any other index is ignored. The visible combo gets only the sets matching the current
    ''' item type, and the earlier selection is restored by text as for categories.
    ''' </summary>
    Private Sub cmdAcctSet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAcctSet.Click

        Dim frm As New frmAccountSets
        Dim strLast As String = ""

        If cboAcctSet.SelectedIndex >= 0 Then strLast = cboAcctSet.Text

        frm.ShowDialog(Me)

        cboInvSets.Items.Clear()
        cboServSets.Items.Clear()
        cboAcctSet.Items.Clear()

        For Each lviTemp As ListViewItem In frm.lvwSets.Items
            If lviTemp.ImageIndex = 0 Then
                'put in invschilds listbox (in case user changes item type)
                cboInvSets.Items.Add(lviTemp.Text)
                If Me.optItem.Checked Then
                    cboAcctSet.Items.Add(lviTemp.Text)
                End If
            ElseIf lviTemp.ImageIndex = 1 Then
                'put in servschilds listbox (in case user changes item type)
                cboServSets.Items.Add(lviTemp.Text)
                If Me.optService.Checked Then
                    cboAcctSet.Items.Add(lviTemp.Text)
                End If
            End If
        Next

        If Len(strLast) > 0 Then
            'used as trigger to change current selections text
            cboAcctSet.SelectedIndex = cboAcctSet.FindStringExact(strLast)
        End If

        GoodToGo()

    End Sub

    ''' <summary>
    ''' The navigation buttons follow OK, so they can only be used when every required field is
    ''' valid.
    ''' </summary>
    Private Sub OK_Button_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.EnabledChanged
        cmdAddAnother.Enabled = Me.OK_Button.Enabled
        cmdPrevious.Enabled = Me.OK_Button.Enabled
        cmdNext.Enabled = Me.OK_Button.Enabled
    End Sub

    ''' <summary>
    ''' The vendor picker adds the chosen name unless it is already listed; the check ignores case.
    ''' Leaving through Exit Sub still disposes the picker, because it exits the Using block.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click

        Using frm As New frmVendorPicker

        If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then

            'determine if selected vendor is already on the list, we don't need two occurrences
            For Each i As ListViewItem In lvwItemVendors.Items
                If StrComp(i.Text, frm.strVendNamePicked, CompareMethod.Text) = 0 Then
                    'we already have this vendor
                    Exit Sub
                End If
            Next

            Me.lvwItemVendors.Items.Add(frm.strVendNamePicked)

        End If
        End Using

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Removes the first selected vendor, then selects the first remaining one and scrolls it
        ' to the top.
        If Me.lvwItemVendors.SelectedItems.Count = 0 Then Exit Sub

        Me.lvwItemVendors.Items.Remove(Me.lvwItemVendors.SelectedItems.Item(0))
        If Me.lvwItemVendors.Items.Count > 0 Then
            Me.lvwItemVendors.Items(0).Selected = True
            Me.lvwItemVendors.TopItem = Me.lvwItemVendors.Items(0)
        End If
    End Sub
End Class
