' Runs the budget, security and attached-files parts of the account form. The twelve monthly
' budget spinners and the total spinner keep each other in step: Allocate spreads the total across
' the months, and any month change re-adds all twelve into the total unless blnLoadingForm is set.
' Two list boxes trade items to build the allowed list, enabled only while security is checked.
' Attached files live in tblAccountF rows keyed by intAcctNumberInDB. Every add, extract, eject or
' delete ends with RefreshFiles reloading the list view, and each database method opens the shared
' cn on demand and closes it in its Finally. Edits end with a call to GoodToGo.
Imports NorreLio.Obberen.Common.Settings

Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

#Region "cmdAllocate_Click"
    ''' <summary>
    ''' Splits the total evenly over twelve months, rounding each month to cents and putting the
    ''' rounding remainder into month 12 so the months add back exactly. For example, 1000 gives
    ''' 1000 / 12 = 83.333..., rounded to 83.33 for months 1 to 11, and month 12 gets 1000 - 83.33 *
    ''' 11 = 83.37. A zero total exits with the months untouched.
    ''' </summary>
    Private Sub cmdAllocate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAllocate.Click
        If nudTotalBudget.Value = 0 Then Exit Sub
        Dim OriginalBudget As Decimal
        ' The total is copied into a local before any month is written, because each month
        ' assignment below raises ValueChanged, and TotalBudgets then overwrites nudTotalBudget
        ' with a partial sum.
        Dim EntireBudget As Decimal = nudTotalBudget.Value
        Dim PerMonth As Decimal
        Const _TNO As Integer = 12
        OriginalBudget = EntireBudget
        ' Decimal division, so no binary floating-point error enters before the rounding.
        OriginalBudget /= _TNO
        'now round OriginalBudget to 2 decimal places
        PerMonth = System.Math.Round(OriginalBudget, 2)

        'now put budgt into boxes
        nudBudget1.Value = PerMonth
        nudBudget2.Value = PerMonth
        nudBudget3.Value = PerMonth
        nudBudget4.Value = PerMonth
        nudBudget5.Value = PerMonth
        nudBudget6.Value = PerMonth
        nudBudget7.Value = PerMonth
        nudBudget8.Value = PerMonth
        nudBudget9.Value = PerMonth
        nudBudget10.Value = PerMonth
        nudBudget11.Value = PerMonth
        ' A remainder that falls outside the spinner's Minimum/Maximum makes the Value setter
        ' throw ArgumentOutOfRangeException, leaving months 1 to 11 already changed.
        nudBudget12.Value = EntireBudget - PerMonth * 11
        ' After the last month is set, the final TotalBudgets call has summed all twelve current
        ' values, which equals the original total again.
        GoodToGo()
    End Sub
#End Region
    
#Region "Total Budgets"
    ''' <summary>
    ''' Called from every month's ValueChanged, so nudTotalBudget always holds the sum after any
    ''' single month edit.
    ''' </summary>
    Private Sub TotalBudgets()
        'total up budget fields to make life easier for user
        Dim DecAmount As Decimal
        DecAmount = nudBudget1.Value + nudBudget2.Value + nudBudget3.Value + nudBudget4.Value + nudBudget5.Value + nudBudget6.Value + nudBudget7.Value + nudBudget8.Value + nudBudget9.Value + nudBudget10.Value + nudBudget11.Value + nudBudget12.Value
        ' Writing the total raises no month event, so there is no loop back into this method.
        nudTotalBudget.Value = DecAmount
    End Sub
#End Region
#Region "everything"
    Private Sub nudBudget1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget1.Enter
        ' Selects all the displayed text when the spinner gets focus, so typing replaces the value
        ' instead of inserting into it. The 1000 is simply longer than any value shown.
        nudBudget1.Select(0, 1000)
    End Sub

    Private Sub nudBudget1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget1.ValueChanged
        ' While the form is being filled from stored data, recalculating would overwrite the
        ' loaded total with partial sums as each month arrives.
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget2.Enter
        nudBudget2.Select(0, 1000)
    End Sub

    Private Sub nudBudget2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget2.ValueChanged
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget3.Enter
        nudBudget3.Select(0, 1000)
    End Sub

    Private Sub nudBudget3_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget3.ValueChanged
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget4.Enter
        nudBudget4.Select(0, 1000)
    End Sub

    Private Sub nudBudget4_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget4.ValueChanged
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget5_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget5.Enter
        nudBudget5.Select(0, 1000)
    End Sub

    Private Sub nudBudget5_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget5.ValueChanged
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget6_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget6.Enter
        nudBudget6.Select(0, 1000)
    End Sub

    Private Sub nudBudget6_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget6.ValueChanged
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget7_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget7.Enter
        nudBudget7.Select(0, 1000)
    End Sub

    Private Sub nudBudget7_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget7.ValueChanged
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget8_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget8.Enter
        nudBudget8.Select(0, 1000)
    End Sub

    Private Sub nudBudget8_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget8.ValueChanged
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget9_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget9.Enter
        nudBudget9.Select(0, 1000)
    End Sub

    Private Sub nudBudget9_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget9.ValueChanged
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget10_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget10.Enter
        nudBudget10.Select(0, 1000)
    End Sub

    Private Sub nudBudget10_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget10.ValueChanged
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget11_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget11.Enter
        nudBudget11.Select(0, 1000)
    End Sub

    Private Sub nudBudget11_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget11.ValueChanged
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudBudget12_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget12.Enter
        nudBudget12.Select(0, 1000)
    End Sub

    Private Sub nudBudget12_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudBudget12.ValueChanged
        If blnLoadingForm Then Exit Sub
        TotalBudgets()
        GoodToGo()
    End Sub

    Private Sub nudOpenBalance_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpenBalance.Enter
        nudOpenBalance.Select(0, 1000)
    End Sub

    Private Sub nudOpenBalance_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudOpenBalance.ValueChanged
        GoodToGo()
    End Sub

    Private Sub nudTotalBudget_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudTotalBudget.Enter
        nudTotalBudget.Select(0, 1000)
    End Sub

    Private Sub chkEnableSecurity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkEnableSecurity.CheckedChanged
        ' Every control of the security section follows the check box, so the lists can only be
        ' edited while security is on.
        lstAllowed.Enabled = chkEnableSecurity.Checked
        lstNoAccess.Enabled = chkEnableSecurity.Checked
        cmdAdd.Enabled = chkEnableSecurity.Checked
        cmdAddAll.Enabled = chkEnableSecurity.Checked
        cmdRemove.Enabled = chkEnableSecurity.Checked
        cmdRemoveAll.Enabled = chkEnableSecurity.Checked
        lblNoAccess.Enabled = chkEnableSecurity.Checked
        lblAllowed.Enabled = chkEnableSecurity.Checked
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Moves the selected no-access entry to the allowed list, then reselects a neighbour so
    ''' repeated clicks walk down the list.
    ''' </summary>
    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If lstNoAccess.SelectedItem Is Nothing Then Exit Sub
        lstAllowed.Items.Add(lstNoAccess.SelectedItem)
        ' The index is captured before removal because SelectedIndex changes once the item is
        ' gone.
        Dim LstIDX As Integer = lstNoAccess.SelectedIndex
        lstNoAccess.Items.Remove(lstNoAccess.SelectedItem)
        If lstNoAccess.Items.Count > 0 Then
            ' Example: with five items and index 2 moved, four remain and index 2 now holds the
            ' next item. If the last item (index 4) is moved, 4 > 3 and the ElseIf selects index
            ' 3, the new last item.
            If LstIDX <= lstNoAccess.Items.Count - 1 Then
                lstNoAccess.SelectedIndex = LstIDX
            ElseIf LstIDX <= lstNoAccess.Items.Count Then
                lstNoAccess.SelectedIndex = LstIDX - 1
            Else
                lstNoAccess.SelectedIndex = 0
            End If
        End If
        GoodToGo()
    End Sub

    Private Sub cmdAddAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAddAll.Click
        ' Walks backward so RemoveAt never shifts an index not yet visited. As a result, the
        ' entries are appended to lstAllowed in reverse order.
        For i As Integer = lstNoAccess.Items.Count - 1 To 0 Step -1
            lstAllowed.Items.Add(lstNoAccess.Items(i))
            lstNoAccess.Items.RemoveAt(i)
        Next
        GoodToGo()
    End Sub

    ''' <summary>
    ''' Mirror of cmdAdd_Click in the opposite direction, with the same reselection rules applied to
    ''' lstAllowed.
    ''' </summary>
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If lstAllowed.SelectedItem Is Nothing Then Exit Sub
        lstNoAccess.Items.Add(lstAllowed.SelectedItem)
        Dim LstIDX As Integer = lstAllowed.SelectedIndex
        lstAllowed.Items.Remove(lstAllowed.SelectedItem)
        If lstAllowed.Items.Count > 0 Then
            If LstIDX <= lstAllowed.Items.Count - 1 Then
                lstAllowed.SelectedIndex = LstIDX
            ElseIf LstIDX <= lstAllowed.Items.Count Then
                lstAllowed.SelectedIndex = LstIDX - 1
            Else
                lstAllowed.SelectedIndex = 0
            End If
        End If
        GoodToGo()
    End Sub

    Private Sub cmdRemoveAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemoveAll.Click
        ' Backward walk for the same reason as cmdAddAll_Click, so entries also land in
        ' lstNoAccess reversed.
        For i As Integer = lstAllowed.Items.Count - 1 To 0 Step -1
            lstNoAccess.Items.Add(lstAllowed.Items(i))
            lstAllowed.Items.RemoveAt(i)
        Next
        GoodToGo()
    End Sub

#End Region

    Private Sub cmdBuild_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBuild.Click
        ' A locked account-number spinner means the number may not change, so the builder dialog
        ' is not offered.
        If nudAcctNumber.ReadOnly = True Or nudAcctNumber.Enabled = False Then Exit Sub
        
        'Call dialog
        Dim frmNewAccount As New frmAccountBuilder

        'Loop for compiled account number
        Do
            Dim acctNumber As String
100:
            'Handle dialog
            If Not frmNewAccount.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then Return
            ' Replace with start 1 and count -1 strips every hyphen from the masked text, e.g.
            ' "1234-5678" becomes "12345678" before CInt.
            acctNumber = Replace(frmNewAccount.mskAccount.Text, "-", "", 1, -1)

            Try
                ' The NumericUpDown Value setter throws ArgumentOutOfRangeException when the
                ' number is outside the spinner's Minimum/Maximum, which the first Catch turns
                ' into a retry.
                nudAcctNumber.Value = CInt(acctNumber)
            Catch ex As ArgumentOutOfRangeException
                Try
                    ' Throwing and catching at once sends a user-facing
                    ' InvalidUserOperationException through ErrorDialog. Continue Do then reopens
                    ' the builder.
                    Throw New InvalidUserOperationException("Account numbers must be between 1000-0000 and 5999-9999.")
                Catch ex2 As Exception
                    ErrorDialog.Show(ex2, Me)
                    Continue Do
                End Try
            Catch ex As Exception
                ' Any other failure, such as text CInt cannot convert, is reported and ends the
                ' build without retrying.
                ErrorDialog.Show(ex, Me)
                Return
            End Try
                'No error?  Exit loop
                Exit Do
        Loop

        'Set account type
        Select Case frmNewAccount.cboAcctType.SelectedIndex
            ' Builder type indices 0 to 4 map to the five account-type options. Any other index,
            ' including -1 for no selection, leaves the current option alone.
            Case 0
                optFull.Checked = True
            Case 1
                optSubAcct.Checked = True
            Case 2
                optSubTotal.Checked = True
            Case 3
                optGroupHead.Checked = True
            Case 4
                optGroupTotal.Checked = True
        End Select

        'Set focus to account description
        txtDesc.Focus()
    End Sub

    ''' <summary>
    ''' The add-another and previous/next navigation buttons mirror the OK button, so they are
    ''' usable only when OK is.
    ''' </summary>
    Private Sub OK_Button_EnabledChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OK_Button.EnabledChanged
        cmdAddAnother.Enabled = OK_Button.Enabled
        cmdPrevious.Enabled = OK_Button.Enabled
        cmdNext.Enabled = OK_Button.Enabled
    End Sub

    Private Sub btnFEncryption_CheckedChanged(sender As Object, e As EventArgs) Handles btnFEncryption.CheckedChanged
        If btnFEncryption.Checked Then
            lblFPassword.Visible = True
            txtFPassword.Visible = True
        Else
            lblFPassword.Visible = False
            txtFPassword.Visible = False
            ' Clearing the password when encryption is unchecked means ExtractFile's decryption
            ' test (non-empty password) is false until a password is typed again.
            txtFPassword.Clear()
        End If
    End Sub

    Private Sub lvwFiles_DragEnter(sender As Object, e As DragEventArgs) Handles lvwFiles.DragEnter
        Try
            ' Only Explorer-style file drops get the Copy effect. Anything else gets None, which
            ' makes the drop handler exit at once.
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwFiles_DragDrop(sender As Object, e As DragEventArgs) Handles lvwFiles.DragDrop
        If e.Effect = DragDropEffects.None Then Exit Sub
        Dim diArr() As String
        Dim i As Integer

        Try
            ' The password is required before any file is touched, so a drop with encryption on
            ' and no password adds nothing.
            If btnFEncryption.Checked And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
            diArr = CType(e.Data.GetData(DataFormats.FileDrop), String())
            For i = 0 To diArr.Length - 1
                ' A path that is not a file stops the whole loop. Files earlier in the drop have
                ' already been passed to AddFile and stay added.
                If Not System.IO.File.Exists(diArr(i)) Then
                    If System.IO.Directory.Exists(diArr(i)) Then
                        Throw New InvalidUserOperationException("Folders are not allowed to be stored in Obberen. Please use a zip program to compress the folder into a single file and try again.")
                    Else
                        Throw New InvalidUserOperationException("Unable to operate on this file.")
                    End If
                End If
                AddFile(diArr(i))
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            ' Runs on success and failure alike, so the list shows whatever was added before an
            ' error.
            RefreshFiles()
        End Try
    End Sub

    Private Sub btnFAdd_Click(sender As Object, e As EventArgs) Handles btnFAdd.Click
        Try
            ' Same password precondition as a drop, checked before the file dialog opens.
            If btnFEncryption.Checked And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")

            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        ' Cancelling the file dialog skips both adding and refreshing.
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            For Each item In OpenFileDialog1.FileNames
                AddFile(item)
            Next
            RefreshFiles()
        End If
    End Sub

    Private Sub btnFExtract_Click(sender As Object, e As EventArgs) Handles btnFExtract.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            If btnFEncryption.Checked And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        ' ExtractFile builds its target path from fbdFolders.SelectedPath, so it relies on this
        ' dialog having just set the folder.
        If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strPathAndFile As String = ""

            For Each item As ListViewItem In lvwFiles.SelectedItems
                strPathAndFile = fbdFolders.SelectedPath & "\" & item.Text
                ExtractFile(item.Text, strPathAndFile)
            Next
            RefreshFiles()
        End If
    End Sub

    Private Sub btnFEject_Click(sender As Object, e As EventArgs) Handles btnFEject.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            If btnFEncryption.Checked And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try

        If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strPathAndFile As String = ""

            For Each item As ListViewItem In lvwFiles.SelectedItems
                strPathAndFile = fbdFolders.SelectedPath & "\" & item.Text
                ' Passing True makes ExtractFile delete each row after its bytes are written, i.e.
                ' a move out of the database.
                ExtractFile(item.Text, strPathAndFile, True)
            Next
            RefreshFiles()
        End If
    End Sub

    ''' <summary>
    ''' Deletes every selected file with no confirmation. The Delete-key path below asks first.
    ''' </summary>
    Private Sub btnFDelete_Click(sender As Object, e As EventArgs) Handles btnFDelete.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub

        For Each item As ListViewItem In lvwFiles.SelectedItems
            ' Each DeleteFile call opens and closes the connection on its own, once per selected
            ' file.
            DeleteFile(item.Text)
        Next
        RefreshFiles()
    End Sub

    Private Sub lvwFiles_KeyDown(sender As Object, e As KeyEventArgs) Handles lvwFiles.KeyDown
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        If e.KeyCode = Keys.Delete Then
            'Delete
            If MessageBox.Show("Delete Selected Files?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub

            For Each item As ListViewItem In lvwFiles.SelectedItems
                DeleteFile(item.Text)
            Next
            RefreshFiles()
        End If
    End Sub

    Private Sub RefreshFiles()
        Try
            ' BeginUpdate suspends repainting while the list is rebuilt. The matching EndUpdate
            ' sits in Finally so the list is never left suspended after an error.
            lvwFiles.BeginUpdate()
            lvwFiles.Items.Clear()
            If cn.State <> ConnectionState.Open Then cn.Open()
            ' Lists only the files of the account currently loaded (intAcctNumberInDB), sorted by
            ' name. The column order here fixes the reader indexes 0 to 5 used below.
            Dim cmd As New SqlClient.SqlCommand("SELECT strFileName, dteModified, strType, intSize, strUserName, bitEnc FROM tblAccountF WHERE (intGLNumber = @SQCust) ORDER BY strFileName", cn)

            cmd.Parameters.AddWithValue("@SQCust", intAcctNumberInDB)
            Using dbReader As SqlClient.SqlDataReader = cmd.ExecuteReader
                Dim item As ListViewItem

                While dbReader.Read
                    item = lvwFiles.Items.Add(CType(dbReader.Item(0), String))
                    item.SubItems.Add(Format(CType(dbReader.Item(1), Date), "GENERAL DATE"))
                    item.SubItems.Add(CType(dbReader.Item(2), String))
                    Dim lngSize As Long = CType(dbReader.Item(3), Long)
                    ' The "/" operator gives a Double that is rounded back into the Long with
                    ' banker's rounding. For example, 1536 bytes gives 1.5 and shows 2 KB, while
                    ' 2560 gives 2.5 and shows 2 KB.
                    lngSize = lngSize / 1024
                    ' "#,##0" adds thousands separators, e.g. 5,242,880 bytes shows as "5,120 KB".
                    item.SubItems.Add(Format(lngSize, "#,##0") & " KB")
                    item.SubItems.Add(CType(dbReader.Item(4), String))
                    ' Image 0 marks files stored plain and image 1 marks files stored encrypted.
                    If CType(dbReader.Item(5), Boolean) = False Then
                        item.ImageIndex = 0
                    Else
                        item.ImageIndex = 1
                    End If
                End While
                dbReader.Close()
            End Using
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            lvwFiles.EndUpdate()
            Try
                ' Close errors are swallowed so they cannot hide an error already reported or
                ' escape the Finally.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Reads the named file's bytes for the current account, decrypts them if they were stored
    ''' encrypted and a password is entered, and writes them into the chosen folder. With WithEject
    ''' it then deletes the stored row.
    ''' </summary>
    Private Sub ExtractFile(ByVal FileName As String, ByVal PathAndName As String, Optional ByVal WithEject As Boolean = False)
        Dim F() As Byte
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand("SELECT imgFile, bitEnc FROM tblAccountF WHERE intGLNumber = @SQCust AND strFileName = @SQFile", cn)

            'Load F() with selected file from db
            cmd.Parameters.AddWithValue("@SQCust", intAcctNumberInDB)
            cmd.Parameters.AddWithValue("@SQFile", FileName)
            Dim blnEnc As Boolean
            Using dr As SqlClient.SqlDataReader = cmd.ExecuteReader
                ' If no row matches, F stays Nothing and F.Length below throws. The Catch reports
                ' that, and nothing is written or deleted.
                If dr.Read Then F = CType(dr(0), Byte()) : blnEnc = CBool(dr(1))
            End Using

            'Decrypt if the file was stored encrypted
            If blnEnc And Len(txtFPassword.Text) > 0 Then
                Dim clEncryption As New clEncryption2
                F = clEncryption.EncryptOrDecrypt(F, txtFPassword.Text, clEncryption2.CryptoAction.ActionDecrypt)
            End If

            'Determine file size and target destination
            Dim fLen As Long = F.Length
            ' The target is the folder picked in fbdFolders plus the stored name.
            Dim fNewFile As String = fbdFolders.SelectedPath & "\" & FileName

            'Write Byte() to new file
            Using fs As New System.IO.FileStream(fNewFile, System.IO.FileMode.Create, System.IO.FileAccess.Write)
                fs.Write(F, 0, CInt(fLen))
            End Using

            'If withEject then delete after extraction
            If WithEject Then DeleteFile(FileName)

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' DeleteFile may already have closed the shared connection during an eject, which
                ' this state check tolerates.
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub

    ''' <summary>
    ''' Removes every row for the current account with this file name. A name with no row deletes
    ''' nothing and raises no error.
    ''' </summary>
    Private Sub DeleteFile(ByVal FileName As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmd As New SqlClient.SqlCommand("DELETE FROM tblAccountF WHERE intGLNumber = @SQCust AND strFileName = @SQFile", cn)

            cmd.Parameters.AddWithValue("@SQCust", intAcctNumberInDB)
            cmd.Parameters.AddWithValue("@SQFile", FileName)
            cmd.ExecuteNonQuery()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub


End Class
