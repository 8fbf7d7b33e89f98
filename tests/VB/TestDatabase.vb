Imports System.Text.RegularExpressions

''' <summary>
''' A company database of the tests' own on the SQL Server stand-in, made from the schema script.
''' </summary>
Friend Module TestDatabase
    ''' <summary>The stand-in's port, as its start script takes it (SQLSTUB_PORT).</summary>
    Friend ReadOnly intPort As Integer = CInt(If(Environment.GetEnvironmentVariable("SQLSTUB_PORT"), "1433"))
    Friend ReadOnly strServer As String = "Data Source=127.0.0.1," & intPort & ";User ID=sa;Password=<sa-password>;Pooling=false;"

    Friend Function Create(ByVal strDatabase As String) As SqlConnection
        Dim strSchema As String
        Using srSchema As New IO.StreamReader(GetType(NorreLio.Obberen.Common.Database.clDBOpts).Assembly.GetManifestResourceStream("NorreLio.Obberen.Common.Database.Schema.sql"))
            strSchema = srSchema.ReadToEnd()
        End Using
        Dim cn As New SqlConnection(strServer & "Initial Catalog=master")
        cn.Open()
        Call New SqlCommand("IF EXISTS (SELECT name FROM sys.databases WHERE name = '" & strDatabase & "') DROP DATABASE [" & strDatabase & "]", cn).ExecuteNonQuery()
        Call New SqlCommand("CREATE DATABASE [" & strDatabase & "]", cn).ExecuteNonQuery()
        cn.ChangeDatabase(strDatabase)
        For Each strBatch As String In Regex.Split(strSchema, "^\s*GO\s*$", RegexOptions.Multiline)
            If strBatch.Trim.Length > 0 Then Call New SqlCommand(strBatch, cn).ExecuteNonQuery()
        Next
        Return cn
    End Function
End Module
