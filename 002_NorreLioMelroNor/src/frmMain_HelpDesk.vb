' Hosts a browser showing the help desk page and, after each document loads, attaches a window
' error handler that marks script errors handled while the browser's other dialogs stay enabled.
Imports System.Windows.Forms
Public Class frmMain_HelpDesk
    Private Sub frmMain_HelpDesk_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            WebBrowser1.Dispose()
        Catch
        End Try
    End Sub

    Private Sub frmMain_HelpDesk_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Runs before Navigate so the DocumentCompleted hook is in place for the first page.
            SuppressScriptErrorsOnly(WebBrowser1)
            WebBrowser1.Navigate("web.vendor.example/helpdesk")
        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub SuppressScriptErrorsOnly(ByVal browser As WebBrowser)
        ' Left False so non-script dialogs still appear; script errors are silenced per window
        ' instead.
        browser.ScriptErrorsSuppressed = False
        AddHandler browser.DocumentCompleted, AddressOf browser_DocumentCompleted
    End Sub

    Private Sub browser_DocumentCompleted(ByVal sender As Object, ByVal e As WebBrowserDocumentCompletedEventArgs)
        ' Hooked on every completed document, because each load brings a new window object.
        AddHandler DirectCast(sender, WebBrowser).Document.Window.Error, AddressOf Window_Error
    End Sub

    Private Sub Window_Error(ByVal sender As Object, ByVal e As HtmlElementErrorEventArgs)
        ' Ignore the error and suppress the error dialog box.
        e.Handled = True
    End Sub
End Class
