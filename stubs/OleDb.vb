' Stand-in for Jet OLE DB (System.Data.OleDb), which Mono does not implement; built only off Windows.
' It hands the SQL it is given to SQLite (Mono.Data.Sqlite) on a store at the connection string's
' Data Source, made from the schema beside it (same name, .sql) where the store is missing.
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb
    Public Class OleDbConnection
        Friend ReadOnly Store As SqliteConnection
        Private ReadOnly storePath As String

        Public Sub New(ByVal connectionString As String)
            Dim builder As New DbConnectionStringBuilder With {.ConnectionString = connectionString}
            storePath = CStr(builder("Data Source")).Replace("\"c, Path.DirectorySeparatorChar)
            Store = New SqliteConnection("Data Source=" & storePath)
        End Sub

        Public Sub Open()
            Dim isNew As Boolean = Not File.Exists(storePath)
            Store.Open()
            If isNew Then
                Using schema As New SqliteCommand(File.ReadAllText(Path.ChangeExtension(storePath, ".sql")), Store)
                    schema.ExecuteNonQuery()
                End Using
            End If
        End Sub

        Public Sub Close()
            Store.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Public Connection As OleDbConnection
        Public CommandType As CommandType
        Public CommandText As String
        Public ReadOnly Parameters As New OleDbParameterCollection

        Public Function ExecuteNonQuery() As Integer
            Using command As New SqliteCommand(CommandText, Connection.Store)
                For Each value As Object In Parameters
                    command.Parameters.Add(New SqliteParameter With {.Value = value})
                Next
                Return command.ExecuteNonQuery()
            End Using
        End Function
    End Class

    ' As in OLE DB, the ? placeholders take the values in order; the names are not used.
    Public Class OleDbParameterCollection
        Inherits Collections.Generic.List(Of Object)

        Public Sub AddWithValue(ByVal parameterName As String, ByVal value As Object)
            Add(value)
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly adapter As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnection As OleDbConnection)
            adapter = New SqliteDataAdapter(selectCommandText, selectConnection.Store)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet, ByVal srcTable As String) As Integer
            Return adapter.Fill(dataSet, srcTable)
        End Function
    End Class
End Namespace
