' Exports the rows of a late-bound table object to a file the user picks, as an Excel workbook, a
' quoted CSV or text file, or the XML of the table's whole DataSet. OutputFile refuses empty
' tables and tables over the row limit, shows a save dialog whose filters follow FileKind, then
' chooses a writer from the last three characters of the chosen path. Each writer updates the
' status bar passed in, reports its own errors in a message box and returns normally, so
' OutputFile always resets the status text and cursor afterwards.
Imports System

Public Class ClassOutputFile

    Public Sub OutputFile(ByVal frm As System.Windows.Forms.Form, _
                          ByVal DataSet_Table As Object, _
                          ByVal DefaultFileName As String, _
                          ByVal sb As System.Windows.Forms.StatusBar, _
                          Optional ByVal FileKind As String = "all")

        Dim SFile As String
        Dim Extension As String

        If DataSet_Table.Rows.Count() = 0 Then
            MsgBox("ファイルに出力するデータが抽出されていません。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "データなし")
            Exit Sub
        End If


        'ファイルに出力するデータが5千件を超えた時の処理
        Dim counts As Integer = 5000

        ' Exactly 5000 rows are still allowed, and 5001 are refused.
        If DataSet_Table.Rows.Count() > counts Then
            MsgBox("処理が重くなるため、" & StrConv(FormatNumber(counts, 0, True, True, True), VbStrConv.Wide, 0) & " 件以上のデータ出力は禁止させて頂きます。", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "出力データ過多")
            Exit Sub
        End If

        'ファイルの名前を入力とファイル名
        Dim SaveFileDialog_Main As New SaveFileDialog
        With SaveFileDialog_Main
            .FileName = DefaultFileName

            Select Case FileKind
                Case "all"
                    .Filter = "ＣＳＶファイル(*.csv)|*.csv|テキストファイル(*.txt)|*.txt|ＸＭＬファイル(*.xml)|*.xml"
                Case "xls"
                    .Filter = "エクセルファイル(*.xls)|*.xls"
                Case "csv"
                    .Filter = "ＣＳＶファイル(*.csv)|*.csv"
                Case "txt"
                    .Filter = "テキストファイル(*.txt)|*.txt"
                Case "xml"
                    .Filter = "ＸＭＬファイル(*.xml)|*.xml"
                ' An unknown FileKind falls back to the same three choices as "all".
                Case Else
                    .Filter = "ＣＳＶファイル(*.csv)|*.csv|テキストファイル(*.txt)|*.txt|ＸＭＬファイル(*.xml)|*.xml"
            End Select

            ' The extension of the chosen filter is appended when the user types a name without
            ' one, so the extension check below sees it.
            .AddExtension = True
        End With
        ' Cancelling returns before the status bar or cursor is changed, so there is nothing to
        ' reset.
        If SaveFileDialog_Main.ShowDialog() = DialogResult.Cancel Then Exit Sub
        SFile = SaveFileDialog_Main.FileName

        sb.Panels(0).Text = "出力準備中です。しばらくお待ち下さい..."
        frm.Cursor = Cursors.WaitCursor
        ' Refresh repaints at once, so the wait cursor and status text show before the long export
        ' starts.
        frm.Refresh()

        ' For "C:\out\list.CSV" this gives "csv". Anything not matched below is written as CSV.
        Extension = LCase(Microsoft.VisualBasic.Right(SFile, 3))

        Select Case Extension
            Case "xls"
                OutputXLS(SFile, DataSet_Table, sb)
            Case "csv", "txt"
                OutputCSV(SFile, DataSet_Table, sb)
            Case "xml"
                ' The parent DataSet is written, so every table in it goes to the XML file, not
                ' only this one.
                OutputXML(SFile, DataSet_Table.DataSet, sb)

            Case Else
                OutputCSV(SFile, DataSet_Table, sb)
        End Select


        sb.Panels(0).Text = ""
        frm.Cursor = Cursors.Default

    End Sub

#Region "エクセルへの出力"

    Private Sub OutputXLS(ByVal FullPathFileName As String, _
                          ByVal DataSet_Table As Object, _
                          ByVal sb As System.Windows.Forms.StatusBar)

        ' Untyped variables make every Excel call late-bound through COM, so no Excel type library
        ' is referenced.
        Dim wb, ws, app
        Dim i, j As Integer
        Dim col_count, row_count As Integer

        Try
            ' A new Excel instance is started. If Excel cannot be created, the Catch shows the
            ' error.
            app = CreateObject("Excel.Application")
            wb = app.workbooks.add
            ws = wb.worksheets(1)

            ' With A2 selected, freezing panes keeps header row 1 in view while scrolling.
            ws.Range("A2").Select()
            app.ActiveWindow.FreezePanes = True

            'カラムの名前をエクセルシートに出力
            '----------------
            For j = 0 To DataSet_Table.Columns.Count - 1
                ' Excel cells are 1-based, so column j goes to column j + 1, and row 1 holds the
                ' headers.
                ws.cells(1, j + 1).value = DataSet_Table.Columns(j).ColumnName
                ws.cells(1, j + 1).HorizontalAlignment = -4108
                ws.cells(1, j + 1).Interior.ColorIndex = 35
                Select Case LCase(DataSet_Table.Columns(j).DataType.Name)
                    Case "string"
                        ' The column format is set before any value is written, so text columns
                        ' keep values such as leading zeros as typed.
                        ws.columns(j + 1).NumberFormatLocal = "@"
                    Case "int", "int32", "integer"
                        ws.columns(j + 1).NumberFormatLocal = "#,##0_ ;[赤]-#,##0 "
                    Case "decimal"
                        ws.columns(j + 1).NumberFormatLocal = "#,##0.00_ ;[赤]-#,##0.00 "
                    Case "datetime"
                        ws.columns(j + 1).NumberFormatLocal = "yyyy/mm/dd hh:mm:ss"
                End Select
            Next
            '----------------

            'データをエクセルシートに出力
            '----------------
            For i = 0 To DataSet_Table.Rows.Count() - 1
                For j = 0 To DataSet_Table.Columns.Count - 1
                    ' The percentage uses rows already done: at i = 250 of 1000 rows it shows 25%.
                    sb.Panels(0).Text = "出力しています。しばらくお待ち下さい..." & _
                      FormatNumber(i / DataSet_Table.Rows.Count() * 100, 0, True, True, True) & "% 完了"
                    sb.Panels(1).Text = Now
                    Select Case LCase(DataSet_Table.Columns(j).DataType.Name)
                        Case "byte[]"
                            '何もしない
                        Case Else
                            ' Data starts at row 2 below the headers. Concatenating "" turns an
                            ' empty value into a string before Trim.
                            ws.cells(i + 2, j + 1).value = _
                                  Trim(DataSet_Table.Item(i).Item(j) & "")
                    End Select
                Next
            Next
            '----------------

            'データシートサイズ自動調整
            '----------------
            ws.Cells.EntireColumn.AutoFit
            '----------------

            ws.range("A1").select
            ' Alerts are turned off so deleting sheets and overwriting an existing file raise no
            ' prompts.
            app.DisplayAlerts = False

            ' Sheet 2 is deleted until only the first sheet, which holds the data, remains,
            ' whatever number of sheets a new workbook has.
            Do While wb.worksheets.count > 1
                wb.worksheets(2).Delete
            Loop

            wb.saveas(FullPathFileName)

            app.DisplayAlerts = True

            ws = Nothing
            wb = Nothing
            app.quit
            app = Nothing
            ' References are dropped and a collection is forced after Quit so the COM objects are
            ' released and the Excel process can end.
            System.GC.Collect()

            Exit Sub

        Catch ex As Exception
            ws = Nothing
            wb = Nothing
            ' Alerts are switched off first, so Quit does not stop on a prompt to save the workbook.
            If Not app Is Nothing Then app.DisplayAlerts = False : app.quit
            app = Nothing
            System.GC.Collect()
            MsgBox("エラーが発生しました。" & vbCrLf & "処理が完了していない可能性があります。" & vbCrLf & vbCrLf & _
                   Err.Number & ":" & Err.Description, vbOKOnly + vbCritical, "エラー発生")
            Exit Sub
        End Try
        
    End Sub

#End Region

#Region "ＣＳＶへの出力"

    Private Sub OutputCSV(ByVal FullPathFileName As String, _
                          ByVal DataSet_Table As Object, _
                          ByVal sb As System.Windows.Forms.StatusBar)

        ' Code page 932 is Shift_JIS. The writer is opened inside the Try, so a failure to open
        ' the file shows the message below.
        Dim sw As System.IO.StreamWriter = Nothing
        Dim printData As String = ""
        Dim dataRow As String = ""
        Dim i, j As Integer

        Try
            ' False overwrites an existing file instead of appending.
            sw = New System.IO.StreamWriter(FullPathFileName, False, System.Text.Encoding.GetEncoding(932))
            printData = ""
            'カラムの名前を出力
            For i = 0 To DataSet_Table.Columns.Count - 1
                sb.Panels(0).Text = "出力しています。しばらくお待ち下さい..."
                sb.Panels(1).Text = Now
                ' Binary columns are left out here as in the data rows below.
                If LCase(DataSet_Table.Columns(i).DataType.Name) <> "byte[]" Then printData = printData & DataSet_Table.Columns(i).ColumnName & ","
            Next
            ' Drops the trailing comma: "ID,Name," becomes "ID,Name". Header names are written
            ' without quotes.
            printData = Microsoft.VisualBasic.Left(printData, Len(printData) - 1)
            sw.WriteLine(printData)

            'データを出力
            For i = 0 To DataSet_Table.Rows.Count() - 1
                sb.Panels(0).Text = "出力しています。しばらくお待ち下さい..." & _
                              FormatNumber(i / DataSet_Table.Rows.Count() * 100, 0, True, True, True) & "% 完了"
                sb.Panels(1).Text = Now

                dataRow = ""
                For j = 0 To DataSet_Table.Columns.Count - 1
                    Select Case LCase(DataSet_Table.Columns(j).DataType.Name)
                        Case "byte[]"
                            '何もしない
                        Case Else
                            ' Each value is quoted and inner quotes are doubled: a"b becomes
                            ' "a""b",.
                            dataRow = dataRow & _
                                      """" & Replace(Trim(DataSet_Table.Item(i).Item(j) & ""), """", """""") & ""","
                    End Select
                Next
                dataRow = Microsoft.VisualBasic.Left(dataRow, Len(dataRow) - 1)
                sw.WriteLine(dataRow)
            Next
            ' Closing flushes the buffered text to the file. It is reached only when every row was
            ' written.
            sw.Close()

        Catch ex As Exception
            ' The writer is closed on failure to release the file, and the lines already written
            ' stay in it.
            If Not sw Is Nothing Then sw.Close()
            MsgBox("ＣＳＶファイル出力に失敗しました。")
        End Try
        


    End Sub

#End Region

#Region "ＸＭＬへの出力"

    Private Sub OutputXML(ByVal FullPathFileName As String, _
                          ByVal ds As DataSet, _
                          ByVal sb As System.Windows.Forms.StatusBar)
        Try
            'ＸＭＬ出力
            sb.Panels(0).Text = "出力しています。しばらくお待ち下さい..."
            ' WriteXml writes the data of all tables in the DataSet. No percentage is shown
            ' because the call writes everything at once.
            ds.WriteXml(FullPathFileName)

        Catch ex As Exception
            MsgBox("ＸＭＬファイルの出力に失敗しました。")
        End Try
    End Sub

#End Region

End Class
