Imports System.Runtime.CompilerServices

''' <summary>
''' What frmSplashNotReg ticks as installed, answered from this machine: whether the report
''' engine's assembly loads, whether the runtime is a .NET Framework 4 one, and whether a SQL
''' Server answers on this machine's default port.
''' </summary>
Public Class clPalPrerequisites

    Public ReadOnly Property IsCrystal As Boolean
        Get
            Try
                Return Len(CrystalLocation()) > 0
            Catch
                ' A missing or broken engine assembly fails when CrystalLocation is compiled.
                Return False
            End Try
        End Get
    End Property

    Public ReadOnly Property IsDotNet As Boolean
        Get
            Return Environment.Version.Major >= 4
        End Get
    End Property

    Public ReadOnly Property IsSqlExpress As Boolean
        Get
            Try
                Using tcpSql As New Net.Sockets.TcpClient
                    Return tcpSql.ConnectAsync("127.0.0.1", 1433).Wait(1000) AndAlso tcpSql.Connected
                End Using
            Catch
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Kept apart so that loading the engine happens here, inside IsCrystal's Try.
    ''' </summary>
    <MethodImpl(MethodImplOptions.NoInlining)>
    Private Function CrystalLocation() As String
        Return GetType(CrystalDecisions.CrystalReports.Engine.ReportDocument).Assembly.Location
    End Function

End Class
