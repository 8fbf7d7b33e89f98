#Region "Imports"
Imports NorreLio.Obberen.Common.Settings
#End Region

Namespace My

    Partial Friend Class MyApplication

        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            ' A second launch raises StartupNextInstance in this running copy instead of opening
            ' another.
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterMainFormCloses
        End Sub

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.frmMain
        End Sub

#Region "Event Handlers"

        Private Sub MyApplication_StartupNextInstance(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance

            ' Attempt to bring the main form forward.
            Try
                ' BringToFront alone does not restore a minimized window.
                If MainForm.WindowState = FormWindowState.Minimized Then
                    ' If the main form is minimized, return it to the normal state.
                    MainForm.WindowState = FormWindowState.Normal

                End If

                ' Bring the main form to the front of the screen.
                MainForm.BringToFront()

            Catch ' Don't handle errors.

            End Try ' Bringing the main form forward.

            Try      ' Oppening another instance
                ' The notice is thrown and caught here so it goes through the same error dialog as
                ' real errors.
                Throw New SingleInstanceException("Obberen Accounting can only be open one time.")
            Catch ex As Exception
                Try ' Error Show

                    mSystemVariables.ErrorDialog.Show(ex, MainForm)

                Catch

                End Try ' Error Show
            End Try  ' Oppening another instance

        End Sub

        Private Sub MyApplication_UnhandledException(sender As Object, e As Microsoft.VisualBasic.ApplicationServices.UnhandledExceptionEventArgs) Handles Me.UnhandledException
            ' A new form owns the dialog, since the main form may not exist yet when the error
            ' occurs.
            Dim dummyForm As New Form
            dummyForm.Text = "Unhandled Exception Error"

            Try
                ' The original error is kept as the inner exception.
                Throw New UnhandledErrorException(e.Exception.Message, e.Exception)
            Catch ex As Exception
                mSystemVariables.ErrorDialog.Show(ex, dummyForm)
                End
            End Try
        End Sub

#End Region

    End Class

End Namespace
