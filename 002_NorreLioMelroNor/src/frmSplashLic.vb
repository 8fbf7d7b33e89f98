Imports NorreLio.Obberen.Common.Settings

''' <summary>
''' Shows the licence agreement: the License.rtf (or License.txt) shipped beside the program, else
''' a short statement of the licence state from the product settings.
''' </summary>
Public Class frmSplashLic

    Private Sub frmSplashLic_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Dim strRtf As String = IO.Path.Combine(Application.StartupPath, "License.rtf")
            Dim strTxt As String = IO.Path.Combine(Application.StartupPath, "License.txt")
            ' The RTF file wins when both files exist. LoadFile reads it as rich text, so a
            ' License.rtf that is not valid RTF throws into the Catch below instead of falling
            ' back to License.txt.
            If IO.File.Exists(strRtf) Then
                rtbLicense.LoadFile(strRtf)
            ElseIf IO.File.Exists(strTxt) Then
                rtbLicense.Text = IO.File.ReadAllText(strTxt)
            Else
                ' An empty registered company name gives "Evaluation Version" in place of a
                ' licensee line.
                Dim strLicensee As String = If(Len(mSysVariables.PL_RegisteredCompanyName) > 0, "Licensed to: " & mSysVariables.PL_RegisteredCompanyName, "Evaluation Version")
                rtbLicense.Text = Application.ProductName & " " & Application.ProductVersion & vbCrLf & vbCrLf & strLicensee & vbCrLf & vbCrLf & _
                    "This software is licensed, not sold. It may be used only under the licence agreement supplied with it, " & _
                    "on the number of computers the product key allows. Copying, reverse engineering or passing on the software " & _
                    "or its product key is not permitted."
            End If
        Catch ex As Exception
            ' Any failure reading a file or the settings is reported here, and the form stays open
            ' with no fallback text.
            ErrorDialog.Show(ex, Me)
        End Try
    End Sub

End Class
