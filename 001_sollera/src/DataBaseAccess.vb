Imports System.Data.OleDb
Imports Npgsql

''' <summary>
''' Holds one Npgsql connection with a command created from it; callers set Command.CommandText,
''' open Connection, assign DataReader from ExecuteReader and finish with Close.
''' </summary>
Public Class DataBaseAccess

    Public Connection as NpgsqlConnection
    Public DataAdapter as NpgsqlDataAdapter
    Public Command as NpgsqlCommand
    Public DataReader as NpgsqlDataReader

    ''' <summary>
    ''' The client encoding statement runs on its own open and close of the connection. If that
    ''' fails, the constructor returns early, so DataAdapter stays Nothing while Connection and
    ''' Command are still set.
    ''' </summary>
    Public Sub New (byVal ConnectionString as String)
        'NpgsqlConnectionコンポーネントに接続文字列を設定する
        Connection = New NpgsqlConnection()
        Connection.ConnectionString = ConnectionString

        Command = Connection.CreateCommand()
        Command.Connection = Connection
        Command.Parameters.Clear()
        Command.CommandText = "SET CLIENT_ENCODING TO 'SJIS';"
        Try
            Connection.Open()
            Command.ExecuteNonQuery()
            Connection.Close()
        Catch ex As Exception
            Exit Sub
        End Try

        DataAdapter = new NpgsqlDataAdapter("SET CLIENT_ENCODING TO 'SJIS';",ConnectionString)
        DataAdapter.SelectCommand.Connection.ConnectionString = ConnectionString
    End Sub

    ''' <summary>
    ''' Errors are ignored so that Connection is still closed when DataReader was never assigned or
    ''' is already closed.
    ''' </summary>
    Public Sub Close()
        On Error Resume Next
        DataReader.Close()
        Connection.Close()
    End Sub

End Class
