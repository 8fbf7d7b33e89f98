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
            lblMessage.AutoSize = True
            lblMessage.MaximumSize = New Size(390, 0)
            lblMessage.Location = New Point(56, 14)
            lblMessage.Text = ex.Message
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

End Class
