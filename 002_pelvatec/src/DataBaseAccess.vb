' Wraps a PostgreSQL source through Npgsql and an OLE DB source, each with a connection, a command
' bound to it, an adapter built from the same connection string, and a reader slot that callers
' fill. Callers run their own queries, then call Close.
Imports Npgsql
Imports System.Data.OleDb
Public Class DataBaseAccess
	Public Connection As NpgsqlConnection
	Public DataAdapter As NpgsqlDataAdapter
	Public Command As NpgsqlCommand
	Public DataReader As NpgsqlDataReader

	Public Sub New(ByVal ConnectionString As String)

		Connection = New NpgsqlConnection
		Connection.ConnectionString = ConnectionString

		Command = Connection.CreateCommand
		Command.Connection = Connection

		'Create DataAdapter
		DataAdapter = New NpgsqlDataAdapter("SET CLIENT_ENCODING TO 'SJIS';", ConnectionString)
		DataAdapter.SelectCommand.Connection.ConnectionString = ConnectionString
		Try
			' The SJIS encoding is set on Command's connection, which is opened and closed right
			' here.
			Command.CommandText = "SET CLIENT_ENCODING TO 'SJIS';"
			Connection.Open()
			Command.ExecuteNonQuery()
			Connection.Close()
		Catch ex As Exception
			' On any failure the connection is closed again and the object is returned with its
			' DataAdapter, so the caller's own query reports the error.
			Connection.Close()
			Exit Sub
		End Try

		'Clear Parameters
		Command.Parameters.Clear()
		DataAdapter.SelectCommand.Parameters.Clear()

	End Sub

	Public Sub Close()
		' Resuming past errors lets the connection close even when DataReader was never assigned.
		On Error Resume Next
		Me.DataReader.Close()
		Connection.Close()
	End Sub

End Class

Public Class DataBaseAccessText
	Public Connection As OleDbConnection
	Public DataAdapter As OleDbDataAdapter
	Public Command As OleDbCommand
	Public DataReader As OleDbDataReader

	Public Sub New(ByVal ConnectionString As String)

		Connection = New OleDbConnection
		Connection.ConnectionString = ConnectionString

		Command = Connection.CreateCommand
		Command.Connection = Connection

		Try
			' The select text starts empty, so callers must set it before filling.
			DataAdapter = New OleDbDataAdapter("", ConnectionString)
			DataAdapter.SelectCommand.Connection.ConnectionString = ConnectionString
		Catch ex As Exception
			' After this message the constructor returns with DataAdapter left Nothing.
			MsgBox(Err.Description)
			Exit Sub
		End Try

		'Clear Parameters
		Command.Parameters.Clear()
		DataAdapter.SelectCommand.Parameters.Clear()

	End Sub

	Public Sub Close()
		On Error Resume Next
		Me.DataReader.Close()
		Connection.Close()
	End Sub
End Class
