''' <summary>
''' Dialog for a task's title and body: live spell checking is switched on for both boxes unless the
''' dictionary setting is 1, each change to the title enables OK only if it holds non-blank text,
''' and each button sets the dialog result before closing.
''' </summary>
Public Class frmTaskItem

#Region " Form Event Procedures "

    Private Sub frmTaskItem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Setup errors are swallowed, so the form still opens without spell checking.
        Try
            If Not Obberen.Common.Settings.mSysVariables.PL_CurrentSpellCheckDictionary = 1 Then
                Me.C1SpellChecker1.SetActiveSpellChecking(txtBody, True)
                Me.C1SpellChecker1.SetActiveSpellChecking(txtTitle, True)
                Me.C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & _
                    "\" & Obberen.Common.Settings.mSysFunctions.GetCurrentDictionaryFileName()
                ' The user dictionary sits in per-user local application data.
                Me.C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & _
                        "\CustomDict.dct"
            End If
        Catch
        End Try

    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click

        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    Private Sub txtTitle_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTitle.TextChanged

        ' Trim makes a title of only spaces count as empty.
        If Len(Trim(Me.txtTitle.Text)) > 0 Then

            Me.OK_Button.Enabled = True

        Else

            Me.OK_Button.Enabled = False

        End If

    End Sub

#End Region
   
End Class
