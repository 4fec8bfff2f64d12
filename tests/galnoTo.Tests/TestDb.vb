Imports MySql.Data.MySqlClient

''' <summary>
''' A fresh, uniquely named MariaDB database on 127.0.0.1:3306 holding the program's default schema
''' (003_galnoTo/src/My/Resources/ts_default_schema.sql), as tests/Shared/TestDatabase.cs does for
''' the C# tests. Dispose drops it. The account is security/security unless DB_USER / DB_PASS say otherwise.
''' </summary>
Public NotInheritable Class TestDb
    Implements IDisposable

    Public ReadOnly Name As String = "sectest_" & Guid.NewGuid().ToString("N")
    Public ReadOnly ConnectionString As String
    Private ReadOnly ServerConnectionString As String

    Public Sub New()
        Dim b As New MySqlConnectionStringBuilder With {
            .Server = "127.0.0.1", .Port = 3306, .SslMode = MySqlSslMode.None, .CharacterSet = "utf8mb4", .Pooling = False,
            .UserID = If(Environment.GetEnvironmentVariable("DB_USER"), "security"),
            .Password = If(Environment.GetEnvironmentVariable("DB_PASS"), "security")}
        ServerConnectionString = b.ConnectionString
        b.Database = Name
        ConnectionString = b.ConnectionString
        Run(ServerConnectionString, {"CREATE DATABASE `" & Name & "` CHARACTER SET utf8mb4"})
        Try
            Run(ConnectionString, SplitStatements(File.ReadAllText(RepoFile("003_galnoTo/src/My/Resources/ts_default_schema.sql"))))
        Catch
            Dispose()
            Throw
        End Try
    End Sub

    ''' <summary>A file of the repository, found by walking up from the test assembly to the repository root.</summary>
    Public Shared Function RepoFile(relative As String) As String
        Dim dir As New DirectoryInfo(Path.GetDirectoryName(GetType(TestDb).Assembly.Location))
        Do While dir IsNot Nothing
            Dim p = Path.Combine(dir.FullName, relative)
            If File.Exists(p) Then Return p
            dir = dir.Parent
        Loop
        Throw New FileNotFoundException("Not found above the test assembly", relative)
    End Function

    ''' <summary>"--" comment lines are dropped and a statement ends at a line ending with ";".</summary>
    Private Shared Function SplitStatements(sql As String) As List(Of String)
        Dim list As New List(Of String), sb As New Text.StringBuilder
        For Each raw In sql.Split(ControlChars.Lf)
            Dim line = raw.Trim()
            If line.Length = 0 OrElse line.StartsWith("--") Then Continue For
            sb.Append(line).Append(ControlChars.Lf)
            If line.EndsWith(";") Then list.Add(sb.ToString().Trim().TrimEnd(";"c)) : sb.Clear()
        Next
        If sb.ToString().Trim().Length > 0 Then list.Add(sb.ToString().Trim())
        Return list
    End Function

    Private Shared Sub Run(cs As String, statements As IEnumerable(Of String))
        Using cn As New MySqlConnection(cs)
            cn.Open()
            For Each s In statements
                Using cmd As New MySqlCommand(s, cn)
                    cmd.ExecuteNonQuery()
                End Using
            Next
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Run(ServerConnectionString, {"DROP DATABASE IF EXISTS `" & Name & "`"})
        Catch ex As MySqlException
        End Try
    End Sub
End Class
