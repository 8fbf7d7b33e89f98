' Lets the user maintain the saved list of Regulatory database connections and choose which one is
' active. The form loads a clServerSet when it opens, mirrors it into the list view through
' RefreshForm, and lets New, Edit, Remove and Activate change that set in memory. Each change
' calls RefreshForm again, which also stores the active flag in each row's ImageIndex so that
' Remove can check it. Only the OK button calls SaveSettings.
Imports NorreLio.Obberen.Common.Settings

Public Class frmServerRegs
    ''' <summary>
    ''' The connection set shared by every handler; it is filled in Load and persisted only by
    ''' OK_Button_Click.
    ''' </summary>
    Dim oServers As clServerSet
    Private Sub frmServerRegs_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' If the set cannot be built, the form cancels and closes at once, and Exit Sub keeps
        ' RefreshForm from running against a Nothing set.
        Try
            oServers = New clServerSet(clServerSet.ObberenApplication.Regulatory)
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End Try
        RefreshForm()
    End Sub

    ''' <summary>
    ''' Rebuilds the list from oServers while keeping the user's selection by position. Icon 1 marks
    ''' the active server and icon 0 a saved one, and cmdRemove relies on that mapping.
    ''' </summary>
    Private Sub RefreshForm()
        Dim iSelected As Integer = -1
        If lvwServers.SelectedItems.Count > 0 Then
            iSelected = lvwServers.SelectedItems(0).Index
        End If
        Try
            lvwServers.Items.Clear()
            lvwServers.BeginUpdate()
            For Each oServer As clServerSetDT In oServers
                With lvwServers.Items.Add(oServer.ServerName)
                    .SubItems.Add(oServer.ServerLocation)
                    If oServer.ActiveServer = True Then
                        .SubItems.Add("Active")
                        .ImageIndex = 1
                    Else
                        .SubItems.Add("Saved")
                        .ImageIndex = 0
                    End If
                End With
            Next
            ' An empty list opens the New dialog at once. An accepted entry then calls RefreshForm
            ' again from inside cmdNew_Click.
            If lvwServers.Items.Count = 0 Then
                cmdNew.PerformClick()
            End If

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
            Exit Sub
        Finally
            lvwServers.EndUpdate()
        End Try
        Try
            If iSelected = -1 Then Exit Sub
            If lvwServers.Items.Count = 0 Then Exit Sub
            ' Clamps the old position when rows were removed. For example, if index 5 was selected
            ' and only 5 rows remain (0 to 4), row 4 is selected.
            If iSelected > lvwServers.Items.Count - 1 Then iSelected = lvwServers.Items.Count - 1
            lvwServers.Items(iSelected).Selected = True
            ' Scrolling to the last row first and then back to the selection changes where the
            ' selected row ends up in the view, compared with a single EnsureVisible call.
            lvwServers.EnsureVisible(lvwServers.Items.Count - 1)
            lvwServers.EnsureVisible(iSelected)
        Catch
            'Do nothing
        End Try
    End Sub
    ''' <summary>
    ''' Prefills the dialog with local server, default credentials and a numbered name. With 2 rows
    ''' the name is "Connection 3".
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim oForm As New frmServerReg
        oForm.optLocal.Checked = True
        oForm.optDefaultPwd.Checked = True
        oForm.txtConnName.Text = "Connection " & (lvwServers.Items.Count + 1)
100:
        ' A failure in the Catch below jumps back to the label above this line, so the dialog
        ' reopens with what the user entered until they cancel or enter valid data, such as a name
        ' that is not a duplicate.
        If oForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            Try
                If oServers.Contains(oForm.txtConnName.Text) Then
                    Throw New InvalidUserOperationException("This Connection Name Already Exists.")
                End If
                Dim oServer As New clServerSetDT
                Dim oProdSet As New clProdSet(clProdSet.ObberenApplication.Regulatory)
                oServer.ServerName = oForm.txtConnName.Text
                If oForm.optLocal.Checked Then
                    oServer.ServerLocation = "LocalHost"
                Else
                    oServer.ServerLocation = oForm.txtServer.Text
                End If
                If oForm.optDefaultPwd.Checked Then
                    oServer.UserName = "sa"
                    oServer.Password = "<sa-password>"
                Else
                    oServer.UserName = oForm.txtUser.Text
                    oServer.Password = oForm.txtPassword.Text
                End If
                ' The enabled state of the cloud user box decides whether cloud credentials and
                ' the install key from clProdSet are stored. Otherwise all three are cleared.
                If oForm.txtCloudUser.Enabled = True Then
                    oServer.CloudUsername = oForm.txtCloudUser.Text
                    oServer.CloudPassword = oForm.txtCloudPassword.Text
                    oServer.SerialNumber = oProdSet.GetInstallKey
                Else
                    oServer.CloudUsername = ""
                    oServer.CloudPassword = ""
                    oServer.SerialNumber = ""
                End If
                ' Goes through a string to turn the spinner's Decimal into an Integer, so 1433
                ' becomes "1433" and then 1433.
                oServer.Port = CInt(CStr(oForm.nudPort.Value))
                ' Only the first connection added to an empty set becomes active. Later ones stay
                ' saved until cmdActivate is used.
                If oServers.Count = 0 Then
                    oServer.ActiveServer = True
                Else
                    oServer.ActiveServer = False
                End If
                oServer.VPNMode = oForm.chkVPNMode.Checked
                oServers.Add(oServer)
                RefreshForm()
            Catch ex As Exception
                ErrorDialog.Show(ex, Me)
                GoTo 100
            End Try
        End If
    End Sub
    Private Sub cmdEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        If lvwServers.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' The connection name is the lookup key, so the name box is made read-only below to
            ' keep the key from changing.
            Dim oServer As clServerSetDT = oServers.Server(lvwServers.SelectedItems(0).Text)
            Dim oProdSet As New clProdSet(clProdSet.ObberenApplication.Regulatory)
            Dim oForm As New frmServerReg
            oForm.txtConnName.Text = oServer.ServerName
            oForm.txtConnName.ReadOnly = True
            ' The radio option is inferred from the stored data. A LocalHost location, matched
            ' case-insensitively, means local. Any other location with a cloud user name means
            ' cloud, and without one it means remote.
            If StrComp(oServer.ServerLocation, "LocalHost", CompareMethod.Text) = 0 Then
                oForm.optLocal.Checked = True
            Else
                If oServer.CloudUsername.Length > 0 Then
                    oForm.optCloud.Checked = True
                    oForm.txtServer.Text = oServer.ServerLocation
                Else
                    oForm.optRemote.Checked = True
                    oForm.txtServer.Text = oServer.ServerLocation
                End If
            End If
            oForm.optUserDefined.Checked = True
            oForm.txtUser.Text = oServer.UserName
            oForm.nudPort.Value = oServer.Port
            oForm.chkVPNMode.Checked = oServer.VPNMode
            oForm.txtCloudUser.Text = oServer.CloudUsername
            oForm.txtCloudPassword.Text = oServer.CloudPassword
            ' oServer comes from the set returned by oServers.Server, and the changes below are
            ' written to it without calling Add again.
            If oForm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                If oForm.optLocal.Checked Then
                    oServer.ServerLocation = "LocalHost"
                Else
                    oServer.ServerLocation = oForm.txtServer.Text
                End If
                oServer.Port = CInt(CStr(oForm.nudPort.Value))
                If oForm.optDefaultPwd.Checked Then
                    oServer.UserName = "sa"
                    oServer.Password = "<sa-password>"
                Else
                    oServer.UserName = oForm.txtUser.Text
                    oServer.Password = oForm.txtPassword.Text
                End If
                If oForm.txtCloudUser.Enabled = True Then
                    oServer.CloudUsername = oForm.txtCloudUser.Text
                    oServer.CloudPassword = oForm.txtCloudPassword.Text
                    oServer.SerialNumber = oProdSet.GetInstallKey
                Else
                    oServer.CloudUsername = ""
                    oServer.CloudPassword = ""
                    oServer.SerialNumber = ""
                End If
                oServer.VPNMode = oForm.chkVPNMode.Checked
                RefreshForm()
            End If
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub
    Private Sub cmdRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRemove.Click
        If lvwServers.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' ImageIndex 1 is set by RefreshForm only for the active server, so the active
            ' connection cannot be removed from here.
            If lvwServers.SelectedItems(0).ImageIndex = 1 Then
                Throw New InvalidUserOperationException("Active Server cannot be removed. Please choose another active server first.")
            End If
            Dim oServer As clServerSetDT = oServers.Server(lvwServers.SelectedItems(0).Text)
            oServers.Remove(oServer.ServerName)
            RefreshForm()
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub
    Private Sub lvwServers_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles lvwServers.KeyDown
        If e.KeyCode = Keys.Delete Then
            If lvwServers.SelectedItems.Count = 0 Then Exit Sub
            ' Delete asks for confirmation and then reuses cmdRemove, so the active-server check
            ' still applies.
            If MessageBox.Show("Are you sure you want to remove this item?", Application.ProductName, MessageBoxButtons.OKCancel, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Cancel Then
                Exit Sub
            Else
                cmdRemove.PerformClick()
            End If
        End If
    End Sub
    Private Sub cmdActivate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdActivate.Click
        If lvwServers.SelectedItems.Count = 0 Then Exit Sub
        ' Compares every entry's name with the selected row, ignoring case. The match becomes
        ' active and every other entry is cleared, so at most one stays active.
        For iCount As Integer = 0 To oServers.Count - 1
            If StrComp(oServers.Server(iCount).ServerName, lvwServers.SelectedItems(0).Text, CompareMethod.Text) = 0 Then
                oServers.Server(iCount).ActiveServer = True
            Else
                oServers.Server(iCount).ActiveServer = False
            End If
        Next
        RefreshForm()
    End Sub
    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        ' Writes every change made while the form was open. Cancel_Button_Click closes without
        ' this call.
        oServers.SaveSettings()
        DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' Double-clicking or pressing Enter on a row opens the Edit dialog for it.
    ''' </summary>
    Private Sub lvwServers_ItemActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwServers.ItemActivate
        cmdEdit.PerformClick()
    End Sub
End Class
