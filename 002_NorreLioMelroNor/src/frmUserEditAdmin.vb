' Dialog that collects a user's details, password, administrator, lock and must-change flags, and
' three checkable rights lists, and closes with OK or Cancel. On load it reads the active password
' policy from the database. After that, every password edit runs ValidateNewPassword,
' ComparePasswords, CheckIsValidSave and GoodToGo in that order, and they share their results
' through form-level flags. Most other control events call GoodToGo, which decides last whether OK
' is enabled. The BI list is handled as a two-level tree whose parent and child check states are
' kept in step, with flags that stop re-entrant ItemCheck events.
Imports System.Data.SqlClient
Imports NorreLio.Obberen.Common.Settings
Imports Obberen.DAL.Models.Tables

Public Class frmUserEditAdmin
    '***************************************************************************************
    '- Check Box to allow Admin to unlock an account if it has become locked due to multiple
    '  incorrect password attempts at login.
    '***************************************************************************************
    Dim strPassMonitor As String 'Must change the password flag check
    ''' <summary>
    ''' Re-entrancy guard for lvwBI_ItemCheck. It is set while that handler changes other items'
    ''' Checked state, so the ItemCheck events those changes raise return at once. The Finally block
    ''' in that handler always clears it.
    ''' </summary>
    Dim blnFirstBICheck As Boolean = False

    ''' <summary>
    ''' While True, lvwBI_ItemCheck ignores every check change, so states set during loading stay as
    ''' set without the parent/child cascade.
    ''' </summary>
    Public blnBusyLoading As Boolean = False 'Flag to indicate being busy loading define data before any click events run

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' No checks run again here; the button can only be clicked while GoodToGo or
        ' CheckIsValidSave has left it enabled.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub


    Private Sub chkIsAdministrator_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIsAdministrator.CheckedChanged
        Dim itm As ListViewItem

        ' Administrators get every access right and every BI item. Both lists are fully checked
        ' and then disabled so they cannot be altered, and the account is forced unlocked with the
        ' lock box disabled.
        If chkIsAdministrator.Checked = True Then
            For Each itm In lvwAccessRights.Items
                itm.Checked = True
            Next
            For Each itm In lvwBI.Items
                itm.Checked = True
            Next
            lvwAccessRights.Enabled = False
            lvwBI.Enabled = False
            chkAccountLocked.Checked = False 'Ensure that account is not locked out after every uncheck.
            chkAccountLocked.Enabled = False
        Else
            ' Unchecking brings back editing of the access rights and the lock box but leaves
            ' every item checked. lvwBI stays disabled until access-right item 50 changes state in
            ' lvwAccessRights_ItemCheck.
            lvwAccessRights.Enabled = True
            chkAccountLocked.Enabled = True
        End If
        GoodToGo()
    End Sub

    Private Sub txtUserName_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtUserName.KeyPress
        ' Only letters, digits and Backspace reach the user-name box; any other key press is
        ' swallowed by marking it handled.
        If Not Char.IsLetterOrDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back Then
            e.Handled = True
        End If
    End Sub

    Private Sub txtUserName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUserName.TextChanged
        GoodToGo()
    End Sub

    Private Sub txtName_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtName.TextChanged
        GoodToGo()
    End Sub
    Private Sub txtCell_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtCell.KeyPress
        ' The phone box accepts digits, control keys such as Backspace, and '+', so spaces and
        ' dashes cannot be typed.
        If Char.IsNumber(e.KeyChar) = False And Char.IsControl(e.KeyChar) = False And e.KeyChar <> "+" Then
            e.Handled = True
        End If
    End Sub 'txtCell_KeyPress

    Private Sub txtEmailAddress_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEmailAddress.TextChanged
        GoodToGo()
    End Sub


    Private Sub txtPassword_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.Enter
        ' Remembers the password as it was on entering the box, so txtPassword_Leave can tell
        ' whether the admin changed it.
        strPassMonitor = txtPassword.Text
    End Sub

    Private Sub txtPassword_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassword.Leave
        ' A changed password (case-sensitive comparison) forces Must Change on and disables the
        ' box, so the admin cannot clear it while this dialog is open. Unchanged text leaves the
        ' current setting alone.
        If StrComp(txtPassword.Text, strPassMonitor, CompareMethod.Binary) <> 0 Then
            'Password has changed so the user must change the password
            chkMustChange.Checked = True
            chkMustChange.Enabled = False
        Else
            'Password the same as before so leave chkMustChange alone
        End If
    End Sub

    Private Sub txt_TextChanged(sender As Object, e As EventArgs) Handles txtPassword.TextChanged, txtPassAgain.TextChanged
        ' Order matters. ValidateNewPassword sets IsNewPasswordValid and the strength bar,
        ' ComparePasswords sets the match flags, and CheckIsValidSave uses both to show errors and
        ' set OK. GoodToGo runs last, so its fuller checks decide the final state of OK.
        ValidateNewPassword()
        ComparePasswords()
        CheckIsValidSave()
        GoodToGo()
    End Sub

    Private Sub txtPassAgain_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPassAgain.Validated
        ' Perform a quick validation and give immediate feedback on failure
        If Me.txtPassAgain.Text.Length <> 0 Then
            Try
                ' This comparison ignores case, so 'Abc1!' and 'abc1!' pass here while GoodToGo's
                ' binary comparison still keeps OK disabled. A mismatch is thrown and caught at
                ' once to show it through ErrorDialog; the confirmation is then cleared and gets
                ' focus back. An empty confirmation skips the check entirely.
                If StrComp(txtPassword.Text, txtPassAgain.Text, CompareMethod.Text) <> 0 Then
                    Throw New InvalidUserOperationException("Passwords do not Match.")
                Else
                    GoodToGo()
                End If
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                txtPassAgain.Text = ""
                txtPassAgain.Focus()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds the tooltip that lists the policy rules and caps both password boxes at the policy's
    ''' maximum length; with no policy loaded nothing changes. PolicyText is appended to and never
    ''' cleared, so each call would add every line again; it runs once, from Load.
    ''' </summary>
    Private Sub GetPasswordPolicyForValidation()
        Try
            If passwordPolicy IsNot Nothing Then
                PolicyText += "- No space allowed." & Environment.NewLine
                PolicyText += $"- {passwordPolicy.MinLength}-{passwordPolicy.MaxLength} characters." & Environment.NewLine
                PolicyText += $"- At least {passwordPolicy.NoOfUppercaseLetters} uppercase character(s)." & Environment.NewLine
                PolicyText += $"- At least {passwordPolicy.NoOfSpecialLetters} special character(s)." & Environment.NewLine
                PolicyText += $"- At least {passwordPolicy.NoOfDigits} digit(s)." & Environment.NewLine
                txtPassword.MaxLength = passwordPolicy.MaxLength
                txtPassAgain.MaxLength = passwordPolicy.MaxLength
                ToolTip1.SetToolTip(PolicyInformation, PolicyText)
            End If
        Catch exception As Exception
            Throw exception
        End Try
    End Sub


    ''' <summary>
    ''' Maps a 0-100 strength to bar colour, text colour and message: below 40 is weak (red), 40 to
    ''' below 75 is fair (yellow bar, orange text), and 75-100 is strong (green). Any other value
    ''' gets no bar colour, black text and an empty message. ValidateNewPassword only produces
    ''' multiples of 25, so 0 and 25 show weak, 50 fair, and 75 and 100 strong.
    ''' </summary>
    Public Sub SetPasswordStrengthForegroundAndText(strength As Decimal)
        Try
            Dim progressBarColor As New clProgressBarColor
            Dim strengthText As String = ""
            Dim foreColorArgb As Color
            If strength >= 0 AndAlso strength <= 39.99D Then
                strengthText = "Your password is weak."
                clProgressBarColor.ChangeProgBarColor(pgbPasswordStrength, clProgressBarColor.ProgressBarColor.Red)
                foreColorArgb = Color.FromArgb(255, 0, 0)
            ElseIf strength >= 40 AndAlso strength <= 74.99D Then
                strengthText = "Your password is fair."
                clProgressBarColor.ChangeProgBarColor(pgbPasswordStrength, clProgressBarColor.ProgressBarColor.Yellow)
                foreColorArgb = Color.FromArgb(255, 165, 0)
            ElseIf strength >= 75 AndAlso strength <= 100 Then
                strengthText = "Your password is strong."
                clProgressBarColor.ChangeProgBarColor(pgbPasswordStrength, clProgressBarColor.ProgressBarColor.Green)
                foreColorArgb = Color.FromArgb(0, 100, 0)
            Else
                clProgressBarColor.ChangeProgBarColor(pgbPasswordStrength, clProgressBarColor.ProgressBarColor.None)
                foreColorArgb = Color.FromArgb(0, 0, 0)
            End If

            pgbPasswordStrength.ForeColor = foreColorArgb
            tbPasswordStrength.ForeColor = foreColorArgb
            tbPasswordStrength.Text = strengthText
            ' If any step fails, the Catch blanks the message, sets the bar text colour to black
            ' and zeroes the bar.
            pgbPasswordStrength.Value = CInt(Convert.ToDouble(strength))
        Catch ex As Exception
            tbPasswordStrength.Text = ""
            pgbPasswordStrength.ForeColor = Color.FromArgb(0, 0, 0)
            pgbPasswordStrength.Value = 0
        End Try
    End Sub

    ''' <summary>
    ''' Clears the label, then writes each applicable message in turn. When both flags are set, the
    ''' space message is written last and is the one shown.
    ''' </summary>
    Private Sub ShowErrorMessage()
        LblErrorMessage.Text = ""
        If IsPasswordMatchError Then
            LblErrorMessage.Text = "The Confirm password does not match."
        End If

        If IsSpaceError Then
            LblErrorMessage.Text = "No space is allowed in password."
        End If
    End Sub


    ''' <summary>
    ''' Sets OK from the two password flags alone and shows the error label when they fail. GoodToGo
    ''' runs after this in txt_TextChanged and can override the button state.
    ''' </summary>
    Private Sub CheckIsValidSave()
        Try
            If IsNewPasswordValid AndAlso IsPasswordMatch Then
                LblErrorMessage.Text = ""
                OK_Button.Enabled = True
            Else
                ShowErrorMessage()
                OK_Button.Enabled = False
            End If
        Catch exception As Exception
            Throw exception
        End Try
    End Sub

    ''' <summary>
    ''' Set only when the confirmation is non-blank and differs, so ShowErrorMessage shows no
    ''' mismatch while the confirmation box is still empty.
    ''' </summary>
    Dim IsPasswordMatchError As Boolean = False 'Flag to indicate password match error
    Dim IsPasswordMatch As Boolean = False 'Flag to indicate password match
    ''' <summary>
    ''' True only when all four policy rules pass and no whitespace was found.
    ''' </summary>
    Dim IsNewPasswordValid As Boolean = False 'Flag to indicate new password validation
    ''' <summary>
    ''' Must equal the number of rule checks in ValidateNewPassword (length, uppercase, digits,
    ''' special), because strength is computed as passed / this value * 100.
    ''' </summary>
    Dim TotalPasswordValidations As Decimal = 4 'It indicates number of validations password has to fulfill
    Dim PasswordStrength As Decimal = 0D 'variable to monitor the strength of password
    Dim IsSpaceError As Boolean = False 'Flag to indicate whether the password contains space
    Dim NewPasswordText As String 'Variable to monitor the password the value before password is saved in database
    ''' <summary>
    ''' Loaded once in Load. It is Nothing when the database read failed; then no rule can pass and
    ''' the strength stays 0.
    ''' </summary>
    Dim passwordPolicy As PasswordPolicyEntity 'Variable to act as a placeholder to store password policy
    Dim PolicyText As String
    Dim IsValidSave As Boolean
    ''' <summary>
    ''' Counts how many of the four policy rules the password meets, turns the count into a
    ''' percentage for the strength bar and sets IsNewPasswordValid. Example with a policy of 8-20
    ''' characters, 1 uppercase, 1 digit and 1 special: 'abcdefg1' passes only the length and digit
    ''' rules, 2 of 4, strength 50, shown as fair and not valid. 'Abcdefg1!' passes all four,
    ''' strength 100, and is valid.
    ''' </summary>
    Public Sub ValidateNewPassword()
        Dim PasswordAttempts As Decimal = 0.0D 'Variable to monitor the number of successful password strength
        IsSpaceError = False
        NewPasswordText = txtPassword.Text 'Assign values to a variable from textboxes might refer to these variables later for procesing

        ' A blank password or a missing policy leaves the count at 0, which gives strength 0 and
        ' an invalid password.
        If Not String.IsNullOrWhiteSpace(NewPasswordText) AndAlso passwordPolicy IsNot Nothing Then

            ' Both length bounds are inclusive.
            If NewPasswordText.Length >= passwordPolicy.MinLength AndAlso NewPasswordText.Length <= passwordPolicy.MaxLength Then PasswordAttempts += 1D

            Dim DigitCount As Integer = 0
            Dim UpperLetterCount As Integer = 0
            Dim SpecialCharCount As Integer = 0

            ' Stops at the first whitespace. Characters after it are not counted, and the password
            ' is invalid whatever the other rules say.
            For Each letter As Char In NewPasswordText 'Loops through the password to check for each rule.If we check for every rule every time then the processing increases. So it avoids that
                Dim IsSpaceNotAllowed As Boolean = Char.IsWhiteSpace(letter)
                If IsSpaceNotAllowed Then
                    IsSpaceError = True
                    IsNewPasswordValid = False
                    Exit For
                End If

                Dim IsUppercase As Boolean = Char.IsUpper(letter)
                If IsUppercase Then UpperLetterCount += 1
                Dim IsDigit As Boolean = Char.IsNumber(letter)
                If IsDigit Then DigitCount += 1
                ' Any character that is not a letter or digit counts as special, for example '!'
                ' or '_'.
                Dim IsSpecialchar As Boolean = Not Char.IsLetterOrDigit(letter)
                If IsSpecialchar Then SpecialCharCount += 1
            Next

            ' A required count of 0 is always met, so that rule then always adds a point.
            If UpperLetterCount >= passwordPolicy.NoOfUppercaseLetters Then PasswordAttempts += 1D
            If DigitCount >= passwordPolicy.NoOfDigits Then PasswordAttempts += 1D
            If SpecialCharCount >= passwordPolicy.NoOfSpecialLetters Then PasswordAttempts += 1D
        End If

        PasswordStrength = (PasswordAttempts / TotalPasswordValidations) * 100
        ' The space flag is tested separately because a space does not by itself cost a point.
        ' 'Abcdefg1! x' scores 4 of 4 from the characters before the space, so the bar shows
        ' strong, yet the password is invalid.
        IsNewPasswordValid = PasswordAttempts = TotalPasswordValidations AndAlso Not IsSpaceError
        SetPasswordStrengthForegroundAndText(PasswordStrength)
    End Sub

    ''' <summary>
    ''' Sets the match flags from the two boxes. A blank confirmation counts as no match but raises
    ''' no error flag. String.Compare here is case-sensitive and culture-aware.
    ''' </summary>
    Public Sub ComparePasswords()
        IsPasswordMatchError = False
        If String.IsNullOrWhiteSpace(txtPassAgain.Text) Then
            IsPasswordMatch = False
            Exit Sub
        End If

        If String.Compare(txtPassword.Text, txtPassAgain.Text) <> 0 Then
            IsPasswordMatchError = True
            IsPasswordMatch = False
            Exit Sub
        End If
        IsPasswordMatch = True
    End Sub
    ''' <summary>
    ''' Decides last whether OK is enabled. It disables OK and stops at the first failure: a
    ''' location must be chosen, user name and name must be non-empty, both password boxes must hold
    ''' at least 5 characters and be identical by binary comparison, and the password flags must
    ''' pass. It never reads lvwGLSecurity.
    ''' </summary>
    Private Sub GoodToGo()
        If Me.cboLocation.SelectedIndex < 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        If Len(txtUserName.Text) <= 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        If Len(txtName.Text) <= 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        If Len(txtPassword.Text) < 5 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        If Len(txtPassAgain.Text) < 5 Then
            OK_Button.Enabled = False
            Exit Sub
        End If

        If StrComp(txtPassword.Text, txtPassAgain.Text, CompareMethod.Binary) <> 0 Then
            OK_Button.Enabled = False
            Exit Sub
        End If
        Try
            ' A password of 25 or more characters that fails the flags takes the empty ElseIf,
            ' shows no error, and goes on to the rights check, so OK can still be enabled for it.
            If IsNewPasswordValid AndAlso IsPasswordMatch Then
                LblErrorMessage.Text = ""
                OK_Button.Enabled = True
            ElseIf txtPassword.Text.Length >= 25 Then
            Else
                ShowErrorMessage()
                OK_Button.Enabled = False
                Exit Sub
            End If

            ' Even after the password checks pass, OK stays enabled only if at least one access
            ' right or BI item is checked.
            If Me.lvwAccessRights.CheckedItems.Count > 0 Then
                OK_Button.Enabled = True
            ElseIf Me.lvwBI.CheckedItems.Count > 0 Then
                OK_Button.Enabled = True
            Else
                OK_Button.Enabled = False
            End If
        Catch ex As Exception
            OK_Button.Enabled = False
        End Try
    End Sub
    ''' <summary>
    ''' Toggles the whole GL security list. When every item is already checked, all are cleared;
    ''' otherwise, even if only some are checked, all are checked. An empty list is left alone.
    ''' </summary>
    Private Sub cmdSelectAll_Click(sender As Object, e As EventArgs) Handles cmdSelectAll.Click

        If lvwGLSecurity.Items.Count = 0 Then Exit Sub
        If lvwGLSecurity.CheckedItems.Count = lvwGLSecurity.Items.Count Then
            Dim item As ListViewItem
            For Each item In lvwGLSecurity.Items
                item.Checked = False
            Next item
        Else
            Dim item As ListViewItem
            For Each item In lvwGLSecurity.Items
                item.Checked = True
            Next item
        End If
    End Sub


    ''' <summary>
    ''' Keeps lvwBI's two-level tree consistent. Items with IndentCount 0 are parents, and the
    ''' IndentCount 1 items directly below one are its children. ItemCheck fires before the clicked
    ''' item changes, so its new state is read from e.NewValue and each scan starts one item away
    ''' from it.
    ''' </summary>
    Private Sub lvwBI_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles lvwBI.ItemCheck

        Try

            If blnBusyLoading = True Then Exit Sub
            If blnFirstBICheck Then Exit Sub

            blnFirstBICheck = True
            Dim source As ListViewItem = lvwBI.Items.Item(e.Index)
            Dim SourceIndex As Integer
            SourceIndex = e.Index
            Dim intChecked As Integer

            'If std then we (un)check the rest
            If source.IndentCount = 0 Then
                ' Parent case: walk forward and set each following child to the parent's new state
                ' (CInt of Unchecked is 0, so it becomes False, and any other state becomes True),
                ' stopping at the next non-child. The guard ignores the ItemCheck events these
                ' changes raise.
                Dim blnDone As Boolean
                blnDone = False
                Do Until blnDone
                    SourceIndex += 1
                    If IsNothing(lvwBI.Items.Item(SourceIndex)) = False Then
                        If lvwBI.Items.Item(SourceIndex).IndentCount = 1 Then
                            lvwBI.Items.Item(SourceIndex).Checked = CInt(e.NewValue)
                        Else
                            blnDone = True
                        End If
                    Else
                        blnDone = True
                    End If
                Loop

            Else
                'Refresh the items
                'Mark the item and drill down as needed
                intChecked = 0
                ' Child case: if this child is being checked, the parent must be checked.
                ' Otherwise look for any other checked sibling, first forward until the next
                ' non-child or the end of the list, then backward.
                If e.NewValue = CheckState.Checked Then
                    intChecked += 1
                End If
                If intChecked = 0 Then
                    Dim blnDone As Boolean
                    blnDone = False
                    Do Until blnDone
                        SourceIndex += 1
                        If lvwBI.Items.Count <> SourceIndex Then
                            If lvwBI.Items.Item(SourceIndex).IndentCount = 1 Then
                                If lvwBI.Items.Item(SourceIndex).Checked = True Then
                                    intChecked += 1
                                    blnDone = True
                                End If
                            Else
                                blnDone = True
                            End If
                        Else
                            blnDone = True
                        End If
                    Loop
                End If

                'Roll up our function to determine parent status
                Dim blnFound As Boolean
                blnFound = False
                SourceIndex = e.Index
                ' The backward walk counts checked siblings above. On reaching the parent, it
                ' checks the parent if any child is or will be checked and unchecks it otherwise.
                ' Example: a parent at 0 has children 1-3 and only 2 is checked; unchecking 2
                ' finds nothing at 3 or at 1, so the parent is unchecked.
                Do Until blnFound
                    SourceIndex -= 1
                    If lvwBI.Items.Item(SourceIndex).IndentCount = 1 And lvwBI.Items.Item(SourceIndex).Checked = True Then
                        intChecked += 1
                    End If
                    If lvwBI.Items.Item(SourceIndex).IndentCount = 0 Then
                        lvwBI.Items.Item(SourceIndex).Checked = intChecked > 0
                        blnFound = True
                    End If
                Loop
            End If
        Catch
        Finally
            ' Any exception during the walks is swallowed, and the guard is always cleared so the
            ' next click is handled.
            blnFirstBICheck = False
        End Try

    End Sub 'lvwBI_ItemCheck

    ''' <summary>
    ''' Enforces dependencies by list position: item 26 can only be checked while item 25 is, and
    ''' unchecking 25 also unchecks 26. Setting e.NewValue cancels a disallowed check before it
    ''' takes effect. Because the indices are fixed, the order of the list items must not change.
    ''' </summary>
    Private Sub lvwAccessRights_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwAccessRights.ItemCheck

        If e.Index = 25 AndAlso Not e.NewValue = CheckState.Checked Then
            lvwAccessRights.Items(26).Checked = False
        End If

        If e.Index = 26 AndAlso e.NewValue = CheckState.Checked AndAlso lvwAccessRights.Items(25).Checked = False Then
            e.NewValue = CheckState.Unchecked
        End If

        If e.Index = 50 Then
            ' Business Intelligence
            If Not chkIsAdministrator.Checked Then
                ' Item 50's new state enables or disables the BI list, except for administrators,
                ' whose BI list stays disabled.
                lvwBI.Enabled = CBool(CInt(e.NewValue))
            End If
        End If
    End Sub


    Private Sub lvwBI_ItemChecked(sender As Object, e As ItemCheckedEventArgs) Handles lvwBI.ItemChecked
        If e.Item.Checked Then
            ' Image 1 marks checked items and image 0 marks unchecked ones.
            e.Item.ImageIndex = 1
        Else
            e.Item.ImageIndex = 0
        End If
    End Sub

    Private Sub lvwAccessRights_ItemChecked(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwAccessRights.ItemChecked

        If e.Item.Checked = True Then
            e.Item.ImageIndex = 1
        Else
            e.Item.ImageIndex = 0
        End If
        GoodToGo()
    End Sub
    Private Sub chkMustChange_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkMustChange.CheckedChanged
        'to alter the GoodToGo status if password needs to be changed
        GoodToGo()
    End Sub

    Private Sub chkAccountLocked_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkAccountLocked.CheckedChanged
        ' changes to the locked status don't complicate the GoodToGo() settings
        ' so just call it
        GoodToGo()
    End Sub

    Private Sub lvwGLSecurity_ItemChecked(ByVal sender As System.Object, _
   ByVal e As System.Windows.Forms.ItemCheckedEventArgs) Handles lvwGLSecurity.ItemChecked
        GoodToGo()
    End Sub

    Private Sub lvwGLSecurity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwGLSecurity.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub lvwAccessRights_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwAccessRights.SelectedIndexChanged, lvwBI.SelectedIndexChanged
        GoodToGo()
    End Sub


    Private Sub cboLocation_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboLocation.SelectedIndexChanged
        GoodToGo()
    End Sub

    Private Sub frmUserEditAdmin_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The policy must be loaded before GetPasswordPolicyForValidation builds the tooltip and
        ' length limits, and before any typing runs ValidateNewPassword.
        passwordPolicy = GetPasswordPolicy()
        GetPasswordPolicyForValidation()
    End Sub

    ''' <summary>
    ''' Reads the first applied, active row of tblPasswordPolicy into a new entity. If no row
    ''' matches, the entity comes back with its default values rather than Nothing. If anything
    ''' throws, such as an open failure or a DBNull or unconvertible column, the error is shown and
    ''' the function returns Nothing, which the callers treat as no policy.
    ''' </summary>
    Private Function GetPasswordPolicy() As PasswordPolicyEntity
        Try
            Dim policy = New PasswordPolicyEntity
            ' cn is opened only when it is not already open, and it is not closed here.
            If cn.State <> ConnectionState.Open Then cn.Open()
            Dim cmdGetPolicy As New SqlCommand("select top(1) PolicyName,MinLength,MaxLength,NoOfUppercaseLetters,NoOfDigits,NoOfSpecialLetters,PasswordAgeInterval,SessionTimeOutInterval,IsSendEmailOnLogin from tblPasswordPolicy where IsApplied = 1 and IsInactive = 0", cn)
            Using rdr As SqlDataReader = cmdGetPolicy.ExecuteReader()

                ' TOP(1) returns at most one row, so the fields are assigned at most once.
                While rdr.Read
                    policy.PolicyName = rdr("PolicyName")
                    ' MinLength and MaxLength are converted through a string before CInt; the
                    ' other columns rely on implicit conversion.
                    policy.MinLength = CInt(CStr(rdr("MinLength")))
                    policy.MaxLength = CInt(CStr(rdr("MaxLength")))
                    policy.NoOfUppercaseLetters = rdr("NoOfUppercaseLetters")
                    policy.NoOfDigits = rdr("NoOfDigits")
                    policy.NoOfSpecialLetters = rdr("NoOfSpecialLetters")
                    policy.PasswordAgeInterval = rdr("PasswordAgeInterval")
                    policy.SessionTimeOutInterval = rdr("SessionTimeOutInterval")
                    policy.IsSendEmailOnLogin = rdr("IsSendEmailOnLogin")
                End While
                rdr.Close()
            End Using
            Return policy
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)

        End Try
    End Function
End Class
