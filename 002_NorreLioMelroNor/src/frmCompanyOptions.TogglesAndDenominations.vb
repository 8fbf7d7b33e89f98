' Keeps the company options form's inputs consistent with their toggles: each check box or option
' button enables or disables the controls that depend on it, and the SMS mode also rewords the
' credential labels. A test button saves the settings and then sends a test message, but only for
' direct sending. Denominations are added to and removed from a two-column list view, and a
' neighbouring row stays selected after a deletion.
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three period inputs can be edited only while the box is unchecked, which is the reverse
    ''' of the credit and mail toggles further down.
    ''' </summary>
    Private Sub chkUseCalAgePay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCalAgePay.CheckedChanged
        If chkUseCalAgePay.Checked = False Then
            nudP1.Enabled = True
            nudP2.Enabled = True
            nudP3.Enabled = True

        Else
            nudP1.Enabled = False
            nudP2.Enabled = False
            nudP3.Enabled = False
        End If


    End Sub

    ''' <summary>
    ''' The receivables period inputs follow the same reversed rule.
    ''' </summary>
    Private Sub chkUseCalAgeRec_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCalAgeRec.CheckedChanged
        If chkUseCalAgeRec.Checked = False Then
            nudR1.Enabled = True
            nudR2.Enabled = True
            nudR3.Enabled = True

        Else
            nudR1.Enabled = False
            nudR2.Enabled = False
            nudR3.Enabled = False
        End If
    End Sub

    Private Sub chkUseCredControl_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseCredControl.CheckedChanged
        nudCreditLimit.Enabled = chkUseCredControl.Checked
    End Sub

    ''' <summary>
    ''' Selecting from position 0 across 1000 characters highlights the whole value, so typing
    ''' replaces it instead of appending to it.
    ''' </summary>
    Private Sub nudCreditLimit_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudCreditLimit.Enter
        nudCreditLimit.Select(0, 1000)
    End Sub

    Private Sub optSendMailOutlook_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSendMailOutlook.CheckedChanged
        gbxOutlook.Enabled = optSendMailOutlook.Checked
    End Sub

    Private Sub optSendMailDirect_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optSendMailDirect.CheckedChanged
        gbxDirect.Enabled = optSendMailDirect.Checked
    End Sub

    Private Sub chkAuthenticate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAuthenticate.CheckedChanged
        txtEmailUser.Enabled = chkAuthenticate.Checked
        txtEmailPwd.Enabled = chkAuthenticate.Checked
    End Sub

    Private Sub cmdTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTest.Click
        ' Nothing happens unless direct sending is chosen, and no mail is sent unless SaveSettings
        ' returns True.
        If optSendMailDirect.Checked = True Then
            If SaveSettings() = True Then
                Try
                    Dim mlEmail As clEmail
                    mlEmail = New clEmail
                    mlEmail.SendMail(txtEmailFrom.Text, "Test Email", "This is a test email to test your Obberen settings.", "")
                    MessageBox.Show("Send Complete!", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Catch mException As Exception
                    ' A send failure is shown in a dialog owned by this form and is not passed on
                    ' to the caller.
                    ErrorDialog.Show(mException, Me)
                End Try
            End If
        End If

    End Sub

    Private Sub nudDenom_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudDenom.Enter
        nudDenom.Select(0, 1000)
    End Sub

    Private Sub cmdDenomAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDenomAdd.Click
        Dim mItem As ListViewItem
        ' An empty description quietly cancels the add. The amount is not validated and duplicates
        ' are not checked.
        If Len(txtDenom.Text) = 0 Then Exit Sub
        Try
            ' The amount goes in the first column and the description becomes its subitem.
            mItem = lvwDenominations.Items.Add(nudDenom.Value)
            mItem.SubItems.Add(txtDenom.Text)
        Catch mException As Exception
            ErrorDialog.Show(mException, Me)
            Exit Sub
        End Try
    End Sub

    Private Sub cmdDenomDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDenomDelete.Click
        Dim mIndex As Integer
        If lvwDenominations.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' The index is read before the removal so that a neighbouring row can be reselected
            ' afterwards.
            mIndex = lvwDenominations.SelectedItems(0).Index
            lvwDenominations.Items.Remove(lvwDenominations.SelectedItems(0))
            ' With three rows, deleting index 2 leaves two rows, so the index is clamped to 1.
            ' Deleting the only row gives -1, and the method exits.
            If mIndex > lvwDenominations.Items.Count - 1 Then mIndex = lvwDenominations.Items.Count - 1
            If mIndex < 0 Then Exit Sub
            lvwDenominations.Items(mIndex).Selected = True
            lvwDenominations.Items(mIndex).EnsureVisible()
        Catch mException As Exception
            ErrorDialog.Show(mException, Me)
            Exit Sub
        End Try
    End Sub

    Private Sub optObberenNew_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optObberenNew.CheckedChanged
        ' When unchecked, the sender is cleared and disabled. The same two text boxes hold a user
        ' and password here, but a base URL and an API key in the other mode.
        If optObberenNew.Checked = False Then
            txtSender.Enabled = False
            txtSender.Text = ""
            lblSMSUser.Text = "SMS User:"
            lblSMSPwd.Text = "SMS Password:"
        Else
            txtSender.Enabled = True
            lblSMSUser.Text = "SMS Base URL:"
            lblSMSPwd.Text = "SMS API Key:"
        End If
    End Sub
End Class
