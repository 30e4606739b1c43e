' Stand-in for the Microsoft Jet OLE DB provider, which runs on Windows alone: the members of
' System.Data.OleDb that Form2 calls, handing its SQL on to SQLite (Mono.Data.Sqlite) as written.
' The connection string goes on as it stands; SQLite reads its Data Source, here a SQLite file.
Namespace OleDb

    Public Class OleDbConnection
        Friend ReadOnly Connection As New Mono.Data.Sqlite.SqliteConnection

        Public WriteOnly Property ConnectionString() As String
            Set(ByVal value As String)
                Connection.ConnectionString = value
            End Set
        End Property

        Public Sub Open()
            Connection.Open()
        End Sub

        Public Sub Close()
            Connection.Close()
        End Sub
    End Class

    Public Class OleDbCommand
        Friend ReadOnly Command As Mono.Data.Sqlite.SqliteCommand
        Public ReadOnly Parameters As OleDbParameterCollection

        Public Sub New(ByVal sql As String, ByVal connection As OleDbConnection)
            Command = New Mono.Data.Sqlite.SqliteCommand(sql, connection.Connection)
            Parameters = New OleDbParameterCollection(Command)
        End Sub

        ' Errors reach the caller as the provider's own, with SQLite's message.
        Public Function ExecuteNonQuery() As Integer
            Try
                Return Command.ExecuteNonQuery()
            Catch ex As Mono.Data.Sqlite.SqliteException
                Throw New OleDbException(ex.Message)
            End Try
        End Function
    End Class

    Public Class OleDbParameterCollection
        Private ReadOnly Command As Mono.Data.Sqlite.SqliteCommand

        Friend Sub New(ByVal command As Mono.Data.Sqlite.SqliteCommand)
            Me.Command = command
        End Sub

        ' As in OLE DB, values fill the ? marks by position: the name is not handed on.
        Public Sub AddWithValue(ByVal name As String, ByVal value As Object)
            Command.Parameters.Add(New Mono.Data.Sqlite.SqliteParameter With {.Value = value})
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Private ReadOnly Adapter As Mono.Data.Sqlite.SqliteDataAdapter

        Public Sub New(ByVal command As OleDbCommand)
            Adapter = New Mono.Data.Sqlite.SqliteDataAdapter(command.Command)
        End Sub

        Public Function Fill(ByVal dataSet As DataSet) As Integer
            Return Adapter.Fill(dataSet)
        End Function
    End Class

    Public Class OleDbException
        Inherits System.Data.Common.DbException

        Public Sub New(ByVal message As String)
            MyBase.New(message)
        End Sub
    End Class

End Namespace
