''' <summary>
''' The dialog behind mSystemVariables.ErrorDialog. The program's own notices (its exceptions in
''' the NorreLio namespaces, such as InvalidUserOperationException) are shown as a warning with
''' their message alone; any other error, or one that wraps another, also shows its full text so
''' that it can be read back and reported.
''' </summary>
Public Class clErrorDialog

#Region "Show"

    ''' <summary>
    ''' Modal like ShowDialog: callers end the program or close their window right after it, so
    ''' the message must have been read first.
    ''' </summary>
    Public Sub Show(ByVal ex As Exception, ByVal owner As IWin32Window)
        ShowDialog(ex, owner)
    End Sub

    ''' <summary>
    ''' The owner may be a window never shown (MyApplication's dummy form) or one already closed;
    ''' a closed one is dropped so the dialog still opens.
    ''' </summary>
    Public Function ShowDialog(ByVal ex As Exception, ByVal owner As IWin32Window) As DialogResult
        If TypeOf owner Is Control AndAlso DirectCast(owner, Control).IsDisposed Then owner = Nothing
        Dim blnNotice As Boolean = ex.InnerException Is Nothing AndAlso
            ex.GetType().Namespace IsNot Nothing AndAlso ex.GetType().Namespace.StartsWith("NorreLio")

        Using frmError As New Form
            frmError.Text = Application.ProductName
            frmError.FormBorderStyle = FormBorderStyle.FixedDialog
            frmError.MaximizeBox = False
            frmError.MinimizeBox = False
            frmError.ShowInTaskbar = False
            frmError.StartPosition = If(owner Is Nothing, FormStartPosition.CenterScreen, FormStartPosition.CenterParent)
            frmError.ClientSize = New Size(460, 10)

            Dim picIcon As New PictureBox
            picIcon.Image = If(blnNotice, SystemIcons.Warning, SystemIcons.Error).ToBitmap()
            picIcon.SetBounds(12, 12, 32, 32)
            frmError.Controls.Add(picIcon)

            Dim lblMessage As New Label
            lblMessage.Location = New Point(56, 14)
            lblMessage.Text = ex.Message
            ' Sized from its text here: Mono's auto-sized label stays one line high until it is laid out.
            lblMessage.Size = lblMessage.GetPreferredSize(New Size(390, 0))
            frmError.Controls.Add(lblMessage)
            Dim intTop As Integer = Math.Max(52, lblMessage.Bottom + 12)

            If Not blnNotice Then
                Dim txtDetails As New TextBox
                txtDetails.Multiline = True
                txtDetails.ReadOnly = True
                txtDetails.ScrollBars = ScrollBars.Both
                txtDetails.WordWrap = False
                txtDetails.SetBounds(12, intTop, 436, 150)
                txtDetails.Text = ex.ToString()
                frmError.Controls.Add(txtDetails)
                intTop = txtDetails.Bottom + 12
                AddReport(frmError, ex, intTop)
            End If

            Dim btnOK As New Button
            btnOK.Text = "OK"
            btnOK.DialogResult = DialogResult.OK
            btnOK.SetBounds(373, intTop, 75, 25)
            frmError.Controls.Add(btnOK)
            frmError.AcceptButton = btnOK
            frmError.CancelButton = btnOK
            frmError.ActiveControl = btnOK
            frmError.ClientSize = New Size(460, btnOK.Bottom + 12)

            Return If(owner Is Nothing, frmError.ShowDialog(), frmError.ShowDialog(owner))
        End Using
    End Function

#End Region

#Region "Error report"

    ''' <summary>
    ''' A fault can be sent to the vendor's error report service (003's ErrorReport, or ErrorReport2
    ''' with the address to be contacted at). The user's choices are the global settings' Error
    ''' fields, kept for the next report.
    ''' </summary>
    Private Sub AddReport(ByVal frmError As Form, ByVal ex As Exception, ByRef intTop As Integer)
        Dim oGlobal As New clGlobalSet(clGlobalSet.ObberenApplication.Business2023)
        Dim chkKey As New CheckBox With {.Text = "Send my product key", .AutoSize = True, .Checked = oGlobal.ErrorSendProductKey, .Location = New Point(12, intTop)}
        Dim chkContact As New CheckBox With {.Text = "Contact me at:", .AutoSize = True, .Checked = oGlobal.ErrorContactMe, .Location = New Point(12, intTop + 26)}
        Dim txtEmail As New TextBox With {.Text = oGlobal.ErrorContactEmail}
        txtEmail.SetBounds(130, intTop + 24, 318, 20)
        Dim btnSend As New Button With {.Text = "Send Report"}
        btnSend.SetBounds(12, intTop + 54, 100, 25)
        AddHandler btnSend.Click, Sub()
                                      Try
                                          oGlobal.ErrorSendProductKey = chkKey.Checked
                                          oGlobal.ErrorContactMe = chkContact.Checked
                                          oGlobal.ErrorContactEmail = txtEmail.Text
                                          oGlobal.SaveSettings()
                                          Dim strMessage As String = ex.Message & If(chkKey.Checked, vbNewLine & "Product key: " & mSysVariables.PL_InstallKey, "")
                                          Dim oService As New NorreLio.ObberenUpdater.MelleMex.CalneroWebV10
                                          If chkContact.Checked Then
                                              oService.ErrorReport2(NorreLio.ObberenUpdater.CalneroVal(), NorreLio.ObberenUpdater.CalneroVal2(), txtEmail.Text, strMessage, ex.ToString())
                                          Else
                                              oService.ErrorReport(NorreLio.ObberenUpdater.CalneroVal(), NorreLio.ObberenUpdater.CalneroVal2(), strMessage, ex.ToString())
                                          End If
                                          btnSend.Enabled = False
                                          MessageBox.Show("The error report was sent. Thank you.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                      Catch exSend As Exception
                                          MessageBox.Show("The error report could not be sent: " & exSend.Message, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                                      End Try
                                  End Sub
        frmError.Controls.AddRange(New Control() {chkKey, chkContact, txtEmail, btnSend})
        intTop += 88
    End Sub

#End Region

End Class
