' Stand-in for SQL Server Compact (System.Data.SqlServerCe), which neither Mono nor a package
' serves. Only the members the tools library calls. A .sdf file is a SQLite file, reached through
' Mono's Mono.Data.Sqlite; the connection string's Data Source names it, and its LCID, Password and
' Encrypt are not carried over (SQLite here neither encrypts nor checks a password). What the
' compact dialect has and SQLite lacks is rewritten before a command runs.
Namespace System.Data.SqlServerCe

    Public Class SqlCeConnection
        Implements IDisposable

        Friend ReadOnly Sqlite As SqliteConnection

        Public Sub New(connectionString As String)
            Sqlite = New SqliteConnection("Data Source=" & DataSource(connectionString) & ";FailIfMissing=True")
        End Sub

        Public Sub Open()
            Sqlite.Open()
        End Sub

        Public Sub Close()
            Sqlite.Close()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Sqlite.Dispose()
        End Sub

        ''' <summary>
        ''' The file of "Data Source='file'; LCID=1033; ...", quoted or not.
        ''' </summary>
        Friend Shared Function DataSource(connectionString As String) As String
            Dim m = Regex.Match(connectionString, "Data Source\s*=\s*(?:'([^']*)'|""([^""]*)""|([^;]*))", RegexOptions.IgnoreCase)
            If Not m.Success Then Throw New ArgumentException("The connection string names no Data Source.")
            Return (m.Groups(1).Value & m.Groups(2).Value & m.Groups(3).Value).Trim()
        End Function
    End Class

    Public Class SqlCeCommand
        Implements IDisposable

        Private ReadOnly Command As SqliteCommand

        Public Sub New(commandText As String, connection As SqlCeConnection)
            Command = New SqliteCommand(ToSqlite(commandText), connection.Sqlite)
        End Sub

        Public Function ExecuteReader() As SqlCeDataReader
            Return New SqlCeDataReader(Command.ExecuteReader())
        End Function

        Public Function ExecuteScalar() As Object
            Return Command.ExecuteScalar()
        End Function

        ''' <summary>
        ''' As SQL Server Compact counts: the rows an INSERT, UPDATE or DELETE touched, -1 for any other
        ''' statement (SQLite would give the count of the last change before it).
        ''' </summary>
        Public Function ExecuteNonQuery() As Integer
            Dim nRows = Command.ExecuteNonQuery()
            If Regex.IsMatch(Command.CommandText, "^(?:\s|--[^\n]*\n|/\*.*?\*/)*(?:INSERT|UPDATE|DELETE)\b", RegexOptions.IgnoreCase Or RegexOptions.Singleline) Then Return nRows
            Return -1
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Command.Dispose()
        End Sub

        ''' <summary>
        ''' The compact dialect in SQLite's words: an identity column is SQLite's own row id, and a text
        ''' joined with + NCHAR(n) + (as the library quotes a carriage return) is joined with || char(n) ||.
        ''' </summary>
        Friend Shared Function ToSqlite(sql As String) As String
            Const Identity As String = "IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)"
            sql = Regex.Replace(sql, "'\s*\+\s*NCHAR\s*\(\s*(\d+)\s*\)\s*\+\s*'", "' || char($1) || '", RegexOptions.IgnoreCase)
            Return Regex.Replace(sql, "\b(?:INT|INTEGER|BIGINT)\s+(?:PRIMARY\s+KEY\s+" & Identity & "|" & Identity & "(?:\s+NOT\s+NULL)?\s+PRIMARY\s+KEY)", "INTEGER PRIMARY KEY AUTOINCREMENT", RegexOptions.IgnoreCase)
        End Function
    End Class

    Public Class SqlCeDataReader
        Private ReadOnly Reader As SqliteDataReader

        Friend Sub New(reader As SqliteDataReader)
            Me.Reader = reader
        End Sub

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Public Function GetValue(ordinal As Integer) As Object
            Return Reader.GetValue(ordinal)
        End Function

        Public Sub Close()
            Reader.Close()
        End Sub
    End Class

    Public Class SqlCeEngine
        Implements IDisposable

        Private ReadOnly File As String

        Public Sub New(connectionString As String)
            File = SqlCeConnection.DataSource(connectionString)
        End Sub

        ''' <summary>
        ''' Makes the empty database file; like the engine it replaces, it refuses one that exists.
        ''' </summary>
        Public Sub CreateDatabase()
            If IO.File.Exists(File) Then Throw New IO.IOException("The database file already exists: " & File)
            SqliteConnection.CreateFile(File)
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
