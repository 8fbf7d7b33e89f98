' Lets a user compose an SMS of at most 160 characters, build a list of recipient numbers and send
' the message to all of them as one bulk request. Numbers come from a masked entry box, from a
' column of an Excel sheet shown in frmSMSBulkExcel, or from Outlook contacts picked in
' frmSMSBulkOutlook. Each change to the message or the list goes through CalcNumberOfMessages,
' which refreshes the remaining-character and recipient counters. Sending reads credentials and
' the provider name from tblSMSControl over the shared connection mSystemVariables.cn, opening it
' if needed and closing it afterwards. It then uses either the SOAP gateway or clSMSGateway.
Option Explicit On
Imports System.Data.SqlClient
Imports System.IO
Imports System.Windows.Forms
Imports NorreLio.Obberen.Common.Settings

Public Class frmSMSBulk

    Private Sub frmSMSBulk_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Spell checking is set up only when a dictionary mode is selected; any failure is
            ' swallowed so the form still opens without it.
            If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.[Nothing] Then
                C1SpellChecker1.SetActiveSpellChecking(txtMessage, True)

                C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName()
                C1SpellChecker1.UserDictionary.FileName = System.Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub btnHome_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHome.Click
        ' BringToFront alone does not restore a minimized window, so the state is set back to
        ' Normal first.
        If mSystemVariables.MainForm.WindowState = FormWindowState.Minimized Then
            mSystemVariables.MainForm.WindowState = FormWindowState.Normal
        End If
        mSystemVariables.MainForm.BringToFront()
    End Sub

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        If Len(txtMessage.Text) > 0 Then
            If MessageBox.Show("Opening a text file will clear any message text currently written. Continue?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation) <> Windows.Forms.DialogResult.OK Then Exit Sub
        End If

        If OpenTextDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim objFileStream As StreamReader = Nothing
            Try
                objFileStream = File.OpenText(OpenTextDialog.FileName)
                txtMessage.Text = objFileStream.ReadToEnd()
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, Me)
            Finally
                If Not objFileStream Is Nothing Then
                    objFileStream.Close()
                End If
            End Try
            ' Text read from the file is cut to its first 160 characters, e.g. a 200-character
            ' file keeps characters 1 to 160.
            txtMessage.Text = Mid(txtMessage.Text, 1, 160)
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If Len(txtMessage.Text) = 0 Then
            MessageBox.Show("Cannot save, no message is present.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        If SaveTextDialog.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            ' File.CreateText replaces an existing file, so the user must agree before an existing
            ' name is reused.
            If Not File.Exists(SaveTextDialog.FileName) OrElse MsgBox("File exists. Would you like to overwrite it?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                Dim objFileStream As StreamWriter = Nothing
                Try
                    objFileStream = File.CreateText(SaveTextDialog.FileName)
                    objFileStream.Write(txtMessage.Text)
                    objFileStream.Flush()
                Catch ex As Exception
                    mSystemVariables.ErrorDialog.Show(ex, Me)
                Finally
                    If Not objFileStream Is Nothing Then
                        objFileStream.Close()
                    End If
                End Try
            End If
        End If
    End Sub

    Private Sub txtMessage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtMessage.KeyDown
        ' Enter and Tab are swallowed with a beep, so the message cannot contain line breaks or
        ' tabs typed from the keyboard.
        If (e.KeyCode = Keys.Enter) Or (e.KeyCode = Keys.Tab) Then
            e.Handled = True
            e.SuppressKeyPress = True
            Beep()
        End If
    End Sub

    Private Sub cmdExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExcel.Click
        Dim objOpen As New OpenFileDialog
        objOpen.AddExtension = True
        objOpen.CheckFileExists = True
        objOpen.CheckPathExists = True
        objOpen.DefaultExt = ".xls"
        objOpen.Filter = "Excel Files|*.xls;*.xlsx"
        objOpen.InitialDirectory = System.Environment.GetFolderPath(Environment.SpecialFolder.Desktop)
        objOpen.Multiselect = False
        objOpen.ReadOnlyChecked = False
        objOpen.ShowHelp = False
        objOpen.ShowReadOnly = False
        objOpen.Title = "Open Excel File..."

        If objOpen.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Dim frmExcel As New frmSMSBulkExcel
            Try
                frmExcel.flxExcel.LoadExcel(objOpen.FileName)
                If frmExcel.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    ' The loop starts at 1, so grid row 0 is never read. The column index comes
                    ' from the picker form's label, and a non-numeric label makes CInt throw into
                    ' the import error below.
                    For i = 1 To frmExcel.flxExcel.Rows.Count - 1
                        Dim lngColumn As Integer = CInt(frmExcel.lblColumn.Text)
                        Dim strNumber As String = frmExcel.flxExcel.Item(i, lngColumn)
                        strNumber = mSysFunctions.StripCharsFromNumber(strNumber)
                        ' Only numbers with exactly 10 digits left after stripping are added;
                        ' others are dropped silently and duplicates are not filtered.
                        If Len(strNumber) = 10 Then
                            lstRecipients.Items.Add(strNumber)
                        End If
                    Next
                    CalcNumberOfMessages()
                End If
            Catch ex As Exception
                ' Any failure in loading, reading a cell or converting aborts the rest of the
                ' import, but rows already added stay in the list.
                MessageBox.Show("Error during import. Please check your import to make sure all blank rows have been removed, and the column you are importing contains correct cell numbers.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Finally
                frmExcel.Dispose()
            End Try
        End If
    End Sub

    Private Sub cmdOutlook_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOutlook.Click
        Dim frmOutlook As New frmSMSBulkOutlook
        Try
            Dim objApp As New Microsoft.Office.Interop.Outlook.Application
            Dim olNs As Microsoft.Office.Interop.Outlook.NameSpace = objApp.GetNamespace("MAPI")
            Dim myItems As Microsoft.Office.Interop.Outlook.Items = olNs.GetDefaultFolder(Microsoft.Office.Interop.Outlook.OlDefaultFolders.olFolderContacts).Items
            Dim myContact As Microsoft.Office.Interop.Outlook.ContactItem = myItems.GetFirst()
            ' Walks every item in the default Contacts folder and adds a grid row only for
            ' contacts with a mobile number, filling columns 1 to 3 with name, company and mobile.
            Do Until myContact Is Nothing
                If Len(myContact.MobileTelephoneNumber) > 0 Then
                    Dim objRow As C1.Win.C1FlexGrid.Row = frmOutlook.flxContacts.Rows.Add()
                    objRow(1) = myContact.FullName
                    objRow(2) = myContact.CompanyName
                    objRow(3) = myContact.MobileTelephoneNumber
                End If
' GetNext returns items that are not contacts too; assigning one to a ContactItem variable raises
' InvalidCastException after the cursor has moved, so retrying skips that item.
tryAgain:
                Try
                    myContact = myItems.GetNext()
                Catch exIC As InvalidCastException
                    GoTo tryAgain
                Catch ex As Exception
                    Throw ex
                End Try
            Loop
            myItems = Nothing : myContact = Nothing

            If frmOutlook.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                For i = 1 To frmOutlook.flxContacts.Rows.Count - 1
                    ' Column 0 holds the user's tick; only ticked rows are imported, with the same
                    ' stripping and 10-digit rule as the Excel import.
                    If frmOutlook.flxContacts(i, 0) = True Then
                        Dim strNumber As String = frmOutlook.flxContacts(i, 3)
                        strNumber = mSysFunctions.StripCharsFromNumber(strNumber)
                        If Len(strNumber) = 10 Then
                            lstRecipients.Items.Add(strNumber)
                        End If
                    End If
                Next
                CalcNumberOfMessages()
            End If
        Catch ex As Exception
            MessageBox.Show("Error connecting to Outlook. You must have Outlook installed on your computer to use this function. Error: " & ex.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            frmOutlook.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes both counters. For a 40-character message the character label shows 120 (160 minus
    ''' 40), and the message label shows the recipient count, one message per number.
    ''' </summary>
    Private Sub CalcNumberOfMessages()
        Try
            lblCharCount.Text = 160 - txtMessage.Text.Length
            lblNumberMessages.Text = lstRecipients.Items.Count
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClear.Click
        Try
            lstRecipients.Items.Clear()
            CalcNumberOfMessages()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtMessage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMessage.TextChanged
        CalcNumberOfMessages()
    End Sub

    Private Sub cmdAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAdd.Click
        If txtNumber.MaskCompleted = True Then
            ' Unlike the imports, the number is added as the masked box's Text, with no stripping
            ' or length check.
            lstRecipients.Items.Add(txtNumber.Text)
            CalcNumberOfMessages()
            txtNumber.Text = ""
            txtNumber.Focus()
        Else
            MessageBox.Show("Number is not complete.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    Private Sub lstRecipients_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lstRecipients.KeyUp
        Try
            If e.KeyCode = Keys.Delete Then
                ' Restores a selection after deleting: first the same index, which now holds the
                ' next item, then the one before if the deleted item was last, then 0. An empty
                ' list makes all three fail silently, and with nothing selected RemoveAt throws
                ' into the outer catch.
                Dim intIndex As Integer = lstRecipients.SelectedIndex
                lstRecipients.Items.RemoveAt(intIndex)
                CalcNumberOfMessages()
                Try
                    lstRecipients.SelectedIndex = intIndex
                Catch
                    Try
                        lstRecipients.SelectedIndex = intIndex - 1
                    Catch
                        Try
                            lstRecipients.SelectedIndex = 0
                        Catch
                        End Try
                    End Try
                End Try
            End If
        Catch
        End Try
    End Sub

    Private Sub btnSendNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendNow.Click
        If lstRecipients.Items.Count = 0 Then
            MessageBox.Show("Please enter cell numbers to send to.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        If txtMessage.Text.Length = 0 Then
            MessageBox.Show("Please enter a message to send.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        Try
            ' The shared connection may already be open; the Finally block closes it again after
            ' sending.
            If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
            Dim encrypt As New clEncryption
            Dim strUserName As String
            Dim strPassword As String
            Dim strSMSProvider As String
            Dim strAPIKey As String
            Dim cmdselect2 As New SqlCommand("SELECT * FROM tblSMSControl", mSystemVariables.cn)
            Using r2 As SqlDataReader = cmdselect2.ExecuteReader()
                ' Only the first row of tblSMSControl is used: column 0 user name, 1 password, 3
                ' provider name, 4 API key; column 2 is not read.
                If Not r2.HasRows Then Throw New InvalidUserOperationException("SMS System Not Setup under SMS Control.")
                r2.Read()
                strUserName = r2(0)
                Try
                    ' If the stored password cannot be decrypted with the ownership key, the raw
                    ' stored value is used as the password.
                    strPassword = encrypt.uDecryptString(r2(1), mSystemVariables.PL_EncryptKeyOwnership)
                Catch ex As Exception
                    strPassword = r2(1)
                End Try
                strSMSProvider = r2(3)
                strAPIKey = r2(4)
                r2.Close()
            End Using

            'Fill datatable with message data
            Dim dst As New dsSMSBulk
            Dim strNumberList As String = ""
            For i = 0 To lstRecipients.Items.Count - 1
                If strNumberList <> "" Then strNumberList += ","
                ' Builds the comma-separated list for the second provider path: leading zeros are
                ' removed and "27" is prefixed, e.g. "0123456789" becomes "27123456789". The
                ' dataset rows below keep the number as listed.
                strNumberList += "27" & CStr(lstRecipients.Items(i)).TrimStart("0"c)
                Dim rowDT3 As DataRow
                rowDT3 = dst.Tables(0).Rows.Add
                rowDT3(0) = CStr(lstRecipients.Items(i))
                rowDT3(1) = txtMessage.Text  'Message text
                ' Each dataset row holds the listed number, the full message text and an empty
                ' third column.
                rowDT3(2) = ""
            Next

            ' An empty provider name falls through to the SOAP gateway as well.
            If strSMSProvider = "SMSPortal" Or strSMSProvider = "" Then

                Dim strReturn As String

                Dim ws As New SMSGATE.SendSMS
                strReturn = ws.BulkSMS(strUserName, strPassword, dst)
                ' The gateway signals success with a numeric reply; any other reply text becomes
                ' the error message shown to the user.
                If IsNumeric(strReturn) Then
                    MessageBox.Show("Messages Sent!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Throw New SMSGatewayException(strReturn)
                End If
            Else
                Dim blnSendSMS As Boolean = False
                Try
                    Dim clSMSGateway As New clSMSGateway
                    ' If the API check returns False, nothing is sent and blnSendSMS stays False,
                    ' which ends in the "Base URL / API Key failure" error below.
                    If clSMSGateway.SMSAPIRunning() Then
                        blnSendSMS = clSMSGateway.InfobipBulkSMS(strUserName, strPassword, strAPIKey, txtMessage.Text, strNumberList.Split(","c))
                    End If
                Catch ex As Exception
                    ' Gateway request exceptions are reported as a cell number format problem; any
                    ' other exception's message is passed on unchanged.
                    If ex.Message.Contains("OneApi.Exceptions.RequestException") Then
                        Throw New SMSGatewayException("Invalid Cell Number Format Exists.")
                    Else
                        Throw New SMSGatewayException(ex.Message)
                    End If
                End Try
                If blnSendSMS Then
                    MessageBox.Show("Messages Sent Successfully.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Throw New SMSGatewayException("Base URL / API Key failure.")
                End If
            End If
        Catch ex As Exception
            ' All failures on this path, including the gateway exceptions raised above, end in the
            ' shared error dialog.
            mSystemVariables.ErrorDialog.Show(ex, Me)
        Finally
            Try
                ' State is tested as a number, so closing is tried whenever the connection is not
                ' Closed; errors while closing are ignored.
                If mSystemVariables.cn.State Then mSystemVariables.cn.Close()
            Catch
            End Try
        End Try
    End Sub

    Private Sub txtNumber_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNumber.KeyDown
        ' Enter in the number box acts like pressing Add, and suppressing the key stops a default
        ' button or a beep from reacting to it.
        If e.KeyCode = Keys.Enter Then
            e.Handled = True
            e.SuppressKeyPress = True
            cmdAdd.PerformClick()
        End If
    End Sub
End Class
