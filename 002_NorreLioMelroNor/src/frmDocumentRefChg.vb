' Collects notes in a modal dialog that the caller reads through DialogResult, which OK and Cancel
' set before closing. On load, when the configured spell-check mode is not the internal
' dictionary, as-you-type checking of txtNotes is enabled. It uses a main dictionary from the
' application folder and a per-user CustomDict.dct under local application data. Enter is
' swallowed inside the notes box.
Imports C1.Win.C1SpellChecker
Imports NorreLio.Obberen.Common.Settings

Public Class frmDocumentRefChg

    Private Sub frmDocumentRefChg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Any failure during spell-checker setup is ignored, so the dialog still loads, just
        ' without active checking.
        Try
            'If using external dict, then try to use high performance spell checker
            If mSysVariables.PL_CurrentSpellCheckDictionary <> mEnums.PL_SpellCheckMode.SystemInternalDict Then
                Me.C1SpellChecker1.SetActiveSpellChecking(Me.txtNotes, True)
                Me.C1SpellChecker1.MainDictionary.FileName = Application.StartupPath & "\" & mSysFunctions.GetCurrentDictionaryFileName()
                Me.C1SpellChecker1.UserDictionary.FileName = Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) & "\CustomDict.dct"
            End If
        Catch
            'Do Nothing here
        End Try
    End Sub

    Private Sub OK_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OK_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub Cancel_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Cancel_Button.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub txtNotes_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtNotes.KeyDown
        If e.KeyCode = Keys.Enter Then
            ' Suppressing the key press keeps Enter from inserting a line break into the notes.
            e.SuppressKeyPress = True
        End If
    End Sub

End Class
