' Composes an SMS message, enabling OK only once a complete cell number and some message text are
' present. The phone field can be typed, picked from a lookup dialog, or picked from the Outlook
' contacts that have a mobile number. Both text fields re-run the same enable check on every
' change. Spell checking is attached to the message box on load unless the no-dictionary mode is
' set.
Imports NorreLio.Obberen.Common.Settings

Public Class frmSMSMessage

    Private Sub frmSMSMessage_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Any failure while setting up spell checking is swallowed, so the form still opens
        ' without it.
        Try
            If mSysVariables.PL_CurrentSpellCheckDictionary = mEnums.PL_SpellCheckMode.NoDictionary Then Return
            C1SpellChecker1.SetActiveSpellChecking(txtMessage, True)
            C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName()
            ' The user dictionary lives in the per-user local application data folder, so words a
            ' user adds are kept apart from the main dictionary beside the executable.
            C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
        Catch
        End Try
    End Sub

    Private Sub txtMessage_KeyDown(sender As Object, e As KeyEventArgs) Handles txtMessage.KeyDown
        ' Enter is swallowed with a beep so no line break gets into the message.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub
    Private Sub txtMessage_TextChanged(sender As Object, e As EventArgs) Handles txtMessage.TextChanged
        GoodToGo()
    End Sub
    Private Sub txtCellPhone_TextChanged(sender As Object, e As EventArgs) Handles txtCellPhone.TextChanged
        GoodToGo()
    End Sub
    Private Sub cboPersonnel_SelectedIndexChanged(sender As Object, e As EventArgs)
        GoodToGo()
    End Sub
    ''' <summary>
    ''' OK is enabled only when every required position of the phone mask is filled and the message
    ''' has at least one character; every other case disables it.
    ''' </summary>
    Private Sub GoodToGo()
        If txtCellPhone.MaskCompleted Then
            If Len(txtMessage.Text) > 0 Then
                cmdOk.Enabled = True
            Else
                cmdOk.Enabled = False
            End If
        Else
            cmdOk.Enabled = False
        End If
    End Sub


    Private Sub cmdFind_Click(sender As Object, e As EventArgs) Handles cmdFind.Click
        Using frm As New frmSMSNumberLookup
            If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                Try
                    ' With no row selected, SelectedItems(0) throws, and the catch clears the
                    ' phone field.
                    txtCellPhone.Text = frm.lvwSMSNumbers.SelectedItems(0).SubItems(1).Text
                Catch
                    txtCellPhone.Text = ""
                End Try
            End If
        End Using
    End Sub

    Private Sub cmdOutlook_Click(sender As Object, e As EventArgs) Handles cmdOutlook.Click
        Dim frm As New frmSMSOutlook
        Try

            Cursor.Current = Cursors.WaitCursor

            Dim myAppointment As Microsoft.Office.Interop.Outlook.Application = New Microsoft.Office.Interop.Outlook.Application
            Dim [NameSpace] As Microsoft.Office.Interop.Outlook.NameSpace = myAppointment.GetNamespace("MAPI")
            Dim myitems As Microsoft.Office.Interop.Outlook.Items
            myitems = [NameSpace].GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts).Items

            Dim myContact As Microsoft.Office.Interop.Outlook.ContactItem

            myContact = myitems.GetFirst
            ' GetNext returns Nothing after the last item, which ends the loop.
            While Not (myContact Is Nothing)
                ' Only contacts with a non-empty mobile number are listed, as name, company and
                ' number columns.
                If Len(myContact.MobileTelephoneNumber) > 0 Then
                    Dim li As ListViewItem = frm.lvwOutlook.Items.Add(myContact.FullName)
                    li.SubItems.Add(myContact.CompanyName)
                    li.SubItems.Add(myContact.MobileTelephoneNumber)
                End If

1:              Try
                    ' An item that cannot be cast to ContactItem raises InvalidCastException.
                    ' Jumping back to label 1 calls GetNext again, which skips that item.
                    myContact = myitems.GetNext
                Catch ex As InvalidCastException
                    GoTo 1
                Catch ex As Exception
                    Throw ex
                End Try

            End While
            myitems = Nothing
            myContact = Nothing

            If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                If frm.lvwOutlook.SelectedItems.Count = 0 Then Exit Sub
                Dim sPhoneNumber As String = frm.lvwOutlook.SelectedItems(0).SubItems(2).Text
                'Strip all chars not digits 
                sPhoneNumber = mSysFunctions.StripCharsFromNumber(sPhoneNumber)
                ' Only a result of exactly 10 characters is copied. Any other length leaves the
                ' phone field unchanged.
                If Len(sPhoneNumber) = 10 Then
                    txtCellPhone.Text = sPhoneNumber
                End If
            End If
        Catch ex As Exception
            ' Any failure in the Outlook steps ends up here, including being unable to create the
            ' Outlook application.
            MessageBox.Show("Error connecting to Outlook. You must have Outlook installed on your computer to use this function. Error: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Cursor.Current = Cursors.Default
            ' The lookup form is disposed here on every path, including the early Exit Sub when no
            ' row is selected.
            frm.Dispose()
        End Try

    End Sub
End Class
