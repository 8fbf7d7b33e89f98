Imports System.Data.SqlClient
Imports System.Security.Cryptography
Imports System.Text

Namespace NorreLio.Obberen.Common.Database

    ''' <summary>
    ''' The company-file commands of the main program (new, sample, copy, back up, restore): each
    ''' company is one database named "paldb" + company name on the server that the caller's open
    ''' connection reaches. The connection is lent, not owned: it is left open and in the database it
    ''' was in, so the caller's own Finally still closes it.
    ''' </summary>
    Public Class clDBOpts

#Region "Declarations"

        ''' <summary>
        ''' The editions that open a company; all of them use the same database layout.
        ''' </summary>
        Public Enum ObberenApplication
            Business = 0
            MelroNor = 0
        End Enum

        ''' <summary>
        ''' The sample company's database; the start-up path opens it after RestoreSampleDB.
        ''' </summary>
        Public Const SampleDatabase As String = "paldbSample"

        ''' <summary>
        ''' The login of a new company (tblUsers): frmMain_Home treats "Administrator" as the default
        ''' admin. The password is stored as cUser.SetPasswordPlainText hashes it.
        ''' </summary>
        Private Const DefaultAdminUser As String = "Administrator"
        Private Const DefaultAdminPassword As String = "admin"

        Private cnDB As SqlConnection
        Private AppSettingFor As ObberenApplication

#End Region

#Region "Constructor"

        Public Sub New(ByVal Connection As SqlConnection, ByVal CalneroApp As ObberenApplication)
            cnDB = Connection
            AppSettingFor = CalneroApp
        End Sub

#End Region

#Region "Company databases"

        ''' <summary>
        ''' A new, empty company: the schema, then the rows that the program reads before anything is
        ''' entered (company, options, counters, the admin user and the password policy). A failure
        ''' drops the half-made database, so the same name can be tried again.
        ''' </summary>
        Public Sub NewDB(ByVal CompanyName As String)
            Dim strDB As String = "paldb" & CompanyName
            If DBExists(strDB) Then Throw New InvalidOperationException("A company named """ & CompanyName & """ already exists.")
            CreateDB(strDB, CompanyName, False)
        End Sub

        ''' <summary>
        ''' The sample company is made afresh each time: an older copy is removed first.
        ''' </summary>
        Public Sub RestoreSampleDB()
            If DBExists(SampleDatabase) Then
                Exec("ALTER DATABASE " & Q(SampleDatabase) & " SET SINGLE_USER WITH ROLLBACK IMMEDIATE")
                Exec("DROP DATABASE " & Q(SampleDatabase))
            End If
            CreateDB(SampleDatabase, "Sample Company", True)
        End Sub

        ''' <summary>
        ''' Save As: the open company is backed up to a temporary file and restored under the new name.
        ''' </summary>
        Public Sub CopyDB(ByVal CompanyName As String)
            Dim strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".palbk")
            Try
                BackupCurrent(strFile)
                RestoreDBAsNew(strFile, "paldb" & CompanyName)
            Finally
                Try
                    IO.File.Delete(strFile)
                Catch
                End Try
            End Try
        End Sub

        Public Sub BackupCurrent(ByVal FileName As String)
            ' The company name travels as the backup set's name, so frmBackupInfo can show it.
            Dim strCoName As String = CStr(New SqlCommand("SELECT ISNULL((SELECT TOP 1 strName FROM tblCompany), '')", cnDB).ExecuteScalar())
            Exec("BACKUP DATABASE " & Q(cnDB.Database) & " TO DISK = " & S(FileName) & " WITH INIT, NAME = " & S(strCoName) &
                 ", DESCRIPTION = " & S("Obberen Accounting backup of " & cnDB.Database))
        End Sub

        ''' <summary>
        ''' The ten values frmBackupInfo shows, in its order: description, user, server, company,
        ''' database, created, started, finished, compatibility level, machine.
        ''' </summary>
        Public Function RestoreHeaderListOnly(ByVal FileName As String) As String()
            Dim astrHeader(9) As String
            Using dr As SqlDataReader = New SqlCommand("RESTORE HEADERONLY FROM DISK = " & S(FileName), cnDB).ExecuteReader()
                If Not dr.Read() Then Throw New InvalidOperationException("The file holds no backup.")
                Dim strCols() As String = {"BackupDescription", "UserName", "ServerName", "BackupName", "DatabaseName", "DatabaseCreationDate", "BackupStartDate", "BackupFinishDate", "CompatibilityLevel", "MachineName"}
                For i As Integer = 0 To 9
                    astrHeader(i) = Convert.ToString(dr(strCols(i)))
                Next
            End Using
            Return astrHeader
        End Function

        ''' <summary>
        ''' Restores over the database that the backup names. It runs from master, after the other
        ''' sessions are put out of that database; the caller ends the program if it was its own.
        ''' </summary>
        Public Function RestoreDB(ByVal DatabaseName As String, ByVal FileName As String) As String
            Dim strCurrent As String = cnDB.Database
            cnDB.ChangeDatabase("master")
            Try
                If DBExists(DatabaseName) Then
                    Exec("ALTER DATABASE " & Q(DatabaseName) & " SET SINGLE_USER WITH ROLLBACK IMMEDIATE")
                    SqlConnection.ClearAllPools()
                End If
                Exec("RESTORE DATABASE " & Q(DatabaseName) & " FROM DISK = " & S(FileName) & " WITH REPLACE")
            Finally
                If DBExists(strCurrent) Then cnDB.ChangeDatabase(strCurrent)
            End Try
            Return DatabaseName
        End Function

        ''' <summary>
        ''' Restores a backup as another company; an existing company of that name is never
        ''' overwritten.
        ''' </summary>
        Public Function RestoreDBAsNew(ByVal FileName As String, ByVal AliasName As String) As String
            If DBExists(AliasName) Then Throw New InvalidOperationException("A company named """ & Mid(AliasName, 6) & """ already exists.")
            Exec("RESTORE DATABASE " & Q(AliasName) & " FROM DISK = " & S(FileName))
            Return AliasName
        End Function

#End Region

#Region "Helpers"

        Private Sub CreateDB(ByVal DatabaseName As String, ByVal CompanyName As String, ByVal WithSample As Boolean)
            Dim strCurrent As String = cnDB.Database
            Exec("CREATE DATABASE " & Q(DatabaseName))
            Try
                cnDB.ChangeDatabase(DatabaseName)
                RunScript("Schema.sql", Nothing)
                Dim cmdSeed As New SqlCommand With {.Connection = cnDB}
                Dim intYear As Integer = Date.Today.Year
                cmdSeed.Parameters.AddWithValue("@SQName", CompanyName)
                cmdSeed.Parameters.AddWithValue("@SQYearStarts", New Date(intYear, 1, 1))
                cmdSeed.Parameters.AddWithValue("@SQYearEnds", New Date(intYear, 12, 31))
                cmdSeed.Parameters.AddWithValue("@SQLYStarted", New Date(intYear - 1, 1, 1))
                cmdSeed.Parameters.AddWithValue("@SQLYEnded", New Date(intYear - 1, 12, 31))
                cmdSeed.Parameters.AddWithValue("@SQUserName", DefaultAdminUser)
                cmdSeed.Parameters.AddWithValue("@SQPassword", HashPassword(DefaultAdminPassword))
                RunScript("NewCompany.sql", cmdSeed)
                If WithSample Then RunScript("Sample.sql", cmdSeed)
                cnDB.ChangeDatabase(strCurrent)
            Catch
                Try
                    cnDB.ChangeDatabase(strCurrent)
                    Exec("DROP DATABASE " & Q(DatabaseName))
                Catch
                End Try
                Throw
            End Try
        End Sub

        ''' <summary>
        ''' An embedded script, one batch per GO line, each sent with the given parameters.
        ''' </summary>
        Private Sub RunScript(ByVal ScriptName As String, ByVal Command As SqlCommand)
            Dim strScript As String
            Using srScript As New IO.StreamReader(GetType(clDBOpts).Assembly.GetManifestResourceStream("NorreLio.Obberen.Common.Database." & ScriptName))
                strScript = srScript.ReadToEnd()
            End Using
            If Command Is Nothing Then Command = New SqlCommand With {.Connection = cnDB}
            For Each strBatch As String In RegularExpressions.Regex.Split(strScript, "^\s*GO\s*$", RegularExpressions.RegexOptions.Multiline Or RegularExpressions.RegexOptions.IgnoreCase)
                If strBatch.Trim().Length = 0 Then Continue For
                Command.CommandText = strBatch
                Command.ExecuteNonQuery()
            Next
        End Sub

        Private Function DBExists(ByVal DatabaseName As String) As Boolean
            Dim cmdExists As New SqlCommand("SELECT COUNT(*) FROM sys.databases WHERE name = @SQName", cnDB)
            cmdExists.Parameters.AddWithValue("@SQName", DatabaseName)
            Return CInt(cmdExists.ExecuteScalar()) > 0
        End Function

        Private Sub Exec(ByVal SQL As String)
            Dim cmdExec As New SqlCommand(SQL, cnDB)
            ' Backups and restores of a large company outlast the default 30 seconds.
            cmdExec.CommandTimeout = 600
            cmdExec.ExecuteNonQuery()
        End Sub

        ''' <summary>
        ''' Database-level commands take no parameters for names and files, so names are bracketed
        ''' (] doubled) and files are quoted (' doubled), as the program's DROP DATABASE does.
        ''' </summary>
        Private Shared Function Q(ByVal Name As String) As String
            Return "[" & Name.Replace("]", "]]") & "]"
        End Function

        Private Shared Function S(ByVal Value As String) As String
            Return "N'" & Value.Replace("'", "''") & "'"
        End Function

        ''' <summary>
        ''' The same SHA-384 of the UTF-16 text, in Base64, that cUser compares at login.
        ''' </summary>
        Private Shared Function HashPassword(ByVal PlainText As String) As String
            Using shaPassword As New SHA384Managed
                Return Convert.ToBase64String(shaPassword.ComputeHash((New UnicodeEncoding).GetBytes(PlainText)))
            End Using
        End Function

#End Region

    End Class

End Namespace
