' Backs a sales-person dialog whose Files tab stores, lists, extracts and deletes file attachments
' in tblSalesPersonF, keyed by the sales name captured at load. Every file action passes through
' the same steps: a password check when encryption is toggled on, then a database call on the
' shared connection cn, then RefreshFiles to rebuild the list. Each data method opens cn only when
' it is not already open and closes it in its Finally, so a nested call such as ExtractFile
' calling DeleteFile reuses the open connection. The other tab's handlers format phone numbers and
' gate the OK and location buttons on required fields.
Imports NorreLio.Obberen.Common.Settings
Imports System.Data.SqlClient
Imports System.IO
Imports NorreLio.Obberen.DataAccessLayer

Partial Public Class frmSalesPerson
    ''' <summary>
    ''' Key used by every tblSalesPersonF query; set once at load, so editing txtSalesName
    ''' afterwards does not change which rows are read or deleted. It stays Nothing when the form
    ''' has no Files tab.
    ''' </summary>
    Private strSalesNameInDB As String

    Private Sub frmSalesPerson_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Spell checking on txtNotes is wired up only when the dictionary mode is not
            ' ApplicationSpecific; any exception during setup is ignored by the empty Catch.
            If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.ApplicationSpecific Then
                C1SpellChecker1.SetActiveSpellChecking(txtNotes, True)
                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName
                C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch
        Finally
            ' Runs in Finally so the file list still loads when spell-checker setup throws.
            If TabControl1.TabPages.Contains(tpgFiles) Then
                strSalesNameInDB = txtSalesName.Text
                RefreshFiles()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reformats a phone entry on leaving the box: digits are stripped from the text, and exactly
    ''' ten digits become "(AAA) BBB-CCCC", e.g. 2125550198 becomes (212) 555-0198; other lengths
    ''' are left as typed.
    ''' </summary>
    Private Sub txtPhone_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPhone.Leave

        Dim t As String = txtPhone.Text
        t = mSysFunctions.StripCharsFromNumber(t)
        If Len(t) = 10 Then txtPhone.Text = "(" & Mid(t, 1, 3) & ") " & Mid(t, 4, 3) & "-" & Mid(t, 7, 4)

    End Sub

    ''' <summary>
    ''' Same ten-digit formatting as txtPhone_Leave, applied to the fax box.
    ''' </summary>
    Private Sub txtFax_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtFax.Leave

        Dim t As String = txtFax.Text
        t = mSysFunctions.StripCharsFromNumber(t)
        If Len(t) = 10 Then txtFax.Text = "(" & Mid(t, 1, 3) & ") " & Mid(t, 4, 3) & "-" & Mid(t, 7, 4)

    End Sub


    ''' <summary>
    ''' Shared TextChanged handler: any edit re-evaluates the OK button and enables btnLocation only
    ''' when TextBox2 through TextBox5 are all non-empty.
    ''' </summary>
    Private Sub TextChangedHANDLER(ByVal sender As Object, ByVal e As System.EventArgs) _
Handles txtSalesName.TextChanged, _
    mskCell.TextChanged, TextBox2.TextChanged, TextBox3.TextChanged, TextBox4.TextChanged, _
    TextBox5.TextChanged, TextBox6.TextChanged, txtPhone.TextChanged, txtFax.TextChanged, TextBox9.TextChanged

        '*******************************************************************
        '2011-06-24
        Call GoodToGo()
        btnLocation.Enabled = (TextBox2.Text.Length > 0) And (TextBox3.Text.Length > 0) And _
                               (TextBox4.Text.Length > 0) And (TextBox5.Text.Length > 0)

    End Sub

    ''' <summary>
    ''' OK is enabled only when the sales name has non-blank text and the cell mask is either empty
    ''' or completely filled; a partly typed cell number disables it.
    ''' </summary>
    Private Sub GoodToGo()
        '*******************************************************************

        If Len(Trim(txtSalesName.Text)) = 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        If Len(mskCell.Text) > 0 Then
            If Not mskCell.MaskCompleted Then
                OK_Button.Enabled = False
                Exit Sub
            End If
        End If

        OK_Button.Enabled = True

    End Sub

    ''' <summary>
    ''' Setting DialogResult before Close lets the caller that showed the form modally read which
    ''' button ended it.
    ''' </summary>
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = DialogResult.Cancel
        Me.Close()

    End Sub

    'TabPage Files Related Stuff
    Private Sub btnFEncryption_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFEncryption.CheckedChanged
        ' Unchecking also clears the password, which is what lets ExtractFile write stored bytes
        ' unchanged when encryption is off.
        If btnFEncryption.Checked Then
            lblFPassword.Visible = True
            txtFPassword.Visible = True
        Else
            lblFPassword.Visible = False
            txtFPassword.Visible = False
            txtFPassword.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Accepts only file-drop data, showing the copy cursor; any other data shows the no-drop
    ''' cursor and sets Effect to None, which DragDrop checks.
    ''' </summary>
    Private Sub lvwFiles_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragEnter
        Try
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

    Private Sub lvwFiles_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lvwFiles.DragDrop
        If e.Effect = DragDropEffects.None Then Exit Sub
        Try
            ' Encryption on with an empty password aborts the whole drop before any file is added.
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
            Dim paths() As String = CType(e.Data.GetData(DataFormats.FileDrop), String())
            ' Paths are checked one at a time, so a folder or missing path stops the loop after
            ' earlier files were already passed to AddFile; the Finally refresh then shows those
            ' earlier additions.
            For i As Integer = 0 To paths.Length - 1
                If File.Exists(paths(i)) = False Then
                    If Directory.Exists(paths(i)) = True Then
                        Throw New InvalidUserOperationException( _
                            "Folders are not allowed to be stored in Obberen. " & _
                            "Please use a zip program to compress the folder into a single file and try again.")
                    Else
                        Throw New InvalidUserOperationException( _
                            "Unable to operate on this file.")
                    End If
                End If
                AddFile(paths(i))
            Next
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            RefreshFiles()
        End Try
    End Sub

    ''' <summary>
    ''' The password check sits in its own Try so a failure exits before the file dialog opens.
    ''' </summary>
    Private Sub btnFAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFAdd.Click
        Try
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try
        If OpenFileDialog1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            ' Every file picked in the dialog is added, and the list is refreshed once after the
            ' loop.
            For Each strF As String In OpenFileDialog1.FileNames
                AddFile(strF)
            Next
            RefreshFiles()
        End If
    End Sub

    ''' <summary>
    ''' Writes each selected file into the chosen folder under its stored name, leaving the database
    ''' rows in place.
    ''' </summary>
    Private Sub btnFExtract_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFExtract.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try
        If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strString = ""
            For Each lvi As ListViewItem In lvwFiles.SelectedItems
                strString = fbdFolders.SelectedPath & "\" & lvi.Text
                ExtractFile(lvi.Text, strString)
            Next
            RefreshFiles()
        End If
    End Sub

    ''' <summary>
    ''' Same as extract, but passes WithEject so each file's row is deleted after it has been
    ''' written to disk.
    ''' </summary>
    Private Sub btnFEject_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFEject.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        Try
            If btnFEncryption.Checked = True And Len(txtFPassword.Text) = 0 Then
                Throw New InvalidUserOperationException("Please Enter Password for Encryption.")
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        End Try
        If fbdFolders.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim strString = ""
            For Each lvi As ListViewItem In lvwFiles.SelectedItems
                strString = fbdFolders.SelectedPath & "\" & lvi.Text
                ExtractFile(lvi.Text, strString, True)
            Next
            RefreshFiles()
        End If
    End Sub

    ''' <summary>
    ''' Deletes without asking, unlike the Delete key in lvwFiles_KeyDown, which asks first.
    ''' </summary>
    Private Sub btnFDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFDelete.Click
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        For Each lvi As ListViewItem In lvwFiles.SelectedItems
            DeleteFile(lvi.Text)
        Next
        RefreshFiles()
    End Sub
    Private Sub lvwFiles_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwFiles.KeyDown
        If lvwFiles.SelectedItems.Count = 0 Then Exit Sub
        ' The Delete key removes the selected files only after the user confirms with OK.
        If e.KeyCode = Keys.Delete Then
            If MessageBox.Show("Delete Selected Files?", Application.ProductName, MessageBoxButtons.OKCancel, _
            MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then Exit Sub
            For Each lvi As ListViewItem In lvwFiles.SelectedItems
                DeleteFile(lvi.Text)
            Next
            RefreshFiles()
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds lvwFiles from every row for strSalesNameInDB, sorted by file name; BeginUpdate and
    ''' the EndUpdate in Finally keep the redraw paused during the reload even if a read fails.
    ''' </summary>
    Private Sub RefreshFiles()
        Try
            lvwFiles.BeginUpdate()
            lvwFiles.Items.Clear()

            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim comSQL = New SqlCommand( _
                "SELECT strFileName, dteModified, strType, intSize, strUserName, bitEnc FROM tblSalesPersonF" & _
                " WHERE (strSalesName = @SQCust) ORDER BY strFileName", cn)
            comSQL.Parameters.AddWithValue("@SQCust", strSalesNameInDB)

            Using rstRead As SqlDataReader = comSQL.ExecuteReader
                Do While rstRead.Read
                    Dim lvi As ListViewItem
                    ' Columns in order: name, modified date, type, size in KB, user name; the icon
                    ' shows the encryption flag.
                    lvi = lvwFiles.Items.Add(CType(rstRead(0), String))
                    lvi.SubItems.Add(Format(CType(rstRead(1), Date), "GENERAL DATE"))
                    lvi.SubItems.Add(CType(rstRead(2), String))
                    Dim l As Long
                    l = CType(rstRead(3), Long)
                    ' Dividing a Long with / gives a fractional value that is rounded on
                    ' assignment, halves to even: 1536 bytes shows as 2 KB, 2560 bytes also as 2
                    ' KB, and under 512 bytes shows 0 KB.
                    l = l / 1024 'convert bytes to kb
                    lvi.SubItems.Add(Format(l, "#,##0") & " KB")
                    lvi.SubItems.Add(CType(rstRead(4), String))
                    ' Image 0 marks an unencrypted row, image 1 an encrypted one.
                    If CType(rstRead(5), Boolean) = False Then
                        lvi.ImageIndex = 0
                    Else
                        lvi.ImageIndex = 1
                    End If
                Loop
                rstRead.Close()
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
    ''' Loads one file's bytes and encryption flag, decrypts them when a password is typed, and
    ''' writes them to disk. With WithEject, the database row is removed afterwards.
    ''' </summary>
    Private Sub ExtractFile(ByVal FileName As String, ByVal PathAndName As String, _
                            Optional ByVal WithEject As Boolean = False)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim comSQL = New SqlCommand( _
                "SELECT imgFile, bitEnc FROM tblSalesPersonF " & _
                "WHERE strSalesName = @SQCust AND strFileName = @SQFile", cn)
            comSQL.Parameters.AddWithValue("@SQCust", strSalesNameInDB)
            comSQL.Parameters.AddWithValue("@SQFile", FileName)

            Dim vBytes() As Byte 'actually of type byte array
            Dim blnEnc As Boolean
            Using dr As SqlDataReader = comSQL.ExecuteReader
                ' When no row matches, vBytes stays Nothing and the UBound call below throws, so
                ' the error dialog shows and nothing is written or deleted.
                If dr.Read Then vBytes = CType(dr(0), Byte()) : blnEnc = CBool(dr(1))
            End Using
            ' The row's bitEnc flag and the typed password decide whether to decrypt. With the
            ' toggle off the password is cleared, so the stored bytes are written unchanged.
            If blnEnc And Len(txtFPassword.Text) > 0 Then
                Dim enc As New clEncryption2
                vBytes = enc.EncryptOrDecrypt(vBytes, txtFPassword.Text, clEncryption2.CryptoAction.ActionDecrypt)
            End If
            Dim vSize As Long
            ' UBound returns the last index, so the byte count written is vSize + 1; for a 3-byte
            ' array UBound is 2 and 3 bytes are written.
            vSize = UBound(vBytes)
            ' The target path is rebuilt from fbdFolders.SelectedPath and FileName, which gives
            ' the same value the callers pass as PathAndName; FileMode.Create overwrites an
            ' existing file of that name.
            Dim strFolder = fbdFolders.SelectedPath & "\" & FileName
            Using fsNew As New FileStream(strFolder, FileMode.Create, FileAccess.Write)
                fsNew.Write(vBytes, 0, CInt(vSize) + 1)
                fsNew.Close()
            End Using

            ' Deletion comes only after the write succeeds; a failed write jumps to Catch and the
            ' row is kept.
            If WithEject = True Then
                DeleteFile(FileName)
            End If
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
    ''' Removes one stored file by sales name and file name. When called from ExtractFile it uses
    ''' the already open cn and closes it, so ExtractFile's Finally finds it closed.
    ''' </summary>
    Private Sub DeleteFile(ByVal FileName As String)
        Try
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim comSQL = New SqlCommand( _
                "DELETE FROM tblSalesPersonF " & _
                "WHERE strSalesName = @SQCust AND strFileName = @SQFile", _
                cn)
            comSQL.Parameters.AddWithValue("@SQCust", strSalesNameInDB)
            comSQL.Parameters.AddWithValue("@SQFile", FileName)
            comSQL.ExecuteNonQuery()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Try
                If cn.State <> ConnectionState.Closed Then cn.Close()
            Catch
            End Try
        End Try
    End Sub
    '******************************
    Private Sub btnLocation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLocation.Click
        '*******************************************************************
        '2011-06-24

        Dim g As New frmGoogleMaps

        ' Passes the four address boxes, which the TextChanged handler requires to be non-empty,
        ' with an empty fifth argument.
        g.SetLocation(TextBox2.Text, TextBox3.Text, TextBox4.Text, TextBox5.Text, "")

        ' Opened modeless, so the sales-person form stays usable while the map is shown.
        g.Show()
    End Sub

End Class
