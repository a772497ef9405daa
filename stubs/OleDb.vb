' Stand-in for the Jet OLE DB provider (System.Data.OleDb over a Windows DLL), which Mono does
' not implement. Only the members that DataBaseAccessText and ClassImportFile use. It reads a
' delimited text file (Shift_JIS, comma separated, fields optionally in double quotes, first row =
' column names as with HDR=YES): for "Excel 8.0" the file that Data Source names (as the Excel
' stand-in saves it), otherwise the file that "SELECT * FROM <file>" names in the Data Source folder.
Imports System.Collections.Generic
Imports System.IO
Imports System.Text

Namespace Global.System.Data.OleDb

    Public Class OleDbConnection
        Public Property ConnectionString As String = ""

        Public Function CreateCommand() As OleDbCommand
            Return New OleDbCommand With {.Connection = Me}
        End Function

        Public Sub Open()
        End Sub

        Public Sub Close()
        End Sub

        ' The value of one key of the connection string ("Data Source", "Extended Properties").
        Friend Function Setting(ByVal key As String) As String
            For Each part In ConnectionString.Split(";"c)
                Dim pair = part.Split(New Char() {"="c}, 2)
                If pair.Length = 2 AndAlso String.Equals(pair(0).Trim(), key, StringComparison.OrdinalIgnoreCase) Then
                    Return pair(1).Trim().Trim(""""c)
                End If
            Next
            Return ""
        End Function
    End Class

    Public Class OleDbParameterCollection
        Inherits List(Of Object)
    End Class

    Public Class OleDbCommand
        Public Property Connection As OleDbConnection
        Public Property CommandText As String = ""
        Public ReadOnly Property Parameters As New OleDbParameterCollection

        Public Function ExecuteReader() As OleDbDataReader
            Return New OleDbDataReader(ReadFile())
        End Function

        ' The records of the file the command reads, the first one holding the column names.
        Friend Function ReadFile() As List(Of String())
            Dim source = Connection.Setting("Data Source")
            Dim file = source
            If Connection.Setting("Extended Properties").IndexOf("Excel", StringComparison.OrdinalIgnoreCase) < 0 Then
                Dim name = CommandText.Substring(CommandText.IndexOf(" FROM ", StringComparison.OrdinalIgnoreCase) + 6).Trim().Trim("["c, "]"c)
                file = Path.Combine(source, name)
            End If
            Dim records As New List(Of String())
            For Each line In IO.File.ReadAllLines(file, System.Text.Encoding.GetEncoding(932))
                If line <> "" Then records.Add(SplitRecord(line))
            Next
            Return records
        End Function

        ' One record's fields; a doubled quote inside a quoted field stands for one quote.
        Friend Shared Function SplitRecord(ByVal line As String) As String()
            Dim fields As New List(Of String)
            Dim field As New StringBuilder
            Dim quoted = False
            For i = 0 To line.Length - 1
                Dim c = line(i)
                If quoted Then
                    If c = """"c AndAlso i + 1 < line.Length AndAlso line(i + 1) = """"c Then
                        field.Append(c)
                        i += 1
                    ElseIf c = """"c Then
                        quoted = False
                    Else
                        field.Append(c)
                    End If
                ElseIf c = """"c Then
                    quoted = True
                ElseIf c = ","c Then
                    fields.Add(field.ToString())
                    field.Clear()
                Else
                    field.Append(c)
                End If
            Next
            fields.Add(field.ToString())
            Return fields.ToArray()
        End Function
    End Class

    Public Class OleDbDataReader
        Private ReadOnly records As List(Of String())
        Private position As Integer

        Friend Sub New(ByVal records As List(Of String()))
            Me.records = records
        End Sub

        Public Function Read() As Boolean
            position += 1
            Return position < records.Count
        End Function

        ' The field of the current record under that column name; Nothing when the file has no such column.
        Default Public ReadOnly Property Item(ByVal name As String) As Object
            Get
                Dim column = Array.FindIndex(records(0), Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
                If column < 0 Then Return Nothing
                Return If(column < records(position).Length, records(position)(column), "")
            End Get
        End Property

        Public Sub Close()
        End Sub
    End Class

    Public Class OleDbDataAdapter
        Public Property SelectCommand As OleDbCommand

        Public Sub New(ByVal selectCommandText As String, ByVal selectConnectionString As String)
            SelectCommand = New OleDbCommand With {.CommandText = selectCommandText, .Connection = New OleDbConnection With {.ConnectionString = selectConnectionString}}
        End Sub

        ' Adds the file's records to the table, column by column name; empty fields become DBNull.
        Public Function Fill(ByVal table As DataTable) As Integer
            Dim records = SelectCommand.ReadFile()
            For r = 1 To records.Count - 1
                Dim row = table.NewRow()
                For c = 0 To records(0).Length - 1
                    If table.Columns.Contains(records(0)(c)) AndAlso c < records(r).Length AndAlso records(r)(c) <> "" Then
                        row(records(0)(c)) = records(r)(c)
                    End If
                Next
                table.Rows.Add(row)
            Next
            Return records.Count - 1
        End Function
    End Class

End Namespace
