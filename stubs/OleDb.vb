' Stand-in for System.Data.OleDb, which Mono does not implement: it holds only the members that
' AIMDatabase.vb calls. The run database is an SQLite file at the Data Source of the connection
' string, read through Mono.Data.Sqlite; the SQL is handed on unchanged.
Imports Mono.Data.Sqlite

Namespace OleDb

    Public Class OleDbConnection
        Friend ReadOnly Connection As SqliteConnection
        Friend ReadOnly Commands As New List(Of SqliteCommand)

        Public Sub New(ByVal connectionString As String)
            Connection = New SqliteConnection(ToSqlite(connectionString))
        End Sub

        Public Sub Open()
            Connection.Open()
        End Sub

        ''' <summary>
        ''' SQLite keeps the file open while a command's statement lives, so the commands are disposed
        ''' first: closing then releases the file, as it does in OLE DB.
        ''' </summary>
        Public Sub Close()
            Commands.ForEach(Sub(command) command.Dispose())
            Connection.Close()
        End Sub

        ''' <summary>
        ''' Keeps the Data Source of an OLE DB connection string. A missing file is an error, as it
        ''' is for the Access engine.
        ''' </summary>
        Friend Shared Function ToSqlite(ByVal connectionString As String) As String
            Dim builder As New Common.DbConnectionStringBuilder With {.ConnectionString = connectionString}
            Return "Data Source=" & builder("Data Source") & ";FailIfMissing=True"
        End Function
    End Class

    Public Class OleDbCommand
        Private ReadOnly Command As SqliteCommand

        Public Sub New(ByVal cmdText As String, ByVal connection As OleDbConnection)
            Command = New SqliteCommand(cmdText, connection.Connection)
            connection.Commands.Add(Command)
        End Sub

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(Command.ExecuteReader())
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly Reader As SqliteDataReader

        Friend Sub New(ByVal reader As SqliteDataReader)
            Me.Reader = reader
        End Sub

        Public Function Read() As Boolean
            Return Reader.Read()
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Reader.HasRows
            End Get
        End Property

        Public Sub Close()
            Reader.Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly Adapter As SqliteDataAdapter

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            Adapter = New SqliteDataAdapter(selectCommandText, OleDbConnection.ToSqlite(selectConnectionString))
        End Sub

        ''' <summary>Fill closes its connection; disposing the command then releases the file, as above.</summary>
        Public Function Fill(ByVal dataTable As DataTable) As Integer
            Try
                Return Adapter.Fill(dataTable)
            Finally
                Adapter.SelectCommand.Dispose()
            End Try
        End Function
    End Class

End Namespace
