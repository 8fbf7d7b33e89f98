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
    ''' Help's "Obberen Updates" (blnSilent False: every outcome is told). Asks the update service
    ''' for a newer build of this release year (the settings files' 23) and product (the number
    ''' registration sends); the updater program that installs it is not part of this build, so
    ''' the user is told where to get it. Silent checks stay quiet unless an update is found.
    ''' </summary>
    Public Sub CheckForUpdates(ByVal blnSilent As Boolean)
        Try
            Dim oUpdate As NorreLio.ObberenUpdater.MelleMex.clUpdate = New NorreLio.ObberenUpdater.MelleMex.CalneroWebV10().UpdatesCheck(NorreLio.ObberenUpdater.CalneroVal(), NorreLio.ObberenUpdater.CalneroVal2(), 2023, clProdSet.ObberenApplication.Business2023, My.Application.Info.Version.Build)
            If oUpdate.UpdateAvailable Then
                MessageBox.Show("Version " & oUpdate.Version & " of " & Application.ProductName & " is available." & vbCrLf & vbCrLf & oUpdate.DownloadURL, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Not blnSilent Then
                MessageBox.Show("No update is available. You have the latest release.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            If Not blnSilent Then Throw
        End Try
    End Sub

#End Region

End Module
