''' <summary>
''' A form that shows one of two web pages in an embedded browser control. The constructor records
''' which page is wanted and sets the window title to match. The Load handler then navigates to that
''' page, and closing the form disposes the browser. The page kind has to come through the
''' constructor, because Load reads it.
''' </summary>
Public Class frmCalneroWebsite
    Inherits System.Windows.Forms.Form

    Friend WebsiteType As LoadWebsite

    Friend Enum LoadWebsite
        MelleMexsite = 0
        OnlineDocumentation = 1
    End Enum

    Friend Sub New(ByVal WebsiteForm As LoadWebsite)
        MyBase.New()
        InitializeComponent()

        ' Load reads this stored value, so it must be set before the form is shown.
        WebsiteType = WebsiteForm

        Select Case WebsiteType
            Case LoadWebsite.MelleMexsite
                Me.Text = "Welcome to Obberen Accounting"
            Case LoadWebsite.OnlineDocumentation
                Me.Text = "Welcome to Obberen Online Documentation"
        End Select


    End Sub

    Private Sub frmCalneroWebsite_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' Any error from disposing the browser is swallowed, so the close still goes ahead.
            WebBrowser1.Dispose()
        Catch
        End Try
    End Sub

    Private Sub frmCalneroWebsite_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        Try
            ' Navigate only starts loading, so the wait cursor covers just that call. Finally
            ' restores the cursor even if navigation throws, after the error has gone to
            ' ErrorDialog with this form.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


            Select Case WebsiteType
                Case LoadWebsite.MelleMexsite
                    Me.WebBrowser1.Navigate("www.vendor.example")
                Case LoadWebsite.OnlineDocumentation
                    Me.WebBrowser1.Navigate("web.vendor.example/onlinehelp/2013Business/")
            End Select

        Catch ex As Exception
            ErrorDialog.Show(ex, Me)
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
End Class
