' Stand-in for Excel (a host program that the export and import reach through COM with
' CreateObject("Excel.Application")). There is no COM here: CreateObject finds this class by its
' ProgId. Only the members ClassOutputFile and ClassImportFile call. It keeps the cells of its
' sheets; SaveAs writes the first sheet as a delimited text file (Shift_JIS, every field in double
' quotes), the form the Jet OLE DB stand-in reads back, and Open reads such a file into sheet 1.
Imports System.Collections.Generic
Imports System.IO
Imports System.Linq
Imports System.Text

<System.Runtime.InteropServices.ProgId("Excel.Application")>
Public Class ExcelApplication
    Public Property Visible As Boolean
    Public Property DisplayAlerts As Boolean = True
    Public Property ActiveWorkbook As ExcelWorkbook
    Public ReadOnly Property ActiveWindow As New ExcelWindow
    Public ReadOnly Property Workbooks As ExcelWorkbooks

    Public Sub New()
        Workbooks = New ExcelWorkbooks(Me)
    End Sub

    Public ReadOnly Property Application As ExcelApplication
        Get
            Return Me
        End Get
    End Property

    Public Sub Quit()
    End Sub
End Class

Public Class ExcelWindow
    Public Property FreezePanes As Boolean
End Class

Public Class ExcelWorkbooks
    Private ReadOnly app As ExcelApplication

    Friend Sub New(ByVal app As ExcelApplication)
        Me.app = app
    End Sub

    ' A new workbook with Excel's three sheets.
    Public Function Add() As ExcelWorkbook
        app.ActiveWorkbook = New ExcelWorkbook("Sheet1", "Sheet2", "Sheet3")
        Return app.ActiveWorkbook
    End Function

    ' A file saved by SaveAs, as one sheet named after the file.
    Public Function Open(ByVal fileName As String) As ExcelWorkbook
        Dim book As New ExcelWorkbook(Path.GetFileNameWithoutExtension(fileName))
        Dim sheet = book.Worksheets(1)
        Dim lines = File.ReadAllLines(fileName, System.Text.Encoding.GetEncoding(932))
        For r = 0 To lines.Length - 1
            Dim fields = Global.System.Data.OleDb.OleDbCommand.SplitRecord(lines(r))
            For c = 0 To fields.Length - 1
                sheet.Cells(r + 1, c + 1).Value = fields(c)
            Next
        Next
        app.ActiveWorkbook = book
        Return book
    End Function
End Class

Public Class ExcelWorkbook
    Private ReadOnly sheets As New List(Of ExcelWorksheet)

    Friend Sub New(ByVal ParamArray names() As String)
        For Each name In names
            sheets.Add(New ExcelWorksheet(name, sheets))
        Next
    End Sub

    Public Function Worksheets() As List(Of ExcelWorksheet)
        Return sheets
    End Function

    Public Function Worksheets(ByVal index As Integer) As ExcelWorksheet
        Return sheets(index - 1)
    End Function

    ' Writes the first sheet, rows 1 to the last used one, columns 1 to the last used one.
    Public Sub SaveAs(ByVal fileName As String)
        Dim cells = sheets(0).Used
        Dim lastRow = If(cells.Count = 0, 0, cells.Keys.Max(Function(k) k.Item1))
        Dim lastColumn = If(cells.Count = 0, 0, cells.Keys.Max(Function(k) k.Item2))
        Dim text As New StringBuilder
        For r = 1 To lastRow
            Dim fields As New List(Of String)
            For c = 1 To lastColumn
                Dim cell As ExcelRange = Nothing
                Dim value = If(cells.TryGetValue(Tuple.Create(r, c), cell), cell.Value & "", "")
                fields.Add("""" & value.Replace("""", """""") & """")
            Next
            text.AppendLine(String.Join(",", fields))
        Next
        File.WriteAllText(fileName, text.ToString(), System.Text.Encoding.GetEncoding(932))
    End Sub
End Class

Public Class ExcelWorksheet
    Private ReadOnly book As List(Of ExcelWorksheet)
    Friend ReadOnly Used As New Dictionary(Of Tuple(Of Integer, Integer), ExcelRange)
    Public Property Name As String

    Friend Sub New(ByVal name As String, ByVal book As List(Of ExcelWorksheet))
        Me.Name = name
        Me.book = book
    End Sub

    Public Function Cells(ByVal row As Integer, ByVal column As Integer) As ExcelRange
        Dim key = Tuple.Create(row, column)
        If Not Used.ContainsKey(key) Then Used(key) = New ExcelRange
        Return Used(key)
    End Function

    ' The whole sheet, a column or a named range: formatting only, so no cell is kept.
    Public Function Cells() As ExcelRange
        Return New ExcelRange
    End Function

    Public Function Columns(ByVal column As Integer) As ExcelRange
        Return New ExcelRange
    End Function

    Public Function Range(ByVal address As String) As ExcelRange
        Return New ExcelRange
    End Function

    Public Sub Delete()
        book.Remove(Me)
    End Sub
End Class

Public Class ExcelRange
    Public Property Value As Object
    Public Property HorizontalAlignment As Integer
    Public Property NumberFormatLocal As String
    Public ReadOnly Property Interior As New ExcelInterior

    Public ReadOnly Property EntireColumn As ExcelRange
        Get
            Return Me
        End Get
    End Property

    Public Sub AutoFit()
    End Sub

    Public Sub [Select]()
    End Sub
End Class

Public Class ExcelInterior
    Public Property ColorIndex As Integer
End Class
