''' <summary>
''' Work left to a second thread ("thread B") so that the main window comes up at once: the first
''' load of the report engine, which is slow. frmMain refuses to close until it is done, so the
''' thread is never cut off half way.
''' </summary>
Public Module mThreadB

#Region "Report engine"

    ''' <summary>
    ''' Set by thread B when the report engine has been loaded (or failed to load); frmMain's
    ''' FormClosing waits for it.
    ''' </summary>
    Public ThreadBCrystalLoaded As Boolean = False

    ''' <summary>
    ''' Called once by the start-up path after the main window is up. A background thread, so it
    ''' never keeps the process alive on its own.
    ''' </summary>
    Public Sub StartThreadB()
        Dim thrB As New Threading.Thread(AddressOf LoadCrystal)
        thrB.IsBackground = True
        thrB.Start()
    End Sub

    Private Sub LoadCrystal()
        Try
            Using rptWarm As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            End Using
        Catch
            ' A failure shows later, when a report is opened; the close must not wait for it.
        Finally
            ThreadBCrystalLoaded = True
        End Try
    End Sub

#End Region

#Region "Updates"

    ''' <summary>
    ''' Help's "Obberen Updates" (blnSilent False: every outcome is told). The update check against
    ''' the registration/update service comes with issue 12.
    ''' </summary>
    Public Sub CheckForUpdates(ByVal blnSilent As Boolean)
        Throw New NotImplementedException("The check for updates is not in this build yet.")
    End Sub

#End Region

End Module
