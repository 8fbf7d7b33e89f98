''' <summary>
''' Shows a startup dialog for an unregistered install: it checks three prerequisites, reports any
''' that are missing, and lets the user pick how to proceed. On load, the prerequisite results are
''' copied into checkboxes, and GoodToGo then reads those checkboxes to pick the warning or OK
''' label. Each exit path closes the form with a distinct DialogResult, which the caller uses to
''' branch. Any exception during the checks falls back to a generic warning and shows the link.
''' </summary>
Public Class frmSplashNotReg
    Private Sub frmSplashNotReg_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Dim Prerequisites As New clPalPrerequisites
            chkCrystalReports.Checked = Prerequisites.IsCrystal
            chkNetFramework.Checked = Prerequisites.IsDotNet
            chkSQLServer.Checked = Prerequisites.IsSqlExpress

            ' GoodToGo reads the checkbox states rather than the prerequisite object, so it must
            ' run after the three assignments above.
            GoodToGo()
        Catch ex As Exception
            lblInstalledAppsWarning.Text = "Please make sure that the Prerequisites have been downloaded and installed from the Obberen Website."
            lblInstalledAppsWarning.Visible = True
            lblInstalledAppsOK.Visible = False
            lnkWebsite.Visible = True
        End Try
       
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdContinue.Click

        ' Demo maps to Abort, register-and-activate to OK, already-registered to Retry and phone
        ' to Ignore, so the caller can tell four choices apart from Cancel.
        If optDemo.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Abort
        ElseIf optRegAndAct.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        ElseIf optAlreadyReg.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Retry
        ElseIf optPhone.Checked = True Then
            Me.DialogResult = Windows.Forms.DialogResult.Ignore
        Else
            ' With no option selected, no DialogResult is set and the form stays open.
            Exit Sub
        End If
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdExit.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub lnkWebsite_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkWebsite.LinkClicked
        Try
            ' A failure to open the page is ignored, and the form still closes with Cancel, just
            ' like Exit.
            System.Diagnostics.Process.Start("http://www.softwarevendor.example/index.php?option=com_content&view=article&id=103&Itemid=186")
        Catch

        End Try
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    ''' <summary>
    ''' The checks run in a fixed order, and the first two exit early. For example, if the first and
    ''' third items are both missing, only the first item's message is shown.
    ''' </summary>
    Private Sub GoodToGo()
        Try
            If chkCrystalReports.Checked = False Then
                lblInstalledAppsWarning.Text = "Crystal Reports Missing - Please download the Prerequisites from the Obberen Website and install."
                lblInstalledAppsWarning.Visible = True
                lblInstalledAppsOK.Visible = False
                lnkWebsite.Visible = True
                Exit Sub
            End If

            If chkNetFramework.Checked = False Then
                lblInstalledAppsWarning.Text = "Microsoft .NET Framework Missing - Please download the Prerequisites from the Obberen Website and install."
                lblInstalledAppsWarning.Visible = True
                lblInstalledAppsOK.Visible = False
                lnkWebsite.Visible = True
                Exit Sub
            End If
            ' The OK label appears only when all three boxes are checked.
            If chkSQLServer.Checked = False Then
                lblInstalledAppsWarning.Text = "Microsoft SQL Server Missing - For local SQL Server installations, download SQL Server from the Obberen Website and install, else continue to setup your terminal."
                lblInstalledAppsWarning.Visible = True
                lblInstalledAppsOK.Visible = False
                lnkWebsite.Visible = True
            Else
                lblInstalledAppsOK.Visible = True
                lblInstalledAppsWarning.Visible = False
            End If
        Catch ex As Exception
            lblInstalledAppsWarning.Text = "Please make sure that the Prerequisites have been downloaded and installed from the Obberen Website."
            lblInstalledAppsWarning.Visible = True
            lblInstalledAppsOK.Visible = False
            lnkWebsite.Visible = True
        End Try
    End Sub
End Class
