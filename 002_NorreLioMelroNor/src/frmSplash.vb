Public Class frmSplash

    Private Sub frmSplash_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        lblRelease.Text = "Version " & _
            My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor & " " & _
            "Release " & My.Application.Info.Version.Build

    End Sub

End Class
