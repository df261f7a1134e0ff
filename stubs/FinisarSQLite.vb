' Stand-in for Finisar.SQLite, an old ADO.NET provider for SQLite that no package registry serves:
' the three classes that Form1 calls, handing on to Mono.Data.Sqlite.
Imports System.Data.Common

Namespace Finisar.SQLite

    Public Class SQLiteConnection
        Private ReadOnly connection As Global.Mono.Data.Sqlite.SqliteConnection

        ' Takes Finisar's "Version=3;Data Source=...;New=...;Compress=..." string. The file name is
        ' handed on with '\' read as '/', so it names the file that the program's own file calls
        ' see under MONO_IOMAP.
        Public Sub New(ByVal connectionString As String)
            Dim settings As New DbConnectionStringBuilder()
            settings.ConnectionString = connectionString
            connection = New Global.Mono.Data.Sqlite.SqliteConnection("Version=3;Data Source=" & CStr(settings("Data Source")).Replace("\", "/"))
        End Sub

        Public Sub Open()
            connection.Open()
        End Sub

        Public Sub Close()
            connection.Close()
        End Sub

        Public Function CreateCommand() As SQLiteCommand
            Return New SQLiteCommand(connection.CreateCommand())
        End Function
    End Class

    Public Class SQLiteCommand
        Private ReadOnly command As Global.Mono.Data.Sqlite.SqliteCommand

        Friend Sub New(ByVal command As Global.Mono.Data.Sqlite.SqliteCommand)
            Me.command = command
        End Sub

        Public WriteOnly Property CommandText() As String
            Set(ByVal value As String)
                command.CommandText = value
            End Set
        End Property

        Public Function ExecuteReader() As SQLiteDataReader
            Return New SQLiteDataReader(command.ExecuteReader())
        End Function
    End Class

    Public Class SQLiteDataReader
        Private ReadOnly reader As Global.Mono.Data.Sqlite.SqliteDataReader

        Friend Sub New(ByVal reader As Global.Mono.Data.Sqlite.SqliteDataReader)
            Me.reader = reader
        End Sub

        Public Function Read() As Boolean
            Return reader.Read()
        End Function

        ' The column's value as text, whatever its SQLite type.
        Public Function GetString(ByVal i As Integer) As String
            Return Convert.ToString(reader.GetValue(i))
        End Function
    End Class

End Namespace
